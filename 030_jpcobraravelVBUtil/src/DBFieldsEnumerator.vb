''' <summary>
'''   単純な反復処理を実行する列挙子
'''  コレクション内の要素の単純な反復処理を実行する列挙子を定義します。
''' </summary>
Public Class DBFieldsEnumerator
    Implements IEnumerator

    '''【フィールド】DBFieldsクラス
    Private DBFieldsTemp As DBFields
    '''【フィールド】Fieldクラスのインデックス
    Private IntegerIndex As Integer = -1

    ''' <summary>
    '''  DBFieldsEnumeratorクラスの新しいインスタンスを初期化する。
    '''  DBFields
    ''' </summary>
    ''' <param name="dbFields">
    '''  オブジェクト
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal dbFields As DBFields)
        DBFieldsTemp = dbFields
    End Sub

    ''' <summary>
    '''  列挙子が現在いるコレクション内の要素を返す。
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    '''   反復処理が開始される前、または反復処理が完了した後の場合は列挙子が現在いるコレクション内の要素。
    ''' </returns>
    ''' <remarks>
    '''  列挙可能なオブジェクトコレクションを列挙するために使用
    ''' </remarks>
    Public ReadOnly Property Current() As Object Implements IEnumerator.Current
        Get
            Return (DBFieldsTemp(IntegerIndex))
        End Get
    End Property

    ''' <summary>
    '''   反復処理がすでにコレクション内の最後の要素の後ろにある場合は false。
    '''  コレクション内の次の要素に列挙子を進める
    ''' </summary>
    ''' <returns>
    ''' </returns>
    ''' <remarks>
    '''    上記endifに到達するまで、呼び出し者のオブジェクトを返し「あります」
    ''' </remarks>
    Public Overloads Function MoveNext() As Boolean Implements IEnumerator.MoveNext
        If IntegerIndex >= (DBFieldsTemp.Length - 1) Then
            '最大列を超えた
            Return False
        End If
        IntegerIndex += 1
        Return True
    End Function

    ''' <summary>
    '''   コレクションの最初の位置より前の位置に列挙子を設定する。
    '''  コレクションの初期状態に列挙子を設定する
    ''' </summary>
    ''' <remarks>
    '''   コレクションが変更されている場合、このメソッドで列挙子を再び操作できるようにする。
    ''' </remarks>
    Public Sub Reset() Implements IEnumerator.Reset
        IntegerIndex = -1
    End Sub
End Class
