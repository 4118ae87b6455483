''' <summary>
''' Represents a license whose key comes from the component type given to the constructor. The type
''' is kept in m_type, and LicenseKey returns that type's GUID as text, so licenses made for the
''' same type give the same key. Dispose has nothing to release and does nothing.
''' </summary>
Public Class SSLicense_RuntimeRegistry
    Inherits System.ComponentModel.License

#Region "メンバー定義"
    '*************************************************************
    '　機能：メンバー定義
    '　引数：なし
    '　戻値：なし
    '*************************************************************
    Protected m_type As System.Type = Nothing
#End Region

#Region "コンストラクタ"
    '*************************************************************
    '　機能：コンストラクタ
    '　引数：type：コントロールコンポネーント
    '　戻値：なし
    '*************************************************************
    Public Sub New(ByVal type As System.Type)
        MyBase.new()

        ' The type is stored unchecked; Nothing is accepted here, but the first read of LicenseKey
        ' then raises a NullReferenceException.
        m_type = type

    End Sub
#End Region

#Region "ライセンス・キープロパティ"
    '*************************************************************
    '　機能：ライセンス・キープロパティ
    '　引数：なし
    '　戻値：ライセンス・キー
    '*************************************************************
    Public Overrides ReadOnly Property LicenseKey() As String
        Get
            ' The key is built anew on each read, using Guid.ToString()'s default hyphenated
            ' 32-digit form.
            Return m_type.GUID.ToString()
        End Get
    End Property
#End Region

#Region "Disposeメソッド"
    '*************************************************************
    '　機能：Disposeメソッド
    '　引数：なし
    '　戻値：なし
    '*************************************************************
    Public Overrides Sub Dispose()

    End Sub
#End Region

End Class
