' Reads a CSV file in code page 932 line by line and splits each line into fields, returning
' either a jagged string array or a DataTable. SplitCSVFile2DataTable calls SplitCSVFile2Strings,
' which reads up to a requested number of lines and passes each one to SplitCSVLine2Strings. A
' Nothing result from the file step passes through as Nothing. Fields in double quotes may contain
' commas, and doubled quotes inside them read as one, matching the form ExportCSV writes.
Imports System.IO
Imports System.Text

Public Class SplitCSV

    ''' <summary>
    ''' Lines may have different field counts; cells past the end of a shorter line stay DBNull.
    ''' </summary>
    Public Function SplitCSVFile2DataTable(ByVal stringCSVFilePath As String, Optional ByVal integerReadLines As Integer = 10) As DataTable

        ' 戻すデータテーブル
        Dim resultTable As DataTable = Nothing
        Dim dt As New DataTable("CSVData")

        Dim result As String()() = Me.SplitCSVFile2Strings(stringCSVFilePath, integerReadLines)

        If Not result Is Nothing Then

            '1行ずつ取得
            Dim row As DataRow
            For index1 As Integer = 0 To result.Length - 1
                ' The columns are named "0", "1", ... and are added as needed to fit the widest
                ' line read so far.
                If dt.Columns.Count < result(index1).Length Then
                    '列を作る
                    For index2 As Integer = dt.Columns.Count To result(index1).Length - 1
                        dt.Columns.Add(index2.ToString)
                    Next
                End If

                row = dt.NewRow
                row.BeginEdit()
                '1項目ずつ取得
                For index2 As Integer = 0 To result(index1).Length - 1
                    row.Item(index2) = result(index1)(index2)
                Next
                row.EndEdit()
                dt.Rows.Add(row)
            Next

            ' AcceptChanges leaves every added row in the Unchanged state, so the returned table
            ' has no pending changes.
            dt.AcceptChanges()

            Return dt
        End If

        Return resultTable
    End Function

    ''' <summary>
    ''' integerReadLines limits how many lines are read: 0 reads to the end of the file, the default
    ''' reads at most 10, and a negative value reads none. A null or empty path returns Nothing
    ''' without opening any file.
    ''' </summary>
    Public Function SplitCSVFile2Strings(ByVal stringCSVFilePath As String, Optional ByVal integerReadLines As Integer = 10) As String()()

        ' 戻す値を設定
        Dim resultValues As String()() = Nothing
        Dim listCSVData As New ArrayList

        '引数で渡されたファイルを読み込む
        If Not stringCSVFilePath Is Nothing AndAlso stringCSVFilePath.Length <> 0 Then
            Dim sr As New StreamReader(stringCSVFilePath, System.Text.Encoding.GetEncoding(932))

            If integerReadLines = 0 Then
                '最後まで処理
                Do While sr.Peek() >= 0
                    Dim stringLine As String = sr.ReadLine()
                    listCSVData.Add(SplitCSVLine2Strings(stringLine))
                Loop
            Else
                For int As Integer = 0 To integerReadLines - 1
                    If sr.Peek() < 0 Then Exit For

                    Dim stringLine As String = sr.ReadLine()
                    listCSVData.Add(SplitCSVLine2Strings(stringLine))
                Next
            End If

            sr.Close()

            ' ToArray with GetType(String()) yields a String()() holding the per-line arrays in
            ' file order. An empty file gives a zero-length array.
            Return listCSVData.ToArray(GetType(String()))
        End If

        Return resultValues
    End Function

    ''' <summary>
    ''' Scans left to right, toggling an in-quotes flag at every double quote and cutting a field at
    ''' each comma seen while the flag is off. For example, a,"b,""c""" gives a and b,"c"; a, gives
    ''' a and an empty string; an empty line gives a zero-length array; and Nothing gives Nothing.
    ''' </summary>
    Public Function SplitCSVLine2Strings(ByVal str As String) As String()

        'エラーリターン値
        Dim resultValue As String() = Nothing
        Dim indexOfString As Integer

        If Not str Is Nothing Then
            'データに検索方向
            indexOfString = 0
            Dim lengthOfString As Integer = str.Length
            Dim startOfString As Integer = 0
            Dim charOfData As Char = Chr(0)
            Dim isStartQuatation As Boolean = False

            'データを取得する
            Dim result As New ArrayList

            While indexOfString < lengthOfString
                charOfData = str(indexOfString)
                If isStartQuatation = False AndAlso charOfData = "," Then
                    Dim strResult As String = str.Substring(startOfString, indexOfString - startOfString)

                    ' The outer quotes are stripped and a doubled quote inside reads as one.
                    If strResult.StartsWith("""") AndAlso strResult.EndsWith("""") Then
                        strResult = strResult.Substring(1, strResult.Length - 2).Replace("""""", """")
                    End If

                    result.Add(strResult)

                    ' The next field starts just after the comma.
                    startOfString = indexOfString + 1
                ElseIf charOfData = """" Then
                    isStartQuatation = Not isStartQuatation
                End If
                indexOfString += 1
            End While
            ' The text after the last comma is the final field and is added even when empty, so n
            ' commas outside quotes give n+1 fields.
            If lengthOfString > 0 Then
                Dim strLast As String = str.Substring(startOfString)

                ' The length check keeps a lone quote character from being stripped, since it both
                ' starts and ends with a quote.
                If strLast.Length >= 2 AndAlso strLast.StartsWith("""") AndAlso strLast.EndsWith("""") Then
                    strLast = strLast.Substring(1, strLast.Length - 2).Replace("""""", """")
                End If

                result.Add(strLast)
            End If

            Return result.ToArray(GetType(String))
        End If

        Return resultValue
    End Function

End Class
