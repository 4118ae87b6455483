Public Class StringEdit
    ''' <summary>
    ''' リピートストリング
    ''' </summary>
    ''' <param name="stringRepeatString">繰り返したい文字列</param>
    ''' <param name="longRepeatNum">繰り返す回数</param>
    ''' <returns>リピートした文字列</returns>
    ''' <remarks></remarks>
    Public Function RepeatString(ByVal stringRepeatString As String, _
        ByVal longRepeatNum As Long) As String

        '文字列宣言
        Dim stringReturn As String = ""

        '繰り返し
        Dim longCount As Long
        ' A count of zero or less skips the loop and returns an empty string. For example, "ab"
        ' with 3 gives "ababab".
        For longCount = 1 To longRepeatNum
            stringReturn += stringRepeatString
        Next

        '返す
        Return stringReturn
    End Function

End Class
