' Declares a Windows Forms dialog as a partial class that holds its controls, its private state
' and its lifetime handling. The WithEvents fields let event handlers in other parts of the class
' attach through Handles clauses. The private constructor builds the control tree through
' InitializeComponent. A single shared field can reference one form of this type, and Dispose
' clears that field once the form is torn down.
Partial Public Class Form_New
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents means that assigning a new control to one of these fields moves any Handles-based
    ''' handlers to the new control, so replace the whole object rather than copying its properties.
    ''' </summary>
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTableStyle_Oracle As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Panel_Button As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CustomTextBox_ODBCUserID As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomTextBox_ODBCPassword As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents Panel_Edit As System.Windows.Forms.Panel
    Friend WithEvents CheckBox_ODBCListAdd As System.Windows.Forms.CheckBox
    Friend WithEvents DataGrid_ODBCList As System.Windows.Forms.DataGrid
    Friend WithEvents CustomButton_MDBDataFileSearch As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Cancel As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomTextBox_MDBDataFilePath As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents CustomButton_OK As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents DataGrid_MDBList As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents CustomTextBox_MDBUserID As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents OpenFileDialog_MDB As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CustomTextBox_MDBPassword As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents Panel_Def As System.Windows.Forms.Panel
    Friend WithEvents CustomButton_MDBWorkGroupFilePathSearch As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomTextBox_MDBWorkGroupFilePath As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents OpenFileDialog_MDBWorkGroup As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CustomComboBox_ODBCDSNName As jp.co.braravel.CustomComponent.CustomComboBox
    Friend WithEvents CustomTextBox_OracleDatasouceName As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CheckBox_MDBListAdd As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' This typed dataset is a component field like the controls, so a grid bound to it shares this
    ''' one object for the form's lifetime.
    ''' </summary>
    Friend WithEvents Dataset_ConnectSaveList1 As Dataset_ConnectSaveList
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents CheckBox_OracleListAdd As System.Windows.Forms.CheckBox
    Friend WithEvents DataGrid_OracleList As System.Windows.Forms.DataGrid
    Friend WithEvents Panel_MDB As System.Windows.Forms.Panel
    Friend WithEvents Panel_DATASET As System.Windows.Forms.Panel
    Friend WithEvents Panel_ODBC As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_CSV As System.Windows.Forms.RadioButton
    Friend WithEvents Panel_ORACLE As System.Windows.Forms.Panel
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Panel_Property As System.Windows.Forms.Panel
    Friend WithEvents Panel_CSV As System.Windows.Forms.Panel
    Friend WithEvents CustomTextBox_OraclePassword As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomTextBox_OracleUserID As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents DataGridTableStyle_ODBC As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents RadioButton_DataSet As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_ODBC As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Oracle As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_MDB As System.Windows.Forms.RadioButton
    Friend WithEvents CustomTextBox_ConnectName As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomButton_ConnectTest As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents OpenFileDialog_CSV As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CustomButton_CSVFileSearch As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomTextBox_CSVFilePath As jp.co.braravel.CustomComponent.CustomTextBox
    ''' <summary>
    ''' A DataGridView sits beside the older DataGrid controls, and its two text columns are typed
    ''' separately from the DataGridTextBoxColumn fields.
    ''' </summary>
    Friend WithEvents DataGridView_SQL As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn_SQLName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn_SQL As System.Windows.Forms.DataGridViewTextBoxColumn

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

#Region "Variable"

    ''終了ボタンが押されているかどうか
    Private booleanForcedExit As Boolean = False

    ''' <summary>
    ''' Each form gets its own fresh definition object when it is constructed, so values written to
    ''' it are not shared with other forms of this type.
    ''' </summary>
    Private DBConnectDefine As New SSXMLCommon.DBConnectDefine

    ''' <summary>
    ''' This field is public and starts as TyouhyouKun, so code that never sets it gets that edit
    ''' type.
    ''' </summary>
    Public EditType As enumEditType = enumEditType.TyouhyouKun

#End Region

    ''' <summary>
    ''' This field is shared across the class, so at most one form reference is held at a time, and
    ''' it starts as Nothing until something in the class assigns it.
    ''' </summary>
    Private Shared instance As Form_New = Nothing

    ''' <summary>
    ''' Because the constructor is private, only code inside this class can create the form, which
    ''' keeps creation under the control of the shared field.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose, not when called from
        ' finalization with disposing False.
        If disposing Then
            ' The components container may never have been created if no component needed it,
            ' hence the Nothing check before disposing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form disposes its own handle and child controls here, so this call runs whether
        ' or not disposing is True.
        MyBase.Dispose(disposing)
        ' Clearing the shared reference last keeps it from pointing at a disposed form, so later
        ' code in the class sees Nothing instead of a dead window.
        instance = Nothing
    End Sub

End Class
