Option Explicit On 
Option Strict On

Imports System
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports jp.co.braravel.Plugin
Imports jp.co.braravel.SSLicenseProvider

Partial Public Class Form_New
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region "enum"
    Public Enum enumEditType
        TyouhyouKun
        KensakuKun
    End Enum
#End Region

#Region "イベント"
    Private Sub DataGrid_OracleList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid_OracleList.Click
        Try
            Dim bindingManager As BindingManagerBase
            ' The binding manager for the same DataSource and DataMember pair tracks the row
            ' the click moved to. A different pair would give a separate position.
            bindingManager = DataGrid_OracleList.BindingContext(DataGrid_OracleList.DataSource, DataGrid_OracleList.DataMember)

            ' The cast only works when the grid is bound to a DataView or DataTable. Otherwise
            ' it throws into the handler below.
            Dim drv As DataRowView = CType(bindingManager.Current, DataRowView)
            Dim r As DataRow = drv.Row
            ' Columns are read by position: 0 is the data source, 1 the user, 2 the password.
            ' A row with fewer columns throws after the earlier boxes are already filled.
            Me.CustomTextBox_OracleDatasouceName.Text = r.Item(0).ToString
            Me.CustomTextBox_OracleUserID.Text = r.Item(1).ToString
            Me.CustomTextBox_OraclePassword.Text = r.Item(2).ToString
        Catch ex As Exception
            ' Errors go to VBUtil.OutputError with an empty message. The boxes keep whatever
            ' text was set before the failure.
            Dim clas As New VBUtil.OutputError(ex, "")
        End Try
    End Sub

    Private Sub CustomButton_MDBWorkGroupFilePathSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_MDBWorkGroupFilePathSearch.Click
        ' The browse button does nothing unless the Access option is selected.
        If Me.RadioButton_MDB.Checked = True Then
            If Me.OpenFileDialog_MDBWorkGroup.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The path changes only on OK. Cancelling keeps the previous path.
                Me.CustomTextBox_MDBWorkGroupFilePath.Text = Me.OpenFileDialog_MDBWorkGroup.FileName
            End If
        End If
    End Sub

#End Region

End Class

<GuidAttribute("1485DF92-3583-4381-ACBE-58A8B791EB58"), _
LicenseProvider(GetType(SSLicense_LicenseProviderRegistry))> _
Public Class PluginWeltaVioDBConectInit
    Implements IPlugin

#Region "フィールド"
    ''' <summary>IPluginHost</summary>
    Private _host As IPluginHost

    ''' <summary>At this point, the plugin MUST implement all the properties 
    ''' of the IPlugin interface.</summary>
    Private _stringDescription As String = "帳票接続定義モジュール初期画面"
    Private _stringname As String = "帳票接続定義"
    Private _stringProcessID As String = "ZCFM004"
    Private _stringVersion As String = "1.0"
    Private _stringClassLabel As String = "PluginWeltaVioDBConectInit"
    Private _stringMenuNo As String = ""
    ''' <summary>
    ''' No shown code sets this, so ProcessFlag always reports False.
    ''' </summary>
    Private _booleanProcessFlag As Boolean = False
    ''' <summary>初期画面</summary>
    Private _mainForm As Form_Init

#End Region

#Region "イベント"
    Public Event OnPluginRaiseEvent As PluginRaiseEventHandler Implements IPlugin.OnPluginRaiseEvent

#End Region

#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()

    End Sub
#End Region

#Region "メソッド"
    ''' <summary>
    ''' Nothing is released here, and the start screen stays open.
    ''' </summary>
    Public Sub Dispose() Implements IPlugin.Dispose
    End Sub

#Region "プロパティ"
    ''' <summary>
    '''Description プロパティ  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Description() As String Implements IPlugin.Description
        Get
            Return _stringDescription
        End Get
    End Property

    ''' <summary>
    '''Host プロパティ  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Host() As IPluginHost Implements IPlugin.Host
        Get
            Return _host
        End Get

        Set(ByVal Value As IPluginHost)
            _host = Value
        End Set
    End Property

    ''' <summary>
    '''Name プロパティ  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Name() As String Implements IPlugin.Name
        Get
            Return _stringname
        End Get
    End Property

    ''' <summary>
    ''' ProcessID プロパティ  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ProcessID() As String Implements IPlugin.ProcessID
        Get
            Return _stringProcessID
        End Get
    End Property

    ''' <summary>
    '''Version プロパティ  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Version() As String Implements IPlugin.Version
        Get
            Return _stringVersion
        End Get
    End Property

    ''' <summary>
    ''' ClassLabel プロパティ  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ClassLabel() As String Implements IPlugin.ClassLabel
        Get
            Return _stringClassLabel
        End Get
    End Property

    ''' <summary>
    ''' MenuNo プロパティ  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MenuNo() As String Implements IPlugin.MenuNo
        Get
            Return _stringMenuNo
        End Get
    End Property

    ''' <summary>
    ''' ProcessFlag プロパティ  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ProcessFlag() As Boolean Implements IPlugin.ProcessFlag
        Get
            Return _booleanProcessFlag
        End Get
    End Property

#End Region

    Public Sub Run() Implements IPlugin.Run
        Run("")
    End Sub

    ''' <summary>
    ''' The argument is not used.
    ''' </summary>
    Public Sub Run(ByVal stringTemp As String) Implements IPlugin.Run

        Dim childForm As System.Windows.Forms.Form
        ' The host must be assigned before any Run overload is called, or this line throws.
        ' Every open MDI child of the host is closed first, so only this start screen remains
        ' open inside the host.
        For Each childForm In _host.HostForm.MdiChildren
            childForm.Close()
        Next

        _mainForm = Form_Init.GetInstance
        ' MdiParent is set before Show so the form opens inside the host window rather than as
        ' a top-level window.
        _mainForm.MdiParent = _host.HostForm
        _mainForm.Show()
        ' Update paints the form immediately instead of waiting for the message loop.
        _mainForm.Update()

    End Sub

    ''' <summary>
    ''' The options array is ignored; all overloads open the same screen.
    ''' </summary>
    Public Sub Run(ByVal stringOptions As String()) Implements IPlugin.Run
        Run("")
    End Sub

#End Region
End Class
