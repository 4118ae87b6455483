' Combo box that carries one SQL WHERE condition: LoadFromXMLNode reads its column, comparison and
' value type from an XML layout node, and GetSQLText turns the current entry into condition text.
' The node may also hold a fixed item list. Those items go into a DataTable bound as the
' DataSource. While that table exists, the parameterless GetValue takes SelectedValue instead of
' the typed text, and numeric values pass through ToNumericLiteral. An empty combo yields an empty
' condition. ANDOR and GroupIndex are stored but unused in the text, and here DataSourceSQL is
' only tested for being non-empty.
Imports System.Windows.Forms
Imports System.Xml
Imports System.Drawing
Imports jp.co.braravel.CyriVio

Public Class ComboBoxField
    Inherits jp.co.braravel.CustomComponent.CustomComboBox

    ''' <summary>
    ''' Chooses the operator GetSQLText writes. The Like members place the % wildcard as in '%v',
    ''' 'v%' and '%v%'.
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
    ''' Decides how the chosen value is written: Num goes through ToNumericLiteral, and Str is
    ''' always quoted.
    ''' </summary>
    Public Enum enumValueType
        Str
        Num
    End Enum

    Dim mSelectType As enumSelectType = enumSelectType.Equal
    Dim mColumnName As String = ""
    Dim mANDOR As String = ""
    Dim mValueType As enumValueType = enumValueType.Str
    Dim mDataSourceSQL As String = ""
    Dim mGroupIndex As Integer = 0

    ''' <summary>
    ''' Only LoadFromXMLNode sets this, and only when ItemCount is above zero. While the table
    ''' exists, GetValue reads SelectedValue rather than Text.
    ''' </summary>
    Dim mDataTableComboSource As DataTable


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

    Public Property DataSourceSQL() As String
        Get
            Return mDataSourceSQL
        End Get
        Set(ByVal Value As String)
            mDataSourceSQL = Value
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
    ''' Builds a LIKE pattern from the visible text, never from SelectedValue. Num and Str give the
    ''' same quoted pattern, so text ab with LikeBoth gives '%ab%'. Non-Like select types return an
    ''' empty string, and GetSQLText only calls this overload for the Like cases.
    ''' </summary>
    Private Function GetValue(ByVal selectType As enumSelectType) As String
        Dim result As String = ""
        Select Case mValueType
            Case enumValueType.Num
                Select Case selectType
                    Case enumSelectType.LikeLeft
                        result = "'%" & Replace(Me.Text, "'", "''") & "'"
                    Case enumSelectType.LikeRight
                        result = "'" & Replace(Me.Text, "'", "''") & "%'"
                    Case enumSelectType.LikeBoth
                        result = "'%" & Replace(Me.Text, "'", "''") & "%'"
                End Select
            Case enumValueType.Str
                Select Case selectType
                    Case enumSelectType.LikeLeft
                        result = "'%" & Replace(Me.Text, "'", "''") & "'"
                    Case enumSelectType.LikeRight
                        result = "'" & Replace(Me.Text, "'", "''") & "%'"
                    Case enumSelectType.LikeBoth
                        result = "'%" & Replace(Me.Text, "'", "''") & "%'"

                End Select
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Builds the literal for the plain comparisons. It uses the bound SelectedValue in two cases:
    ''' when a SQL source and both members are set, or when a designer list exists. A row shown as
    ''' Tokyo with value 13 therefore compares against 13. Otherwise the typed Text is used as it
    ''' is.
    ''' </summary>
    Private Function GetValue() As String
        Dim result As String = "", str As String
        If (Me.DataSourceSQL.Length > 0 And Me.DisplayMember.Length > 0 And Me.ValueMember.Length > 0) Then
            If Me.Text.Length = 0 Then
                str = ""
            Else
                str = CStr(Me.SelectedValue)
            End If
        Else
            If (mDataTableComboSource Is Nothing) = False Then
                If Me.Text.Length = 0 Then
                    str = ""
                Else
                    str = CStr(Me.SelectedValue)
                End If
            Else
                str = Me.Text
            End If
        End If
        ' For Num, a selected value of 1,200 becomes 1200. For Str, O'Neil becomes 'O''Neil'.
        Select Case mValueType
            Case enumValueType.Num
                result = "" & ToNumericLiteral(str) & ""
            Case enumValueType.Str
                result = "'" & Replace(str, "'", "''") & "'"
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Parses the text with the invariant culture and allows a sign, a decimal point, an exponent
    ''' and thousands separators. The number is then written back without separators, so 1,234.50
    ''' gives 1234.50 and 1e3 gives 1000. Text that is not a number falls back to a quoted string
    ''' with escaped quotes, so abc becomes 'abc'.
    ''' </summary>
    Private Shared Function ToNumericLiteral(ByVal text As String) As String
        Dim number As Decimal
        If Decimal.TryParse(text, System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture, number) Then
            Return number.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

    Public Function GetSQLText() As String
        Dim result As String = ""
        ' An empty entry produces no condition at all rather than a comparison against an empty
        ' value.
        If Me.Text.Length = 0 Then
            Return ""
        End If
        Select Case mSelectType
            Case enumSelectType.Equal
                result = mColumnName & " = " & Me.GetValue
            Case enumSelectType.NotEqual
                ' NotEqual applies NOT to the whole equality, as in NOT Code = 'A'.
                result = "NOT " & mColumnName & " = " & Me.GetValue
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
    ''' Builds the control from one XML element. The x, y, width and height attributes are required
    ''' integers, and the other attributes are optional and keep current values when absent.
    ''' ValueMember and DisplayMember are read before ItemCount so the designer list's table can use
    ''' them as column names.
    ''' </summary>
    Public Sub LoadFromXMLNode(ByVal CurrentNode As XmlNode)
        ' Both list behaviours are switched on before any attribute is read.
        SelectExact = True              'SELECT がEXACTのモード
        InputListOnly = True            'リストにしか入力できない利用

        Dim attributes As XmlNodeList
        Dim formLoc As System.Drawing.Point
        Dim itemCount As Integer
        Dim loopNo0 As Integer
        Dim nodeName As String
        Dim loopNo1 As Integer
        Dim newRow As DataRow
        Dim s As String

        formLoc = New Point(Integer.Parse(CurrentNode.Attributes("x").Value.ToString), Integer.Parse(CurrentNode.Attributes("y").Value.ToString))

        Me.Location = formLoc 'デフォルトの位置を設定
        Me.Width = Integer.Parse(CurrentNode.Attributes("width").Value.ToString)
        Me.Height = Integer.Parse(CurrentNode.Attributes("height").Value.ToString)

        If Not CurrentNode.Attributes("SelectType") Is Nothing Then
            s = CurrentNode.Attributes("SelectType").Value.ToString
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

        If Not CurrentNode.Attributes("ValueType") Is Nothing Then
            s = CurrentNode.Attributes("ValueType").Value.ToString
            Select Case s
                ' The XML spelling for Str is String, and any other value leaves the type
                ' unchanged.
                Case "Num"
                    mValueType = enumValueType.Num
                Case "String"
                    mValueType = enumValueType.Str
            End Select
        End If

        If Not CurrentNode.Attributes("DataSourceSQL") Is Nothing Then
            mDataSourceSQL = CurrentNode.Attributes("DataSourceSQL").Value.ToString
        End If

        If Not CurrentNode.Attributes("ValueMember") Is Nothing Then
            Me.ValueMember = CurrentNode.Attributes("ValueMember").Value.ToString
        End If

        If Not CurrentNode.Attributes("DisplayMember") Is Nothing Then
            Me.DisplayMember = CurrentNode.Attributes("DisplayMember").Value.ToString
        End If

        If Not CurrentNode.Attributes("ItemCount") Is Nothing Then
            itemCount = Integer.Parse(CurrentNode.Attributes("ItemCount").Value.ToString)
            ' With zero items no table is built. GetValue then uses the typed text unless a SQL
            ' source and both members are configured.
            If itemCount = 0 Then
            Else
                ' A list typed in the designer names no columns: its own are DisplayMember / ValueMember.
                If Me.DisplayMember = "" Then Me.DisplayMember = "DisplayMember"
                If Me.ValueMember = "" Then Me.ValueMember = "ValueMember"
                mDataTableComboSource = New DataTable("ComboSource")
                mDataTableComboSource.Columns.Add(Me.DisplayMember)
                ' When one column is both shown and the value, the table has it once.
                If Me.ValueMember <> Me.DisplayMember Then mDataTableComboSource.Columns.Add(Me.ValueMember)

                ' Item i comes from the attributes DisplayItemListi and ValueItemListi, so the
                ' first row reads DisplayItemList0 and ValueItemList0. A row is added even when
                ' its display attribute is missing, and it stays blank. When the display attribute
                ' exists, the value attribute must exist too. If both members name one column, the
                ' value overwrites the display text in that column.
                For loopNo1 = 0 To itemCount - 1 Step 1
                    newRow = mDataTableComboSource.NewRow
                    newRow.BeginEdit()
                    If Not CurrentNode.Attributes("DisplayItemList" + loopNo1.ToString) Is Nothing Then
                        newRow.Item(Me.DisplayMember) = CurrentNode.Attributes("DisplayItemList" + loopNo1.ToString).Value.ToString
                        newRow.Item(Me.ValueMember) = CurrentNode.Attributes("ValueItemList" + loopNo1.ToString).Value.ToString
                    End If
                    newRow.EndEdit()
                    mDataTableComboSource.Rows.Add(newRow)
                Next
                ' The rows are committed before binding. The table then becomes the DataSource
                ' that SelectedValue reads from.
                mDataTableComboSource.AcceptChanges()
                Me.DataSource = mDataTableComboSource
            End If
        End If

        If Not CurrentNode.Attributes("GroupIndex") Is Nothing Then
            mGroupIndex = Integer.Parse(CurrentNode.Attributes("GroupIndex").Value.ToString)
        End If

        If Not CurrentNode.Attributes("TabIndex") Is Nothing Then
            Me.TabIndex = Integer.Parse(CurrentNode.Attributes("TabIndex").Value.ToString)
        End If

        If Not CurrentNode.Attributes("CheckListExact") Is Nothing Then
            ' Boolean.Parse accepts True or False in any letter case and throws on any other text.
            Me.m_useCheckListExact = Boolean.Parse(CurrentNode.Attributes("CheckListExact").Value.ToString)
        End If

        If Not CurrentNode.Attributes("SelectExact") Is Nothing Then
            Me.m_useSelectExact = Boolean.Parse(CurrentNode.Attributes("SelectExact").Value.ToString)
        End If


        ' Child elements supply the name and the appearance, and unknown element names are
        ' skipped.
        attributes = CurrentNode.ChildNodes
        For loopNo0 = 0 To (attributes.Count - 1)
            nodeName = attributes(loopNo0).Name()

            If nodeName = "text" Then
                ' Unlike the check box, the text element here sets only Name and leaves Text
                ' untouched.
                Me.Name = attributes(loopNo0).InnerText()
            ElseIf nodeName = "font" Then
                Me.Font = Helpers.ResolveFont(attributes(loopNo0))
            ElseIf nodeName = "foregroundColor" Then
                Try
                    ' Errors while resolving the fore color are swallowed, but the back color
                    ' below has no such guard.
                    Me.ForeColor = Helpers.ResolveColor(attributes(loopNo0).Attributes("color").Value)
                Catch
                End Try
            ElseIf nodeName = "backgroundColor" Then
                Me.BackColor = Helpers.ResolveColor(attributes(loopNo0).Attributes("color").Value)
            End If
        Next

    End Sub
End Class
