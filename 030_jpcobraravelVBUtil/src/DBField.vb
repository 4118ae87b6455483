''' <summary>
'''  DBFieldクラスの新しいインスタンスを初期化します。
''' </summary>
Public Class DBField
    ''' <summary>
    '''  DBフィールドのリスト
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ListDataFormat
        ''' <summary>
        ''' The explicit 0 makes DataIsString the default for a new field, and DataIsNumber,
        ''' DataIsBoolean, DataIsDataTime and DataIsNull follow as 1 to 4.
        ''' </summary>
        DataIsString = 0
        DataIsNumber
        DataIsBoolean
        DataIsDataTime
        DataIsNull
        ''' <summary>
        ''' Each alias below reuses an existing value. KeyField, FormatString, [String], TEXT and
        ''' NONE all equal 0 and are quoted as strings, and Number equals 1 and is emitted bare. A
        ''' Select Case cannot tell an alias from its base member.
        ''' </summary>
        KeyField = DataIsString
        Number = DataIsNumber
        FormatString = DataIsString
        [String] = DataIsString
        TEXT = DataIsString
        NONE = DataIsString
    End Enum

    ''' <summary>
    ''' The members take the values 0 to 10 in order. Start (10) has no case in
    ''' FieldValue2QueryField, so a field with that type leaves the returned fragment as Nothing.
    ''' </summary>
    Public Enum ListEqualType
        EqualSign
        LessThanSign
        GreaterThanSign
        LessThanEqualSign
        GreaterThanEqualSign
        NotEqualSign
        EqualNullSign
        NotEqualNullSign
        LikeSign
        NotLikeSign
        Start
        ''' <summary>
        ''' These aliases share their base values, so for example Equal builds exactly the same " =
        ''' " condition as EqualSign.
        ''' </summary>
        Equal = EqualSign
        [Like] = LikeSign
        GREATER_THAN_OR_EQUAL = GreaterThanEqualSign
    End Enum

    ''' <summary>
    '''  Like（値に % を含めたパターン）
    ''' </summary>
    Public Const EQUAL_LIKE As ListEqualType = ListEqualType.LikeSign
    ''' <summary>
    ''' The four fields are private and are assigned only in the constructors, and every property is
    ''' ReadOnly, so a DBField cannot change after it is built.
    ''' </summary>
    Private m_StringFieldName As String = String.Empty
    Private m_StringFieldValue As String = String.Empty
    Private m_ListEqualTypeValue As ListEqualType = ListEqualType.EqualSign
    Private m_listDataFormatValue As ListDataFormat = ListDataFormat.DataIsString

    ''' <summary>
    '''   SQL文字列に対応したコンストラクタ。
    '''  コンストラクタ
    ''' </summary>
    ''' <param name="stringFieldName">
    '''  フィールド名
    ''' </param>
    ''' <param name="stringFieldValue">
    '''  フィールド値
    ''' </param>
    ''' <param name="isStringFlag">
    '''  文字列フラグ　True:文字列　False:文字列以外
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal stringFieldName As String, ByVal stringFieldValue As String, ByVal isStringFlag As Boolean)
        ' With the Boolean flag only String or Number can be chosen, and both branches fix the
        ' comparison to EqualSign.
        m_StringFieldName = stringFieldName
        m_StringFieldValue = stringFieldValue

        ' Example: New("X", "10", False) gives " And X = 10", while New("X", "10", True) gives "
        ' And X = "10"".
        If isStringFlag = True Then
            m_listDataFormatValue = ListDataFormat.DataIsString
            m_ListEqualTypeValue = ListEqualType.EqualSign
        Else
            m_listDataFormatValue = ListDataFormat.DataIsNumber
            m_ListEqualTypeValue = ListEqualType.EqualSign
        End If
    End Sub

    ''' <summary>
    '''  文字列の等号条件のコンストラクタ
    ''' </summary>
    Public Sub New(ByVal stringFieldName As String, ByVal stringFieldValue As String)
        ' This chains to the four-argument constructor with EqualSign and DataIsString, which are
        ' the same values as the field defaults.
        Me.New(stringFieldName, stringFieldValue, ListEqualType.EqualSign, ListDataFormat.DataIsString)
    End Sub

    ''' <summary>
    '''  文字列の条件（等号の種類を指定）のコンストラクタ
    ''' </summary>
    Public Sub New(ByVal stringFieldName As String, ByVal stringFieldValue As String, ByVal listEqualType As ListEqualType)
        ' Example: New("Name", "%ab%", ListEqualType.LikeSign) builds " And Name Like "%ab%"". Any
        ' % wildcards must already be in the value.
        Me.New(stringFieldName, stringFieldValue, listEqualType, ListDataFormat.DataIsString)
    End Sub

    ''' <summary>
    '''  DBフィールドのコンストラクタ
    ''' </summary>
    ''' <param name="stringFieldName">
    '''  フィールド名
    ''' </param>
    ''' <param name="stringFieldValue">
    '''  フィールド値
    ''' </param>
    ''' <param name="listEqualType">
    '''  等号の種類
    ''' </param>
    ''' <param name="listDataFormatType">
    '''  データ型
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal stringFieldName As String, ByVal stringFieldValue As String, ByVal listEqualType As ListEqualType, ByVal listDataFormatType As ListDataFormat)
        ' Values are stored as given with no validation, so an empty or Nothing name or value only
        ' shows up when the condition text is built.
        m_StringFieldName = stringFieldName
        m_StringFieldValue = stringFieldValue
        m_listDataFormatValue = listDataFormatType
        m_ListEqualTypeValue = listEqualType
    End Sub

    ''' <summary>
    '''  フィールド名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FieldName() As String
        Get
            Return Me.m_StringFieldName
        End Get
    End Property

    ''' <summary>
    '''   クエリ文字列に使用する条件フィールドを返す。
    '''  クエリ文字列に使用する条件フィールドを返す。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    '''   設計書ant「xx」参照
    '''  ・フィールド名：　このフィールドの名前。
    '''  ・フィールド値：　このフィールドに対応するレコード値。
    '''  ・文字列フラグ：　フィールドのタイプ（文字列を示すフラグ）。False は、このフィールドが文字列ではなく数値であることを示す。
    ''' </remarks>
    Public ReadOnly Property FieldValue2QueryField() As String
        Get
            ' Nothing is cached, so each read rebuilds the fragment from the stored fields.
            Dim dataValue As String
            ' This local shadows the FieldValue property inside the getter, which is why the raw
            ' value is read through Me.FieldValue.
            Dim FieldValue As String

            '数字、文字列を判別して、値の前後に特殊記号をつける
            Select Case Me.m_listDataFormatValue
                Case ListDataFormat.DataIsString
                    ' Embedded double quotes are doubled before wrapping, so ab"c becomes "ab""c"
                    ' and the literal cannot end early.
                    FieldValue = """" & Replace(Me.FieldValue, """", """""") & """"
                Case ListDataFormat.DataIsNumber
                    ' Number values go in verbatim and unescaped, so the stored text must already
                    ' be a valid numeric literal.
                    FieldValue = Me.FieldValue
                Case ListDataFormat.DataIsDataTime
                    ' A date value is only wrapped in # delimiters, with no format conversion.
                    FieldValue = "#" & Me.FieldValue & "#"
                Case ListDataFormat.DataIsBoolean
                    FieldValue = Me.FieldValue
                Case ListDataFormat.DataIsNull
                    ' The stored value is ignored here. Combined with EqualNullSign this yields "
                    ' And X IS NULL".
                    FieldValue = "NULL"
            End Select
            '等号の文字列を作る
            Select Case m_ListEqualTypeValue
                Case ListEqualType.EqualSign
                    dataValue = " And " & FieldName & " = " & FieldValue
                Case ListEqualType.LessThanSign
                    dataValue = " And " & FieldName & " < " & FieldValue
                Case ListEqualType.GreaterThanSign
                    dataValue = " And " & FieldName & " > " & FieldValue
                Case ListEqualType.LessThanEqualSign
                    dataValue = " And " & FieldName & " <= " & FieldValue
                Case ListEqualType.GreaterThanEqualSign
                    dataValue = " And " & FieldName & " >= " & FieldValue
                Case ListEqualType.EqualNullSign
                    ' This reads as a null test only when the format is DataIsNull. With a string
                    ' format it produces IS "value".
                    dataValue = " And " & FieldName & " IS " & FieldValue
                Case ListEqualType.NotEqualSign
                    ' The negated forms wrap the test in Not(...) and end with a space, unlike the
                    ' other cases.
                    dataValue = " And Not(" & FieldName & " = " & FieldValue & ") "
                Case ListEqualType.NotEqualNullSign
                    dataValue = " And " & FieldName & " Is Not " & FieldValue
                Case ListEqualType.LikeSign
                    dataValue = " And " & FieldName & " Like " & FieldValue
                Case ListEqualType.NotLikeSign
                    dataValue = " And Not(" & FieldName & " Like " & FieldValue & ") "
            End Select

            ' フィールド値の文字列を返す
            Return dataValue

        End Get
    End Property

    ''' <summary>
    '''  等号の種類
    ''' </summary>
    Public ReadOnly Property EqualType() As ListEqualType
        Get
            Return m_ListEqualTypeValue
        End Get
    End Property

    ''' <summary>
    '''  データ型
    ''' </summary>
    Public ReadOnly Property DataFormat() As ListDataFormat
        Get
            Return m_listDataFormatValue
        End Get
    End Property

    ''' <summary>
    '''   このフィールドに対応するレコード値
    '''  フィールドの値を返す。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    '''   設計書ant「xx」参照
    '''  ・フィールド名：　このフィールドの名前。
    '''  ・フィールド値：　このフィールドに対応するレコード値。
    '''  ・文字列フラグ：　フィールドのタイプ（文字列を示すフラグ）。False は、このフィールドが文字列ではなく数値であることを示す。
    ''' </remarks>
    Public ReadOnly Property FieldValue() As String
        Get
            ' This returns the raw stored text, without the quoting or # wrapping that
            ' FieldValue2QueryField adds.
            Return Me.m_StringFieldValue
        End Get
    End Property

    ''' <summary>
    '''   フィールドのタイプ（文字列を示すフラグ）。False は、このフィールドが文字列ではなく数値であることを示す。
    '''  フィールドのタイプ
    ''' </summary>
    ''' <value></value>
    ''' <returns>このフィールドが文字列の場合はTrue。それ以外はFalse。</returns>
    ''' <remarks>
    '''   設計書ant「xx」参照
    '''  ・フィールド名：　このフィールドの名前。
    '''  ・フィールド値：　このフィールドに対応するレコード値。
    '''  ・文字列フラグ：　フィールドのタイプ（文字列を指すフラグ）。False は、このフィールドが文字列ではなく数値であることを示す。
    ''' </remarks>
    Public ReadOnly Property StringFlag() As Boolean
        Get
            ' True only for format 0, so the aliases KeyField, TEXT and NONE also report True.
            ' Boolean, date and Null formats report False, not just numbers.
            If Not m_listDataFormatValue = ListDataFormat.DataIsString Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property


    ''' <summary>
    '''   オブジェクトをその等価の文字列にします。
    ''' </summary>
    ''' <returns>
    ''' </returns>
    ''' <remarks>
    '''   使用例    「string str2 = fieldNo1.ToString();」
    ''' </remarks>
    Public Overloads Overrides Function ToString() As String
        ' ToString returns the condition fragment, so concatenating a DBField or viewing it in the
        ' debugger shows the SQL-style condition.
        Dim stringValue As String = FieldValue2QueryField
        Return stringValue
    End Function
End Class
