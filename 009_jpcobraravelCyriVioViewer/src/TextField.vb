Imports System
Imports System.Xml
Imports System.Drawing.Text
Imports System.Text.RegularExpressions

Imports jp.co.braravel.CyriVio
Imports jp.co.braravel.CustomComponent

''' <summary>テキストボックス格納コンポーネントを表すクラスです。</summary>
''' 
''' <remarks>
''' テキストボックス格納コンポーネントを表すクラスです。
''' </remarks>

Public Class TextField
    Inherits jp.co.braravel.CustomComponent.CustomTextBox

    ''' <summary>選択区分を表すenumeration</summary>
    Public Enum enumSelectType
        ''' <summary>
        ''' Text box that carries one search condition. LoadFromXMLNode sets from an XML node its
        ''' bounds, the filtered column, the comparison and the value type. It also sets the group
        ''' index, the connector and the input behavior. GetSQLText later turns the typed text into
        ''' a condition such as PRICE &gt;= 100: it picks the operator, and GetValue either passes
        ''' the text through or quotes it, with the LIKE overload adding % wildcards. When zero
        ''' padding is enabled, OnValidating left-pads the text with zeros up to MaxLength.
        ''' </summary>
        Equal
        NotEqual
        LessThanSign
        LessThanEqualSign
        GreaterThanSign
        GreaterThanEqualSign
        LikeLeft
        LikeRight
        LikeBoth
    End Enum

    ''' <summary>データ型区分を表すenumeration</summary>
    Public Enum enumValueType
        Str
        Num
    End Enum

    ''' <summary>
    ''' Equal unless the XML gives a SelectType; an unknown name keeps the current value.
    ''' </summary>
    Private mSelectType As enumSelectType = enumSelectType.Equal
    ''' <summary>
    ''' Inserted into the SQL exactly as written, without quoting.
    ''' </summary>
    Private mColumnName As String = ""
    ''' <summary>
    ''' Connector placed before this control's condition when it is not the first filled one;
    ''' inserted as written.
    ''' </summary>
    Private mANDOR As String = ""
    ''' <summary>
    ''' Str by default; the XML values "String" and "Num" select it.
    ''' </summary>
    Private mValueType As enumValueType = enumValueType.Str
    ''' <summary>
    ''' Controls that share a number form one input group for SearchRun's check; the value is 0 when
    ''' the XML gives none.
    ''' </summary>
    Private mGroupIndex As Integer = 0
    ''' <summary>
    ''' Turns on zero padding in OnValidating; set from the ZeroComp attribute.
    ''' </summary>
    Private m_useZeroComp As Boolean = False

    Public Property SelectType() As enumSelectType
        Get
            Return mSelectType
        End Get
        Set(ByVal Value As enumSelectType)
            mSelectType = Value
        End Set
    End Property
    Public Property ColumnName() As String
        Get
            Return mColumnName
        End Get
        Set(ByVal Value As String)
            mColumnName = Value
        End Set
    End Property
    Public Property ANDOR() As String
        Get
            Return mANDOR
        End Get
        Set(ByVal Value As String)
            mANDOR = Value
        End Set
    End Property
    Public Property ValueType() As enumValueType
        Get
            Return mValueType
        End Get
        Set(ByVal Value As enumValueType)
            mValueType = Value
        End Set
    End Property
    ''' <summary>検索チェック：グルーピングインデックス</summary>
    Public Property GroupIndex() As Integer
        Get
            Return mGroupIndex
        End Get
        Set(ByVal Value As Integer)
            mGroupIndex = Value
        End Set
    End Property

    ''' <summary>指定した選択区分に応じた値を返します。</summary>
    ''' <param name="selectType">取得したい選択区分</param>
    ''' <returns>入力された値</returns>
    Private Function GetValue(ByVal selectType As enumSelectType) As String
        ' Only the three LIKE types produce text; any other type returns an empty string.
        Dim stringValue As String = ""

        Select Case mValueType
            Case enumValueType.Num
                Select Case selectType
                    Case enumSelectType.LikeLeft
                        ' LikeLeft puts % before the text, so abc becomes '%abc' and matches
                        ' values ending in abc; apostrophes are doubled so they stay inside the
                        ' literal.
                        stringValue = "'%" & Me.Text.Replace("'", "''") & "'"
                    Case enumSelectType.LikeRight
                        ' LikeRight gives 'abc%', which matches values starting with abc; LikeBoth
                        ' gives '%abc%', which matches values containing abc.
                        stringValue = "'" & Me.Text.Replace("'", "''") & "%'"
                    Case enumSelectType.LikeBoth
                        stringValue = "'%" & Me.Text.Replace("'", "''") & "%'"
                End Select
            Case enumValueType.Str
                Select Case selectType
                    ' Same patterns as the Num branch, so the value type does not change LIKE
                    ' output.
                    Case enumSelectType.LikeLeft
                        stringValue = "'%" & Me.Text.Replace("'", "''") & "'"
                    Case enumSelectType.LikeRight
                        stringValue = "'" & Me.Text.Replace("'", "''") & "%'"
                    Case enumSelectType.LikeBoth
                        stringValue = "'%" & Me.Text.Replace("'", "''") & "%'"
                End Select
        End Select

        Return stringValue

    End Function

    ''' <summary>オブジェクトが表す値を返します。</summary>
    ''' <returns>入力された値</returns>
    Private Function GetValue() As String
        Dim stringValue As String = ""

        Select Case mValueType
            Case enumValueType.Num
                ' Num falls back to a quoted literal when the text is not a plain number.
                stringValue = GetNumericText()
            Case enumValueType.Str
                ' Example: O'Neil becomes 'O''Neil'.
                stringValue = "'" & Me.Text.Replace("'", "''") & "'"
        End Select

        Return stringValue

    End Function

    ''' <summary>数値として入力された値を返します。数値でない場合は文字列リテラルとして返します。</summary>
    ''' <returns>入力された値</returns>
    Private Function GetNumericText() As String
        ' Accepts an optional sign and digits with an optional decimal point, or a leading point
        ' followed by digits, with optional white space around. Example: " -12.5 " gives -12.5 and
        ' ".5" gives .5, while "1,000" fails and becomes '1,000'.
        If Regex.IsMatch(Me.Text, "^\s*[+-]?([0-9]+\.?[0-9]*|\.[0-9]+)\s*$") Then
            Return Me.Text.Trim()
        End If
        Return "'" & Me.Text.Replace("'", "''") & "'"
    End Function


    ''' <summary>オブジェクトの値からSQLを生成して返します。</summary>
    ''' <returns>生成されたSQL文字列</returns>
    Public Function GetSQLText() As String
        Dim stringSQL As String = ""

        ' Example: column PRICE with GreaterThanEqualSign, Num and text 100 gives PRICE >= 100;
        ' column NAME with Equal, Str and text abc gives NAME = 'abc'.
        Select Case mSelectType
            Case enumSelectType.Equal
                stringSQL = mColumnName & " = " & GetValue()
            Case enumSelectType.NotEqual
                ' Not-equal is written as NOT column = value rather than with <>.
                stringSQL = "NOT " & mColumnName & " = " & GetValue()
            Case enumSelectType.LessThanSign
                stringSQL = mColumnName & " < " & GetValue()
            Case enumSelectType.LessThanEqualSign
                stringSQL = mColumnName & " <= " & GetValue()
            Case enumSelectType.GreaterThanSign
                stringSQL = mColumnName & " > " & GetValue()
            Case enumSelectType.GreaterThanEqualSign
                stringSQL = mColumnName & " >= " & GetValue()
            Case enumSelectType.LikeLeft
                ' LIKE types use the overload that adds wildcards, so the value type plays no part
                ' here.
                stringSQL = mColumnName & " LIKE " & GetValue(mSelectType)
            Case enumSelectType.LikeRight
                stringSQL = mColumnName & " LIKE " & GetValue(mSelectType)
            Case enumSelectType.LikeBoth
                stringSQL = mColumnName & " LIKE " & GetValue(mSelectType)
        End Select

        ' Empty text still yields a condition; SearchRun asks for it only when the box is filled.
        Return stringSQL
    End Function

    ''' <summary>XMLを処理してオブジェクトの内容を再生します。</summary>
    ''' <param name="CurrentNode">再生する元のXMLノード</param>
    Public Sub LoadFromXMLNode(ByVal CurrentNode As XmlNode)
        Dim XMLNodeList As XmlNodeList
        Dim Location As Point
        Dim KeyValue As Integer
        Dim stringZeroComp As String
        Dim NodeName As String
        Dim LoopCount As Integer = 0

        ' x, y, width and height are required integers; the other attributes are optional, and an
        ' absent one keeps the current value.
        Location = New Point(Int32.Parse(CurrentNode.Attributes("x").Value.ToString()), Int32.Parse(CurrentNode.Attributes("y").Value.ToString()))
        Me.Location = Location
        Me.Width = Int32.Parse(CurrentNode.Attributes("width").Value.ToString())
        Me.Height = Int32.Parse(CurrentNode.Attributes("height").Value.ToString())
        If Not CurrentNode.Attributes("SelectType") Is Nothing Then
            Select Case CurrentNode.Attributes("SelectType").Value.ToString
                Case "Equal"
                    mSelectType = enumSelectType.Equal
                Case "NotEqual"
                    mSelectType = enumSelectType.NotEqual
                Case "LessThanSign"
                    mSelectType = enumSelectType.LessThanSign
                Case "LessThanEqualSign"
                    mSelectType = enumSelectType.LessThanEqualSign
                Case "GreaterThanSign"
                    mSelectType = enumSelectType.GreaterThanSign
                Case "GreaterThanEqualSign"
                    mSelectType = enumSelectType.GreaterThanEqualSign
                Case "LikeLeft"
                    mSelectType = enumSelectType.LikeLeft
                Case "LikeRight"
                    mSelectType = enumSelectType.LikeRight
                Case "LikeBoth"
                    mSelectType = enumSelectType.LikeBoth
            End Select
        End If
        If Not CurrentNode.Attributes("ColumnName") Is Nothing Then
            mColumnName = CurrentNode.Attributes("ColumnName").Value.ToString()
        End If
        If Not CurrentNode.Attributes("ANDOR") Is Nothing Then
            mANDOR = CurrentNode.Attributes("ANDOR").Value.ToString()
        End If
        If Not CurrentNode.Attributes("ValueType") Is Nothing Then
            Select Case CurrentNode.Attributes("ValueType").Value.ToString()
                Case "Num"
                    mValueType = enumValueType.Num
                ' The XML spelling is "String", not the enum name Str; any other value leaves the
                ' type unchanged.
                Case "String"
                    mValueType = enumValueType.Str
            End Select
        End If
        ' 検索チェック：グルーピングインデックス
        If Not CurrentNode.Attributes("GroupIndex") Is Nothing Then
            ' A GroupIndex that is not an integer makes Int32.Parse throw and stops the load.
            mGroupIndex = Int32.Parse(CurrentNode.Attributes("GroupIndex").Value.ToString())
        End If

        If Not CurrentNode.Attributes("TabIndex") Is Nothing Then
            Me.TabIndex = Int32.Parse(CurrentNode.Attributes("TabIndex").Value.ToString())
        End If
        If Not CurrentNode.Attributes("InputMaxLengthNextFocus") Is Nothing Then
            Select Case CurrentNode.Attributes("InputMaxLengthNextFocus").Value.ToString()
                Case "True"
                    ' Set from InputMaxLengthNextFocus; values other than True and False are
                    ' ignored.
                    Me.MoveMaxLength = True
                Case "False"
                    Me.MoveMaxLength = False
            End Select
        End If
        If Not CurrentNode.Attributes("ImeMode") Is Nothing Then
            Select Case CurrentNode.Attributes("ImeMode").Value.ToString()
                Case "NoControl"
                    Me.ImeMode = ImeMode.NoControl
                Case "Disable"
                    Me.ImeMode = ImeMode.Disable
                Case "Off"
                    Me.ImeMode = ImeMode.Off
                Case "KatakanaHalf"
                    Me.ImeMode = ImeMode.KatakanaHalf     ' 半角カタカナ
                Case "Hiragana"
                    Me.ImeMode = ImeMode.Hiragana     ' 全角ひらがな
            End Select
        End If
        If Not CurrentNode.Attributes("InputType") Is Nothing Then
            Select Case CurrentNode.Attributes("InputType").Value.ToString()
                Case "None"
                    Me.CheckFormat = CustomTextBox.ListCheckMethod.none
                Case "Number"
                    Me.CheckFormat = CustomTextBox.ListCheckMethod.Number
                Case "Alpha"
                    Me.CheckFormat = CustomTextBox.ListCheckMethod.alpha
                Case "DateOnly"
                    Me.CheckFormat = CustomTextBox.ListCheckMethod.DateOnly
                ' Hankaku and Zenkaku set no format check, the same as None.
                Case "Hankaku"
                    Me.CheckFormat = CustomTextBox.ListCheckMethod.none
                Case "Zenkaku"
                    Me.CheckFormat = CustomTextBox.ListCheckMethod.None
            End Select

        End If
        If Not CurrentNode.Attributes("InputFormat") Is Nothing Then
            ' The InputFormat text goes to NumberFormat unchanged.
            Me.NumberFormat = CurrentNode.Attributes("InputFormat").Value.ToString()
        End If
        If Not CurrentNode.Attributes("MaxLength") Is Nothing Then
            ' MaxLength is also the width that zero padding fills to.
            Me.MaxLength = Int32.Parse(CurrentNode.Attributes("MaxLength").Value.ToString())
        End If
        XMLNodeList = CurrentNode.ChildNodes
        For KeyValue = LoopCount To XMLNodeList.Count - 1
            NodeName = XMLNodeList.Item(KeyValue).Name
            Select Case NodeName
                Case "text"
                    ' Unlike LabelField, text sets only the control name and leaves the box's
                    ' content alone.
                    Me.Name = XMLNodeList.Item(KeyValue).InnerText
                Case "font"
                    Me.Font = Helpers.ResolveFont(XMLNodeList.Item(KeyValue))
                Case "foregroundColor"
                    ' A bad or missing foreground color is ignored; the background color is not
                    ' guarded, so its failure ends the load.
                    Try
                        Me.ForeColor = Helpers.ResolveColor(XMLNodeList.Item(KeyValue).Attributes("color").Value)
                    Catch
                    End Try
                Case "backgroundColor"
                    Me.BackColor = Helpers.ResolveColor(XMLNodeList.Item(KeyValue).Attributes("color").Value)
            End Select
        Next

        ' Read after the child elements, so an exception among them leaves zero padding at its
        ' earlier setting.
        If Not CurrentNode.Attributes("ZeroComp") Is Nothing Then
            stringZeroComp = CurrentNode.Attributes("ZeroComp").Value.ToString
            Select Case stringZeroComp
                Case "True"
                    m_useZeroComp = True
                Case "False"
                    m_useZeroComp = False
            End Select
        End If

    End Sub

    ''' <summary>Validatingイベントを発生させます。</summary>
    ''' <param name="e">イベントデータ</param>
    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Base validation runs first and padding after it, so the padded text is what remains once
        ' validation ends.
        MyBase.OnValidating(e)

        ' Empty text is never padded, so a cleared box stays empty instead of filling with zeros.
        If m_useZeroComp = True And Me.Text <> "" Then
            Me.Text = SetZeroComp(Me.Text)
        End If

    End Sub

    ''' <summary>ゼロ引き処理を行います。</summary>
    ''' <param name="stringText">処理をする文字列</param>
    ''' <returns>ゼロ引き処理を行った文字列</returns>
    Private Function SetZeroComp(ByVal stringText As String) As String
        Dim stringMsg As String
        Dim stringRet As String

        stringMsg = ""
        ' PadLeft adds zeros only up to MaxLength: "42" with MaxLength 5 becomes "00042", and text
        ' that is already that long or longer comes back unchanged.
        stringRet = stringText.PadLeft(Me.MaxLength, "0"c)

        Return stringRet

    End Function

End Class
