Imports System.ComponentModel

''' <summary>
''' フォント選択コンボボックス | Window::コンボボックス | Object::CustomComboBoxを継承 | Property::MaximumListFavourites,NonReadableFontNamesFonts
''' </summary>
''' <remarks>
''' インストールされているフォント名を一覧し, 各項目をそのフォントで描画する.
''' 記号フォントなど読めないフォント(NonReadableFontNamesFonts)は既定のフォントで描画する.
''' 選択されたフォントは最大 MaximumListFavourites 件まで一覧の先頭に並ぶ.
''' </remarks>
Public Class CustomFontComboBox
    Inherits CustomComboBox

    ''' <summary>
    ''' Zero or less turns off recording in OnSelectionChangeCommitted, so the list then shows only
    ''' the installed families.
    ''' </summary>
    Protected m_integerMaximumListFavourites As Integer = 0
    ''' <summary>
    ''' Matched against item text with Array.IndexOf, so a name must equal the listed family name
    ''' exactly to be drawn in the default font.
    ''' </summary>
    Protected m_stringNonReadableFontNames() As String = New String() {}
    ''' <summary>
    ''' Holds the most recently committed name first. Trimming happens only on a commit, so lowering
    ''' MaximumListFavourites leaves extra entries until the next selection.
    ''' </summary>
    Protected m_arrayListFavourites As New ArrayList

    Public Sub New()
        MyBase.New()
        ' Owner drawing makes OnDrawItem run for each visible item, which is how every name
        ' appears in its own typeface.
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        ' The favourites list is still empty here, so the first list holds only the installed
        ' families.
        Call SetFontNames()
    End Sub

    <Description("先頭に表示する最近選択したフォントの最大数"), DefaultValue(0)> _
    Public Property MaximumListFavourites() As Integer
        Get
            Return m_integerMaximumListFavourites
        End Get
        Set(ByVal Value As Integer)
            m_integerMaximumListFavourites = Value
        End Set
    End Property

    <Description("既定のフォントで表示するフォント名")> _
    Public Property NonReadableFontNamesFonts() As String()
        Get
            Return m_stringNonReadableFontNames
        End Get
        Set(ByVal Value As String())
            ' Replacing Nothing with an empty array keeps Array.IndexOf in OnDrawItem from
            ' receiving a null array.
            If Value Is Nothing Then
                Value = New String() {}
            End If
            m_stringNonReadableFontNames = Value
        End Set
    End Property

    ''' <summary>
    ''' 最近選択したフォント, インストールされているフォントの順に一覧を作り直す.
    ''' </summary>
    Protected Sub SetFontNames()
        ' Clearing Items can reset the edit text, so it is saved here and restored after the
        ' rebuild.
        Dim stringText As String = Me.Text
        Me.BeginUpdate()
        Me.Items.Clear()
        ' Favourites are not removed from the installed part, so each one appears twice: for
        ' example, favourites {"Arial"} give "Arial" at the top and again in its place among the
        ' families.
        For Each stringName As String In m_arrayListFavourites
            Me.Items.Add(stringName)
        Next
        For Each fontfamilyInstalled As FontFamily In FontFamily.Families
            Me.Items.Add(fontfamilyInstalled.Name)
        Next
        Me.EndUpdate()
        Me.Text = stringText
    End Sub

    Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As System.EventArgs)
        MyBase.OnSelectionChangeCommitted(e)
        If m_integerMaximumListFavourites <= 0 OrElse Me.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Dim stringName As String = Me.SelectedItem.ToString
        ' Removing first moves an existing name to the front instead of duplicating it. With a
        ' maximum of 2 and {A, B}, choosing C gives {C, A, B}, which the loop trims to {C, A}.
        m_arrayListFavourites.Remove(stringName)
        m_arrayListFavourites.Insert(0, stringName)
        While m_arrayListFavourites.Count > m_integerMaximumListFavourites
            m_arrayListFavourites.RemoveAt(m_arrayListFavourites.Count - 1)
        End While
    End Sub

    Protected Overrides Sub OnDropDown(ByVal e As System.EventArgs)
        ' The list is rebuilt before the base shows the drop-down, so the latest favourites are
        ' visible. With no favourites, the list from the constructor is already current.
        If m_arrayListFavourites.Count > 0 Then
            Call SetFontNames()
        End If
        MyBase.OnDropDown(e)
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        ' An index of -1 means there is no item to draw, so only the background and focus
        ' rectangle are painted.
        If e.Index >= 0 Then
            Dim stringName As String = Me.Items(e.Index).ToString
            Dim fontItem As Font = Nothing
            If Array.IndexOf(m_stringNonReadableFontNames, stringName) < 0 Then
                Try
                    ' If creating the font throws, fontItem stays Nothing and the name is drawn in
                    ' the control's own font.
                    fontItem = New Font(stringName, Me.Font.Size)
                Catch
                    fontItem = Nothing
                End Try
            End If
            Using brushText As New SolidBrush(e.ForeColor)
                e.Graphics.DrawString(stringName, If(fontItem, Me.Font), brushText, e.Bounds.X, e.Bounds.Y)
            End Using
            If fontItem IsNot Nothing Then
                ' A new font is created for every item on every draw, so it is released right
                ' after use.
                fontItem.Dispose()
            End If
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub

End Class
