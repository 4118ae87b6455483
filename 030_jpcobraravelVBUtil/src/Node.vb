''' <summary>
'''   Nodeクラスの新しいインスタンスを初期化します。
'''  ノードクラス
''' </summary>
Public Class Node

    '''【フィールド】文字列
    Protected m_StringExpression As String
    '''【フィールド】次のノードのリレーション
    Protected m_NodeLeft As Node
    '''【フィールド】前のノードのリレーション
    Protected m_NodeRight As Node

    ''' <summary>
    '''   新しいNodeを初期化し、コンストラクタを作成する。
    '''  コンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()
        m_StringExpression = Nothing
        m_NodeLeft = Nothing
        m_NodeRight = Nothing
    End Sub

    ''' <summary>
    '''  再帰的ノードの行う
    '''   Stringexpressionの文字列を取得する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal stringExpression As String, ByVal nodeLeft As Node, ByVal nodeRight As Node)
        m_StringExpression = stringExpression
        m_NodeLeft = nodeLeft
        m_NodeRight = nodeRight
    End Sub

    ''' <summary>
    '''  文字列
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Expression() As String
        Get
            Return m_StringExpression
        End Get
        Set(ByVal Value As String)
            m_StringExpression = Value
        End Set
    End Property

    ''' <summary>
    '''    次のノードのリレーションの取得・設定を行う。
    '''   次のノードのリレーション
    '''   次のノードのリレーション
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Left() As Node
        Get
            Return m_NodeLeft
        End Get
        Set(ByVal Value As Node)
            m_NodeLeft = Value
        End Set
    End Property

    ''' <summary>
    '''    前のノードのリレーションの取得・設定を行う。
    '''   前のノードのリレーション
    '''   前のノードのリレーション
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Right() As Node
        Get
            Return m_NodeRight
        End Get
        Set(ByVal Value As Node)
            m_NodeRight = Value
        End Set
    End Property

    ''' <summary>
    '''   片方のノードからもう一方のノードへ至るルートを表す文字列を記録する。
    '''  片方のノードからもう一方のノードへ至るルートを表す文字列を記録する。
    ''' </summary>
    ''' <returns>
    ''' </returns>
    ''' <remarks>
    '''  再帰的ノードの行う
    '''   
    '''  意味としスタックの POP 表現順と同じような逆ポーランド記法をイメージして見る。	配列の最後からどんどんPOPするイメージ。
    '''   
    '''  前のノードのリレーションと次のノードのリレーションの先頭に繋がっているNode.Expressionのデータを
    '''  strな変数に代入、投げた文字列は、言葉を繋げていく
    '''  ノードが存在する場合Node.Expressionが繋がるまで再帰呼び出し 
    '''  呼び出し元に繋がった文字列を返却
    ''' </remarks>
    Public Function TraversePostorder() As String

        Dim stringTree As String

        ' 次のノードのリレーションが存在する場合再帰的呼び出し 
        If Not m_NodeLeft Is Nothing Then
            stringTree = stringTree & m_NodeLeft.TraversePostorder()
        End If

        ' 前のノードのリレーションが存在する場合再帰的呼び出し 
        If Not m_NodeRight Is Nothing Then
            stringTree = stringTree & m_NodeRight.TraversePostorder()
        End If

        stringTree = stringTree & "," & m_StringExpression

        Return (stringTree)

    End Function
End Class
