Imports System.IO
Imports Mono.Data.Sqlite
Imports jp.co.braravel.VBUtil

''' <summary>
''' Makes StartupPath\data.mdb from the shipped data.sql for the database tests and removes it after.
''' An exclusive lock on an SQLite file in the temp folder keeps the VB and C# test runs from
''' using the one file at the same time.
''' </summary>
Public Class DataBaseFixture
    Implements IDisposable

    ''' <summary>
    ''' The Default Timeout of 600 lets the other test run wait up to 600 seconds for this lock
    ''' instead of failing at once.
    ''' </summary>
    Private ReadOnly m_lock As New SqliteConnection("Data Source=" & Path.Combine(Path.GetTempPath(), "kiban-dbtest.lock") & ";Default Timeout=600")
    Public ReadOnly DataFilePath As String = Path.Combine(Application.StartupPath, DBControl.DataFileName)

    Public Sub New()
        m_lock.Open()
        ' The exclusive transaction is opened before the data file is touched and is never
        ' committed. It holds the lock until m_lock closes in Dispose, so the other run cannot
        ' delete or rebuild data.mdb meanwhile.
        Execute(m_lock, "BEGIN EXCLUSIVE")
        ' Deleted first so that every run starts from data.sql alone. File.Delete does nothing
        ' when the file is missing.
        File.Delete(DataFilePath)
        Using db As New SqliteConnection("Data Source=" & DataFilePath)
            db.Open()
            ' The whole of data.sql runs as one command text.
            Execute(db, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.sql")))
        End Using
    End Sub

    Private Shared Sub Execute(ByVal connection As SqliteConnection, ByVal sql As String)
        Using command As SqliteCommand = connection.CreateCommand()
            command.CommandText = sql
            command.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The shared DBControl is closed before its file is deleted.
        DBControl.GetInstance().Close()
        File.Delete(DataFilePath)
        ' Closing the connection ends the exclusive transaction and releases the lock.
        m_lock.Close()
    End Sub
End Class

''' <summary>
''' xUnit makes one DataBaseFixture for every class marked Collection("DataBase"). It is created
''' before the first of them and disposed after the last, and those classes run one after another.
''' </summary>
<CollectionDefinition("DataBase")>
Public Class DataBaseCollection
    Implements ICollectionFixture(Of DataBaseFixture)
End Class

<Collection("DataBase")>
Public Class DBControlTests
    ''' <summary>
    ''' A shared instance, opened afresh by each test's constructor.
    ''' </summary>
    Private ReadOnly m_db As DBControl = DBControl.GetInstance()

    Public Sub New()
        m_db.Open()
    End Sub

    Private Shared Function Fields(ByVal ParamArray fieldArray As DBField()) As DBFields
        Dim result As New DBFields(fieldArray.Length)
        For Each field As DBField In fieldArray
            result.AddField(field)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing when no row has the ID, which the delete and rollback tests rely on.
    ''' </summary>
    Private Function GroupName(ByVal id As String) As Object
        Dim rows As DataRowCollection = m_db.SelectTable("AAmst権限グループ", Nothing, Fields(New DBField("権限グループID", id)), "").Tables(0).Rows
        Return If(rows.Count = 0, Nothing, rows(0)("権限グループ名称"))
    End Function

    <Fact>
    Public Sub SelectTableReturnsTheFieldsInOrderUnderTheTableName()
        ' The order of the select fields gives the column order: 担当名称 is column 0 and 法人CD column
        ' 1.
        Dim ds As DataSet = m_db.SelectTable("ABmst担当", Fields(New DBField("担当名称", ""), New DBField("法人CD", "")), Fields(New DBField("担当CD", "0001", True)), "")
        Assert.Equal("ABmst担当", ds.Tables(0).TableName)
        Assert.Equal("管理者", ds.Tables(0).Rows(0)(0))
        Assert.Equal("0001", ds.Tables(0).Rows(0)(1))
        ' Main.vb selects again after closing the connection.
        m_db.Close()
        Assert.Single(m_db.SelectTable("AAmstコンスタント", Nothing, Nothing, "").Tables(0).Rows)
        Assert.False(m_db.IsConnected)
        ' An empty Like is no filter; Start matches the beginning; ONLY_READ holds one field.
        Dim all As New DBFields(DBFields.FieldType.ONLY_READ)
        all.AddField(New DBField("処理ID", "", DBField.ListEqualType.Like, DBField.ListDataFormat.KeyField))
        ' An empty Like value adds no condition, so all 10 rows of AAmst処理 come back.
        Assert.Equal(10, m_db.SelectTable("AAmst処理", Nothing, all, "").Tables(0).Rows.Count)
        ' Start matches IDs beginning with ZC. Four rows come back, and with 処理ID DESC ZCFM004 is
        ' first.
        Dim reports As DataTable = m_db.SelectTable("AAmst処理", Nothing, Fields(New DBField("処理ID", "ZC", DBField.ListEqualType.Start)), "処理ID DESC").Tables(0)
        Assert.Equal(4, reports.Rows.Count)
        Assert.Equal("ZCFM004", reports.Rows(0)("処理ID"))
        ' Number format compares 表示順 as a number against 2, together with コード種別 = AA0001.
        Assert.Equal(4, m_db.SelectTable("AAmstコード", Nothing, Fields(New DBField("表示順", "2", DBField.ListEqualType.GREATER_THAN_OR_EQUAL, DBField.ListDataFormat.Number), New DBField("コード種別", "AA0001")), "").Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub InsertUpdateDeleteWriteTheTable()
        ' A name holding both quote kinds must read back unchanged.
        Assert.True(m_db.InsertQuery("AAmst権限グループ", Fields(New DBField("権限グループID", "90", True), New DBField("権限グループ名称", "it's ""x""", True))))
        Assert.Equal("it's ""x""", GroupName("90"))
        ' A second insert with the same ID returns False rather than throwing.
        Assert.False(m_db.InsertQuery("AAmst権限グループ", Fields(New DBField("権限グループID", "90", True))))
        ' The first DBFields gives the values to set and the second selects the rows.
        Assert.True(m_db.UpdateQuery("AAmst権限グループ", Fields(New DBField("権限グループ名称", "変更", True)), Fields(New DBField("権限グループID", "90"))))
        Assert.Equal("変更", GroupName("90"))
        Assert.True(m_db.DeleteQuery("AAmst権限グループ", Fields(New DBField("権限グループID", "90"))))
        Assert.Null(GroupName("90"))
    End Sub

    <Fact>
    Public Sub RolledBackInsertLeavesNoRow()
        m_db.BeginTransaction()
        Assert.True(m_db.InsertQuery("AAmst権限グループ", Fields(New DBField("権限グループID", "91", True), New DBField("権限グループ名称", "x", True))))
        Assert.Equal("x", GroupName("91"))
        ' Rolling back removes the row that was visible inside the transaction.
        m_db.RollbackTransaction()
        Assert.Null(GroupName("91"))
    End Sub

    <Fact>
    Public Sub UpdateDataSetWritesRowsByKeyAndRecordsRowErrors()
        Dim ds As DataSet = m_db.SelectTable("AAmst権限グループ", Nothing, Nothing, "")
        ' Values follow the column order: ID, then name.
        ds.Tables(0).Rows.Add("80", "a")
        ds.Tables(0).Rows.Add("81", "b")
        m_db.UpdateDataSet(ds, ds.Tables(0).TableName)
        Assert.False(ds.HasErrors)
        ' AcceptChanges makes the next UpdateDataSet see only the changes below.
        ds.AcceptChanges()
        ds.Tables(0).Select("権限グループID = '80'")(0)("権限グループ名称") = "c"
        ds.Tables(0).Select("権限グループID = '81'")(0).Delete()
        ' A second 80 conflicts with the saved row. It is marked as the only row error, while the
        ' edit to 80 and the delete of 81 are still written.
        ds.Tables(0).Rows.Add("80", "duplicate")
        m_db.UpdateDataSet(ds, ds.Tables(0).TableName)
        Assert.True(ds.HasErrors)
        Assert.Single(ds.Tables(0).GetErrors())
        Assert.Equal("c", GroupName("80"))
        Assert.Null(GroupName("81"))
        m_db.DeleteQuery("AAmst権限グループ", Fields(New DBField("権限グループID", "80")))
    End Sub

    ' OutputError as DBControl and the screens call it, with the program's FileOutput switch on
    ' (in an AppDomain of its own, which reads its own configuration): the logs go to Log\Trace,
    ' the next number once the newest is over TraceFileMaxSize, the oldest deleted at TraceFileMaxNum.
    <Fact>
    Public Sub TraceLogsGoToLogTraceAndRotate()
        ' A unique prefix lets the files from this run be found and deleted by name.
        Dim name As String = "Trace" & Guid.NewGuid().ToString("N")
        Dim config As String = Path.GetTempFileName()
        ' TraceFileMaxSize 10 is below the size of one logged error, so each error starts a new
        ' file. TraceFileMaxNum 3 keeps at most three files.
        File.WriteAllText(config, "<configuration><appSettings><add key=""NowEditTraceFileName"" value=""" & name & """ />" &
                          "<add key=""TraceFileMaxSize"" value=""10"" /><add key=""TraceFileMaxNum"" value=""3"" /></appSettings>" &
                          "<system.diagnostics><switches><add name=""FileOutput"" value=""1"" /></switches></system.diagnostics></configuration>")
        Dim logFolder As String = Path.Combine(Application.StartupPath, "Log")
        ' The Log folder is removed afterwards only when this test created it.
        Dim madeFolder As Boolean = Not Directory.Exists(logFolder)
        ' The new domain reads config as its configuration file, so only there is the FileOutput
        ' switch on.
        Dim domain As AppDomain = AppDomain.CreateDomain(name, Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = config})
        ' Here, with no FileOutput: a trace listener added elsewhere gets the error and stays.
        Dim listener As New TextWriterTraceListener(New StringWriter())
        Trace.Listeners.Add(listener)
        Try
            Dim outputError As New OutputError(New Exception(Errors(0)), "")
            Assert.Contains(Errors(0), listener.Writer.ToString())
            Assert.True(Trace.Listeners.Contains(listener))
            domain.DoCallBack(AddressOf OutputFiveErrors)
            ' Five errors kept to three files leave numbers 03, 04 and 05. The text after the
            ' prefix is compared.
            Assert.Equal({"03", "04", "05"}, Directory.GetFiles(Path.Combine(logFolder, "Trace"), name & "*").Select(Function(f) Path.GetFileNameWithoutExtension(f).Substring(name.Length)).OrderBy(Function(n) n))
            For index As Integer = 2 To 4
                ' Errors(2) to Errors(4) are found in files 03 to 05, one error each.
                Assert.Contains(Errors(index), File.ReadAllText(Path.Combine(logFolder, "Trace", name & "0" & (index + 1) & ".log")))
            Next
        Finally
            Trace.Listeners.Remove(listener)
            ' The domain is unloaded before its log files are deleted.
            AppDomain.Unload(domain)
            File.Delete(config)
            For Each f As String In Directory.GetFiles(Path.Combine(logFolder, "Trace"), name & "*")
                File.Delete(f)
            Next
            If madeFolder AndAlso Directory.Exists(logFolder) Then Directory.Delete(logFolder, True)
        End Try
    End Sub

    Private Shared ReadOnly Errors As String() = {"一件目", "二件目", "三件目", "四件目", "五件目"}

    ' A second apart: the logs are told apart by their times in seconds.
    Private Shared Sub OutputFiveErrors()
        ' Runs inside the second domain through DoCallBack, so each error goes to its file logs.
        For Each message As String In Errors
            Dim outputError As New OutputError(New Exception(message), "")
            Threading.Thread.Sleep(1100)
        Next
    End Sub
End Class
