Imports System.ComponentModel
Imports jp.co.braravel.SystemPaints

''' <summary>
''' 色選択リストボックス | Window::リストボックス | Object::ListBoxを継承 | Property::ColorType
''' </summary>
''' <remarks>
''' ColorType に応じてシステムカラーまたは名前付きの色を ColorPaint として一覧し, 色見本と名前を描画する.
''' </remarks>
Public Class CustomPaintListBox
    Inherits System.Windows.Forms.ListBox

    ''' <summary>
    ''' SystemColors lists only system colors. Any other value lists only the named colors that are
    ''' not system colors.
    ''' </summary>
    Protected m_colortype As ColorType = ColorType.SystemColors

    Public Sub New()
        MyBase.New()
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        ' The list is filled in the constructor so it is not empty before ColorType is ever set.
        Call SetColors()
    End Sub

    <Description("一覧する色の種類"), DefaultValue(GetType(ColorType), "SystemColors")> _
    Public Property ColorType() As ColorType
        Get
            Return m_colortype
        End Get
        Set(ByVal Value As ColorType)
            m_colortype = Value
            ' Every assignment rebuilds the whole list, even when the value does not change.
            Call SetColors()
        End Set
    End Property

    Protected Sub SetColors()
        Me.BeginUpdate()
        Me.Items.Clear()
        For Each knowncolorName As KnownColor In [Enum].GetValues(GetType(KnownColor))
            Dim colorKnown As Color = Color.FromKnownColor(knowncolorName)
            ' Comparing the two Booleans picks one group. Under SystemColors, KnownColor.Control
            ' is listed and Red is not; under any other type, it is the reverse.
            If colorKnown.IsSystemColor = (m_colortype = ColorType.SystemColors) Then
                Me.Items.Add(New ColorPaint(colorKnown))
            End If
        Next
        Me.EndUpdate()
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 Then
            ' The cast relies on SetColors adding only ColorPaint items. An item of any other type
            ' added to Items would throw here.
            Dim colorpaintItem As ColorPaint = CType(Me.Items(e.Index), ColorPaint)
            ' The swatch is inset 2 pixels and is twice the item height wide. A 16-pixel item at
            ' y=32 gives a rectangle of (2,34,32,12), and the name starts at x=38.
            Dim rectSample As New Rectangle(e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Height * 2, e.Bounds.Height - 4)
            ' The Using block disposes both the brush returned by PaintBrush and the text brush.
            Using brushSample As Brush = colorpaintItem.PaintBrush, brushText As New SolidBrush(e.ForeColor)
                e.Graphics.FillRectangle(brushSample, rectSample)
                e.Graphics.DrawRectangle(Pens.Black, rectSample)
                e.Graphics.DrawString(colorpaintItem.KnownName, Me.Font, brushText, rectSample.Right + 4, e.Bounds.Y + 2)
            End Using
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub

End Class
