''' <summary>
''' 設定を保存する: the connection settings Form_New keeps for reuse (tables MDB, ORACLE, ODBC),
''' stored as XML in StartupPath\DATA\ConnectSaveList.XML.
''' </summary>
Public Class Dataset_ConnectSaveList
    Inherits DataSet

    Public Sub New()
        MyBase.New()
        ' Columns added by name alone are String columns. Their order matters, because Form_New
        ' reads the saved rows by position and removes duplicates by matching columns 0 and 1.
        AddTable("MDB", "DataFilePath", "UserID", "Password", "WorkGroupFilePath")
        AddTable("ORACLE", "DataSourceName", "UserID", "Password")
        AddTable("ODBC", "DSNName", "UserID", "Password")
    End Sub

    Private Sub AddTable(ByVal stringName As String, ByVal ParamArray stringColumns As String())
        Dim table As DataTable = Me.Tables.Add(stringName)
        For Each stringColumn As String In stringColumns
            table.Columns.Add(stringColumn)
        Next
    End Sub

    Public ReadOnly Property MDB() As DataTable
        Get
            ' Returns the table created in the constructor, looked up by the same name.
            Return Me.Tables("MDB")
        End Get
    End Property

    Public ReadOnly Property ORACLE() As DataTable
        Get
            Return Me.Tables("ORACLE")
        End Get
    End Property

    Public ReadOnly Property ODBC() As DataTable
        Get
            Return Me.Tables("ODBC")
        End Get
    End Property

    Public Shared ReadOnly Property FilePath() As String
        Get
            ' The path is built relative to the application folder and may not exist. Form_New
            ' checks for the file before reading it.
            Return Application.StartupPath & "\DATA\ConnectSaveList.XML"
        End Get
    End Property

End Class
