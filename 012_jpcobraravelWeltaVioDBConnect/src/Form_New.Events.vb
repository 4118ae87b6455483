' Holds a connection-definition dialog and the plugin entry that opens the module's first screen.
' The dialog lets the user pick CSV, ODBC, Oracle, MDB or DataSet, fill in that type's panel, test
' the connection and save a definition file whose folder and extension follow EditType. Load fills
' the DSN combo, reads the saved-connection XML if present, copies the 検索定義 rows into
' DataGridView_SQL and checks the radio matching the definition's ConnectType. OpenDefine fills
' the boxes from a file, and SetDefine copies them back for both the test and OK.
' PluginWeltaVioDBConectInit closes the host's MDI children and shows the Form_Init instance.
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
    ''' <summary>
    ''' Chooses the folder and extension in GetDefineFilePath (KensakuKun gives .KCD, any other
    ''' value .TCD), and in Load whether the SQL grid is shown.
    ''' </summary>
    Public Enum enumEditType
        TyouhyouKun
        KensakuKun
    End Enum
#End Region

#Region "イベント"
    Private Sub DataGrid_OracleList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid_OracleList.Click
        Try
            Dim bindingManager As BindingManagerBase
            ' Asking BindingContext with the grid's own DataSource and DataMember returns the
            ' manager whose Current is the grid's selected row, so the click reads the whole row
            ' rather than the clicked cell.
            bindingManager = DataGrid_OracleList.BindingContext(DataGrid_OracleList.DataSource, DataGrid_OracleList.DataMember)

            Dim drv As DataRowView = CType(bindingManager.Current, DataRowView)
            Dim r As DataRow = drv.Row
            ' Oracle list columns are read in the order data source, user, password, the same
            ' order AddSaveList receives them on OK.
            Me.CustomTextBox_OracleDatasouceName.Text = r.Item(0).ToString
            Me.CustomTextBox_OracleUserID.Text = r.Item(1).ToString
            Me.CustomTextBox_OraclePassword.Text = r.Item(2).ToString
        Catch ex As Exception
            ' A failure here, for example Current on a grid with no rows, goes to
            ' VBUtil.OutputError, and any box already filled keeps its new value.
            Dim clas As New VBUtil.OutputError(ex, "")
        End Try
    End Sub

    Private Sub CustomButton_MDBWorkGroupFilePathSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_MDBWorkGroupFilePathSearch.Click
        ' The browse button only acts while MDB is the chosen type. Otherwise the click does
        ' nothing.
        If Me.RadioButton_MDB.Checked = True Then
            If Me.OpenFileDialog_MDBWorkGroup.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.CustomTextBox_MDBWorkGroupFilePath.Text = Me.OpenFileDialog_MDBWorkGroup.FileName
            End If
        End If
    End Sub

    Private Sub CustomButton_CSVFileSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_CSVFileSearch.Click
        ' As with the MDB buttons, browsing only works while CSV is chosen.
        If Me.RadioButton_CSV.Checked = True Then
            If Me.OpenFileDialog_CSV.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.CustomTextBox_CSVFilePath.Text = Me.OpenFileDialog_CSV.FileName
            End If
        End If
    End Sub

    Private Sub CustomButton_MDBDataFileSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_MDBDataFileSearch.Click
        If Me.RadioButton_MDB.Checked = True Then
            If Me.OpenFileDialog_MDB.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.CustomTextBox_MDBDataFilePath.Text = Me.OpenFileDialog_MDB.FileName
            End If
        End If
    End Sub

    Private Sub DataGrid_MDBList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid_MDBList.Click
        Try
            Dim bindingManager As BindingManagerBase = DataGrid_MDBList.BindingContext(DataGrid_MDBList.DataSource, DataGrid_MDBList.DataMember)
            ' MDB list columns are path, user, password and workgroup file, matching the argument
            ' order of the MDB AddSaveList call in OK.
            Dim r As DataRow = CType(bindingManager.Current, DataRowView).Row
            Me.CustomTextBox_MDBDataFilePath.Text = r.Item(0).ToString
            Me.CustomTextBox_MDBUserID.Text = r.Item(1).ToString
            Me.CustomTextBox_MDBPassword.Text = r.Item(2).ToString
            Me.CustomTextBox_MDBWorkGroupFilePath.Text = r.Item(3).ToString
        Catch ex As Exception
            Dim clas As New VBUtil.OutputError(ex, "")
        End Try
    End Sub

    Private Sub DataGrid_ODBCList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid_ODBCList.Click
        Try
            Dim bindingManager As BindingManagerBase = DataGrid_ODBCList.BindingContext(DataGrid_ODBCList.DataSource, DataGrid_ODBCList.DataMember)
            Dim r As DataRow = CType(bindingManager.Current, DataRowView).Row
            ' The DSN goes into the combo's Text, so a saved name that is not among the enumerated
            ' DSNs still shows.
            Me.CustomComboBox_ODBCDSNName.Text = r.Item(0).ToString
            Me.CustomTextBox_ODBCUserID.Text = r.Item(1).ToString
            Me.CustomTextBox_ODBCPassword.Text = r.Item(2).ToString
        Catch ex As Exception
            Dim clas As New VBUtil.OutputError(ex, "")
        End Try
    End Sub

    Private Sub Form_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' User DSNs are listed before system DSNs. A name present in both lists appears twice.
        Me.CustomComboBox_ODBCDSNName.Items.AddRange(ODBCUTIL.DSN.EnumDSNs(ODBCUTIL.DSN.enumDSNTypes.dsn_User).ToArray)
        Me.CustomComboBox_ODBCDSNName.Items.AddRange(ODBCUTIL.DSN.EnumDSNs(ODBCUTIL.DSN.enumDSNTypes.dsn_System).ToArray)
        ' Without the file, the saved-list dataset stays empty and the three list grids show no
        ' rows.
        If IO.File.Exists(Dataset_ConnectSaveList.FilePath) Then
            Me.Dataset_ConnectSaveList1.ReadXml(Dataset_ConnectSaveList.FilePath)
        End If
        ' 検索定義 (ちょうひょうくん, below the panels): OK writes the rows back.
        For Each row As DataRow In DBConnectDefine.ConnectInfo.Tables("検索定義").Rows
            ' Relies on DBConnectDefine already holding ConnectInfo when the form loads, so
            ' OpenDefine (or whatever sets the field) must run before Show. The grid is filled
            ' unbound, and its first two cells are written back on OK.
            Me.DataGridView_SQL.Rows.Add(row.ItemArray)
        Next
        Me.DataGridView_SQL.Visible = EditType = enumEditType.TyouhyouKun
        ' The chosen type's panel takes the place of Panel_Property.
        Me.ClientSize = New Drawing.Size(Me.Panel_Def.Right + 16, If(EditType = enumEditType.TyouhyouKun, Me.DataGridView_SQL.Bottom, Me.Panel_Property.Bottom) + 8 + Me.Panel_Button.Height)
        ' Any other ConnectType, including "CSV" or empty, checks CSV. DataSet is never
        ' preselected here.
        Select Case DBConnectDefine.ConnectType
            Case "ODBC"
                Me.RadioButton_ODBC.Checked = True
            Case "ORACLE"
                Me.RadioButton_Oracle.Checked = True
            Case "MDB"
                Me.RadioButton_MDB.Checked = True
            Case Else
                Me.RadioButton_CSV.Checked = True
        End Select
        ' Called directly because checking a radio that is already checked raises no
        ' CheckedChanged, and the panels would then keep their designer positions.
        RadioButton_CheckedChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_CSV.CheckedChanged, RadioButton_ODBC.CheckedChanged, RadioButton_Oracle.CheckedChanged, RadioButton_MDB.CheckedChanged, RadioButton_DataSet.CheckedChanged
        ' radios and panels are parallel arrays: the panel at index i is shown exactly when radio
        ' i is checked. A new connection type needs entries at the same index in both arrays.
        Dim radios As RadioButton() = {RadioButton_CSV, RadioButton_ODBC, RadioButton_Oracle, RadioButton_MDB, RadioButton_DataSet}
        Dim panels As Panel() = {Panel_CSV, Panel_ODBC, Panel_ORACLE, Panel_MDB, Panel_DATASET}
        For index As Integer = 0 To radios.Length - 1
            ' Every panel is moved onto Panel_Property's spot, so the visible one fills the same
            ' area whichever type is chosen.
            panels(index).Location = Me.Panel_Property.Location
            panels(index).Visible = radios(index).Checked
        Next
    End Sub

    ''' <summary>
    ''' The one dialog; Dispose clears it, so the next call builds a fresh one.
    ''' </summary>
    Public Shared Function GetInstance() As Form_New
        ' Created lazily on first request. Later calls return the same form until the field is
        ' cleared.
        If instance Is Nothing Then
            instance = New Form_New
        End If
        Return instance
    End Function

    ''' <summary>
    ''' 接続定義フォルダ: DATA\ちょうひょうくん\接続定義\ (.TCD) or DATA\けんさくくん\接続定義\ (.KCD)
    ''' </summary>
    Public Shared Function GetDefineFilePath(ByVal editType As enumEditType, ByVal stringConnectName As String) As String
        ' Example: KensakuKun with the name "A" gives StartupPath\DATA\けんさくくん\接続定義\A.KCD. Any
        ' other edit type gives the TCD folder and extension.
        If editType = enumEditType.KensakuKun Then
            Return Application.StartupPath & "\DATA\けんさくくん\接続定義\" & stringConnectName & ".KCD"
        End If
        Return Application.StartupPath & "\DATA\ちょうひょうくん\接続定義\" & stringConnectName & ".TCD"
    End Function

    ''' <summary>
    ''' 編集: loads a saved definition (its named SQL is kept when saved again).
    ''' </summary>
    Public Sub OpenDefine(ByVal stringConnectName As String)
        ' The path uses the current EditType, so EditType must be set before calling this. The new
        ' definition replaces the field that Load and OK read.
        DBConnectDefine = New SSXMLCommon.DBConnectDefine(GetDefineFilePath(EditType, stringConnectName))
        Me.CustomTextBox_ConnectName.Text = DBConnectDefine.ConnectName
        ' A CSV definition only fills the file path. Any type other than these four leaves every
        ' box unchanged.
        Select Case DBConnectDefine.ConnectType
            Case "CSV"
                Me.CustomTextBox_CSVFilePath.Text = DBConnectDefine.DataSource
            Case "ODBC"
                Me.CustomComboBox_ODBCDSNName.Text = DBConnectDefine.DataSource
                Me.CustomTextBox_ODBCUserID.Text = DBConnectDefine.UserID
                Me.CustomTextBox_ODBCPassword.Text = DBConnectDefine.Password
            Case "ORACLE"
                Me.CustomTextBox_OracleDatasouceName.Text = DBConnectDefine.DataSource
                Me.CustomTextBox_OracleUserID.Text = DBConnectDefine.UserID
                Me.CustomTextBox_OraclePassword.Text = DBConnectDefine.Password
            Case "MDB"
                Me.CustomTextBox_MDBDataFilePath.Text = DBConnectDefine.DataSource
                Me.CustomTextBox_MDBUserID.Text = DBConnectDefine.UserID
                Me.CustomTextBox_MDBPassword.Text = DBConnectDefine.Password
                Me.CustomTextBox_MDBWorkGroupFilePath.Text = DBConnectDefine.WorkGroupFilePath
        End Select
    End Sub

    ''' <summary>
    ''' Copies the chosen type's boxes into the definition.
    ''' </summary>
    Private Sub SetDefine(ByVal define As SSXMLCommon.DBConnectDefine)
        define.ConnectName = Me.CustomTextBox_ConnectName.Text
        ' Clearing these first keeps values from another type out of the definition, for example
        ' an MDB workgroup file left behind when saving as ODBC. CSV saves them empty.
        define.UserID = ""
        define.Password = ""
        define.WorkGroupFilePath = ""
        ' Checked in the order ODBC, Oracle, MDB. Any other selection is written as CSV.
        If Me.RadioButton_ODBC.Checked Then
            define.ConnectType = "ODBC"
            define.DataSource = Me.CustomComboBox_ODBCDSNName.Text
            define.UserID = Me.CustomTextBox_ODBCUserID.Text
            define.Password = Me.CustomTextBox_ODBCPassword.Text
        ElseIf Me.RadioButton_Oracle.Checked Then
            define.ConnectType = "ORACLE"
            define.DataSource = Me.CustomTextBox_OracleDatasouceName.Text
            define.UserID = Me.CustomTextBox_OracleUserID.Text
            define.Password = Me.CustomTextBox_OraclePassword.Text
        ElseIf Me.RadioButton_MDB.Checked Then
            define.ConnectType = "MDB"
            define.DataSource = Me.CustomTextBox_MDBDataFilePath.Text
            define.UserID = Me.CustomTextBox_MDBUserID.Text
            define.Password = Me.CustomTextBox_MDBPassword.Text
            define.WorkGroupFilePath = Me.CustomTextBox_MDBWorkGroupFilePath.Text
        Else
            define.ConnectType = "CSV"
            define.DataSource = Me.CustomTextBox_CSVFilePath.Text
        End If
    End Sub

    Private Sub CustomButton_ConnectTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_ConnectTest.Click
        ' The test uses a fresh definition, so DBConnectDefine and its 検索定義 rows are untouched.
        Dim define As New SSXMLCommon.DBConnectDefine
        SetDefine(define)
        If define.Open() Then
            SSMessageBox.Show("接続に成功しました。", "接続テスト", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            SSMessageBox.Show("接続に失敗しました。", "接続テスト", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Releases the test definition after the message box is closed.
        define.Dispose()
    End Sub

    Private Sub CustomButton_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_OK.Click
        ' Trim means a name of only spaces is also rejected.
        If Me.CustomTextBox_ConnectName.Text.Trim.Length = 0 Then
            SSMessageBox.Show("接続定義名が入力されていません。", "接続定義名未入力", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Try
            ' Writing into the loaded definition keeps whatever else it holds when it is saved
            ' again.
            SetDefine(DBConnectDefine)
            ' Not bound to the table: Mono's DataGridView adds an empty row to a bound table for each row entered.
            DBConnectDefine.ConnectInfo.Tables("検索定義").Clear()
            For Each row As DataGridViewRow In Me.DataGridView_SQL.Rows
                ' Only the first two cells of each row are copied, and the grid's blank new-entry
                ' row is skipped.
                If Not row.IsNewRow Then DBConnectDefine.ConnectInfo.Tables("検索定義").Rows.Add(row.Cells(0).Value, row.Cells(1).Value)
            Next
            ' The path comes from the ConnectName just set, so a renamed definition is saved to a
            ' new file and the old file stays.
            Dim stringFilePath As String = GetDefineFilePath(EditType, DBConnectDefine.ConnectName)
            ' CreateDirectory does nothing if the folder already exists, so saving into a new
            ' folder tree works on the first save.
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(stringFilePath))
            DBConnectDefine.Save(stringFilePath)

            ' 設定を保存する: the entry joins the saved list of its type once.
            If Me.RadioButton_MDB.Checked And Me.CheckBox_MDBListAdd.Checked Then
                AddSaveList(Dataset_ConnectSaveList1.MDB, DBConnectDefine.DataSource, DBConnectDefine.UserID, DBConnectDefine.Password, DBConnectDefine.WorkGroupFilePath)
            ElseIf Me.RadioButton_Oracle.Checked And Me.CheckBox_OracleListAdd.Checked Then
                AddSaveList(Dataset_ConnectSaveList1.ORACLE, DBConnectDefine.DataSource, DBConnectDefine.UserID, DBConnectDefine.Password)
            ElseIf Me.RadioButton_ODBC.Checked And Me.CheckBox_ODBCListAdd.Checked Then
                AddSaveList(Dataset_ConnectSaveList1.ODBC, DBConnectDefine.DataSource, DBConnectDefine.UserID, DBConnectDefine.Password)
            End If

            ' Setting OK before Close lets a caller using ShowDialog tell a save from Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' On any failure the dialog stays open. The definition file may already be written if
            ' the failure came from updating the list.
            Dim ErrorDialog As New SSErrorDialog.Form_ErrorCodeDialog("ZCFM004-00001", Me.Icon, ex)
            ErrorDialog.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' An entry counts as a duplicate when its first two columns (data source and user) match as
    ''' text. The first match is removed and the new values are appended. Example: with (A, u1, p1)
    ''' in the list, saving A, u1, p2 leaves (A, u1, p2) at the end.
    ''' </summary>
    Private Sub AddSaveList(ByVal table As DataTable, ByVal ParamArray values As Object())
        For Each row As DataRow In table.Rows
            If row.Item(0).ToString = values(0).ToString And row.Item(1).ToString = values(1).ToString Then
                table.Rows.Remove(row)
                ' Leaves the loop right after the removal, so enumeration does not continue over
                ' the changed row collection.
                Exit For
            End If
        Next
        table.Rows.Add(values)
        ' The whole saved-list dataset is rewritten on each add, so all three lists persist
        ' together.
        Dataset_ConnectSaveList1.WriteXml(Dataset_ConnectSaveList.FilePath)
    End Sub

    Private Sub CustomButton_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_Cancel.Click
        Me.Close()
    End Sub

#End Region

End Class

''' <summary>
''' Plugin the host drives through IPlugin: the fixed strings below back its read-only properties,
''' and Run shows the first screen inside the host window.
''' </summary>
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
    ''' <summary>
    ''' Returned by ProcessID and matches the prefix of the error code the dialog's OK handler
    ''' reports.
    ''' </summary>
    Private _stringProcessID As String = "ZCFM004"
    Private _stringVersion As String = "1.0"
    Private _stringClassLabel As String = "PluginWeltaVioDBConectInit"
    Private _stringMenuNo As String = ""
    ''' <summary>
    ''' Nothing in this class changes the flag, so ProcessFlag always reports False.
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
    ''' Holds no resources of its own, so there is nothing to release.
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
        ' The parameterless and string-array overloads both forward to Run(""), so the options
        ' array is ignored.
        Run("")
    End Sub

    Public Sub Run(ByVal stringTemp As String) Implements IPlugin.Run

        Dim childForm As System.Windows.Forms.Form
        ' Every MDI child of the host is closed before the first screen is shown. Host must be set
        ' before Run, since _host is read here.
        For Each childForm In _host.HostForm.MdiChildren
            childForm.Close()
        Next

        _mainForm = Form_Init.GetInstance
        ' Parents the form returned by Form_Init.GetInstance to the host window as an MDI child.
        _mainForm.MdiParent = _host.HostForm
        _mainForm.Show()
        ' Update repaints the form at once instead of waiting for the next paint message.
        _mainForm.Update()

    End Sub

    Public Sub Run(ByVal stringOptions As String()) Implements IPlugin.Run
        Run("")
    End Sub

#End Region
End Class
