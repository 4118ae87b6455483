''' <summary>
''' 逆ポーランド記法の計算
''' </summary>
Public Class CalcRPN
    Protected m_stringSrcExpression As String
    ''' <summary>
    ''' Holds the converted expression as comma-separated tokens that Calc splits and evaluates.
    ''' </summary>
    Protected m_stringDstExpression As String

    Public Sub New(ByVal stringExpression As String)

        m_stringSrcExpression = stringExpression
        ' Conversion runs once, here, so DstExpression is already filled when the constructor
        ' returns.
        Perth()

    End Sub

    ''' <summary>
    ''' ポーランド記法で入力された文字列を逆ポーランド記法に変換
    ''' </summary>
    Private Sub Perth()

        Dim oPolish As New Polish(m_stringSrcExpression)

        m_stringDstExpression = oPolish.PerthExpression

    End Sub

    ''' <summary>
    ''' 逆ポーランド記法計算前の値
    ''' </summary>
    Public ReadOnly Property SrcExpression() As String
        Get
            Return m_stringSrcExpression
        End Get
    End Property

    ''' <summary>
    ''' 逆ポーランド記法計算後の値
    ''' </summary>
    Public ReadOnly Property DstExpression() As String
        Get
            Return m_stringDstExpression
        End Get
    End Property

    ''' <summary>
    ''' 計算を実行
    ''' </summary>
    Public Function Calc() As String

        Dim doFormer As Double
        Dim doLatter As Double
        Dim doWkValue As Double
        Dim stackData As New Stack
        Dim stringSplitArray() As String = Split(m_stringDstExpression, ",")
        Dim intIndex As Integer

        Try
            For intIndex = 0 To stringSplitArray.Length - 1
                Try
                    ' Assigning the token to a Double forces a numeric conversion; a non-numeric
                    ' token throws, which sends it to the operator branch in the Catch below.
                    doWkValue = stringSplitArray(intIndex)
                    stackData.Push(stringSplitArray(intIndex))
                Catch ex As Exception
                    ' The stack is last-in first-out, so the right operand comes off first: for
                    ' "6,2,-", 2 is popped, then 6, giving 6 - 2 = 4.
                    doLatter = stackData.Pop
                    doFormer = stackData.Pop
                    Select Case stringSplitArray(intIndex)
                        Case "/"
                            doWkValue = doFormer / doLatter
                        Case "*"
                            doWkValue = doFormer * doLatter
                        Case "-"
                            doWkValue = doFormer - doLatter
                        Case "+"
                            doWkValue = doFormer + doLatter
                    End Select
                    ' The result goes back on the stack as text, just like number tokens, so later
                    ' operators can use it.
                    stackData.Push(doWkValue.ToString)
                End Try
            Next
            ' The value left on top after the last token is the answer.
            Calc = stackData.Pop

        Catch exception As Exception
            'エラーが発生した場合スロー
            Throw exception
        End Try

    End Function

End Class
