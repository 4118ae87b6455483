Option Explicit On 

Imports jp.co.braravel.SSLicenseProvider
Imports jp.co.braravel.CustomComponent
Imports jp.co.braravel.Util
Imports jp.co.braravel.ODBCUTIL
Imports jp.co.braravel.FormColorSettings
Imports Microsoft.Win32

Partial Public Class Form_New
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Private WithEvents CustomLabel6 As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_ConnectName As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_MDBWorkGroupFilePath As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_MDBDataFilePath As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_MDBPassword As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_MDBUserID As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel5 As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_DataSourceName As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel4 As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_OraclePassword As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_OracleUserID As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel2 As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_CSVFilePath As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel1 As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_ODBCDSNName As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_ODBCPassword As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel_ODBCUserID As jp.co.braravel.CustomComponent.CustomLabel
    Private WithEvents CustomLabel3 As jp.co.braravel.CustomComponent.CustomLabel

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_New))
        Me.Panel_Edit = New System.Windows.Forms.Panel
        Me.Panel_Def = New System.Windows.Forms.Panel
        Me.RadioButton_ODBC = New System.Windows.Forms.RadioButton
        Me.RadioButton_DataSet = New System.Windows.Forms.RadioButton
        Me.RadioButton_CSV = New System.Windows.Forms.RadioButton
        Me.CustomLabel6 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.RadioButton_Oracle = New System.Windows.Forms.RadioButton
        Me.RadioButton_MDB = New System.Windows.Forms.RadioButton
        Me.CustomTextBox_ConnectName = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel_ConnectName = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Panel_Property = New System.Windows.Forms.Panel
        Me.Panel_MDB = New System.Windows.Forms.Panel
        Me.CustomButton_MDBWorkGroupFilePathSearch = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomTextBox_MDBWorkGroupFilePath = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel_MDBWorkGroupFilePath = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomButton_MDBDataFileSearch = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomTextBox_MDBDataFilePath = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel_MDBDataFilePath = New jp.co.braravel.CustomComponent.CustomLabel
        Me.DataGrid_MDBList = New System.Windows.Forms.DataGrid
        Me.Dataset_ConnectSaveList1 = New jp.co.braravel.WeltaVioDBConnect.Dataset_ConnectSaveList
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.CheckBox_MDBListAdd = New System.Windows.Forms.CheckBox
        Me.CustomLabel_MDBPassword = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel_MDBUserID = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomTextBox_MDBPassword = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomTextBox_MDBUserID = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel5 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Panel_ORACLE = New System.Windows.Forms.Panel
        Me.CustomTextBox_OracleDatasouceName = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel_DataSourceName = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CheckBox_OracleListAdd = New System.Windows.Forms.CheckBox
        Me.DataGrid_OracleList = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle_Oracle = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.CustomLabel4 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel_OraclePassword = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel_OracleUserID = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomTextBox_OraclePassword = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomTextBox_OracleUserID = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.Panel_DATASET = New System.Windows.Forms.Panel
        Me.CustomLabel2 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Panel_CSV = New System.Windows.Forms.Panel
        Me.CustomTextBox_CSVFilePath = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel_CSVFilePath = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomButton_CSVFileSearch = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomLabel1 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Panel_ODBC = New System.Windows.Forms.Panel
        Me.CustomComboBox_ODBCDSNName = New jp.co.braravel.CustomComponent.CustomComboBox
        Me.CustomLabel_ODBCDSNName = New jp.co.braravel.CustomComponent.CustomLabel
        Me.DataGrid_ODBCList = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle_ODBC = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.CheckBox_ODBCListAdd = New System.Windows.Forms.CheckBox
        Me.CustomLabel_ODBCPassword = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel_ODBCUserID = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomTextBox_ODBCPassword = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomTextBox_ODBCUserID = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel3 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Panel_Button = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CustomButton_Cancel = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_ConnectTest = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_OK = New jp.co.braravel.CustomComponent.CustomButton
        Me.OpenFileDialog_CSV = New System.Windows.Forms.OpenFileDialog
        Me.OpenFileDialog_MDB = New System.Windows.Forms.OpenFileDialog
        Me.OpenFileDialog_MDBWorkGroup = New System.Windows.Forms.OpenFileDialog
        Me.DataGridView_SQL = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn_SQLName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn_SQL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel_Edit.SuspendLayout()
        Me.Panel_Def.SuspendLayout()
        Me.Panel_MDB.SuspendLayout()
        CType(Me.DataGrid_MDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dataset_ConnectSaveList1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_ORACLE.SuspendLayout()
        CType(Me.DataGrid_OracleList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_DATASET.SuspendLayout()
        Me.Panel_CSV.SuspendLayout()
        Me.Panel_ODBC.SuspendLayout()
        CType(Me.DataGrid_ODBCList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_SQL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Button.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Edit
        '
        Me.Panel_Edit.Controls.Add(Me.Panel_Def)
        Me.Panel_Edit.Controls.Add(Me.Panel_Property)
        Me.Panel_Edit.Controls.Add(Me.Panel_MDB)
        Me.Panel_Edit.Controls.Add(Me.Panel_ORACLE)
        Me.Panel_Edit.Controls.Add(Me.Panel_DATASET)
        Me.Panel_Edit.Controls.Add(Me.Panel_CSV)
        Me.Panel_Edit.Controls.Add(Me.Panel_ODBC)
        Me.Panel_Edit.Controls.Add(Me.DataGridView_SQL)
        Me.Panel_Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Edit.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Edit.Name = "Panel_Edit"
        Me.Panel_Edit.Size = New System.Drawing.Size(1100, 717)
        Me.Panel_Edit.TabIndex = 0
        '
        'DataGridView_SQL
        '
        Me.DataGridView_SQL.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView_SQL.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn_SQLName, Me.DataGridViewTextBoxColumn_SQL})
        Me.DataGridView_SQL.Location = New System.Drawing.Point(16, 428)
        Me.DataGridView_SQL.Name = "DataGridView_SQL"
        Me.DataGridView_SQL.Size = New System.Drawing.Size(388, 160)
        Me.DataGridView_SQL.TabIndex = 7
        '
        'DataGridViewTextBoxColumn_SQLName
        '
        Me.DataGridViewTextBoxColumn_SQLName.FillWeight = 40.0!
        Me.DataGridViewTextBoxColumn_SQLName.HeaderText = "検索定義名"
        Me.DataGridViewTextBoxColumn_SQLName.Name = "DataGridViewTextBoxColumn_SQLName"
        '
        'DataGridViewTextBoxColumn_SQL
        '
        Me.DataGridViewTextBoxColumn_SQL.HeaderText = "SQL"
        Me.DataGridViewTextBoxColumn_SQL.Name = "DataGridViewTextBoxColumn_SQL"
        '
        'Panel_Def
        '
        Me.Panel_Def.Controls.Add(Me.RadioButton_ODBC)
        Me.Panel_Def.Controls.Add(Me.RadioButton_DataSet)
        Me.Panel_Def.Controls.Add(Me.RadioButton_CSV)
        Me.Panel_Def.Controls.Add(Me.CustomLabel6)
        Me.Panel_Def.Controls.Add(Me.RadioButton_Oracle)
        Me.Panel_Def.Controls.Add(Me.RadioButton_MDB)
        Me.Panel_Def.Controls.Add(Me.CustomTextBox_ConnectName)
        Me.Panel_Def.Controls.Add(Me.CustomLabel_ConnectName)
        Me.Panel_Def.Location = New System.Drawing.Point(16, 12)
        Me.Panel_Def.Name = "Panel_Def"
        Me.Panel_Def.Size = New System.Drawing.Size(388, 106)
        Me.Panel_Def.TabIndex = 0
        '
        'RadioButton_ODBC
        '
        Me.RadioButton_ODBC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_ODBC.Location = New System.Drawing.Point(102, 52)
        Me.RadioButton_ODBC.Name = "RadioButton_ODBC"
        Me.RadioButton_ODBC.Size = New System.Drawing.Size(60, 24)
        Me.RadioButton_ODBC.TabIndex = 5
        Me.RadioButton_ODBC.Text = "ODBC"
        '
        'RadioButton_DataSet
        '
        Me.RadioButton_DataSet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_DataSet.Location = New System.Drawing.Point(300, 28)
        Me.RadioButton_DataSet.Name = "RadioButton_DataSet"
        Me.RadioButton_DataSet.Size = New System.Drawing.Size(72, 24)
        Me.RadioButton_DataSet.TabIndex = 3
        Me.RadioButton_DataSet.Text = "DataSet"
        Me.RadioButton_DataSet.Visible = False
        '
        'RadioButton_CSV
        '
        Me.RadioButton_CSV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_CSV.Location = New System.Drawing.Point(32, 52)
        Me.RadioButton_CSV.Name = "RadioButton_CSV"
        Me.RadioButton_CSV.Size = New System.Drawing.Size(60, 24)
        Me.RadioButton_CSV.TabIndex = 4
        Me.RadioButton_CSV.Text = "CSV"
        '
        'CustomLabel6
        '
        Me.CustomLabel6.AutoSize = True
        Me.CustomLabel6.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel6.ForcusedRect = False
        Me.CustomLabel6.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel6.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel6.Location = New System.Drawing.Point(16, 30)
        Me.CustomLabel6.Name = "CustomLabel6"
        Me.CustomLabel6.Size = New System.Drawing.Size(252, 15)
        Me.CustomLabel6.TabIndex = 2
        Me.CustomLabel6.Text = "接続するデータの形式を選択してください。"
        '
        'RadioButton_Oracle
        '
        Me.RadioButton_Oracle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_Oracle.Location = New System.Drawing.Point(172, 52)
        Me.RadioButton_Oracle.Name = "RadioButton_Oracle"
        Me.RadioButton_Oracle.Size = New System.Drawing.Size(60, 24)
        Me.RadioButton_Oracle.TabIndex = 6
        Me.RadioButton_Oracle.Text = "Oracle"
        '
        'RadioButton_MDB
        '
        Me.RadioButton_MDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_MDB.Location = New System.Drawing.Point(242, 52)
        Me.RadioButton_MDB.Name = "RadioButton_MDB"
        Me.RadioButton_MDB.TabIndex = 7
        Me.RadioButton_MDB.Text = "MDB(ACCESS)"
        '
        'CustomTextBox_ConnectName
        '
        Me.CustomTextBox_ConnectName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_ConnectName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_ConnectName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_ConnectName.DataSource = Nothing
        Me.CustomTextBox_ConnectName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_ConnectName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_ConnectName.DisplayMember = ""
        Me.CustomTextBox_ConnectName.EnabledToVisibled = False
        Me.CustomTextBox_ConnectName.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_ConnectName.ForcusedRect = True
        Me.CustomTextBox_ConnectName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_ConnectName.Furigana = False
        Me.CustomTextBox_ConnectName.InputListOnly = False
        Me.CustomTextBox_ConnectName.IsInitial = False
        Me.CustomTextBox_ConnectName.Location = New System.Drawing.Point(88, 4)
        Me.CustomTextBox_ConnectName.MaxLength = 64
        Me.CustomTextBox_ConnectName.MoveMaxLength = False
        Me.CustomTextBox_ConnectName.Name = "CustomTextBox_ConnectName"
        Me.CustomTextBox_ConnectName.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ConnectName.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ConnectName.NumberFormat = Nothing
        Me.CustomTextBox_ConnectName.OnEnterBoldedControl = Me.CustomLabel_ConnectName
        Me.CustomTextBox_ConnectName.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_ConnectName.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_ConnectName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_ConnectName.RevVisibleControl = Nothing
        Me.CustomTextBox_ConnectName.SelectExact = False
        Me.CustomTextBox_ConnectName.Size = New System.Drawing.Size(280, 19)
        Me.CustomTextBox_ConnectName.TabIndex = 1
        Me.CustomTextBox_ConnectName.Text = ""
        Me.CustomTextBox_ConnectName.TextLink = False
        Me.CustomTextBox_ConnectName.UseFloatNumber = False
        Me.CustomTextBox_ConnectName.UseToolTip = Nothing
        Me.CustomTextBox_ConnectName.UseToolTipText = ""
        Me.CustomTextBox_ConnectName.ValueMember = ""
        '
        'CustomLabel_ConnectName
        '
        Me.CustomLabel_ConnectName.AutoSize = True
        Me.CustomLabel_ConnectName.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_ConnectName.ForcusedRect = False
        Me.CustomLabel_ConnectName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_ConnectName.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_ConnectName.Location = New System.Drawing.Point(16, 6)
        Me.CustomLabel_ConnectName.Name = "CustomLabel_ConnectName"
        Me.CustomLabel_ConnectName.Size = New System.Drawing.Size(66, 15)
        Me.CustomLabel_ConnectName.TabIndex = 0
        Me.CustomLabel_ConnectName.Text = "接続定義名"
        '
        'Panel_Property
        '
        Me.Panel_Property.Location = New System.Drawing.Point(52, 124)
        Me.Panel_Property.Name = "Panel_Property"
        Me.Panel_Property.Size = New System.Drawing.Size(320, 296)
        Me.Panel_Property.TabIndex = 2
        Me.Panel_Property.Visible = False
        '
        'Panel_MDB
        '
        Me.Panel_MDB.Controls.Add(Me.CustomButton_MDBWorkGroupFilePathSearch)
        Me.Panel_MDB.Controls.Add(Me.CustomTextBox_MDBWorkGroupFilePath)
        Me.Panel_MDB.Controls.Add(Me.CustomLabel_MDBWorkGroupFilePath)
        Me.Panel_MDB.Controls.Add(Me.CustomButton_MDBDataFileSearch)
        Me.Panel_MDB.Controls.Add(Me.CustomTextBox_MDBDataFilePath)
        Me.Panel_MDB.Controls.Add(Me.CustomLabel_MDBDataFilePath)
        Me.Panel_MDB.Controls.Add(Me.DataGrid_MDBList)
        Me.Panel_MDB.Controls.Add(Me.CheckBox_MDBListAdd)
        Me.Panel_MDB.Controls.Add(Me.CustomLabel_MDBPassword)
        Me.Panel_MDB.Controls.Add(Me.CustomLabel_MDBUserID)
        Me.Panel_MDB.Controls.Add(Me.CustomTextBox_MDBPassword)
        Me.Panel_MDB.Controls.Add(Me.CustomTextBox_MDBUserID)
        Me.Panel_MDB.Controls.Add(Me.CustomLabel5)
        Me.Panel_MDB.Location = New System.Drawing.Point(12, 430)
        Me.Panel_MDB.Name = "Panel_MDB"
        Me.Panel_MDB.Size = New System.Drawing.Size(320, 296)
        Me.Panel_MDB.TabIndex = 4
        '
        'CustomButton_MDBWorkGroupFilePathSearch
        '
        Me.CustomButton_MDBWorkGroupFilePathSearch.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_MDBWorkGroupFilePathSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_MDBWorkGroupFilePathSearch.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_MDBWorkGroupFilePathSearch.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_MDBWorkGroupFilePathSearch.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_MDBWorkGroupFilePathSearch.Location = New System.Drawing.Point(268, 206)
        Me.CustomButton_MDBWorkGroupFilePathSearch.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_MDBWorkGroupFilePathSearch.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_MDBWorkGroupFilePathSearch.Name = "CustomButton_MDBWorkGroupFilePathSearch"
        Me.CustomButton_MDBWorkGroupFilePathSearch.Size = New System.Drawing.Size(32, 19)
        Me.CustomButton_MDBWorkGroupFilePathSearch.TabIndex = 7
        Me.CustomButton_MDBWorkGroupFilePathSearch.Text = "…"
        '
        'CustomTextBox_MDBWorkGroupFilePath
        '
        Me.CustomTextBox_MDBWorkGroupFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_MDBWorkGroupFilePath.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_MDBWorkGroupFilePath.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_MDBWorkGroupFilePath.DataSource = Nothing
        Me.CustomTextBox_MDBWorkGroupFilePath.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_MDBWorkGroupFilePath.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_MDBWorkGroupFilePath.DisplayMember = ""
        Me.CustomTextBox_MDBWorkGroupFilePath.EnabledToVisibled = False
        Me.CustomTextBox_MDBWorkGroupFilePath.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_MDBWorkGroupFilePath.ForcusedRect = True
        Me.CustomTextBox_MDBWorkGroupFilePath.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_MDBWorkGroupFilePath.Furigana = False
        Me.CustomTextBox_MDBWorkGroupFilePath.InputListOnly = False
        Me.CustomTextBox_MDBWorkGroupFilePath.IsInitial = False
        Me.CustomTextBox_MDBWorkGroupFilePath.Location = New System.Drawing.Point(24, 206)
        Me.CustomTextBox_MDBWorkGroupFilePath.MoveMaxLength = False
        Me.CustomTextBox_MDBWorkGroupFilePath.Name = "CustomTextBox_MDBWorkGroupFilePath"
        Me.CustomTextBox_MDBWorkGroupFilePath.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_MDBWorkGroupFilePath.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_MDBWorkGroupFilePath.NumberFormat = Nothing
        Me.CustomTextBox_MDBWorkGroupFilePath.OnEnterBoldedControl = Me.CustomLabel_MDBWorkGroupFilePath
        Me.CustomTextBox_MDBWorkGroupFilePath.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_MDBWorkGroupFilePath.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_MDBWorkGroupFilePath.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_MDBWorkGroupFilePath.RevVisibleControl = Nothing
        Me.CustomTextBox_MDBWorkGroupFilePath.SelectExact = False
        Me.CustomTextBox_MDBWorkGroupFilePath.Size = New System.Drawing.Size(244, 19)
        Me.CustomTextBox_MDBWorkGroupFilePath.TabIndex = 6
        Me.CustomTextBox_MDBWorkGroupFilePath.Text = ""
        Me.CustomTextBox_MDBWorkGroupFilePath.TextLink = False
        Me.CustomTextBox_MDBWorkGroupFilePath.UseFloatNumber = False
        Me.CustomTextBox_MDBWorkGroupFilePath.UseToolTip = Nothing
        Me.CustomTextBox_MDBWorkGroupFilePath.UseToolTipText = ""
        Me.CustomTextBox_MDBWorkGroupFilePath.ValueMember = ""
        '
        'CustomLabel_MDBWorkGroupFilePath
        '
        Me.CustomLabel_MDBWorkGroupFilePath.AutoSize = True
        Me.CustomLabel_MDBWorkGroupFilePath.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_MDBWorkGroupFilePath.ForcusedRect = False
        Me.CustomLabel_MDBWorkGroupFilePath.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_MDBWorkGroupFilePath.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_MDBWorkGroupFilePath.Location = New System.Drawing.Point(20, 190)
        Me.CustomLabel_MDBWorkGroupFilePath.Name = "CustomLabel_MDBWorkGroupFilePath"
        Me.CustomLabel_MDBWorkGroupFilePath.Size = New System.Drawing.Size(190, 15)
        Me.CustomLabel_MDBWorkGroupFilePath.TabIndex = 5
        Me.CustomLabel_MDBWorkGroupFilePath.Text = "ワークグループ情報ファイルパス"
        '
        'CustomButton_MDBDataFileSearch
        '
        Me.CustomButton_MDBDataFileSearch.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_MDBDataFileSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_MDBDataFileSearch.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_MDBDataFileSearch.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_MDBDataFileSearch.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_MDBDataFileSearch.Location = New System.Drawing.Point(268, 168)
        Me.CustomButton_MDBDataFileSearch.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_MDBDataFileSearch.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_MDBDataFileSearch.Name = "CustomButton_MDBDataFileSearch"
        Me.CustomButton_MDBDataFileSearch.Size = New System.Drawing.Size(32, 19)
        Me.CustomButton_MDBDataFileSearch.TabIndex = 4
        Me.CustomButton_MDBDataFileSearch.Text = "…"
        '
        'CustomTextBox_MDBDataFilePath
        '
        Me.CustomTextBox_MDBDataFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_MDBDataFilePath.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_MDBDataFilePath.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_MDBDataFilePath.DataSource = Nothing
        Me.CustomTextBox_MDBDataFilePath.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_MDBDataFilePath.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_MDBDataFilePath.DisplayMember = ""
        Me.CustomTextBox_MDBDataFilePath.EnabledToVisibled = False
        Me.CustomTextBox_MDBDataFilePath.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_MDBDataFilePath.ForcusedRect = True
        Me.CustomTextBox_MDBDataFilePath.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_MDBDataFilePath.Furigana = False
        Me.CustomTextBox_MDBDataFilePath.InputListOnly = False
        Me.CustomTextBox_MDBDataFilePath.IsInitial = False
        Me.CustomTextBox_MDBDataFilePath.Location = New System.Drawing.Point(24, 168)
        Me.CustomTextBox_MDBDataFilePath.MoveMaxLength = False
        Me.CustomTextBox_MDBDataFilePath.Name = "CustomTextBox_MDBDataFilePath"
        Me.CustomTextBox_MDBDataFilePath.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_MDBDataFilePath.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_MDBDataFilePath.NumberFormat = Nothing
        Me.CustomTextBox_MDBDataFilePath.OnEnterBoldedControl = Me.CustomLabel_MDBDataFilePath
        Me.CustomTextBox_MDBDataFilePath.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_MDBDataFilePath.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_MDBDataFilePath.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_MDBDataFilePath.RevVisibleControl = Nothing
        Me.CustomTextBox_MDBDataFilePath.SelectExact = False
        Me.CustomTextBox_MDBDataFilePath.Size = New System.Drawing.Size(244, 19)
        Me.CustomTextBox_MDBDataFilePath.TabIndex = 3
        Me.CustomTextBox_MDBDataFilePath.Text = ""
        Me.CustomTextBox_MDBDataFilePath.TextLink = False
        Me.CustomTextBox_MDBDataFilePath.UseFloatNumber = False
        Me.CustomTextBox_MDBDataFilePath.UseToolTip = Nothing
        Me.CustomTextBox_MDBDataFilePath.UseToolTipText = ""
        Me.CustomTextBox_MDBDataFilePath.ValueMember = ""
        '
        'CustomLabel_MDBDataFilePath
        '
        Me.CustomLabel_MDBDataFilePath.AutoSize = True
        Me.CustomLabel_MDBDataFilePath.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_MDBDataFilePath.ForcusedRect = False
        Me.CustomLabel_MDBDataFilePath.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_MDBDataFilePath.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_MDBDataFilePath.Location = New System.Drawing.Point(20, 152)
        Me.CustomLabel_MDBDataFilePath.Name = "CustomLabel_MDBDataFilePath"
        Me.CustomLabel_MDBDataFilePath.Size = New System.Drawing.Size(116, 15)
        Me.CustomLabel_MDBDataFilePath.TabIndex = 2
        Me.CustomLabel_MDBDataFilePath.Text = "データファイルパス"
        '
        'DataGrid_MDBList
        '
        Me.DataGrid_MDBList.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGrid_MDBList.CaptionText = "接続リスト"
        Me.DataGrid_MDBList.DataMember = ""
        Me.DataGrid_MDBList.DataSource = Me.Dataset_ConnectSaveList1.MDB
        Me.DataGrid_MDBList.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid_MDBList.Location = New System.Drawing.Point(16, 30)
        Me.DataGrid_MDBList.Name = "DataGrid_MDBList"
        Me.DataGrid_MDBList.ReadOnly = True
        Me.DataGrid_MDBList.Size = New System.Drawing.Size(288, 122)
        Me.DataGrid_MDBList.TabIndex = 1
        Me.DataGrid_MDBList.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'Dataset_ConnectSaveList1
        '
        Me.Dataset_ConnectSaveList1.DataSetName = "Dataset_ConnectSaveList"
        Me.Dataset_ConnectSaveList1.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGrid_MDBList
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "MDB"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "ファイルパス"
        Me.DataGridTextBoxColumn1.MappingName = "DataFilePath"
        Me.DataGridTextBoxColumn1.Width = 75
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "ユーザ名"
        Me.DataGridTextBoxColumn2.MappingName = "UserID"
        Me.DataGridTextBoxColumn2.Width = 75
        '
        'CheckBox_MDBListAdd
        '
        Me.CheckBox_MDBListAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox_MDBListAdd.Location = New System.Drawing.Point(116, 266)
        Me.CheckBox_MDBListAdd.Name = "CheckBox_MDBListAdd"
        Me.CheckBox_MDBListAdd.TabIndex = 12
        Me.CheckBox_MDBListAdd.Text = "設定を保存する"
        '
        'CustomLabel_MDBPassword
        '
        Me.CustomLabel_MDBPassword.AutoSize = True
        Me.CustomLabel_MDBPassword.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_MDBPassword.ForcusedRect = False
        Me.CustomLabel_MDBPassword.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_MDBPassword.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_MDBPassword.Location = New System.Drawing.Point(20, 248)
        Me.CustomLabel_MDBPassword.Name = "CustomLabel_MDBPassword"
        Me.CustomLabel_MDBPassword.Size = New System.Drawing.Size(66, 15)
        Me.CustomLabel_MDBPassword.TabIndex = 10
        Me.CustomLabel_MDBPassword.Text = "パスワード"
        '
        'CustomLabel_MDBUserID
        '
        Me.CustomLabel_MDBUserID.AutoSize = True
        Me.CustomLabel_MDBUserID.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_MDBUserID.ForcusedRect = False
        Me.CustomLabel_MDBUserID.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_MDBUserID.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_MDBUserID.Location = New System.Drawing.Point(20, 228)
        Me.CustomLabel_MDBUserID.Name = "CustomLabel_MDBUserID"
        Me.CustomLabel_MDBUserID.Size = New System.Drawing.Size(54, 15)
        Me.CustomLabel_MDBUserID.TabIndex = 8
        Me.CustomLabel_MDBUserID.Text = "ユーザ名"
        '
        'CustomTextBox_MDBPassword
        '
        Me.CustomTextBox_MDBPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_MDBPassword.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_MDBPassword.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_MDBPassword.DataSource = Nothing
        Me.CustomTextBox_MDBPassword.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_MDBPassword.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_MDBPassword.DisplayMember = ""
        Me.CustomTextBox_MDBPassword.EnabledToVisibled = False
        Me.CustomTextBox_MDBPassword.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_MDBPassword.ForcusedRect = True
        Me.CustomTextBox_MDBPassword.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_MDBPassword.Furigana = False
        Me.CustomTextBox_MDBPassword.InputListOnly = False
        Me.CustomTextBox_MDBPassword.IsInitial = False
        Me.CustomTextBox_MDBPassword.Location = New System.Drawing.Point(116, 246)
        Me.CustomTextBox_MDBPassword.MoveMaxLength = False
        Me.CustomTextBox_MDBPassword.Name = "CustomTextBox_MDBPassword"
        Me.CustomTextBox_MDBPassword.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_MDBPassword.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_MDBPassword.NumberFormat = Nothing
        Me.CustomTextBox_MDBPassword.OnEnterBoldedControl = Me.CustomLabel_MDBPassword
        Me.CustomTextBox_MDBPassword.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_MDBPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.CustomTextBox_MDBPassword.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_MDBPassword.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_MDBPassword.RevVisibleControl = Nothing
        Me.CustomTextBox_MDBPassword.SelectExact = False
        Me.CustomTextBox_MDBPassword.Size = New System.Drawing.Size(184, 19)
        Me.CustomTextBox_MDBPassword.TabIndex = 11
        Me.CustomTextBox_MDBPassword.Text = ""
        Me.CustomTextBox_MDBPassword.TextLink = False
        Me.CustomTextBox_MDBPassword.UseFloatNumber = False
        Me.CustomTextBox_MDBPassword.UseToolTip = Nothing
        Me.CustomTextBox_MDBPassword.UseToolTipText = ""
        Me.CustomTextBox_MDBPassword.ValueMember = ""
        '
        'CustomTextBox_MDBUserID
        '
        Me.CustomTextBox_MDBUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_MDBUserID.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_MDBUserID.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_MDBUserID.DataSource = Nothing
        Me.CustomTextBox_MDBUserID.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_MDBUserID.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_MDBUserID.DisplayMember = ""
        Me.CustomTextBox_MDBUserID.EnabledToVisibled = False
        Me.CustomTextBox_MDBUserID.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_MDBUserID.ForcusedRect = True
        Me.CustomTextBox_MDBUserID.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_MDBUserID.Furigana = False
        Me.CustomTextBox_MDBUserID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CustomTextBox_MDBUserID.InputListOnly = False
        Me.CustomTextBox_MDBUserID.IsInitial = False
        Me.CustomTextBox_MDBUserID.Location = New System.Drawing.Point(116, 226)
        Me.CustomTextBox_MDBUserID.MoveMaxLength = False
        Me.CustomTextBox_MDBUserID.Name = "CustomTextBox_MDBUserID"
        Me.CustomTextBox_MDBUserID.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_MDBUserID.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_MDBUserID.NumberFormat = Nothing
        Me.CustomTextBox_MDBUserID.OnEnterBoldedControl = Me.CustomLabel_MDBUserID
        Me.CustomTextBox_MDBUserID.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_MDBUserID.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_MDBUserID.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_MDBUserID.RevVisibleControl = Nothing
        Me.CustomTextBox_MDBUserID.SelectExact = False
        Me.CustomTextBox_MDBUserID.Size = New System.Drawing.Size(184, 19)
        Me.CustomTextBox_MDBUserID.TabIndex = 9
        Me.CustomTextBox_MDBUserID.Text = ""
        Me.CustomTextBox_MDBUserID.TextLink = False
        Me.CustomTextBox_MDBUserID.UseFloatNumber = False
        Me.CustomTextBox_MDBUserID.UseToolTip = Nothing
        Me.CustomTextBox_MDBUserID.UseToolTipText = ""
        Me.CustomTextBox_MDBUserID.ValueMember = ""
        '
        'CustomLabel5
        '
        Me.CustomLabel5.AutoSize = True
        Me.CustomLabel5.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel5.ForcusedRect = False
        Me.CustomLabel5.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel5.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel5.Location = New System.Drawing.Point(4, 8)
        Me.CustomLabel5.Name = "CustomLabel5"
        Me.CustomLabel5.Size = New System.Drawing.Size(159, 15)
        Me.CustomLabel5.TabIndex = 0
        Me.CustomLabel5.Text = "MDB(ACCESS)接続プロパティ"
        '
        'Panel_ORACLE
        '
        Me.Panel_ORACLE.Controls.Add(Me.CustomTextBox_OracleDatasouceName)
        Me.Panel_ORACLE.Controls.Add(Me.CheckBox_OracleListAdd)
        Me.Panel_ORACLE.Controls.Add(Me.DataGrid_OracleList)
        Me.Panel_ORACLE.Controls.Add(Me.CustomLabel4)
        Me.Panel_ORACLE.Controls.Add(Me.CustomLabel_OraclePassword)
        Me.Panel_ORACLE.Controls.Add(Me.CustomLabel_OracleUserID)
        Me.Panel_ORACLE.Controls.Add(Me.CustomLabel_DataSourceName)
        Me.Panel_ORACLE.Controls.Add(Me.CustomTextBox_OraclePassword)
        Me.Panel_ORACLE.Controls.Add(Me.CustomTextBox_OracleUserID)
        Me.Panel_ORACLE.Location = New System.Drawing.Point(340, 434)
        Me.Panel_ORACLE.Name = "Panel_ORACLE"
        Me.Panel_ORACLE.Size = New System.Drawing.Size(320, 296)
        Me.Panel_ORACLE.TabIndex = 5
        '
        'CustomTextBox_OracleDatasouceName
        '
        Me.CustomTextBox_OracleDatasouceName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_OracleDatasouceName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_OracleDatasouceName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_OracleDatasouceName.DataSource = Nothing
        Me.CustomTextBox_OracleDatasouceName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_OracleDatasouceName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_OracleDatasouceName.DisplayMember = ""
        Me.CustomTextBox_OracleDatasouceName.EnabledToVisibled = False
        Me.CustomTextBox_OracleDatasouceName.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_OracleDatasouceName.ForcusedRect = True
        Me.CustomTextBox_OracleDatasouceName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_OracleDatasouceName.Furigana = False
        Me.CustomTextBox_OracleDatasouceName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CustomTextBox_OracleDatasouceName.InputListOnly = False
        Me.CustomTextBox_OracleDatasouceName.IsInitial = False
        Me.CustomTextBox_OracleDatasouceName.Location = New System.Drawing.Point(116, 206)
        Me.CustomTextBox_OracleDatasouceName.MoveMaxLength = False
        Me.CustomTextBox_OracleDatasouceName.Name = "CustomTextBox_OracleDatasouceName"
        Me.CustomTextBox_OracleDatasouceName.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_OracleDatasouceName.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_OracleDatasouceName.NumberFormat = Nothing
        Me.CustomTextBox_OracleDatasouceName.OnEnterBoldedControl = Me.CustomLabel_DataSourceName
        Me.CustomTextBox_OracleDatasouceName.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_OracleDatasouceName.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_OracleDatasouceName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_OracleDatasouceName.RevVisibleControl = Nothing
        Me.CustomTextBox_OracleDatasouceName.SelectExact = False
        Me.CustomTextBox_OracleDatasouceName.Size = New System.Drawing.Size(184, 19)
        Me.CustomTextBox_OracleDatasouceName.TabIndex = 3
        Me.CustomTextBox_OracleDatasouceName.Text = ""
        Me.CustomTextBox_OracleDatasouceName.TextLink = False
        Me.CustomTextBox_OracleDatasouceName.UseFloatNumber = False
        Me.CustomTextBox_OracleDatasouceName.UseToolTip = Nothing
        Me.CustomTextBox_OracleDatasouceName.UseToolTipText = ""
        Me.CustomTextBox_OracleDatasouceName.ValueMember = ""
        '
        'CustomLabel_DataSourceName
        '
        Me.CustomLabel_DataSourceName.AutoSize = True
        Me.CustomLabel_DataSourceName.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_DataSourceName.ForcusedRect = False
        Me.CustomLabel_DataSourceName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_DataSourceName.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_DataSourceName.Location = New System.Drawing.Point(20, 208)
        Me.CustomLabel_DataSourceName.Name = "CustomLabel_DataSourceName"
        Me.CustomLabel_DataSourceName.Size = New System.Drawing.Size(91, 15)
        Me.CustomLabel_DataSourceName.TabIndex = 2
        Me.CustomLabel_DataSourceName.Text = "データソース名"
        '
        'CheckBox_OracleListAdd
        '
        Me.CheckBox_OracleListAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox_OracleListAdd.Location = New System.Drawing.Point(116, 266)
        Me.CheckBox_OracleListAdd.Name = "CheckBox_OracleListAdd"
        Me.CheckBox_OracleListAdd.TabIndex = 8
        Me.CheckBox_OracleListAdd.Text = "設定を保存する"
        '
        'DataGrid_OracleList
        '
        Me.DataGrid_OracleList.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGrid_OracleList.CaptionText = "接続リスト"
        Me.DataGrid_OracleList.DataMember = ""
        Me.DataGrid_OracleList.DataSource = Me.Dataset_ConnectSaveList1.ORACLE
        Me.DataGrid_OracleList.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid_OracleList.Location = New System.Drawing.Point(16, 30)
        Me.DataGrid_OracleList.Name = "DataGrid_OracleList"
        Me.DataGrid_OracleList.ReadOnly = True
        Me.DataGrid_OracleList.Size = New System.Drawing.Size(288, 168)
        Me.DataGrid_OracleList.TabIndex = 1
        Me.DataGrid_OracleList.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle_Oracle})
        '
        'DataGridTableStyle_Oracle
        '
        Me.DataGridTableStyle_Oracle.DataGrid = Me.DataGrid_OracleList
        Me.DataGridTableStyle_Oracle.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4})
        Me.DataGridTableStyle_Oracle.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle_Oracle.MappingName = "ORACLE"
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "データソース名"
        Me.DataGridTextBoxColumn3.MappingName = "DataSourceName"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.Width = 75
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "ユーザ名"
        Me.DataGridTextBoxColumn4.MappingName = "UserID"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.Width = 75
        '
        'CustomLabel4
        '
        Me.CustomLabel4.AutoSize = True
        Me.CustomLabel4.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel4.ForcusedRect = False
        Me.CustomLabel4.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel4.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel4.Location = New System.Drawing.Point(4, 8)
        Me.CustomLabel4.Name = "CustomLabel4"
        Me.CustomLabel4.Size = New System.Drawing.Size(128, 15)
        Me.CustomLabel4.TabIndex = 0
        Me.CustomLabel4.Text = "Oracle接続プロパティ"
        '
        'CustomLabel_OraclePassword
        '
        Me.CustomLabel_OraclePassword.AutoSize = True
        Me.CustomLabel_OraclePassword.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_OraclePassword.ForcusedRect = False
        Me.CustomLabel_OraclePassword.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_OraclePassword.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_OraclePassword.Location = New System.Drawing.Point(20, 248)
        Me.CustomLabel_OraclePassword.Name = "CustomLabel_OraclePassword"
        Me.CustomLabel_OraclePassword.Size = New System.Drawing.Size(66, 15)
        Me.CustomLabel_OraclePassword.TabIndex = 6
        Me.CustomLabel_OraclePassword.Text = "パスワード"
        '
        'CustomLabel_OracleUserID
        '
        Me.CustomLabel_OracleUserID.AutoSize = True
        Me.CustomLabel_OracleUserID.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_OracleUserID.ForcusedRect = False
        Me.CustomLabel_OracleUserID.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_OracleUserID.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_OracleUserID.Location = New System.Drawing.Point(20, 228)
        Me.CustomLabel_OracleUserID.Name = "CustomLabel_OracleUserID"
        Me.CustomLabel_OracleUserID.Size = New System.Drawing.Size(54, 15)
        Me.CustomLabel_OracleUserID.TabIndex = 4
        Me.CustomLabel_OracleUserID.Text = "ユーザ名"
        '
        'CustomTextBox_OraclePassword
        '
        Me.CustomTextBox_OraclePassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_OraclePassword.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_OraclePassword.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_OraclePassword.DataSource = Nothing
        Me.CustomTextBox_OraclePassword.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_OraclePassword.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_OraclePassword.DisplayMember = ""
        Me.CustomTextBox_OraclePassword.EnabledToVisibled = False
        Me.CustomTextBox_OraclePassword.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_OraclePassword.ForcusedRect = True
        Me.CustomTextBox_OraclePassword.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_OraclePassword.Furigana = False
        Me.CustomTextBox_OraclePassword.InputListOnly = False
        Me.CustomTextBox_OraclePassword.IsInitial = False
        Me.CustomTextBox_OraclePassword.Location = New System.Drawing.Point(116, 246)
        Me.CustomTextBox_OraclePassword.MoveMaxLength = False
        Me.CustomTextBox_OraclePassword.Name = "CustomTextBox_OraclePassword"
        Me.CustomTextBox_OraclePassword.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_OraclePassword.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_OraclePassword.NumberFormat = Nothing
        Me.CustomTextBox_OraclePassword.OnEnterBoldedControl = Me.CustomLabel_OraclePassword
        Me.CustomTextBox_OraclePassword.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_OraclePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.CustomTextBox_OraclePassword.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_OraclePassword.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_OraclePassword.RevVisibleControl = Nothing
        Me.CustomTextBox_OraclePassword.SelectExact = False
        Me.CustomTextBox_OraclePassword.Size = New System.Drawing.Size(184, 19)
        Me.CustomTextBox_OraclePassword.TabIndex = 7
        Me.CustomTextBox_OraclePassword.Text = ""
        Me.CustomTextBox_OraclePassword.TextLink = False
        Me.CustomTextBox_OraclePassword.UseFloatNumber = False
        Me.CustomTextBox_OraclePassword.UseToolTip = Nothing
        Me.CustomTextBox_OraclePassword.UseToolTipText = ""
        Me.CustomTextBox_OraclePassword.ValueMember = ""
        '
        'CustomTextBox_OracleUserID
        '
        Me.CustomTextBox_OracleUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_OracleUserID.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_OracleUserID.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_OracleUserID.DataSource = Nothing
        Me.CustomTextBox_OracleUserID.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_OracleUserID.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_OracleUserID.DisplayMember = ""
        Me.CustomTextBox_OracleUserID.EnabledToVisibled = False
        Me.CustomTextBox_OracleUserID.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_OracleUserID.ForcusedRect = True
        Me.CustomTextBox_OracleUserID.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_OracleUserID.Furigana = False
        Me.CustomTextBox_OracleUserID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CustomTextBox_OracleUserID.InputListOnly = False
        Me.CustomTextBox_OracleUserID.IsInitial = False
        Me.CustomTextBox_OracleUserID.Location = New System.Drawing.Point(116, 226)
        Me.CustomTextBox_OracleUserID.MoveMaxLength = False
        Me.CustomTextBox_OracleUserID.Name = "CustomTextBox_OracleUserID"
        Me.CustomTextBox_OracleUserID.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_OracleUserID.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_OracleUserID.NumberFormat = Nothing
        Me.CustomTextBox_OracleUserID.OnEnterBoldedControl = Me.CustomLabel_OracleUserID
        Me.CustomTextBox_OracleUserID.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_OracleUserID.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_OracleUserID.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_OracleUserID.RevVisibleControl = Nothing
        Me.CustomTextBox_OracleUserID.SelectExact = False
        Me.CustomTextBox_OracleUserID.Size = New System.Drawing.Size(184, 19)
        Me.CustomTextBox_OracleUserID.TabIndex = 5
        Me.CustomTextBox_OracleUserID.Text = ""
        Me.CustomTextBox_OracleUserID.TextLink = False
        Me.CustomTextBox_OracleUserID.UseFloatNumber = False
        Me.CustomTextBox_OracleUserID.UseToolTip = Nothing
        Me.CustomTextBox_OracleUserID.UseToolTipText = ""
        Me.CustomTextBox_OracleUserID.ValueMember = ""
        '
        'Panel_DATASET
        '
        Me.Panel_DATASET.Controls.Add(Me.CustomLabel2)
        Me.Panel_DATASET.Location = New System.Drawing.Point(444, 116)
        Me.Panel_DATASET.Name = "Panel_DATASET"
        Me.Panel_DATASET.Size = New System.Drawing.Size(320, 296)
        Me.Panel_DATASET.TabIndex = 3
        '
        'CustomLabel2
        '
        Me.CustomLabel2.AutoSize = True
        Me.CustomLabel2.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel2.ForcusedRect = False
        Me.CustomLabel2.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel2.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
        Me.CustomLabel2.Location = New System.Drawing.Point(4, 8)
        Me.CustomLabel2.Name = "CustomLabel2"
        Me.CustomLabel2.Size = New System.Drawing.Size(110, 15)
        Me.CustomLabel2.TabIndex = 0
        Me.CustomLabel2.Text = "DataSetプロパティ"
        Me.CustomLabel2.Visible = False
        '
        'Panel_CSV
        '
        Me.Panel_CSV.Controls.Add(Me.CustomTextBox_CSVFilePath)
        Me.Panel_CSV.Controls.Add(Me.CustomButton_CSVFileSearch)
        Me.Panel_CSV.Controls.Add(Me.CustomLabel1)
        Me.Panel_CSV.Controls.Add(Me.CustomLabel_CSVFilePath)
        Me.Panel_CSV.Location = New System.Drawing.Point(444, 8)
        Me.Panel_CSV.Name = "Panel_CSV"
        Me.Panel_CSV.Size = New System.Drawing.Size(320, 100)
        Me.Panel_CSV.TabIndex = 1
        '
        'CustomTextBox_CSVFilePath
        '
        Me.CustomTextBox_CSVFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_CSVFilePath.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_CSVFilePath.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_CSVFilePath.DataSource = Nothing
        Me.CustomTextBox_CSVFilePath.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_CSVFilePath.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_CSVFilePath.DisplayMember = ""
        Me.CustomTextBox_CSVFilePath.EnabledToVisibled = False
        Me.CustomTextBox_CSVFilePath.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_CSVFilePath.ForcusedRect = True
        Me.CustomTextBox_CSVFilePath.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_CSVFilePath.Furigana = False
        Me.CustomTextBox_CSVFilePath.InputListOnly = False
        Me.CustomTextBox_CSVFilePath.IsInitial = False
        Me.CustomTextBox_CSVFilePath.Location = New System.Drawing.Point(8, 48)
        Me.CustomTextBox_CSVFilePath.MoveMaxLength = False
        Me.CustomTextBox_CSVFilePath.Name = "CustomTextBox_CSVFilePath"
        Me.CustomTextBox_CSVFilePath.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_CSVFilePath.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_CSVFilePath.NumberFormat = Nothing
        Me.CustomTextBox_CSVFilePath.OnEnterBoldedControl = Me.CustomLabel_CSVFilePath
        Me.CustomTextBox_CSVFilePath.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_CSVFilePath.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_CSVFilePath.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_CSVFilePath.RevVisibleControl = Nothing
        Me.CustomTextBox_CSVFilePath.SelectExact = False
        Me.CustomTextBox_CSVFilePath.Size = New System.Drawing.Size(272, 19)
        Me.CustomTextBox_CSVFilePath.TabIndex = 2
        Me.CustomTextBox_CSVFilePath.Text = ""
        Me.CustomTextBox_CSVFilePath.TextLink = False
        Me.CustomTextBox_CSVFilePath.UseFloatNumber = False
        Me.CustomTextBox_CSVFilePath.UseToolTip = Nothing
        Me.CustomTextBox_CSVFilePath.UseToolTipText = ""
        Me.CustomTextBox_CSVFilePath.ValueMember = ""
        '
        'CustomLabel_CSVFilePath
        '
        Me.CustomLabel_CSVFilePath.AutoSize = True
        Me.CustomLabel_CSVFilePath.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_CSVFilePath.ForcusedRect = False
        Me.CustomLabel_CSVFilePath.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_CSVFilePath.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_CSVFilePath.Location = New System.Drawing.Point(8, 30)
        Me.CustomLabel_CSVFilePath.Name = "CustomLabel_CSVFilePath"
        Me.CustomLabel_CSVFilePath.Size = New System.Drawing.Size(97, 15)
        Me.CustomLabel_CSVFilePath.TabIndex = 1
        Me.CustomLabel_CSVFilePath.Text = "CSVファイルパス"
        '
        'CustomButton_CSVFileSearch
        '
        Me.CustomButton_CSVFileSearch.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_CSVFileSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_CSVFileSearch.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_CSVFileSearch.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_CSVFileSearch.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_CSVFileSearch.Location = New System.Drawing.Point(280, 48)
        Me.CustomButton_CSVFileSearch.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_CSVFileSearch.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_CSVFileSearch.Name = "CustomButton_CSVFileSearch"
        Me.CustomButton_CSVFileSearch.Size = New System.Drawing.Size(32, 19)
        Me.CustomButton_CSVFileSearch.TabIndex = 3
        Me.CustomButton_CSVFileSearch.Text = "…"
        '
        'CustomLabel1
        '
        Me.CustomLabel1.AutoSize = True
        Me.CustomLabel1.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel1.ForcusedRect = False
        Me.CustomLabel1.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel1.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel1.Location = New System.Drawing.Point(4, 8)
        Me.CustomLabel1.Name = "CustomLabel1"
        Me.CustomLabel1.Size = New System.Drawing.Size(110, 15)
        Me.CustomLabel1.TabIndex = 0
        Me.CustomLabel1.Text = "CSV接続プロパティ"
        '
        'Panel_ODBC
        '
        Me.Panel_ODBC.Controls.Add(Me.CustomComboBox_ODBCDSNName)
        Me.Panel_ODBC.Controls.Add(Me.CustomLabel_ODBCDSNName)
        Me.Panel_ODBC.Controls.Add(Me.DataGrid_ODBCList)
        Me.Panel_ODBC.Controls.Add(Me.CheckBox_ODBCListAdd)
        Me.Panel_ODBC.Controls.Add(Me.CustomLabel_ODBCPassword)
        Me.Panel_ODBC.Controls.Add(Me.CustomLabel_ODBCUserID)
        Me.Panel_ODBC.Controls.Add(Me.CustomTextBox_ODBCPassword)
        Me.Panel_ODBC.Controls.Add(Me.CustomTextBox_ODBCUserID)
        Me.Panel_ODBC.Controls.Add(Me.CustomLabel3)
        Me.Panel_ODBC.Location = New System.Drawing.Point(672, 432)
        Me.Panel_ODBC.Name = "Panel_ODBC"
        Me.Panel_ODBC.Size = New System.Drawing.Size(320, 296)
        Me.Panel_ODBC.TabIndex = 6
        '
        'CustomComboBox_ODBCDSNName
        '
        Me.CustomComboBox_ODBCDSNName.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.UniCode
        Me.CustomComboBox_ODBCDSNName.EnabledToVisibled = False
        Me.CustomComboBox_ODBCDSNName.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomComboBox_ODBCDSNName.ForcusedRect = True
        Me.CustomComboBox_ODBCDSNName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomComboBox_ODBCDSNName.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.CustomComboBox_ODBCDSNName.InputListOnly = False
        Me.CustomComboBox_ODBCDSNName.Location = New System.Drawing.Point(116, 206)
        Me.CustomComboBox_ODBCDSNName.MaxLength = 32767
        Me.CustomComboBox_ODBCDSNName.Name = "CustomComboBox_ODBCDSNName"
        Me.CustomComboBox_ODBCDSNName.NonFocus = False
        Me.CustomComboBox_ODBCDSNName.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomComboBox_ODBCDSNName.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomComboBox_ODBCDSNName.OnEnterBoldedControl = Me.CustomLabel_ODBCDSNName
        Me.CustomComboBox_ODBCDSNName.OnVisibledLinkControl = Nothing
        Me.CustomComboBox_ODBCDSNName.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomComboBox_ODBCDSNName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomComboBox_ODBCDSNName.RevVisibleControl = Nothing
        Me.CustomComboBox_ODBCDSNName.SelectExact = True
        Me.CustomComboBox_ODBCDSNName.Size = New System.Drawing.Size(184, 20)
        Me.CustomComboBox_ODBCDSNName.TabIndex = 3
        Me.CustomComboBox_ODBCDSNName.TextLink = False
        Me.CustomComboBox_ODBCDSNName.UseToolTip = Nothing
        Me.CustomComboBox_ODBCDSNName.UseToolTipText = ""
        '
        'CustomLabel_ODBCDSNName
        '
        Me.CustomLabel_ODBCDSNName.AutoSize = True
        Me.CustomLabel_ODBCDSNName.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_ODBCDSNName.ForcusedRect = False
        Me.CustomLabel_ODBCDSNName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_ODBCDSNName.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_ODBCDSNName.Location = New System.Drawing.Point(20, 208)
        Me.CustomLabel_ODBCDSNName.Name = "CustomLabel_ODBCDSNName"
        Me.CustomLabel_ODBCDSNName.Size = New System.Drawing.Size(35, 15)
        Me.CustomLabel_ODBCDSNName.TabIndex = 2
        Me.CustomLabel_ODBCDSNName.Text = "DSN名"
        '
        'DataGrid_ODBCList
        '
        Me.DataGrid_ODBCList.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGrid_ODBCList.CaptionText = "接続リスト"
        Me.DataGrid_ODBCList.DataMember = ""
        Me.DataGrid_ODBCList.DataSource = Me.Dataset_ConnectSaveList1.ODBC
        Me.DataGrid_ODBCList.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid_ODBCList.Location = New System.Drawing.Point(16, 30)
        Me.DataGrid_ODBCList.Name = "DataGrid_ODBCList"
        Me.DataGrid_ODBCList.ReadOnly = True
        Me.DataGrid_ODBCList.Size = New System.Drawing.Size(288, 168)
        Me.DataGrid_ODBCList.TabIndex = 1
        Me.DataGrid_ODBCList.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle_ODBC})
        '
        'DataGridTableStyle_ODBC
        '
        Me.DataGridTableStyle_ODBC.DataGrid = Me.DataGrid_ODBCList
        Me.DataGridTableStyle_ODBC.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6})
        Me.DataGridTableStyle_ODBC.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle_ODBC.MappingName = "ODBC"
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "DSN名"
        Me.DataGridTextBoxColumn5.MappingName = "DSNName"
        Me.DataGridTextBoxColumn5.Width = 75
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "ユーザ名"
        Me.DataGridTextBoxColumn6.MappingName = "UserID"
        Me.DataGridTextBoxColumn6.NullText = ""
        Me.DataGridTextBoxColumn6.Width = 75
        '
        'CheckBox_ODBCListAdd
        '
        Me.CheckBox_ODBCListAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox_ODBCListAdd.Location = New System.Drawing.Point(116, 266)
        Me.CheckBox_ODBCListAdd.Name = "CheckBox_ODBCListAdd"
        Me.CheckBox_ODBCListAdd.TabIndex = 8
        Me.CheckBox_ODBCListAdd.Text = "設定を保存する"
        '
        'CustomLabel_ODBCPassword
        '
        Me.CustomLabel_ODBCPassword.AutoSize = True
        Me.CustomLabel_ODBCPassword.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_ODBCPassword.ForcusedRect = False
        Me.CustomLabel_ODBCPassword.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_ODBCPassword.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_ODBCPassword.Location = New System.Drawing.Point(20, 248)
        Me.CustomLabel_ODBCPassword.Name = "CustomLabel_ODBCPassword"
        Me.CustomLabel_ODBCPassword.Size = New System.Drawing.Size(66, 15)
        Me.CustomLabel_ODBCPassword.TabIndex = 6
        Me.CustomLabel_ODBCPassword.Text = "パスワード"
        '
        'CustomLabel_ODBCUserID
        '
        Me.CustomLabel_ODBCUserID.AutoSize = True
        Me.CustomLabel_ODBCUserID.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_ODBCUserID.ForcusedRect = False
        Me.CustomLabel_ODBCUserID.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_ODBCUserID.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel_ODBCUserID.Location = New System.Drawing.Point(20, 228)
        Me.CustomLabel_ODBCUserID.Name = "CustomLabel_ODBCUserID"
        Me.CustomLabel_ODBCUserID.Size = New System.Drawing.Size(54, 15)
        Me.CustomLabel_ODBCUserID.TabIndex = 4
        Me.CustomLabel_ODBCUserID.Text = "ユーザ名"
        '
        'CustomTextBox_ODBCPassword
        '
        Me.CustomTextBox_ODBCPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_ODBCPassword.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_ODBCPassword.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_ODBCPassword.DataSource = Nothing
        Me.CustomTextBox_ODBCPassword.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_ODBCPassword.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_ODBCPassword.DisplayMember = ""
        Me.CustomTextBox_ODBCPassword.EnabledToVisibled = False
        Me.CustomTextBox_ODBCPassword.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_ODBCPassword.ForcusedRect = True
        Me.CustomTextBox_ODBCPassword.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_ODBCPassword.Furigana = False
        Me.CustomTextBox_ODBCPassword.InputListOnly = False
        Me.CustomTextBox_ODBCPassword.IsInitial = False
        Me.CustomTextBox_ODBCPassword.Location = New System.Drawing.Point(116, 246)
        Me.CustomTextBox_ODBCPassword.MoveMaxLength = False
        Me.CustomTextBox_ODBCPassword.Name = "CustomTextBox_ODBCPassword"
        Me.CustomTextBox_ODBCPassword.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ODBCPassword.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ODBCPassword.NumberFormat = Nothing
        Me.CustomTextBox_ODBCPassword.OnEnterBoldedControl = Me.CustomLabel_ODBCPassword
        Me.CustomTextBox_ODBCPassword.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_ODBCPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.CustomTextBox_ODBCPassword.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_ODBCPassword.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_ODBCPassword.RevVisibleControl = Nothing
        Me.CustomTextBox_ODBCPassword.SelectExact = False
        Me.CustomTextBox_ODBCPassword.Size = New System.Drawing.Size(184, 19)
        Me.CustomTextBox_ODBCPassword.TabIndex = 7
        Me.CustomTextBox_ODBCPassword.Text = ""
        Me.CustomTextBox_ODBCPassword.TextLink = False
        Me.CustomTextBox_ODBCPassword.UseFloatNumber = False
        Me.CustomTextBox_ODBCPassword.UseToolTip = Nothing
        Me.CustomTextBox_ODBCPassword.UseToolTipText = ""
        Me.CustomTextBox_ODBCPassword.ValueMember = ""
        '
        'CustomTextBox_ODBCUserID
        '
        Me.CustomTextBox_ODBCUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_ODBCUserID.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.none
        Me.CustomTextBox_ODBCUserID.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode
        Me.CustomTextBox_ODBCUserID.DataSource = Nothing
        Me.CustomTextBox_ODBCUserID.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_ODBCUserID.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7
        Me.CustomTextBox_ODBCUserID.DisplayMember = ""
        Me.CustomTextBox_ODBCUserID.EnabledToVisibled = False
        Me.CustomTextBox_ODBCUserID.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomTextBox_ODBCUserID.ForcusedRect = True
        Me.CustomTextBox_ODBCUserID.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_ODBCUserID.Furigana = False
        Me.CustomTextBox_ODBCUserID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CustomTextBox_ODBCUserID.InputListOnly = False
        Me.CustomTextBox_ODBCUserID.IsInitial = False
        Me.CustomTextBox_ODBCUserID.Location = New System.Drawing.Point(116, 226)
        Me.CustomTextBox_ODBCUserID.MoveMaxLength = False
        Me.CustomTextBox_ODBCUserID.Name = "CustomTextBox_ODBCUserID"
        Me.CustomTextBox_ODBCUserID.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ODBCUserID.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ODBCUserID.NumberFormat = Nothing
        Me.CustomTextBox_ODBCUserID.OnEnterBoldedControl = Me.CustomLabel_ODBCUserID
        Me.CustomTextBox_ODBCUserID.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_ODBCUserID.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_ODBCUserID.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_ODBCUserID.RevVisibleControl = Nothing
        Me.CustomTextBox_ODBCUserID.SelectExact = False
        Me.CustomTextBox_ODBCUserID.Size = New System.Drawing.Size(184, 19)
        Me.CustomTextBox_ODBCUserID.TabIndex = 5
        Me.CustomTextBox_ODBCUserID.Text = ""
        Me.CustomTextBox_ODBCUserID.TextLink = False
        Me.CustomTextBox_ODBCUserID.UseFloatNumber = False
        Me.CustomTextBox_ODBCUserID.UseToolTip = Nothing
        Me.CustomTextBox_ODBCUserID.UseToolTipText = ""
        Me.CustomTextBox_ODBCUserID.ValueMember = ""
        '
        'CustomLabel3
        '
        Me.CustomLabel3.AutoSize = True
        Me.CustomLabel3.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel3.ForcusedRect = False
        Me.CustomLabel3.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel3.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None
        Me.CustomLabel3.Location = New System.Drawing.Point(4, 8)
        Me.CustomLabel3.Name = "CustomLabel3"
        Me.CustomLabel3.Size = New System.Drawing.Size(116, 15)
        Me.CustomLabel3.TabIndex = 0
        Me.CustomLabel3.Text = "ODBC接続プロパティ"
        '
        'Panel_Button
        '
        Me.Panel_Button.Controls.Add(Me.Panel1)
        Me.Panel_Button.Controls.Add(Me.CustomButton_ConnectTest)
        Me.Panel_Button.Controls.Add(Me.CustomButton_OK)
        Me.Panel_Button.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Button.Location = New System.Drawing.Point(0, 717)
        Me.Panel_Button.Name = "Panel_Button"
        Me.Panel_Button.Size = New System.Drawing.Size(1100, 48)
        Me.Panel_Button.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CustomButton_Cancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(996, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(104, 48)
        Me.Panel1.TabIndex = 2
        '
        'CustomButton_Cancel
        '
        Me.CustomButton_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CustomButton_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Cancel.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Cancel.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Cancel.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Cancel.Location = New System.Drawing.Point(3, 12)
        Me.CustomButton_Cancel.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Cancel.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Cancel.Name = "CustomButton_Cancel"
        Me.CustomButton_Cancel.Size = New System.Drawing.Size(81, 24)
        Me.CustomButton_Cancel.TabIndex = 0
        Me.CustomButton_Cancel.Text = "キャンセル"
        '
        'CustomButton_ConnectTest
        '
        Me.CustomButton_ConnectTest.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ConnectTest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_ConnectTest.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_ConnectTest.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_ConnectTest.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_ConnectTest.Location = New System.Drawing.Point(116, 12)
        Me.CustomButton_ConnectTest.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ConnectTest.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ConnectTest.Name = "CustomButton_ConnectTest"
        Me.CustomButton_ConnectTest.Size = New System.Drawing.Size(84, 24)
        Me.CustomButton_ConnectTest.TabIndex = 1
        Me.CustomButton_ConnectTest.Text = "接続テスト"
        '
        'CustomButton_OK
        '
        Me.CustomButton_OK.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_OK.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_OK.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_OK.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_OK.Location = New System.Drawing.Point(28, 12)
        Me.CustomButton_OK.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_OK.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_OK.Name = "CustomButton_OK"
        Me.CustomButton_OK.Size = New System.Drawing.Size(84, 24)
        Me.CustomButton_OK.TabIndex = 0
        Me.CustomButton_OK.Text = "ＯＫ"
        '
        'OpenFileDialog_CSV
        '
        Me.OpenFileDialog_CSV.Filter = "CSV ファイル|*.csv|すべてのファイル|*.*"
        '
        'OpenFileDialog_MDB
        '
        Me.OpenFileDialog_MDB.Filter = "MDB ファイル|*.mdb|すべてのファイル|*.*"
        '
        'OpenFileDialog_MDBWorkGroup
        '
        Me.OpenFileDialog_MDBWorkGroup.Filter = "MDW ファイル|*.mdw|すべてのファイル|*.*"
        '
        'Form_New
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.CancelButton = Me.CustomButton_Cancel
        Me.ClientSize = New System.Drawing.Size(1100, 765)
        Me.Controls.Add(Me.Panel_Edit)
        Me.Controls.Add(Me.Panel_Button)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_New"
        Me.Text = "新規作成"
        Me.Panel_Edit.ResumeLayout(False)
        Me.Panel_Def.ResumeLayout(False)
        Me.Panel_MDB.ResumeLayout(False)
        CType(Me.DataGrid_MDBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dataset_ConnectSaveList1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_ORACLE.ResumeLayout(False)
        CType(Me.DataGrid_OracleList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_DATASET.ResumeLayout(False)
        Me.Panel_CSV.ResumeLayout(False)
        Me.Panel_ODBC.ResumeLayout(False)
        CType(Me.DataGrid_ODBCList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_SQL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Button.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
