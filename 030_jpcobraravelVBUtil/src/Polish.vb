' Turns an arithmetic expression into a comma-separated string, held in PerthExpression, entirely
' inside the constructor. Spaces and enclosing brackets are stripped first. DivideExpression then
' tokenizes the text with DivideComma, asks GetLowestPriorityOperatorPos where to split, and
' recursively builds left and right child Nodes, leaving the operator in the parent. The result is
' the root's TraversePostorder string with one comma trimmed from each end. Recognized operators
' are =, +, -, * and /, grouped with round brackets. A minus at the start, or after an operator or
' opening bracket, becomes part of the following operand token.
Imports System.Text.RegularExpressions

Public Class Polish
#Region "プロパティ"
  '逆ポーランド記法に変換した文字列を取得
  Public ReadOnly Property PerthExpression() As String
    Get
      Return m_stringPerthExpression
    End Get
  End Property
#End Region

#Region "メンバ変数"
  '逆ポーランド記法に変換した文字列
  Protected m_stringPerthExpression As String
#End Region

#Region "コンストラクタ"
  ''' <summary>
  ''' コンストラクタ
  ''' </summary>
  ''' <param name="StringExpression">文字列式</param>
  ''' <remarks></remarks>
  Public Sub New(ByVal StringExpression As String)
    Dim NodeRoot As Node
    ' The root starts with the whole text and no children.
    NodeRoot = New Node(StringExpression, Nothing, Nothing)
    ' Only half-width spaces are removed, then brackets around the whole expression. The ByRef
    ' argument writes the result back to Expression.
    RemoveExpressionSpace(NodeRoot.Expression)
    RemoveExpressionBracket(NodeRoot.Expression)
    ' Splitting happens in place on NodeRoot. Text with no operator leaves the root as a single
    ' operand.
    DivideExpression(NodeRoot)
    Dim StringPerthExpresion As String = NodeRoot.TraversePostorder
    ' These two patterns remove only one comma at each end.
    StringPerthExpresion = Regex.Replace(StringPerthExpresion, "^[,]", "")
    StringPerthExpresion = Regex.Replace(StringPerthExpresion, "[,]$", "")
    m_stringPerthExpression = StringPerthExpresion
  End Sub
#End Region

#Region "パブリックメソッド"
  ''' <summary>
  ''' 与えられたノードの式を優先度の低い演算子で分割しにいく
  ''' </summary>
  ''' <param name="nodeRoot">分割したいノード</param>
  ''' <remarks></remarks>
  Public Sub DivideExpression(ByVal nodeRoot As Node)
    If nodeRoot Is Nothing Then Exit Sub          'ノード参照を確認
    ' Tokens are recomputed from this node's text. Each side is rebuilt by joining its tokens
    ' without separators, so it can be tokenized again on recursion.
    Dim aryStringTemp() As String = DivideComma(nodeRoot.Expression)
    Dim intLowestPriorityOperatorPos As Integer = GetLowestPriorityOperatorPos(aryStringTemp)
    ' With no operator token, the node stays a leaf that holds its text.
    If intLowestPriorityOperatorPos = -1 Then Exit Sub

    '左右に分割
    Dim NodeLeft As New Node
    Dim NodeRight As New Node
    Dim stringWork As String = ""
    Dim intCount As Integer
    ' For 1+2*3 the tokens are 1,+,2,*,3. The + at index 1 has the lowest priority, so the left
    ' side is 1 and the right side is 2*3, which is split again at the *.
    For intCount = 0 To intLowestPriorityOperatorPos - 1
      stringWork += aryStringTemp(intCount)
    Next
    NodeLeft.Expression = stringWork
    ' Brackets around a whole side go before recursing, so (1+2)*3 gives a left child of 1+2.
    RemoveExpressionBracket(NodeLeft.Expression)
    If DivideComma(NodeLeft.Expression).Length > 1 Then
      DivideExpression(NodeLeft)
    End If
    stringWork = ""
    For intCount = intLowestPriorityOperatorPos + 1 To aryStringTemp.Length - 1
      stringWork += aryStringTemp(intCount)
    Next
    NodeRight.Expression = stringWork
    RemoveExpressionBracket(NodeRight.Expression)
    If DivideComma(NodeRight.Expression).Length > 1 Then
      DivideExpression(NodeRight)
    End If

    ' The operator replaces the node's text only after both children are built. Both children are
    ' set even when a side is empty, as with a trailing operator.
    nodeRoot.Expression = aryStringTemp(intLowestPriorityOperatorPos)
    nodeRoot.Left = NodeLeft
    nodeRoot.Right = NodeRight
  End Sub

  ''' <summary>
  ''' 最も優先度の低い演算子位置を取得
  ''' </summary>
  ''' <param name="stringExpression">文字列式配列</param>
  ''' <returns>演算子位置/nothing</returns>
  ''' <remarks></remarks>
  Public Function GetLowestPriorityOperatorPos(ByVal stringExpression() As String) As Integer
    If stringExpression Is Nothing Then Return -1             '参照を確認
    If stringExpression.Length <= 0 Then Return -1            '文字列を確認
    '変数宣言
    Dim intOperatorReturn As Integer = -1
    ' Operands get &H10000 or more, so they are never returned.
    Dim intPriority As Integer = &H10000
    Dim intPriorityLowest As Integer = &H10000
    Dim intBracketsNest As Integer = 0
    Dim boolBrackets As Boolean = False
    '演算子を検索
    Dim intCount As Integer
    For intCount = 0 To stringExpression.Length - 1
      Dim stringExpressionTemp As String = stringExpression(intCount)
      ' = binds loosest at 1, then + and - at 2, then * and / at 3. Brackets get 4 but only move
      ' the nesting depth.
      If stringExpressionTemp = "=" Then
        intPriority = 1
      ElseIf stringExpressionTemp = "+" Then
        intPriority = 2
      ElseIf stringExpressionTemp = "-" Then
        intPriority = 2
      ElseIf stringExpressionTemp = "*" Then
        intPriority = 3
      ElseIf stringExpressionTemp = "/" Then
        intPriority = 3
      ElseIf stringExpressionTemp = "(" Then
        intPriority = 4
        ' In (1+2)*3 the + scores 2+10=12 and the * scores 3, so the * at index 5 is returned.
        intBracketsNest = intBracketsNest + 1
        boolBrackets = True
      ElseIf stringExpressionTemp = ")" Then
        intPriority = 4
        intBracketsNest = intBracketsNest - 1
        boolBrackets = True
      Else
        ' Anything else is an operand, including a token such as -5 that DivideComma kept whole.
        intPriority = &H10000
      End If

      '優先度計算
      If boolBrackets = False Then
        ' Bracket tokens themselves are skipped. Each nesting level adds 10, so an operator inside
        ' brackets is chosen only when none lies outside them. Among equal priorities, the
        ' rightmost wins, so 10-4-3 splits as (10-4)-3.
        intPriority = intPriority + intBracketsNest * 10
        '優先度をチェック
        If intPriority <= intPriorityLowest AndAlso intPriority < &H10000 Then
          intOperatorReturn = intCount
          intPriorityLowest = intPriority
        End If
      End If
      ' This is reset on each pass, so only the bracket token itself is skipped.
      boolBrackets = False
    Next
    Return intOperatorReturn
  End Function

  ''' <summary>
  ''' 外側にかかっている括弧を削除
  ''' </summary>
  ''' <param name="stringExpression">文字列式</param>
  ''' <remarks></remarks>
  Public Sub RemoveExpressionBracket(ByRef stringExpression As String)
    If stringExpression Is Nothing Then Exit Sub                                      '参照を確認
    If stringExpression.Length <= 0 Then Exit Sub                                     '文字列を確認
    If stringExpression.StartsWith("(") = False Or stringExpression.EndsWith(")") = False Then Exit Sub  '先頭と末尾を確認
    Dim intBracketsNest As Integer = 1
    Dim intInCount As Integer
    ' Scans the characters between the outer pair. If the depth reaches 0 early, as in
    ' (1+2)*(3+4), the first bracket closes before the end, so the text is left unchanged.
    For intInCount = 1 To stringExpression.Length - 1 - 1
      If stringExpression.Substring(intInCount, 1) = "(" Then
        intBracketsNest = intBracketsNest + 1
      End If
      If stringExpression.Substring(intInCount, 1) = ")" Then
        intBracketsNest = intBracketsNest - 1
      End If

      If intBracketsNest = 0 Then
        Exit Sub
      End If
    Next

    '成功なら再帰
    stringExpression = stringExpression.Substring(1, stringExpression.Length - 2)
    ' Repeats for nested pairs, so ((1+2)) becomes 1+2 and () becomes an empty string.
    RemoveExpressionBracket(stringExpression)
  End Sub

  ''' <summary>
  ''' スペース削除
  ''' </summary>
  ''' <param name="stringExpression">文字列式</param>
  ''' <remarks></remarks>
  Public Sub RemoveExpressionSpace(ByRef stringExpression As String)
    If stringExpression Is Nothing Then Exit Sub
    If stringExpression.Length <= 0 Then Exit Sub
    stringExpression = stringExpression.Replace(" ", Nothing)
  End Sub
#End Region

#Region "プライベートメソッド"
  ''' <summary>
  ''' 演算子と括弧にコンマを付与
  ''' </summary>
  ''' <param name="stringExpression">対象</param>
  ''' <returns>分割した文字列</returns>
  ''' <remarks></remarks>
  Private Function DivideComma(ByVal stringExpression As String) As String()
    ' Each operator and bracket is wrapped in commas, then doubled commas collapse. For example,
    ' 2*(3+4) becomes 2,*,(,3,+,4,) once the ends are trimmed.
    stringExpression = Regex.Replace(stringExpression, "[=]", ",=,")
    stringExpression = Regex.Replace(stringExpression, "[+]", ",+,")
    stringExpression = Regex.Replace(stringExpression, "[-]", ",-,")
    stringExpression = Regex.Replace(stringExpression, "[*]", ",*,")
    stringExpression = Regex.Replace(stringExpression, "[/]", ",/,")
    stringExpression = Regex.Replace(stringExpression, "[(]", ",(,")
    stringExpression = Regex.Replace(stringExpression, "[)]", ",),")
    stringExpression = Regex.Replace(stringExpression, "[,]{2}", ",")
    ' A minus at the start, or right after an operator or opening bracket, loses the comma behind
    ' it and joins the next operand. So -3*2 splits as -3,*,2 and 4*-2 as 4,*,-2, while a minus
    ' after a closing bracket stays binary.
    stringExpression = Regex.Replace(stringExpression, "^[,][-][,]", "-")
    stringExpression = Regex.Replace(stringExpression, "[+][,][-][,]", "+,-")
    stringExpression = Regex.Replace(stringExpression, "[-][,][-][,]", "-,-")
    stringExpression = Regex.Replace(stringExpression, "[*][,][-][,]", "*,-")
    stringExpression = Regex.Replace(stringExpression, "[/][,][-][,]", "/,-")
    stringExpression = Regex.Replace(stringExpression, "[(][,][-][,]", "(,-")
    stringExpression = Regex.Replace(stringExpression, "^[,]", "")
    stringExpression = Regex.Replace(stringExpression, "[,]$", "")
    Return Split(stringExpression, ",")
  End Function

#End Region


End Class
