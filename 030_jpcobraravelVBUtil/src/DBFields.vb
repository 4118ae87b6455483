''' <summary>
'''   DBFieldsクラスの新しいインスタンスを初期化します。
'''  【概要】Fields配列でDBFieldクラスを管理する
''' </summary>
Public Class DBFields
    Implements System.Collections.IEnumerable

    ''' <summary>
    '''  フィールドの使い方（値はDBFieldの個数になる）
    ''' </summary>
    Public Enum FieldType
        ONLY_READ = 1
    End Enum

    '''【フィールド】DBFieldクラスの配列
    Private m_DBFieldFields As DBField()
    '''【フィールド】
    Private m_IntegerLength As Integer = 0

    ''' <summary>
    '''  DBFieldsクラスの新しいインスタンスを初期化する
    '''  コンストラクタ
    ''' </summary>
    ''' <param name="maxSize">
    '''  DBFieldの個数
    ''' </param>
    ''' <remarks>
    '''  Field配列の初期化
    ''' </remarks>
    Public Sub New(ByVal maxSize As Integer)
        m_DBFieldFields = New DBField(maxSize - 1) {}
    End Sub

    ''' <summary>
    '''  DBフィールドの個数
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Length() As Integer
        Get
            Return m_IntegerLength
        End Get
    End Property

    ''' <summary>
    '''   プロパティインデクサ
    '''   プロパティインデクサ
    ''' </summary>
    ''' <param name="index">
    ''' </param>
    ''' <value></value>
    ''' <returns>
    ''' </returns>
    ''' <remarks>
    '''   プロパティインデクサの作成し、Fields配列インデクサで取出し
    ''' </remarks>
    Default Public ReadOnly Property GetCode(ByVal index As Integer) As DBField
        Get
            Return m_DBFieldFields(index)
        End Get
    End Property

    ''' <summary>
    '''  フィールド追加
    '''  オブジェクトをフィールドに追加してください
    ''' </summary>
    ''' <param name="dbField">
    '''  追加オブジェクト
    ''' </param>
    ''' <remarks>
    '''   フィールドにオブジェクトを追加します
    ''' </remarks>
    Public Sub AddField(ByVal dbField As DBField)
        '配列にデータを追加
        m_DBFieldFields(m_IntegerLength) = dbField
        '配列の件数をカウント
        m_IntegerLength += 1
    End Sub

    ''' <summary>
    '''   コレクションを反復処理する列挙子を返す。
    '''  列挙子メソッド
    ''' </summary>
    ''' <returns>
    ''' </returns>
    ''' <remarks>
    '''   フィールドの列挙子メソッドに使用し、DBFieldsEnumeratorクラスの呼び出し、呼び出し者にオブジェクトを返します。
    ''' </remarks>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return New DBFieldsEnumerator(Me)
    End Function
End Class
