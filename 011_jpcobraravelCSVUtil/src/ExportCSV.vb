' Writes a DataTable to a CSV file in code page 932, overwriting any existing file, with an
' optional header line first. Both ExportFile overloads pass every value through OrderCSVValue, so
' every field is enclosed in double quotes. Fields are joined with commas and lines end with
' Environment.NewLine. Any exception is caught and reported only as a False return.
Imports System.IO
Imports System.Text

Public Class ExportCSV

    ''' <summary>
    ''' Header names come from the table's own columns. A table with no columns still writes one
    ''' empty line per row, plus one for the header if requested.
    ''' </summary>
    Public Function ExportFile(ByVal stringExportFileName As String, ByVal targetDataTable As Data.DataTable, ByVal isOutputColumns As Boolean) As Boolean
        Try
            ExportFile = False

            Dim intColumns As Integer = targetDataTable.Columns.Count

            'ファイルに書き込む準備してOpen
            Using sw As New StreamWriter(stringExportFileName, False, System.Text.Encoding.GetEncoding(932))

            If isOutputColumns Then
                For index1 As Integer = 0 To intColumns - 1
                    ' The comma follows every field except the last, so a three-column row is
                    ' written as "a","b","c" with no trailing comma.
                    If index1 = intColumns - 1 Then
                        sw.Write(OrderCSVValue(targetDataTable.Columns(index1).ColumnName))
                    Else
                        sw.Write(OrderCSVValue(targetDataTable.Columns(index1).ColumnName) & ",")
                    End If
                Next
                sw.Write(System.Environment.NewLine)
            End If

            ' Each cell is converted with ToString, so a DBNull cell becomes an empty quoted
            ' field.
            For Each row As Data.DataRow In targetDataTable.Rows
                For index1 As Integer = 0 To intColumns - 1
                    If index1 = intColumns - 1 Then
                        sw.Write(OrderCSVValue(row.Item(index1).ToString))
                    Else
                        sw.Write(OrderCSVValue(row.Item(index1).ToString) & ",")
                    End If
                Next
                sw.Write(System.Environment.NewLine)
            Next

            sw.Close()
            End Using
            ' True is set only after the writer has been closed with every row written. An error
            ' at any earlier step jumps to the Catch instead.
            ExportFile = True

        Catch

            ExportFile = False

        End Try

    End Function

    ''' <summary>
    ''' The names array replaces the table's column names in the header. It also sets how many cells
    ''' of each row are written, from index 0 onward. If it is longer than the table's column count,
    ''' row.Item throws and the method returns False.
    ''' </summary>
    Public Function ExportFile(ByVal stringExportFileName As String, ByVal targetDataTable As Data.DataTable, ByVal isOutputColumns As Boolean, ByVal stringColumnsName() As String) As Boolean

        Try
            ExportFile = False

            Dim intColumns As Integer = stringColumnsName.Length

            'ファイルに書き込む準備してOpen
            Using sw As New StreamWriter(stringExportFileName, False, System.Text.Encoding.GetEncoding(932))

            If isOutputColumns Then
                For index1 As Integer = 0 To intColumns - 1
                    If index1 = intColumns - 1 Then
                        sw.Write(OrderCSVValue(stringColumnsName(index1)))
                    Else
                        sw.Write(OrderCSVValue(stringColumnsName(index1)) & ",")
                    End If
                Next
                sw.Write(System.Environment.NewLine)
            End If

            For Each row As Data.DataRow In targetDataTable.Rows
                For index1 As Integer = 0 To intColumns - 1
                    If index1 = intColumns - 1 Then
                        sw.Write(OrderCSVValue(row.Item(index1).ToString))
                    Else
                        sw.Write(OrderCSVValue(row.Item(index1).ToString) & ",")
                    End If
                Next
                sw.Write(System.Environment.NewLine)
            Next

            sw.Close()
            End Using
            ExportFile = True

        Catch

            ExportFile = False

        End Try

    End Function

    ''' <summary>
    ''' Inner quotes are doubled and the whole value is then wrapped in quotes, so say "5" inch
    ''' becomes "say ""5"" inch".
    ''' </summary>
    Private Function OrderCSVValue(ByVal stringValue As String) As String
        Dim stringResult As String = stringValue.Replace("""", """""")
        OrderCSVValue = """" & stringResult & """"
    End Function

End Class
