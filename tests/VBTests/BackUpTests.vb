Imports System.IO
Imports Mono.Data.Sqlite
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.BackUpAndRestore

''' <summary>
''' 016 backup and restore on the database DataBaseFixture makes. The settings file named by the
''' app setting BackUpInfoFilePath (StartupPath\BackUpInfo.XML) points the backups at a temp folder;
''' makecab.exe comes from the run folder (out/), put on PATH.
''' </summary>
<Collection("DataBase")>
Public Class BackUpTests
    Implements IDisposable

    ''' <summary>
    ''' Deleted in the constructor and in Dispose, so every test starts with no backups; WriteInfo
    ''' writes this path into the settings.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "kiban-backup-test")
    Private ReadOnly m_infoPath As String = Path.Combine(Application.StartupPath, "BackUpInfo.XML")
    ''' <summary>
    ''' Counts the confirmation boxes that AnswerYes answered.
    ''' </summary>
    Private m_asked As Integer = 0

    Public Sub New()
        ' The run folder lies four levels above the test binaries and is put in front of PATH
        ' using ":", the Unix separator.
        Dim runDir As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../out"))
        Environment.SetEnvironmentVariable("PATH", runDir & ":" & Environment.GetEnvironmentVariable("PATH"))
        If Directory.Exists(m_folder) Then Directory.Delete(m_folder, True)
        ' The default keeps 5 backups; a test can call WriteInfo again to change this.
        WriteInfo(5)
        ' Every test starts with the shared connection closed; the code under test opens it
        ' itself.
        DBControl.GetInstance().Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(m_infoPath)
        Directory.Delete(m_folder, True)
        Directory.Delete(Path.Combine(Application.StartupPath, "Optimize"))
    End Sub

    Private Sub WriteInfo(ByVal number As Integer)
        ' Writes backup folder, history count, automatic backup on, and an interval of 1 日.
        File.WriteAllText(m_infoPath, "<NewDataSet><バックアップ設定情報><バックアップフォルダ>" & m_folder & _
            "</バックアップフォルダ><バックアップ履歴保存回数>" & number & "</バックアップ履歴保存回数>" & _
            "<自動バックアップの使用可否>true</自動バックアップの使用可否><自動バックアップの間隔>1</自動バックアップの間隔>" & _
            "<自動バックアップの間隔の単位>日</自動バックアップの間隔の単位></バックアップ設定情報></NewDataSet>")
    End Sub

    Private Function Constant(Optional ByVal newValue As String = Nothing) As String
        ' A connection of its own reads and writes the file directly, whatever state the shared
        ' DBControl connection is in.
        Using db As New SqliteConnection("Data Source=" & Path.Combine(Application.StartupPath, DBControl.DataFileName))
            db.Open()
            Using command As SqliteCommand = db.CreateCommand()
                ' With no value it reads constant 0200, and with one it updates that row; for the
                ' update ExecuteScalar gives Nothing, which Convert.ToString turns into "".
                command.CommandText = If(newValue Is Nothing, "SELECT コンスタント値 FROM AAmstコンスタント WHERE コンスタントID = '0200'", _
                                                              "UPDATE AAmstコンスタント SET コンスタント値 = ? WHERE コンスタントID = '0200'")
                command.Parameters.Add(New SqliteParameter With {.Value = newValue})
                Return Convert.ToString(command.ExecuteScalar())
            End Using
        End Using
    End Function

    ' Answers the automatic backup's question with Yes and counts it.
    Private Sub AnswerYes(ByVal sender As Object, ByVal e As EventArgs)
        ' The timer tick runs while the modal box is pumping messages, so the box appears in
        ' OpenForms, and setting DialogResult closes it with Yes.
        For Each form As Form In Application.OpenForms
            If TypeOf form Is jp.co.braravel.SSMessageBox Then
                m_asked += 1
                form.DialogResult = DialogResult.Yes
                Exit For
            End If
        Next
    End Sub

    <Fact>
    Public Sub BackUpThenRestoreBringsTheRowBack()
        Dim frm As Form_Main = Form_Main.GetInstance()
        ' The form's requests to close and reopen the database are wired to the shared DBControl
        ' around the restore.
        AddHandler frm.OnMainDBClose, Sub(s, e) DBControl.GetInstance().Close()
        AddHandler frm.OnMainDBOpen, Sub(s, e) DBControl.GetInstance().Open()
        frm.CommandFormLoad()
        Dim before As String = Constant()

        frm.CommandBackUp()
        Dim backups() As String = Directory.GetFiles(m_folder, "data_*.bak")
        Assert.Single(backups)
        ' The value changes only after the backup, so restore has to bring back the earlier one.
        Constant("changed")
        Assert.Equal("changed", Constant())

        Assert.True(frm.CommandRestore(backups(0)))
        Assert.Equal(before, Constant())
        ' The restore is expected to leave the shared connection open again, through OnMainDBOpen.
        Assert.True(DBControl.GetInstance().IsConnected)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub BackUpsBeyondTheCountAreRemoved()
        ' The history count is set to 2 for this test only.
        WriteInfo(2)
        Directory.CreateDirectory(m_folder)
        For i As Integer = 1 To 3
            ' Three empty backups named for 1, 2 and 3 January 2020.
            Dim old As String = Path.Combine(m_folder, "data_2020010" & i & "_000000.bak")
            File.WriteAllText(old, "")
            ' Mono takes the creation time as the older of mtime and ctime.
            File.SetLastWriteTime(old, New DateTime(2020, 1, i))
        Next

        Call New Class_BackUp().CommandBackUp(False)

        Dim left() As String = Array.ConvertAll(Directory.GetFiles(m_folder), Function(f) Path.GetFileName(f))
        ' The new backup plus the newest old one remain, so the two oldest were removed.
        Assert.Equal(2, left.Length)
        Assert.Contains("data_20200103_000000.bak", left)
    End Sub

    <Fact>
    Public Sub AutomaticBackUpAsksAndRunsOnlyWhenTheIntervalHasPassed()
        ' Every 200 ms the timer looks for the confirmation box and answers Yes.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, AddressOf AnswerYes
        timer.Start()
        Directory.CreateDirectory(m_folder)

        ' 1 日 after the newest backup: due.
        File.WriteAllText(Path.Combine(m_folder, "data_" & Now.AddHours(-25).ToString("yyyyMMdd_HHmmss") & ".bak"), "")
        ' The newest backup is 25 hours old, more than the 1 日 interval: one question and one new
        ' file, two files in all.
        Call New Class_BackUp().CommandBackUp()
        Assert.Equal(1, m_asked)
        Assert.Equal(2, Directory.GetFiles(m_folder).Length)

        ' Within the interval: neither asked nor made.
        Directory.Delete(m_folder, True)
        Directory.CreateDirectory(m_folder)
        ' Now the newest backup is only 23 hours old, within the interval.
        File.WriteAllText(Path.Combine(m_folder, "data_" & Now.AddHours(-23).ToString("yyyyMMdd_HHmmss") & ".bak"), "")
        Call New Class_BackUp().CommandBackUp()
        timer.Stop()
        Assert.Equal(1, m_asked)
        Assert.Single(Directory.GetFiles(m_folder))
    End Sub
End Class
