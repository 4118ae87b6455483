' Extends a button so that focus and the mouse change its look. Gaining focus optionally swaps in
' a bold copy of the font and switches the border pen to the focus color; losing focus restores
' the saved font and switches the pen to the lost-focus color. Mouse movement and mouse exit
' toggle the back color between two configurable colors. OnPaint draws the border over the base
' painting with whatever pen color the last focus change stored, so painting and the focus
' handlers share m_colorPenColor.
Imports System.ComponentModel

''' -----------------------------------------------------------------------------
''' <project>CustomComponent</project>
''' <class>CustomButton</class>
''' 
''' <summary>
''' カスタムButtonクラス | Window::ボタン | Object::Buttonを継承 | Property::EnterFontBold | Method::OnEnter,OnLeave,OnMouseMove,OnMouseLeaveイベント
''' </summary>
'''
Partial Public Class CustomButton

#Region "  Field  "

    ''' <summary>
    ''' Pen color read by OnPaint; OnEnter copies m_colorRectColor into it and OnLeave copies
    ''' m_colorRectBackColor.
    ''' </summary>
    Protected m_colorPenColor As Color
    Protected m_integerRectWidth As Integer
    Protected m_colorRectColor As Color
    Protected m_colorRectBackColor As Color
    Protected m_useForcusedRect As Boolean

    Protected m_colorHoverOnColor As Color
    Protected m_colorHoverOffColor As Color

    ''' <summary>
    ''' m_fontWork keeps the font in use before OnEnter swapped in the bold one; m_fontBold is the
    ''' bold copy this class creates and disposes itself.
    ''' </summary>
    Protected m_isEnterFontBold As Boolean
    Protected m_fontWork As Drawing.Font
    Private m_fontBold As Drawing.Font

#End Region

#Region "  構築  "

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Lets BackColor, including the hover colors, take partly or fully transparent values;
        ' without this style the Control.BackColor setter rejects such colors with an exception.
        Me.SetStyle(Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
    End Sub

#End Region

#Region "  メソッド  "
    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        Try
            Dim Brush As New SolidBrush(Me.ForeColor)
            Dim theRect As New RectangleF(Left, Top, Width, Height)
            ' Base painting runs first so the border ends up drawn over the button's normal face.
            MyBase.OnPaint(pe)
            Dim thePen As New Pen(Me.m_colorPenColor, Me.m_integerRectWidth)
            ' Both a nonzero width and ForcusedRect are required; because only the pen color
            ' follows focus, the border is drawn in either the focus or the lost-focus color
            ' rather than only while focused.
            If (Me.m_integerRectWidth <> 0 AndAlso Me.m_useForcusedRect) Then
                ' The pen is centered on the ClientRectangle edge, and that rectangle's right and
                ' bottom lines fall one pixel outside the client area, so part of a wide border is
                ' clipped.
                pe.Graphics.DrawRectangle(thePen, Me.ClientRectangle)
            End If
            thePen.Dispose()
            Dim Sf As New StringFormat()
            Sf.Alignment = StringAlignment.Center
            Sf.LineAlignment = StringAlignment.Center
            Sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
            Sf.Dispose()
            Brush.Dispose()
        Catch myex As Exception
            Throw myex
        End Try
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        Try
            If (Me.m_isEnterFontBold) Then
                ' The font must be saved before it is replaced, because OnLeave restores this
                ' font.
                Me.m_fontWork = Me.Font
                ' Family, size, unit and GDI settings are copied so that only the style changes.
                Me.m_fontBold = New Drawing.Font(Me.Font.FontFamily, Me.Font.Size, FontStyle.Bold, Me.Font.Unit, Me.Font.GdiCharSet, Me.Font.GdiVerticalFont)
                Me.Font = Me.m_fontBold
            End If
            Me.m_colorPenColor = m_colorRectColor
            MyBase.OnEnter(e)
        Catch myex As Exception
            Throw myex
        End Try
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        Try
            If (Me.m_isEnterFontBold) Then
                Me.Font = Me.m_fontWork
            End If
            ' The bold copy is disposed only once it is no longer the control's font, so a font
            ' still assigned is not released; the next OnEnter creates a fresh one.
            If (Me.m_fontBold IsNot Nothing AndAlso Me.Font IsNot Me.m_fontBold) Then
                Me.m_fontBold.Dispose()
                Me.m_fontBold = Nothing
            End If
            Me.m_colorPenColor = m_colorRectBackColor
            MyBase.OnLeave(e)
        Catch myex As Exception
            Throw myex
        End Try
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Runs on every mouse move, not just on entry, re-applying the same hover color while
            ' the pointer stays over the button.
            Me.BackColor = Me.m_colorHoverOnColor
            MyBase.OnMouseMove(e)
        Catch myex As Exception
            Throw myex
        End Try
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        Try
            Me.BackColor = Me.m_colorHoverOffColor
            MyBase.OnMouseLeave(e)
        Catch myex As Exception
            Throw myex
        End Try
    End Sub
#End Region

#Region "  プロパティ  "
    ''' <summary>
    ''' DefaultValue only tells the designer which value needs no serialization and what Reset
    ''' restores; it does not assign the field.
    ''' </summary>
    <DefaultValue(True), Description("Enter時にフォントを太字にするか")>
    Public Property EnterFontBold() As Boolean
        Get
            Return Me.m_isEnterFontBold
        End Get
        Set(ByVal value As Boolean)
            Me.m_isEnterFontBold = value
        End Set
    End Property

    ''' <summary>
    ''' A width of 0 turns the border off even when ForcusedRect is True, as OnPaint checks both.
    ''' </summary>
    <DefaultValue(2), Description("フォーカス時の枠の太さ")>
    Public Property ForcusedRectWidth() As Integer
        Get
            Return Me.m_integerRectWidth
        End Get
        Set(ByVal value As Integer)
            Me.m_integerRectWidth = value
        End Set
    End Property

    <Description("フォーカス時の枠の色")>
    Public Property ForcusedRectColor() As Color
        Get
            Return Me.m_colorRectColor
        End Get
        Set(ByVal value As Color)
            Me.m_colorRectColor = value
        End Set
    End Property


    ''' <summary>
    ''' Despite the name, this is the border color after focus is lost; OnLeave copies it into the
    ''' pen.
    ''' </summary>
    <Description("ロストフォーカス時の枠の色")>
    Public Property ForcusedRectBackColor() As Color
        Get
            Return Me.m_colorRectBackColor
        End Get
        Set(ByVal value As Color)
            Me.m_colorRectBackColor = value
        End Set
    End Property

    <Description("フォーカス時に枠を使用するか"), DefaultValue(True)>
    Public Property ForcusedRect() As Boolean
        Get
            Return Me.m_useForcusedRect
        End Get
        Set(ByVal value As Boolean)
            Me.m_useForcusedRect = value
        End Set
    End Property

    ''' <summary>
    ''' Applied as BackColor by OnMouseMove; MouseHoverOffColor is applied by OnMouseLeave.
    ''' </summary>
    <Description("マウスホバー時の色")>
    Public Property MouseHoverOnColor() As Color
        Get
            Return m_colorHoverOnColor
        End Get
        Set(ByVal value As Color)
            Me.m_colorHoverOnColor = value
        End Set
    End Property

    <Description("通常時の色")>
    Public Property MouseHoverOffColor() As Color
        Get
            Return m_colorHoverOffColor
        End Get
        Set(ByVal value As Color)
            Me.m_colorHoverOffColor = value
        End Set
    End Property

#End Region

End Class
