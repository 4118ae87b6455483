' Declares the fields of a Windows Forms settings dialog split across partial class files, with
' tab pages for login, form colour and font settings, the controls on them, and the state they
' work on. The constructor is private, and a shared field holds one form instance; Dispose
' releases the designer components, runs the base disposal and then clears that shared reference.
' Colour settings are kept as one object per control category, default fonts in a DataSet, and
' database access goes through the DBControl instance fetched when the fields are initialised.
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.KibanSystemCommon
Imports jp.co.braravel.CustomComponent

Partial Public Class Form_DefaultSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Private, so code outside this class cannot create the form with New.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no container-held components, and
        ' disposing is False on the finalizer path, where managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base disposal runs after the form's own components are released; the shared instance
        ' is cleared afterwards so it no longer refers to this disposed form.
        MyBase.Dispose(disposing)

        'インスタンス破棄
        instance = Nothing

    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Panel_Button As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPage_LoginSetting As System.Windows.Forms.TabPage
    Friend WithEvents Panel_Center As System.Windows.Forms.Panel
    Friend WithEvents CustomLabel1 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel4 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel5 As jp.co.braravel.CustomComponent.CustomLabel
    ''' <summary>
    ''' The label, text box and browse button for the local login file are grouped here with the
    ''' file dialog declared below.
    ''' </summary>
    Friend WithEvents CustomLabel_LoginLocalFilePath As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomTextBox_LoginLocalFilePath As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomLabel_LoginURL As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents Panel_FontCenter As System.Windows.Forms.Panel
    Friend WithEvents CustomTextBox_LoginURL As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomButton_LoginIETest As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents TabPage_FormColor As System.Windows.Forms.TabPage
    Friend WithEvents CustomButton_Save As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Cancel As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_LoginLocalFilePath As jp.co.braravel.CustomComponent.CustomButton
    ''' <summary>
    ''' These two radio buttons select a login source, either a local file or a web URL.
    ''' </summary>
    Friend WithEvents RadioButton_LoginTypeLocalFile As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_LoginTypeWEB As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog_Login As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage_Font As System.Windows.Forms.TabPage
    Friend WithEvents CustomLabel3 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel2 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel8 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel9 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel6 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel7 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel10 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel11 As jp.co.braravel.CustomComponent.CustomLabel

    '設定初期化用ファイル保存場所
    Private stringSettingFilePath As String = ""

    '設定初期化用色設定ファイル保存場所
    Private stringColorSettingFilePath As String = ""

    '法人コード
    Protected m_stringHojinCD As String = ""
    '社員コード
    Protected m_stringSyainCD As String = ""
    '万能キーPassWord
    Protected m_stringPassWord As String = ""


    Protected m_abmstHojinCollection As New ABmstHojinCollection(New ABmstHojinKeyComparer)
    'データベースコントロールクラス
    Protected DBControlKibanDB As DBControl = VBUtil.DBControl.GetInstance


    Private enumLoginInfoType As LoginInfoType

    'デフォルトフォント格納DataSet
    Private DataSet_DefaultFont As New System.Data.DataSet


    ''' <summary>
    ''' Each control category (input box, caution label, label, base, data grid, button) gets its
    ''' own colour settings object, created together with the form.
    ''' </summary>
    Private ColorSetting_InputBox As New ColorSettingInputBox
    Private ColorSetting_CautionLabel As New ColorSettingCautionLabel
    Private ColorSetting_Label As New ColorSettingLabel
    Private ColorSetting_Base As New ColorSettingBase
    Private ColorSetting_DataGrid As New ColorSettingDataGrid
    Private ColorSetting_Button As New ColorSettingButton

    ''' <summary>
    ''' Shared by all instances of the class; Dispose sets it back to Nothing.
    ''' </summary>
    Private Shared instance As Form_DefaultSettings = Nothing


End Class
