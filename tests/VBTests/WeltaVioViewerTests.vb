Imports System.Diagnostics
Imports System.IO
Imports jp.co.braravel
Imports jp.co.braravel.SSXMLCommon
Imports jp.co.braravel.WeltaVioViewer

' In the DataBase collection: its lock keeps the other tests that use StartupPath (SSKEY.DAT, DATA) from running meanwhile.
<Collection("DataBase")>
Public Class WeltaVioViewerTests
    ' A title, a line and a frame, and a DB text over the CSV's columns (by the header's names) with its DB rect: 3 rows a page.
    Const Trd As String = "<jp.co.braravel.WeltaVio SettingName=""Sales"" PaperWidth=""827"" PaperHeight=""1169"" layout=""Portrait"" DBConnectName=""SalesCSV"" SQLName="""">" & _
        "<margins left=""50"" top=""50"" right=""50"" bottom=""50"" /><content>" & _
        "<TextField x=""100"" y=""100"" width=""600"" height=""40""><text horAlignment=""Center"">Monthly Sales</text></TextField>" & _
        "<Line x=""100"" y=""160"" width=""600"" height=""2"" LineMode=""HorizontalStraight""><border width=""2"" color=""Black"" /></Line>" & _
        "<Rect x=""90"" y=""90"" width=""620"" height=""400""><border width=""1"" color=""Black"" /></Rect>" & _
        "<TextField x=""100"" y=""200"" width=""400"" height=""30"" DataSource=""SalesCSV"" ColumnName=""氏名"" RowNumberOfPage=""3"" RowSpace=""40""><text>$D{氏名} : $D{給与} yen</text></TextField>" & _
        "<Rect x=""100"" y=""200"" width=""400"" height=""30"" DataSource=""SalesCSV"" RowNumberOfPage=""3"" RowSpace=""40""><border width=""1"" color=""Gray"" /></Rect>" & _
        "</content></jp.co.braravel.WeltaVio>"

    ''' <summary>How many of this process's open files are the given file.</summary>
    Friend Shared Function OpenHandles(ByVal file As String) As Integer
        ' Lists this process's open descriptors by having a shell print, one per line, the target
        ' of every link under /proc/<pid>/fd, so the result only works where that Linux file
        ' system exists.
        Dim links As Process = Process.Start(New ProcessStartInfo("sh", "-c ""readlink /proc/" & Process.GetCurrentProcess().Id & "/fd/*""") With {.RedirectStandardOutput = True, .UseShellExecute = False})
        ' Splitting on line feeds leaves an empty last entry, which never equals a real path; the
        ' given file must be the absolute path exactly as readlink prints it.
        Dim targets As String() = links.StandardOutput.ReadToEnd().Split(ChrW(10))
        ' Output is read to its end before waiting, so a full pipe cannot block the shell while
        ' this thread waits for it to exit.
        links.WaitForExit()
        Return targets.Count(Function(target) target = file)
    End Function

    ''' <summary>
    ''' Builds a key, an encrypted report definition, a CSV connection and its data under the
    ''' startup folder. It then drives the viewer's File menu to print and to save images, and
    ''' finally repoints the connection to an MDB file to check that saving leaves no handle on it.
    ''' </summary>
    <Fact>
    Public Sub ReportFromCsvDefinitionPrintsToPdfAndSavesOneImageAPage()
        Dim keyPath As String = Path.Combine(Application.StartupPath, "SSKEY.DAT")
        ' Records whether the test creates the key, so the Finally block deletes only what the
        ' test itself made; ownData does the same for DATA.
        Dim ownKey As Boolean = Not File.Exists(keyPath)
        Dim dataDir As String = Path.Combine(Application.StartupPath, "DATA")
        Dim ownData As Boolean = Not Directory.Exists(dataDir)
        Dim work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' OpenDoc finds the definition by the name 売上, taken from this file name under the
        ' definition folder.
        Dim trdPath As String = Path.Combine(dataDir, "ちょうひょうくん", "帳票定義", "売上.TRD")
        Dim tcdPath As String = Path.Combine(dataDir, "ちょうひょうくん", "接続定義", "SalesCSV.TCD")
        Dim view As Form_View = Nothing
        Dim answer As New Timer()
        Try
            If ownKey Then
                ' SSKEY.DAT: even-position bytes sum to 1574, odd-position bytes are the key.
                Dim key(17) As Byte
                For i As Integer = 0 To 16
                    ' Even positions get 175 and odd ones 0x31 plus their index; key(17) is never
                    ' set and stays 0.
                    key(i) = CByte(If(i Mod 2 = 0, 175, &H31 + i))
                Next
                ' Overwrites the 175 the loop put at 16: eight earlier even bytes give 8 × 175 =
                ' 1400, and 1574 − 1400 = 174.
                key(16) = 1574 - 8 * 175
                File.WriteAllBytes(keyPath, key)
            End If
            Directory.CreateDirectory(Path.GetDirectoryName(trdPath))
            Directory.CreateDirectory(Path.GetDirectoryName(tcdPath))
            Directory.CreateDirectory(work)
            ' The key file must exist before this line, because Encode reads it from keyPath.
            File.WriteAllText(trdPath, New CryptFLSSKey().Encode(Trd, keyPath, CryptFLSSKey.CryptFLType.SkipChar))
            Dim csv As String = Path.Combine(work, "sales.csv")
            ' Shift_JIS, the first row the column names the designer lists.
            File.WriteAllLines(csv, {"氏名,給与", "Item1,100", "Item2,200", "Item3,300", "Item4,400", "Item5,500"}, System.Text.Encoding.GetEncoding(932))
            Dim define As New DBConnectDefine()
            ' The name and file must match DBConnectName and DataSource in Trd, or the DB fields
            ' have no rows.
            define.ConnectName = "SalesCSV"
            define.ConnectType = "CSV"
            define.DataSource = csv
            define.Save(tcdPath)

            view = New Form_View()
            view.OpenDoc("売上")
            ' An enabled print button shows that the document loaded.
            Assert.True(view.Controls.Find("CustomButton_Print", True)(0).Enabled)
            ' The File menu (印刷, ファイルに保存) runs the buttons' handlers.
            Dim fileMenu As Menu = view.Menu.MenuItems(0)

            ' Answers the print dialog, the save dialog (with a file name in the work folder) and the message.
            answer.Interval = 300
            ' The tick handler runs while a modal dialog is showing, which lets the test get past
            ' each dialog without user input.
            AddHandler answer.Tick, Sub()
                                        ' Takes a snapshot with ToArray, because clicking a button
                                        ' can close a form and change OpenForms during the loop.
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                            If f.Modal Then
                                                For Each box As ComboBox In f.Controls.OfType(Of ComboBox)()
                                                    If box.DropDownStyle = ComboBoxStyle.DropDown Then box.Text = Path.Combine(work, "page.bmp")
                                                Next
                                                ' Forms without an accept button are closed by
                                                ' setting DialogResult.
                                                If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.DialogResult = DialogResult.OK
                                            End If
                                        Next
                                    End Sub
            answer.Start()

            ' Set one second back, so a PDF whose last-write time is rounded down still counts as
            ' new.
            Dim started As DateTime = DateTime.Now.AddSeconds(-1)
            fileMenu.MenuItems(1).PerformClick()
            Dim pdfDir As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
            Dim pdf As String = Nothing
            ' Polls for at most 100 × 200 ms, or 20 seconds, and takes the newest PDF written
            ' since the print started.
            For wait As Integer = 1 To 100
                Threading.Thread.Sleep(200)
                If Directory.Exists(pdfDir) Then pdf = Directory.GetFiles(pdfDir, "*.pdf").Where(Function(p) File.GetLastWriteTime(p) > started).OrderBy(Function(p) File.GetLastWriteTime(p)).LastOrDefault()
                If pdf IsNot Nothing Then Exit For
            Next
            Assert.NotNull(pdf)
            ' The short extra wait gives the printer time to finish writing the file before it is
            ' read.
            Threading.Thread.Sleep(500)
            Dim text As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.RedirectStandardOutput = True, .UseShellExecute = False})
            ' The "-" argument sends pdftotext output to stdout, and a form feed (code 12)
            ' separates pages.
            Dim pages As String() = text.StandardOutput.ReadToEnd().Split(ChrW(12))
            text.WaitForExit()
            Assert.Contains("Monthly Sales", pages(0))
            Assert.Contains("Item3 : 300 yen", pages(0))
            ' With 3 rows a page, the five items split as Item1–3 on the first page and Item4–5 on
            ' the second, so Item3 must be absent there.
            Assert.Contains("Item5 : 500 yen", pages(1))
            Assert.DoesNotContain("Item3", pages(1))

            fileMenu.MenuItems(2).PerformClick()
            ' Saving from the base name page.bmp writes one numbered file per page: two pages give
            ' page_1 and page_2.
            Assert.Equal({"page_1.bmp", "page_2.bmp"}, Directory.GetFiles(work, "*.bmp").Select(Function(p) Path.GetFileName(p)).OrderBy(Function(p) p).ToArray())

            ' Over an MDB definition, saved again: no handle on the database file stays open.
            Dim mdb As String = Path.Combine(work, "sales.mdb")
            File.WriteAllBytes(mdb, New Byte() {})
            define.ConnectType = "MDB"
            define.DataSource = mdb
            ' Adds a query with an empty first value, matching the empty SQLName the report uses.
            define.ConnectInfo.Tables("検索定義").Rows.Add("", "SELECT * FROM sales")
            define.Save(tcdPath)
            define.Open()
            define.RunSQL("CREATE TABLE sales (氏名 TEXT, 給与 INTEGER); INSERT INTO sales VALUES ('Item1', 100)")
            ' Disposing the definition releases its own connection, so any handle still open
            ' afterwards belongs to the viewer's save.
            define.Dispose()
            fileMenu.MenuItems(2).PerformClick()
            Assert.Equal(0, OpenHandles(mdb))
        Finally
            ' The timer stops first and the view closes next, so no dialog is clicked and no file
            ' is held while the files are deleted.
            answer.Dispose()
            If view IsNot Nothing Then view.Dispose()
            If Directory.Exists(work) Then Directory.Delete(work, True)
            File.Delete(trdPath)
            File.Delete(tcdPath)
            If ownData Then Directory.Delete(dataDir, True)
            If ownKey Then File.Delete(keyPath)
        End Try
    End Sub
End Class
