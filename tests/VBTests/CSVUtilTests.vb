Imports System.IO
Imports jp.co.braravel.CSVUtil

Public Class CSVUtilTests
    <Fact>
    Public Sub ExportedTableSplitsBackIntoItsRows()
        Dim table As New DataTable("t")
        table.Columns.Add("名前")
        table.Columns.Add("値")
        ' The comma in the value must be quoted on export for the value to split back as one
        ' field.
        table.Rows.Add("山田, 太郎", "1")
        table.Rows.Add("鈴木", "2")
        Dim path As String = IO.Path.GetTempFileName()
        Try
            ' With True the header comes first, as row 0 holding 名前 shows; with it there are three
            ' rows.
            Assert.True(New ExportCSV().ExportFile(path, table, True))
            Dim rows As DataTable = New SplitCSV().SplitCSVFile2DataTable(path, 0)
            Assert.Equal(3, rows.Rows.Count)
            Assert.Equal("名前", rows.Rows(0)(0))
            Assert.Equal("山田, 太郎", rows.Rows(1)(0))
            Assert.Equal("2", rows.Rows(2)(1))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub DoubledQuoteReadsBackAsOne()
        Dim table As New DataTable("t")
        table.Columns.Add("品名")
        table.Columns.Add("備考")
        ' In the VB source "" is one quote character, so both values contain real double quotes
        ' that must survive the round trip.
        table.Rows.Add("みかん ""特選""", "a""b")
        Dim path As String = IO.Path.GetTempFileName()
        Try
            ' Without a header the first line read back is the data row itself.
            Assert.True(New ExportCSV().ExportFile(path, table, False))
            Assert.Equal(New String() {"みかん ""特選""", "a""b"}, New SplitCSV().SplitCSVFile2Strings(path, 0)(0))
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
