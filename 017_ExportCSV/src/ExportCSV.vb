' Writes a DataTable to a CSV file, passing every field through OrderCSVValue so that it is
' quoted. Both ExportCSV overloads open the file, optionally write one header line, then write one
' line per DataRow with comma-separated fields ending in Environment.NewLine. The second overload
' takes its header text from a string array, and that array's length also sets how many columns
' each row gets. Each overload returns True on success and turns any exception into False.
Imports System.IO
Imports System.Text

Public Class ExportCSV
    ''' <summary>
    ''' CSVファイル出力
    ''' </summary>
    ''' <param name="stringExportFileName">出力ファイル名</param>
    ''' <param name="targetDataTable">出力したDataTable</param>
    ''' <param name="boolOutputColumns">列ラベルを出力する場合はTrue</param>
    Public Function ExportCSV(ByVal stringExportFileName As String, _
                              ByVal targetDataTable As DataTable, _
                              ByVal boolOutputColumns As Boolean) As Boolean
        ' Any exception, such as a bad path, a null table or an out-of-range column, leaves the
        ' Try and makes the function return False.
        Try
            Dim boolResult As Boolean = False
            Dim intColCount As Integer = targetDataTable.Columns.Count
            ' False overwrites an existing file instead of appending, and code page 932 fixes the
            ' byte encoding of the output.
            Using sw As New StreamWriter(stringExportFileName, False, Encoding.GetEncoding(932))

            '列ラベルの出力
            If boolOutputColumns Then
                'DataTableの列数分ループ
                For intLoopColCount As Integer = 0 To intColCount - 1
                    '一番最後の列である場合改行を行わせるために「,」を付けない
                    If intLoopColCount = intColCount - 1 Then
                        ' The comma goes after every field but the last, so a three-column header
                        ' is written as field,field,field.
                        sw.Write(OrderCSVValue(targetDataTable.Columns(intLoopColCount).ColumnName))
                    Else
                        sw.Write(OrderCSVValue(targetDataTable.Columns(intLoopColCount).ColumnName) & ",")
                    End If
                Next
                sw.Write(Environment.NewLine)
            End If

            '内容出力
            For Each dr As DataRow In targetDataTable.Rows
                For intLoopColCount As Integer = 0 To intColCount - 1
                    '一番最後の列である場合改行を行わせるために「,」を付けない
                    If intLoopColCount = intColCount - 1 Then
                        sw.Write(OrderCSVValue(dr(intLoopColCount).ToString))
                    Else
                        sw.Write(OrderCSVValue(dr(intLoopColCount).ToString) & ",")
                    End If
                Next
                sw.Write(Environment.NewLine)

            Next
            sw.Close()
            End Using
            boolResult = True

            Return boolResult
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' CSVファイル出力
    ''' </summary>
    ''' <param name="stringExportFileName">出力ファイル名</param>
    ''' <param name="targetDataTable">出力したDataTable</param>
    ''' <param name="boolOutputColumns">列ラベルを出力する場合はTrue</param>
    ''' <param name="stringColumnsName">代替ヘッダー</param>
    Public Function ExportCSV(ByVal stringExportFileName As String, _
                              ByVal targetDataTable As DataTable, _
                              ByVal boolOutputColumns As Boolean, _
                              ByVal stringColumnsName() As String) As Boolean
        Try
            Dim boolResult As Boolean = False
            ' The width comes from the header array, not the table, so a two-name array writes
            ' only columns 0 and 1 of each row. If the array is longer than the table, dr(index)
            ' throws and the call returns False.
            Dim intColCount As Integer = stringColumnsName.Length
            Using sw As New StreamWriter(stringExportFileName, False, Encoding.GetEncoding(932))

            '列ラベルの出力
            If boolOutputColumns Then
                'DataTableの列数分ループ
                For intLoopColCount As Integer = 0 To intColCount - 1
                    '一番最後の列である場合改行を行わせるために「,」を付けない
                    If intLoopColCount = intColCount - 1 Then
                        sw.Write(OrderCSVValue(stringColumnsName(intLoopColCount)))
                    Else
                        sw.Write(OrderCSVValue(stringColumnsName(intLoopColCount)) & ",")
                    End If
                Next
                sw.Write(Environment.NewLine)
            End If

            '内容出力
            For Each dr As DataRow In targetDataTable.Rows
                ' This uses the same array-driven count even when boolOutputColumns is False.
                For intLoopColCount As Integer = 0 To intColCount - 1
                    '一番最後の列である場合改行を行わせるために「,」を付けない
                    If intLoopColCount = intColCount - 1 Then
                        sw.Write(OrderCSVValue(dr(intLoopColCount).ToString))
                    Else
                        sw.Write(OrderCSVValue(dr(intLoopColCount).ToString) & ",")
                    End If
                Next
                sw.Write(Environment.NewLine)

            Next
            sw.Close()
            End Using
            boolResult = True

            Return boolResult
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Doubles each double quote and then wraps the whole value in quotes, so a"b becomes "a""b".
    ''' Commas and line breaks inside a value then stay inside one field.
    ''' </summary>
    Private Function OrderCSVValue(ByVal stringValue As String) As String
        Dim stringResult As String

        stringResult = stringValue.Replace(Chr(34), Chr(34) & Chr(34))
        stringResult = Chr(34) & stringResult & Chr(34)

        Return stringResult
    End Function
End Class
