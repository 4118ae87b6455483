' Check box that carries one SQL WHERE condition: LoadFromXMLNode reads its column, comparison and
' constant from an XML layout node, and GetSQLText turns them into condition text. GetSQLText
' picks the operator from the select type and gets the right-hand literal from one of the two
' GetValue overloads. The parameterless overload serves the plain comparisons, and the one taking
' the select type builds LIKE patterns. The condition depends only on the loaded settings, not on
' whether the box is checked. ANDOR and GroupIndex are stored and exposed but take no part in the
' text.
Imports System.Windows.Forms
Imports System.Xml
Imports jp.co.braravel.CyriVio

Public Class CheckBoxField
    Inherits CheckBox

    ''' <summary>
    ''' Chooses the operator GetSQLText writes. The three Like members decide where the % wildcard
    ''' goes: LikeLeft gives '%v', LikeRight gives 'v%' and LikeBoth gives '%v%'.
    ''' </summary>
    Public Enum enumSelectType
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

    ''' <summary>
    ''' Decides how Value is written into SQL. Null ignores Value and yields the NULL literal, or IS
    ''' NULL for Equal and NotEqual. Num inserts Value unquoted, and Str wraps it in single quotes.
    ''' </summary>
    Public Enum enumCheckedValue
        Null
        Str
        Num
    End Enum

    Dim mSelectType As enumSelectType = enumSelectType.Equal
    Dim mColumnName As String = ""
    Dim mANDOR As String = ""
    Dim mCheckedValue As enumCheckedValue = enumCheckedValue.Null
    Dim mValue As String = ""
    Dim mGroupIndex As Integer = 0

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

    Public Property CheckedValue() As enumCheckedValue
        Get
            Return mCheckedValue
        End Get
        Set(ByVal Value As enumCheckedValue)
            mCheckedValue = Value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return mValue
        End Get
        Set(ByVal Value As String)
            mValue = Value
        End Set
    End Property

    Public Property GroupIndex() As Integer
        Get
            Return mGroupIndex
        End Get
        Set(ByVal Value As Integer)
            mGroupIndex = Value
        End Set
    End Property


    ''' <summary>
    ''' Builds the literal for the plain comparison operators. Str doubles embedded single quotes,
    ''' so a Value of O'Neil becomes 'O''Neil'. Num inserts Value exactly as stored, so the text is
    ''' placed in the SQL unchanged.
    ''' </summary>
    Private Function GetValue() As String
        Dim result As String = ""
        Select Case mCheckedValue
            Case enumCheckedValue.Null
                result = "NULL"
            Case enumCheckedValue.Num
                result = mValue
            Case enumCheckedValue.Str
                result = "'" & Replace(mValue, "'", "''") & "'"
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Builds the literal for LIKE. Num and Str both produce a quoted pattern with escaped quotes,
    ''' so Value ab with LikeRight gives 'ab%'. Null still yields NULL. A non-Like select type
    ''' leaves the result empty, and GetSQLText only calls this overload for the Like cases.
    ''' </summary>
    Private Function GetValue(ByVal selectType As enumSelectType) As String
        Dim result As String = ""
        Select Case mCheckedValue
            Case enumCheckedValue.Null
                result = "NULL"
            Case enumCheckedValue.Num
                Select Case selectType
                    Case enumSelectType.LikeLeft
                        result = "'%" & Replace(mValue, "'", "''") & "'"
                    Case enumSelectType.LikeRight
                        result = "'" & Replace(mValue, "'", "''") & "%'"
                    Case enumSelectType.LikeBoth
                        result = "'%" & Replace(mValue, "'", "''") & "%'"
                End Select
            Case enumCheckedValue.Str
                Select Case selectType
                    Case enumSelectType.LikeLeft
                        result = "'%" & Replace(mValue, "'", "''") & "'"
                    Case enumSelectType.LikeRight
                        result = "'" & Replace(mValue, "'", "''") & "%'"
                    Case enumSelectType.LikeBoth
                        result = "'%" & Replace(mValue, "'", "''") & "%'"

                End Select
        End Select
        Return result
    End Function

    Public Function GetSQLText() As String
        Dim result As String = ""

        ' Only Equal and NotEqual treat Null specially, since a comparison with = NULL matches no
        ' row in SQL. The other operators simply receive the NULL literal from GetValue.
        Select Case mSelectType
            Case enumSelectType.Equal
                Select Case mCheckedValue
                    Case enumCheckedValue.Null
                        result = mColumnName & " IS NULL"
                    Case Else
                        result = mColumnName & " = " & Me.GetValue
                End Select
            Case enumSelectType.NotEqual
                Select Case mCheckedValue
                    Case enumCheckedValue.Null
                        ' NotEqual is written as NOT in front of the whole comparison, so it
                        ' produces NOT Price = 100 rather than Price <> 100.
                        result = "NOT " & mColumnName & " IS NULL"
                    Case Else
                        result = "NOT " & mColumnName & " = " & Me.GetValue
                End Select
            Case enumSelectType.LessThanSign
                result = mColumnName & " < " & Me.GetValue
            Case enumSelectType.LessThanEqualSign
                result = mColumnName & " <= " & Me.GetValue
            Case enumSelectType.GreaterThanSign
                result = mColumnName & " > " & Me.GetValue
            Case enumSelectType.GreaterThanEqualSign
                result = mColumnName & " >= " & Me.GetValue
            Case enumSelectType.LikeLeft
                result = mColumnName & " LIKE " & Me.GetValue(Me.SelectType)
            Case enumSelectType.LikeRight
                result = mColumnName & " LIKE " & Me.GetValue(Me.SelectType)
            Case enumSelectType.LikeBoth
                result = mColumnName & " LIKE " & Me.GetValue(Me.SelectType)
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Reads this control's layout and condition settings from one XML element. The x, y, width and
    ''' height attributes must be present and hold integers, or an exception is raised. Every other
    ''' attribute is optional and keeps the current value when absent.
    ''' </summary>
    Public Sub LoadFromXMLNode(ByVal CurrentNode As XmlNode)
        Dim attributes As XmlNodeList
        Dim formLoc As System.Drawing.Point
        Dim loopNo0 As Integer
        Dim nodeName As String
        Dim s As String

        formLoc = New Point(Integer.Parse(CurrentNode.Attributes("x").Value.ToString), Integer.Parse(CurrentNode.Attributes("y").Value.ToString))

        Me.Location = formLoc 'デフォルトの位置を設定
        Me.Width = Integer.Parse(CurrentNode.Attributes("width").Value.ToString)
        Me.Height = Integer.Parse(CurrentNode.Attributes("height").Value.ToString)

        If Not CurrentNode.Attributes("SelectType") Is Nothing Then
            s = CurrentNode.Attributes("SelectType").Value.ToString
            ' An unrecognised SelectType string matches no case and leaves mSelectType as it was,
            ' which is Equal by default.
            Select Case s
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
            mColumnName = CurrentNode.Attributes("ColumnName").Value.ToString
        End If

        If Not CurrentNode.Attributes("ANDOR") Is Nothing Then
            mANDOR = CurrentNode.Attributes("ANDOR").Value.ToString
        End If

        If Not CurrentNode.Attributes("CheckedValue") Is Nothing Then
            s = CurrentNode.Attributes("CheckedValue").Value.ToString
            ' The XML spellings differ from the enum names: NumValue, StringValue and NULL. Any
            ' other string leaves the current value unchanged.
            Select Case s
                Case "NumValue"
                    mCheckedValue = enumCheckedValue.Num
                Case "StringValue"
                    mCheckedValue = enumCheckedValue.Str
                Case "NULL"
                    mCheckedValue = enumCheckedValue.Null
            End Select
        End If

        If Not CurrentNode.Attributes("Value") Is Nothing Then
            mValue = CurrentNode.Attributes("Value").Value.ToString
        End If

        If Not CurrentNode.Attributes("GroupIndex") Is Nothing Then
            ' Integer.Parse throws on a non-numeric GroupIndex or TabIndex instead of skipping it.
            mGroupIndex = Integer.Parse(CurrentNode.Attributes("GroupIndex").Value.ToString)
        End If

        If Not CurrentNode.Attributes("TabIndex") Is Nothing Then
            Me.TabIndex = Integer.Parse(CurrentNode.Attributes("TabIndex").Value.ToString)
        End If

        ' Child elements carry the caption and the appearance, and element names not listed here
        ' are skipped.
        attributes = CurrentNode.ChildNodes
        For loopNo0 = 0 To (attributes.Count - 1)
            nodeName = attributes(loopNo0).Name()

            If nodeName = "text" Then
                ' The text element becomes both the control's Name and its visible caption.
                Me.Name = attributes(loopNo0).InnerText() : Me.Text = attributes(loopNo0).InnerText()
            ElseIf nodeName = "font" Then
                Me.Font = Helpers.ResolveFont(attributes(loopNo0))
            ElseIf nodeName = "foregroundColor" Then
                ' Any error while resolving the fore color is swallowed, which leaves the fore
                ' color unchanged.
                Try
                    Me.ForeColor = Helpers.ResolveColor(attributes(loopNo0).Attributes("color").Value)
                Catch
                End Try
            ElseIf nodeName = "backgroundColor" Then
                ' This call has no Try block, unlike the fore color above, so an error while
                ' resolving the back color propagates to the caller.
                Me.BackColor = Helpers.ResolveColor(attributes(loopNo0).Attributes("color").Value)
            End If
        Next

    End Sub
End Class
