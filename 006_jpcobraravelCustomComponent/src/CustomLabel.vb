Imports System.ComponentModel

''' <summary>
''' カスタムLabelクラス | Window::ラベル | Object::Labelを継承 | Property::LabelType,ForcusedRect,ForcusedRectColor
''' </summary>
''' <remarks>
''' LabelType は FormColorSetting が配色を選ぶ種類. ForcusedRect はマウスが乗っている間に枠を描く.
''' </remarks>
Public Class CustomLabel
    Inherits System.Windows.Forms.Label

    ''' <summary>
    ''' ラベルの種類
    ''' </summary>
    <Description("ラベルの種類")> _
    Public Enum enumLabelType
        <Description("通常のラベル(基本配色)")> _
        Label = 0
        <Description("項目名のラベル(ラベル配色)")> _
        ItemNameLabel = 1
        <Description("注釈のラベル(注釈ラベル配色)")> _
        AnnotationLabel = 2
        <Description("見出し(配色しない)")> _
        Caption = 3
        <Description("配色しない")> _
        None = 4
    End Enum

    ''' <summary>
    ''' Only stored and returned here; nothing in this class reads it when painting.
    ''' </summary>
    Protected m_enumLabelType As enumLabelType = enumLabelType.Label
    Protected m_useForcusedRect As Boolean = False
    Protected m_colorRectColor As Color = Color.Red
    ''' <summary>
    ''' Set by OnMouseEnter and cleared by OnMouseLeave. The frame needs both this flag and
    ''' ForcusedRect to be True.
    ''' </summary>
    Protected m_isMouseOver As Boolean = False

    <Description("ラベルの種類"), DefaultValue(GetType(enumLabelType), "Label")> _
    Public Property LabelType() As enumLabelType
        Get
            Return m_enumLabelType
        End Get
        Set(ByVal Value As enumLabelType)
            m_enumLabelType = Value
        End Set
    End Property

    <Description("マウスが乗っている時に枠を使用するか"), DefaultValue(False)> _
    Public Property ForcusedRect() As Boolean
        Get
            Return m_useForcusedRect
        End Get
        Set(ByVal Value As Boolean)
            m_useForcusedRect = Value
            ' Invalidating makes the frame appear or vanish at once if the mouse is already over
            ' the label.
            Me.Invalidate()
        End Set
    End Property

    <Description("枠の色")> _
    Public Property ForcusedRectColor() As Color
        Get
            Return m_colorRectColor
        End Get
        Set(ByVal Value As Color)
            m_colorRectColor = Value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        m_isMouseOver = True
        ' The repaint triggered here is what adds the frame in OnPaint. OnMouseLeave does the same
        ' to remove it.
        Me.Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        m_isMouseOver = False
        Me.Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base paints the text first, so the frame is drawn on top of it.
        MyBase.OnPaint(e)
        If m_useForcusedRect AndAlso m_isMouseOver Then
            Using p As New Pen(m_colorRectColor)
                ' One is subtracted because a one-pixel pen covers width+1 pixels. For a 100x20
                ' client area, the frame runs from (0,0) to (99,19), staying inside the control.
                e.Graphics.DrawRectangle(p, 0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
            End Using
        End If
    End Sub

End Class
