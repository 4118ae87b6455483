' A Windows Forms combo box that adds a read-only mode, byte-based input length limits, prefix
' auto-selection with an optional list-only check, controls whose visibility and text follow this
' one, and custom-drawn frames and a drop-down button. WndProc lets the base control handle each
' message first. It then reapplies the read-only or working colours, overdraws the frame, button
' and DropDownList text on WM_PAINT, and redraws the border in the focus or normal colour. Typed
' input passes through OnKeyDown, which sets the edit-mode flag and blocks keys while read-only,
' then OnKeyPress, which stops keys once the byte limit is reached, then OnTextChanged, which
' trims excess bytes, copies the text to linked controls and auto-selects the first matching item.
' The ReadOnly setter saves and restores the drop-down style, colours, TabStop and tooltip through
' the work fields, so a DropDownStyle set while read-only is only recorded until ReadOnly becomes
' False.
Imports System.ComponentModel

Imports SSMessageBox = jp.co.braravel.SSMessageBox
Imports System.Drawing.Drawing2D

''' <summary>
''' コンボボックスの定義
''' </summary>
''' <remarks>
''' コンボボックスのカスタムコンポーネントを定義しているクラス
''' </remarks>
Public Class CustomComboBox

    ''' <summary>
    ''' ペイントイベントをフックするために定義
    ''' </summary>
    ''' <remarks></remarks>
    Private Const WM_PAINT As Integer = 15
#Region "メンバー変数定義"
    ''' <summary>
    ''' Control whose font turns bold while this combo box has focus; OnEnter swaps the font in and
    ''' OnLeave swaps it back.
    ''' </summary>
    Protected m_controlBoldControl As System.Windows.Forms.Control = Nothing
    ''' <summary>
    ''' Gets the same Visible value as this control in OnVisibleChanged, and the same Text in
    ''' OnTextChanged when TextLink is True.
    ''' </summary>
    Protected m_controlLinkControl As System.Windows.Forms.Control = Nothing
    ''' <summary>
    ''' Gets the opposite Visible value. When it becomes visible and TextLink is True, it also
    ''' receives this control's Text, ForeColor and BackColor.
    ''' </summary>
    Protected m_controlRevVisibleControl As System.Windows.Forms.Control = Nothing
    ''' <summary>
    ''' With the UniCode default, each character counts as two bytes, so MaxLength 10 admits only
    ''' five characters.
    ''' </summary>
    Protected m_listcounttypeCode As ListCountType = ListCountType.UniCode
    ''' <summary>
    ''' Style the caller asked for. It is kept while ReadOnly forces Simple and is written back to
    ''' the base control when ReadOnly turns False.
    ''' </summary>
    Protected m_comboboxstyleWork As ComboBoxStyle = ComboBoxStyle.DropDown

    ''' <summary>
    ''' Applied by the ReadOnly setter and reapplied by WndProc on every message while ReadOnly is
    ''' True.
    ''' </summary>
    Protected m_colorReadOnlyBackColor As Color = System.Drawing.SystemColors.Control
    Protected m_colorReadOnlyForeColor As Color = System.Drawing.SystemColors.WindowText
    ''' <summary>
    ''' Last text given to UseToolTipText. Leaving read-only mode restores it after the read-only
    ''' message has replaced it.
    ''' </summary>
    Protected m_stringToolTipTextTemp As String = ""
    ''' <summary>
    ''' True after any key except Delete or Backspace while SelectExact is on. OnTextChanged
    ''' auto-selects only in this state, so deleting characters does not pull the match back in.
    ''' </summary>
    Protected m_isEditMode As Boolean = False
#End Region
    ''' <summary>
    ''' 文字のカウント方法を決めます
    ''' </summary>
    ''' <remarks></remarks>
    <Description("文字のカウント方法を決めます")> _
    Public Enum ListCountType
        ''' <summary>
        ''' Counted with the shift-jis encoding: a half-width character is one byte and a full-width
        ''' character is two, so "Aあ" is 3 bytes.
        ''' </summary>
        <Description("Shift-JIS:半角１文字")> _
        Shift_JIS
        ''' <summary>
        ''' Counted with the "unicode" encoding (UTF-16), which gives two bytes per character, so
        ''' "AB" is 4 bytes.
        ''' </summary>
        <Description("UniCode:半角２文字")> _
        UniCode
        ''' <summary>
        ''' Bytes are not counted; only MaxLength of the ComboBox applies.
        ''' </summary>
        <Description("カウントしない")> _
        None
    End Enum
#Region "描画発生時の定義"
    Protected m_solidbrushBackGround As SolidBrush
    ''' <summary>
    ''' Fills the drop-down button area. When the control is disabled, it also fills the text area.
    ''' </summary>
    Protected m_solidbrushButton As SolidBrush
    ''' <summary>
    ''' Shared brush for the arrow glyph. Each disabled draw switches it to ControlDark and then
    ''' back to WindowText, and later draws rely on that reset.
    ''' </summary>
    Protected m_solidbrushButtonText As SolidBrush
    ''' <summary>
    ''' Shared brush for DropDownList text. Its colour is switched and reset around each disabled
    ''' draw, in the same way as the arrow brush.
    ''' </summary>
    Protected m_solidbrushText As SolidBrush
    ''' <summary>
    ''' Draws a rectangle one pixel taller than each frame, underneath the border, so the row just
    ''' below the border takes the parent's background colour. OnParentChanged and WndProc keep its
    ''' colour in step with the parent.
    ''' </summary>
    Protected m_penParentBackGround As Pen
    ''' <summary>
    ''' Font for the drop-down arrow, which is drawn as the "6" glyph of Marlett.
    ''' </summary>
    Protected m_fontArrow As Font
    Protected m_colorBackColor As Color
    Protected m_colorBorderColor As Color
    Protected m_colorButtonColor As Color
    Protected m_colorButtonForeColor As Color
    ''' <summary>
    ''' Border pen. When ForcusedRect is on, its colour switches between ForcusedRectColor while
    ''' focused and ControlText otherwise.
    ''' </summary>
    Protected m_penBorder As Pen
    ''' <summary>
    ''' Font of the bold-target control, captured on each enter and put back on leave.
    ''' </summary>
    Protected m_fontDefault As Font
    ''' <summary>
    ''' Bold copy created on enter. OnLeave disposes it only if the target control still holds it.
    ''' </summary>
    Private m_fontBoldWork As Font
#End Region

#Region "追加定義"
    ''' <summary>
    ''' 未登録文字列が入力されてEnterが押された時に発生するイベント
    ''' </summary>
    ''' <remarks></remarks>
    Public Event NotInList As CancelEventHandler

    ''' <summary>
    ''' Tooltip component supplied by the caller. While it is Nothing, no read-only tooltip appears
    ''' and the UseToolTipText setter does nothing.
    ''' </summary>
    Protected m_toolTipOwn As ToolTip

    ''' <summary>
    ''' コンストラクタでの各変数の初期化を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Requests user painting. The custom drawing runs inside WndProc after the base handles
        ' each message.
        MyBase.SetStyle(Windows.Forms.ControlStyles.UserPaint, True)

        m_colorBackColor = SystemColors.Window
        ' Starts in the Control colour and is replaced once a parent is assigned.
        m_penParentBackGround = New Pen(SystemColors.Control)
        m_colorBorderColor = SystemColors.ControlText
        m_colorButtonColor = System.Drawing.SystemColors.Control
        m_colorButtonForeColor = SystemColors.ControlText

        ' Takes BackColor as it is at construction; later BackColor changes do not update this
        ' brush.
        m_solidbrushBackGround = New SolidBrush(MyBase.BackColor)
        m_solidbrushButton = New SolidBrush(m_colorButtonColor)
        m_solidbrushButtonText = New SolidBrush(m_colorButtonForeColor)
        m_solidbrushText = New SolidBrush(SystemColors.WindowText)

        m_penBorder = New Pen(m_colorBorderColor)
        m_fontArrow = New Font("Marlett", 9)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Empty menu used while read-only, so right-clicking offers no edit commands.
        m_contextMenuEmpty = New ContextMenu
    End Sub

    ''' <summary>
    ''' Called from OnValidating after the message box, with e.Cancel already True. A handler can
    ''' set Cancel back to False to let focus leave with the unlisted text.
    ''' </summary>
    Protected Overridable Sub OnNotInList(ByVal e As CancelEventArgs)
        RaiseEvent NotInList(Me, e)
    End Sub

    ''' <summary>
    ''' 親コントロールの再設定ハンドラ
    ''' </summary>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        MyBase.OnParentChanged(e)
        If Not MyBase.Parent Is Nothing Then
            ' Matches the outline drawn just outside the frame to the new parent's background.
            m_penParentBackGround = New Pen(MyBase.Parent.BackColor)
        End If
    End Sub

    ''' <summary>
    ''' ReadOnly時用表示色
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Category("Appearance") _
    , Description("ReadOnly時のBackColor")> _
    Public Property ReadOnlyBackColor() As Color
        Get
            Return m_colorReadOnlyBackColor
        End Get
        Set(ByVal Value As Color)
            ' The setter repaints nothing. A new value shows when WndProc next reapplies it during
            ' read-only mode.
            m_colorReadOnlyBackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' ReadOnly時用表示色
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Category("Appearance") _
    , Description("ReadOnly時のForeColor")> _
    Public Property ReadOnlyForeColor() As Color
        Get
            Return m_colorReadOnlyForeColor
        End Get
        Set(ByVal Value As Color)
            m_colorReadOnlyForeColor = Value
        End Set
    End Property


    ''' <summary>
    ''' Read by OnKeyPress and OnTextChanged. None skips both byte checks, leaving only the
    ''' ComboBox's own character-count MaxLength.
    ''' </summary>
    <Description("MaxLengthで使用する文字のカウント方法の定義")> _
    Public Property CountType() As ListCountType
        Get
            Return m_listcounttypeCode
        End Get
        Set(ByVal Value As ListCountType)
            m_listcounttypeCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Turns on prefix auto-selection in OnTextChanged. InputListOnly is checked only while this is
    ''' also True.
    ''' </summary>
    <Description("コンボボックスの入力の自動選択を行うか")> _
    Public Property SelectExact() As Boolean
        Get
            Return m_useSelectExact
        End Get
        Set(ByVal value As Boolean)
            m_useSelectExact = value
        End Set
    End Property
    ''' <summary>
    ''' Has an effect only together with SelectExact; OnValidating checks both.
    ''' </summary>
    <Description("入力できるものはリストに登録されているもののみかどうか")> _
    Public Property InputListOnly() As Boolean
        Get
            Return m_useCheckListExact
        End Get
        Set(ByVal value As Boolean)
            m_useCheckListExact = value
        End Set
    End Property
#End Region

#Region "プロパティ定義"

    ''' <summary>
    ''' リードオンリー属性
    ''' </summary>
    ''' <value></value>
    ''' <remarks>入力不能にする場合Trueにする</remarks>
    <Category("Behavior") _
    , Description("ReadOnlyプロパティ") _
    , DefaultValue(False)> _
    Public Shadows Property [ReadOnly]() As Boolean
        Get
            Return m_isReadOnly
        End Get
        Set(ByVal Value As Boolean)
            ' Acting only on a real change matters. Setting True twice would otherwise save the
            ' already-cleared TabStop and lose the original value.
            If m_isReadOnly <> Value Then
                m_isReadOnly = Value
                If Value Then
                    MyBase.ContextMenu = m_contextMenuEmpty
                    ' Goes through MyBase so the shadowed DropDownStyle setter does not overwrite
                    ' the saved style in m_comboboxstyleWork.
                    MyBase.DropDownStyle = ComboBoxStyle.Simple
                    MyBase.BackColor = Me.ReadOnlyBackColor
                    MyBase.ForeColor = Me.ReadOnlyForeColor
                    ' Saves TabStop before clearing it, so read-only boxes are skipped by Tab and
                    ' the value can be restored when ReadOnly turns False.
                    m_isTabStopWork = MyBase.TabStop
                    MyBase.TabStop = False
                    If Not m_toolTipOwn Is Nothing Then
                        m_toolTipOwn.SetToolTip(Me, "入力できません")
                    End If
                    ' Processes any pending paint at once, so the read-only look appears
                    ' immediately.
                    MyBase.Update()
                Else
                    MyBase.ContextMenu = Nothing
                    ' Restores the style recorded by DropDownStyle, including any change requested
                    ' while read-only.
                    MyBase.DropDownStyle = m_comboboxstyleWork
                    ' If NonReadOnlyBackColor was never set, this assigns an empty colour and the
                    ' control falls back to its default.
                    MyBase.BackColor = m_colorWorkBackColor
                    MyBase.ForeColor = m_colorWorkForeColor
                    MyBase.TabStop = m_isTabStopWork
                    If Not m_toolTipOwn Is Nothing Then
                        ' Restores the text last set through UseToolTipText; the text is empty if
                        ' it was never set.
                        m_toolTipOwn.SetToolTip(Me, m_stringToolTipTextTemp)
                    End If
                End If
            End If
        End Set
    End Property

    <Description("使用するToolTip,設定しないとReadOnly時のToolTipが表示されません")> _
    Public Property UseToolTip() As ToolTip
        Get
            Return m_toolTipOwn
        End Get
        Set(ByVal value As ToolTip)
            m_toolTipOwn = value
        End Set
    End Property

    <Description("UseToolTipで表示されるText")> _
    Public Property UseToolTipText() As String
        Get
            If Not m_toolTipOwn Is Nothing Then
                ' Returns the text currently shown, so during read-only mode it yields the
                ' read-only message rather than the saved text.
                Return m_toolTipOwn.GetToolTip(Me)
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' The value is dropped when no tooltip is assigned, so UseToolTip must be set before
            ' this property.
            If Not m_toolTipOwn Is Nothing Then
                m_stringToolTipTextTemp = value
                m_toolTipOwn.SetToolTip(Me, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base property. The getter reports the base style, which is Simple while
    ''' read-only. OnTextChanged's byte trimming reads this too, so it does not run in read-only
    ''' mode.
    ''' </summary>
    Public Overloads Property DropDownStyle() As ComboBoxStyle
        Get
            Return MyBase.DropDownStyle
        End Get
        Set(ByVal Value As ComboBoxStyle)
            If m_comboboxstyleWork <> Value Then
                m_comboboxstyleWork = Value
                ' While read-only, the new style is only recorded; the ReadOnly setter applies it
                ' later.
                If Me.ReadOnly = False Then
                    MyBase.DropDownStyle = Value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' When True, OnTextChanged copies Text to both link controls, and OnVisibleChanged copies Text
    ''' and colours to the reverse control when it is shown.
    ''' </summary>
    <Description("リンクコントロールとTEXTをリンクさせるか")> _
    Public Property TextLink() As Boolean
        Get
            Return m_useTextLinkControl
        End Get
        Set(ByVal Value As Boolean)
            m_useTextLinkControl = Value
        End Set
    End Property
    ''' <summary>
    ''' When True, OnEnabledChanged sets Visible to match Enabled, which in turn updates the linked
    ''' controls through OnVisibleChanged.
    ''' </summary>
    <Description("EnabledとVisibleをリンクあせるか")> _
    Public Property EnabledToVisibled() As Boolean
        Get
            Return m_useEnabledToVisibled
        End Get
        Set(ByVal Value As Boolean)
            m_useEnabledToVisibled = Value
        End Set
    End Property
    <Description("Visible状態をリンクさせるコントロール")> _
    Public Property OnVisibledLinkControl() As Control
        Get
            Return m_controlLinkControl
        End Get
        Set(ByVal Value As Control)
            m_controlLinkControl = Value
        End Set
    End Property
    <Description("Visible状態を逆リンクさせるコントロール")> _
    Public Property RevVisibleControl() As Control
        Get
            Return m_controlRevVisibleControl
        End Get
        Set(ByVal Value As Control)
            m_controlRevVisibleControl = Value
        End Set
    End Property

    <Description("フォーカス時に太字にするコントロール")> _
    Public Property OnEnterBoldedControl() As Control
        Get
            Return m_controlBoldControl
        End Get
        Set(ByVal Value As Control)
            m_controlBoldControl = Value
        End Set
    End Property
    ''' <summary>
    ''' Turns on the focus-coloured border drawn in WndProc and the normal border redrawn in
    ''' OnLeave.
    ''' </summary>
    <Description("フォーカス時に枠の色を変更するか。")> _
    Public Property ForcusedRect() As Boolean
        Get
            Return m_useRectCheck
        End Get
        Set(ByVal Value As Boolean)
            m_useRectCheck = Value
        End Set
    End Property
    <Description("フォーカス時の枠の色")> _
    Public Property ForcusedRectColor() As Color
        Get
            Return m_colorRectColor
        End Get
        Set(ByVal Value As Color)
            m_colorRectColor = Value
        End Set
    End Property
    <Description("True時はフォーカスされない")> _
    Public Property NonFocus() As Boolean
        Get
            Return m_isNonFocus
        End Get
        Set(ByVal Value As Boolean)
            m_isNonFocus = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Working BackColor. It is restored when ReadOnly turns False, and once non-empty WndProc
    ''' reapplies it on every message, which overrides a BackColor set directly.
    ''' </summary>
    Public Property NonReadOnlyBackColor() As Color
        Get
            Return m_colorWorkBackColor
        End Get
        Set(ByVal Value As Color)
            m_colorWorkBackColor = Value
        End Set
    End Property
    Public Property NonReadOnlyForeColor() As Color
        Get
            Return m_colorWorkForeColor
        End Get
        Set(ByVal Value As Color)
            m_colorWorkForeColor = Value
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        'ペイントイベントの場合
        Try
            ' The base handles the message first, so the native drawing is finished before the
            ' custom frame is painted over it.
            MyBase.WndProc(m)
            Try
                ' Refreshes the outline colour on every message and ignores any failure, so parent
                ' colour changes show without a ParentChanged event.
                If Not MyBase.Parent Is Nothing Then
                    m_penParentBackGround.Color = MyBase.Parent.BackColor
                End If
            Catch ex As Exception
            End Try
            ' Because these colours are reassigned on every message, BackColor and ForeColor set
            ' by other code do not last.
            If Me.ReadOnly Then
                Me.BackColor = Me.ReadOnlyBackColor
                Me.ForeColor = Me.ReadOnlyForeColor
            Else
                ' Empty (the default colour) set again would repaint without end on Mono.
                If Not m_colorWorkBackColor.IsEmpty Then Me.BackColor = m_colorWorkBackColor
                If Not m_colorWorkForeColor.IsEmpty Then Me.ForeColor = m_colorWorkForeColor
            End If
            If m.Msg = WM_PAINT Then

                Dim g As Graphics

                ' Draws straight onto the window after the base painting, rather than inside a
                ' paint event.
                g = CreateGraphics()

                Dim rectGripper As RectangleF
                Dim rectButton As RectangleF
                ' Worked example with a 121×21 client area, a 17-pixel scroll bar width and a
                ' 2-pixel 3D border: the text area is (0,0,102,19) and the button is
                ' (102,0,18,19). DrawRectangle adds one pixel, so the two outlines share column
                ' 102.
                If DropDownStyle <> Windows.Forms.ComboBoxStyle.Simple Then
                    '矩形の大きさを決定
                    rectGripper = _
                        New RectangleF(ClientRectangle.Left, _
                                       ClientRectangle.Top, _
                                       ClientRectangle.Width - (SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width), _
                                       ClientRectangle.Height - 2)
                    rectButton = New RectangleF(rectGripper.Left + rectGripper.Width, rectGripper.Top, _
                                   SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width - 1, rectGripper.Height)
                    ' A disabled control gets the button colour as its text-area background.
                    If Enabled Then
                        Using brushBackGround As New SolidBrush(MyBase.BackColor)
                            g.FillRectangle(brushBackGround, rectGripper)
                        End Using
                    Else
                        g.FillRectangle(m_solidbrushButton, rectGripper)
                    End If

                    ' Uses the rectangle one pixel taller for the parent-colour outline. The
                    ' border drawn next covers rows 0 to 19, so in the example only row 20 keeps
                    ' the parent colour.
                    Dim rr As RectangleF
                    rr = rectGripper
                    rr.Height += 1

                    ' ボタン部分を描画
                    g.FillRectangle(m_solidbrushButton, rectButton)

                    ' 枠を描画
                    g.DrawRectangle(m_penParentBackGround, Rectangle.Ceiling(rr))
                    g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectGripper))
                    rr = rectButton
                    rr.Height += 1

                    ' 枠を描画
                    g.DrawRectangle(m_penParentBackGround, Rectangle.Ceiling(rr))
                    g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectButton))
                Else
                    '矩形の大きさを決定
                    rectGripper = _
                        New RectangleF(ClientRectangle.Left, _
                                       ClientRectangle.Top, _
                                       ClientRectangle.Width - 1, _
                                       ClientRectangle.Height - 2)
                    rectButton = New RectangleF(rectGripper.Left + rectGripper.Width, rectGripper.Top, _
                                   SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width - 1, rectGripper.Height)
                    ' 背景を描画
                    g.FillRectangle(New SolidBrush(MyBase.BackColor), rectGripper)

                    Dim rr As RectangleF
                    rr = rectGripper
                    rr.Height += 1

                    ' 枠を描画
                    g.DrawRectangle(m_penParentBackGround, Rectangle.Ceiling(rr))
                    g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectGripper))
                End If
                'テキスト部分を描画
                If DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList Then
                    ' Only DropDownList text is redrawn here, because the fill above painted over
                    ' the area where that text appears.
                    Dim sf2 As New StringFormat()
                    ' Highlight area inset by two pixels. With the example's 102×19 text area it
                    ' is (2,2,98,16).
                    Dim rectText As RectangleF = New RectangleF(rectGripper.Left + 2, _
                                                                rectGripper.Top + 2, _
                                                                rectGripper.Width - 4, _
                                                                rectGripper.Height - 3)
                    ' Text box for DrawString. With the example it is (1,2,102,19): the client
                    ' width less the scroll bar width and 2.
                    Dim rectString As RectangleF = New RectangleF(ClientRectangle.Left + 1, _
                                                                  ClientRectangle.Top + 2, _
                                                                  ClientRectangle.Width - SystemInformation.VerticalScrollBarWidth - _
                                                                  2, ClientRectangle.Height - 2)
                    sf2.Alignment = StringAlignment.Near
                    sf2.LineAlignment = StringAlignment.Center
                    sf2.FormatFlags = StringFormatFlags.NoWrap
                    ' Highlights the text like a selected item only while focused with the list
                    ' closed; an open list shows its own selection.
                    If Me.Focused = True And MyBase.DroppedDown = False Then
                        ' 背景と文字の強調表示用色を作成
                        Dim brushBack As New SolidBrush(System.Drawing.SystemColors.Highlight)
                        Dim brushFore As New SolidBrush(System.Drawing.SystemColors.HighlightText)
                        ' 文字背景を塗りつぶし
                        g.FillRectangle(brushBack, rectText)
                        ' 文字の描画
                        g.DrawString(MyBase.Text, MyBase.Font, brushFore, rectString, sf2)

                        brushFore.Dispose()
                        brushBack.Dispose()
                    Else
                        ' 文字を描画
                        If MyBase.Enabled Then
                            g.DrawString(MyBase.Text, MyBase.Font, m_solidbrushText, rectString, sf2)
                        Else
                            ' Draws disabled text in ControlDark, then resets the shared brush so
                            ' later enabled draws use WindowText.
                            m_solidbrushText.Color = SystemColors.ControlDark
                            g.DrawString(MyBase.Text, MyBase.Font, m_solidbrushText, rectString, sf2)
                            m_solidbrushText.Color = SystemColors.WindowText
                        End If
                    End If
                End If

                ' Simple style has no button, so the arrow is drawn only for the other two styles.
                If DropDownStyle <> Windows.Forms.ComboBoxStyle.Simple Then
                    ' ボタン中央に矢印を描画
                    Dim sf As New StringFormat()

                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    If MyBase.Enabled Then
                        g.DrawString("6", m_fontArrow, m_solidbrushButtonText, rectButton, sf)
                    Else
                        m_solidbrushButtonText.Color = SystemColors.ControlDark
                        g.DrawString("6", m_fontArrow, m_solidbrushButtonText, rectButton, sf)
                        m_solidbrushButtonText.Color = SystemColors.WindowText
                    End If
                End If

                '後始末
                g.Dispose()
            End If

            ' Runs after every message, not only WM_PAINT, so while ForcusedRect is on the border
            ' is redrawn on each message.
            If MyBase.Focused Then
                If m_useRectCheck Then
                    ' Sets the shared pen to the focus colour. The unfocused branch and OnLeave
                    ' set it back to ControlText.
                    m_penBorder.Color = m_colorRectColor
                    m_colorBorderColor = SystemColors.ControlText
                    'フォーカスを得た時の描画
                    Dim g As Graphics

                    g = CreateGraphics()

                    Dim rectGripper As RectangleF
                    Dim rectButton As RectangleF
                    ' Same geometry as the paint branch, but only outlines are drawn, so the
                    ' interior keeps what was painted before.
                    If DropDownStyle <> Windows.Forms.ComboBoxStyle.Simple Then
                        '矩形の大きさを決定
                        rectGripper = _
                            New RectangleF(ClientRectangle.Left, _
                                           ClientRectangle.Top, _
                                           ClientRectangle.Width - (SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width), _
                                           ClientRectangle.Height - 2)
                        rectButton = New RectangleF(rectGripper.Left + rectGripper.Width, rectGripper.Top, _
                                       SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width - 1, rectGripper.Height)

                        ' 枠を描画
                        g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectGripper))
                        g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectButton))
                    Else
                        rectGripper = _
                            New RectangleF(ClientRectangle.Left, _
                                           ClientRectangle.Top, _
                                           ClientRectangle.Width - 1, _
                                           ClientRectangle.Height - 2)
                        rectButton = New RectangleF(rectGripper.Left + rectGripper.Width, rectGripper.Top, _
                                       SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width - 1, rectGripper.Height)
                        g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectGripper))
                    End If
                    ' ボタン中央に矢印を描画
                    Dim sf As New StringFormat()

                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    If MyBase.Enabled Then
                        g.DrawString("6", m_fontArrow, m_solidbrushButtonText, rectButton, sf)
                    Else
                        m_solidbrushButtonText.Color = SystemColors.ControlDark
                        g.DrawString("6", m_fontArrow, m_solidbrushButtonText, rectButton, sf)
                        m_solidbrushButtonText.Color = SystemColors.WindowText
                    End If

                    '後始末
                    g.Dispose()
                End If
            Else
                ' Without focus, the frame is drawn in ControlText, replacing any focus colour
                ' left on screen.
                If m_useRectCheck Then
                    'フォーカスを失った時の描画
                    m_penBorder.Color = SystemColors.ControlText
                    Dim g As Graphics

                    g = CreateGraphics()

                    Dim rectGripper As RectangleF
                    Dim rectButton As RectangleF
                    If DropDownStyle <> Windows.Forms.ComboBoxStyle.Simple Then
                        '矩形の大きさを決定
                        rectGripper = _
                            New RectangleF(ClientRectangle.Left, _
                                           ClientRectangle.Top, _
                                           ClientRectangle.Width - (SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width), _
                                           ClientRectangle.Height - 2)
                        rectButton = New RectangleF(rectGripper.Left + rectGripper.Width, rectGripper.Top, _
                                       SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width - 1, rectGripper.Height)
                        ' 枠を描画
                        g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectGripper))
                        g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectButton))
                    Else
                        rectGripper = _
                            New RectangleF(ClientRectangle.Left, _
                                           ClientRectangle.Top, _
                                           ClientRectangle.Width - 1, _
                                           ClientRectangle.Height - 2)
                        rectButton = New RectangleF(rectGripper.Left + rectGripper.Width, rectGripper.Top, _
                                       SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width - 1, rectGripper.Height)
                        g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectGripper))
                    End If

                    ' ボタン中央に矢印を描画
                    Dim sf As New StringFormat()

                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    If MyBase.Enabled Then
                        g.DrawString("6", m_fontArrow, m_solidbrushButtonText, rectButton, sf)
                    Else
                        m_solidbrushButtonText.Color = SystemColors.ControlDark
                        g.DrawString("6", m_fontArrow, m_solidbrushButtonText, rectButton, sf)
                        m_solidbrushButtonText.Color = SystemColors.WindowText
                    End If

                    '後始末
                    g.Dispose()
                End If
            End If
        Catch ex As Exception
            ' Passes any exception from drawing on to the caller.
            Throw ex
        End Try

    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        Try
            ' The base runs first, so Enter handlers fire before the linked control turns bold.
            MyBase.OnEnter(e)
            If Not m_controlBoldControl Is Nothing Then
                ' Captures the current font on each enter, so font changes made between visits are
                ' kept when leaving.
                m_fontDefault = m_controlBoldControl.Font
                ' Copies every font attribute except the style, which becomes Bold.
                m_fontBoldWork = New Font(m_fontDefault.FontFamily, m_fontDefault.Size, FontStyle.Bold, _
                                                     m_fontDefault.Unit, m_fontDefault.GdiCharSet, m_fontDefault.GdiVerticalFont)
                m_controlBoldControl.Font = m_fontBoldWork
            End If
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        Try
            ' The base runs before the font is restored and the border redrawn.
            MyBase.OnLeave(e)
            If Not m_controlBoldControl Is Nothing Then
                Dim fontBold As Font = m_controlBoldControl.Font
                ' Puts back the font captured in OnEnter.
                m_controlBoldControl.Font = m_fontDefault
                ' Disposes the bold font only if the target still holds the one created here. A
                ' font assigned to the control in the meantime is left alone.
                If Not fontBold Is Nothing AndAlso fontBold Is m_fontBoldWork Then
                    fontBold.Dispose()
                    m_fontBoldWork = Nothing
                End If
            End If
            ' Draws the unfocused frame as soon as focus leaves, using the same geometry and arrow
            ' drawing as WndProc.
            If m_useRectCheck Then
                m_penBorder.Color = SystemColors.ControlText
                'フォーカスを失った時の描画
                Dim g As Graphics

                g = CreateGraphics()

                Dim rectGripper As RectangleF
                Dim rectButton As RectangleF
                If DropDownStyle <> Windows.Forms.ComboBoxStyle.Simple Then
                    '矩形の大きさを決定
                    rectGripper = _
                        New RectangleF(ClientRectangle.Left, _
                                       ClientRectangle.Top, _
                                       ClientRectangle.Width - (SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width), _
                                       ClientRectangle.Height - 2)
                    rectButton = New RectangleF(rectGripper.Left + rectGripper.Width, rectGripper.Top, _
                                   SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width - 1, rectGripper.Height)

                    ' 枠を描画
                    g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectGripper))
                    g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectButton))
                Else
                    rectGripper = _
                        New RectangleF(ClientRectangle.Left, _
                                       ClientRectangle.Top, _
                                       ClientRectangle.Width - 1, _
                                       ClientRectangle.Height - 2)
                    rectButton = New RectangleF(rectGripper.Left + rectGripper.Width, rectGripper.Top, _
                                   SystemInformation.VerticalScrollBarWidth + SystemInformation.Border3DSize.Width - 1, rectGripper.Height)
                    g.DrawRectangle(m_penBorder, Rectangle.Ceiling(rectGripper))
                End If

                ' ボタン中央に矢印を描画
                Dim sf As New StringFormat()

                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                If MyBase.Enabled Then
                    g.DrawString("6", m_fontArrow, m_solidbrushButtonText, rectButton, sf)
                Else
                    m_solidbrushButtonText.Color = SystemColors.ControlDark
                    g.DrawString("6", m_fontArrow, m_solidbrushButtonText, rectButton, sf)
                    m_solidbrushButtonText.Color = SystemColors.WindowText
                End If

                '後始末
                g.Dispose()
            End If
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' キー入力をフックする。
    ''' リードオンリー時上矢印、下矢印、Deleteキーの入力を不能にする
    ''' ReadOnly=Trueの時は入力不能にする
    ''' コンボボックスの入力の自動選択を行うかの処理を行う
    ''' </summary>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        Try
            ' Example: the list holds "Apple" and the user types "a". Edit mode is True, so
            ' OnTextChanged selects Apple and highlights "pple". A Backspace clears edit mode, so
            ' the highlighted tail can be removed without being selected again.
            If m_useSelectExact Then
                m_isEditMode = True
                If e.KeyCode = Keys.Delete Then   'Deleteキー
                    m_isEditMode = False
                End If
                If e.KeyCode = Keys.Back Then
                    m_isEditMode = False
                End If
            End If
            ' While read-only, Up and Down would change the selection and Delete would remove
            ' text, so these keys are swallowed. Other keys are stopped in OnKeyPress.
            If Me.ReadOnly _
            AndAlso (e.KeyCode = Keys.Up _
            OrElse e.KeyCode = Keys.Down _
            OrElse e.KeyCode = Keys.Delete) Then  'Deleteキー
                ' Handled keys skip the base call, so KeyDown handlers never see them.
                e.Handled = True
            Else
                MyBase.OnKeyDown(e)
            End If
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Visible状態の変化
    ''' コントロールのVisible状態と逆状態を他のコントロールに設定する
    ''' </summary>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        ' The base runs first, then the linked controls follow the new Visible value.
        MyBase.OnVisibleChanged(e)

        'VisibleをLinkしているコントロールに同じVisible状態を設定
        If Not m_controlLinkControl Is Nothing Then
            m_controlLinkControl.Visible = MyBase.Visible
        End If
        'VisibleをLinkしているコントロールに逆のVisible状態を設定
        If Not m_controlRevVisibleControl Is Nothing Then
            If MyBase.Visible = True Then
                m_controlRevVisibleControl.Visible = False
            Else
                m_controlRevVisibleControl.Visible = True
                '逆Visible状態がTrueのときかつコントロールの表示状態をリンクする時は
                'コントロールの表示色をC2と同じにする
                If m_useTextLinkControl Then
                    ' Text and colours are copied only when the reverse control is being shown, so
                    ' it looks like the hidden combo box.
                    m_controlRevVisibleControl.Text = MyBase.Text
                    m_controlRevVisibleControl.ForeColor = MyBase.ForeColor
                    m_controlRevVisibleControl.BackColor = MyBase.BackColor
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Textが変化した時の制御
    ''' MaxLengthの長さがオーバーしている時はテキストボックスの最後の文字を取り除く
    ''' </summary>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        ' The base TextChanged event fires before any trimming. When a trim happens, handlers see
        ' the over-long text first, then again for each shorter text.
        MyBase.OnTextChanged(e)
        Dim lngSelectStart As Integer

        'コンボボックスタイプが DropDown の場合
        If Me.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDown Then
            '文字長さをカストタイプの設定を行い計算する
            Select Case m_listcounttypeCode
                ' Trims only while focused with a positive MaxLength, so text set by code while
                ' unfocused can exceed the limit.
                Case ListCountType.Shift_JIS
                    If MyBase.Focused AndAlso 0 < MyBase.MaxLength Then
                        '文字数のチェック
                        While MyBase.MaxLength < System.Text.Encoding.GetEncoding("shift-jis").GetByteCount(Me.Text)
                            ' Removes the character just before the caret, normally the one just
                            ' typed. Example: MaxLength 4, caret at 4 in "abあc" (5 bytes), so
                            ' index 3 is removed, giving "abあ" (4 bytes). With the caret at 0, the
                            ' first character goes.
                            lngSelectStart = MyBase.SelectionStart() - 1
                            If lngSelectStart < 0 Then
                                lngSelectStart = 0
                            End If
                            ' Assigning Text raises OnTextChanged again, which runs this loop on
                            ' the shorter text. Every pass removes a character, so the recursion
                            ' always ends, at worst with empty text. MaxLength 0 means no limit.
                            Me.Text = Me.Text.Remove(lngSelectStart, 1)
                            ' Puts the caret back where the character was removed, so typing
                            ' continues in place.
                            MyBase.SelectionStart = lngSelectStart
                        End While
                    End If
                ' Example: MaxLength 6 allows "abc" (6 bytes). A fourth character makes 8 bytes
                ' and is removed.
                Case ListCountType.UniCode
                    If MyBase.Focused AndAlso 0 < MyBase.MaxLength Then
                        '文字数のチェック
                        While MyBase.MaxLength < System.Text.Encoding.GetEncoding("unicode").GetByteCount(Me.Text)
                            lngSelectStart = MyBase.SelectionStart() - 1
                            If lngSelectStart < 0 Then
                                lngSelectStart = 0
                            End If
                            Me.Text = Me.Text.Remove(lngSelectStart, 1)
                            MyBase.SelectionStart = lngSelectStart
                        End While
                    End If
            End Select
        End If
        'Linkテキストの場合Linkコントロールにテキストを設定
        If m_useTextLinkControl Then
            ' Copies the text on every change, including changes made by trimming and
            ' auto-selection.
            If Not m_controlLinkControl Is Nothing Then
                m_controlLinkControl.Text = MyBase.Text
            End If
        End If
        'Linkテキストの場合逆Linkコントロールにテキストを設定
        If m_useTextLinkControl Then
            If Not m_controlRevVisibleControl Is Nothing Then
                m_controlRevVisibleControl.Text = MyBase.Text
            End If
        End If
        'リストの発見と表示
        If m_useSelectExact Then
            ' Auto-selects only while the user is typing (edit mode), not after deletions or while
            ' SelectedIndex is being set here.
            If m_isEditMode Then
                Dim ret3 As String
                ret3 = Me.Text
                ' FindString returns the first item that begins with the typed text, ignoring
                ' case, or -1 when none does.
                Dim index As Integer = MyBase.FindString(ret3)
                ' Empty text is excluded, so clearing the box does not pick an item.
                If index >= 0 AndAlso ret3.Length > 0 Then
                    ' Setting SelectedIndex raises OnTextChanged again. Clearing the flag first
                    ' stops that nested call from searching again.
                    m_isEditMode = False
                    Me.SelectedIndex() = index
                    m_isEditMode = True
                    ' Selects from the end of the typed prefix. Example: typing "ap" with item
                    ' "Apple" shows "Apple" with "ple" selected, so the next key replaces the
                    ' completion.
                    MyBase.Select(ret3.Length, Me.Text.Length)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' コントロールの確認を行い結果によりキャンセルやコントロール移動を禁止する
    ''' 入力をリストの項目にする場合、リストに存在しない値は登録出来ない
    ''' </summary>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        Dim intselectindex As Integer

        ' The list-only check needs both SelectExact and InputListOnly.
        If m_useSelectExact Then
            If m_useCheckListExact Then
                ' Looks for an item equal to the whole text, ignoring case; the result is -1 when
                ' there is none.
                intselectindex = MyBase.FindStringExact(Me.Text)
                ' Empty text is accepted even in list-only mode.
                If intselectindex = -1 AndAlso Me.Text.Length() <> 0 Then
                    SSMessageBox.Show("コンボボックスに登録されていない文字列が入力されました。" + Environment.NewLine + _
                                "コンボボックスに登録されている文字列を入力してください。", _
                                "未登録文字列", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
                    ' Cancelling keeps focus in the box until a listed value or empty text is
                    ' entered.
                    e.Cancel = True
                    OnNotInList(e)
                Else
                    ' Selects the matching item. For empty text the index is -1, so this clears
                    ' the selection.
                    Me.SelectedIndex() = intselectindex
                End If
            End If
        End If
        ' The base runs last, so Validating handlers see the Cancel value set here and by
        ' NotInList handlers.
        MyBase.OnValidating(e)

    End Sub

    ''' <summary>
    ''' Enableの状態が変化する時の制御
    ''' EnableとVisibleの設定を同じにする場合、同じ状態を設定する
    ''' </summary>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        'EnableとVisibleの設定を同じにする場合、同じ状態を設定
        If m_useEnabledToVisibled Then
            ' Hides the control whenever it is disabled and shows it again when it is enabled.
            MyBase.Visible = MyBase.Enabled
        End If
    End Sub

    ''' <summary>
    ''' キー入力をフックする。
    ''' 文字列が入力された時最大入力数を超えているときはキー入力を受け付けない。
    ''' </summary>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)

        Dim lngByteCount As Long

        ' In read-only mode every character is swallowed, including Backspace.
        If Me.ReadOnly Then
            e.Handled = True
        ElseIf e.KeyChar = ChrW(Keys.Return) Then   'Enterキー
            e.Handled = True
        ElseIf e.KeyChar = ChrW(Keys.Back) Then   'BackSpaceキー
        Else

            If m_listcounttypeCode = ListCountType.Shift_JIS Then
                ' Counts the current text only, without the key being pressed; the existing note
                ' explains the effect.
                lngByteCount = System.Text.Encoding.GetEncoding("shift-jis").GetByteCount(Me.Text)
                ' The check uses the text before this key is applied, so typing is stopped only
                ' once the limit is already reached. With Shift-JIS, MaxLength 10 and 9 bytes
                ' present, a full-width key is still accepted and makes 11 bytes, which
                ' OnTextChanged then trims. A non-empty selection lets the key through because the
                ' character replaces it. MaxLength 0, the ComboBox default, means no limit.
                If 0 < MyBase.MaxLength AndAlso MyBase.MaxLength <= lngByteCount _
                    AndAlso MyBase.SelectionLength = 0 Then
                    e.Handled = True
                    Exit Sub
                End If
            ElseIf m_listcounttypeCode = ListCountType.UniCode Then
                ' Example: MaxLength 6 with "abc" (6 bytes) blocks a fourth key unless some text
                ' is selected.
                lngByteCount = System.Text.Encoding.GetEncoding("unicode").GetByteCount(Me.Text)
                If 0 < MyBase.MaxLength AndAlso MyBase.MaxLength <= lngByteCount _
                    AndAlso MyBase.SelectionLength = 0 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        End If
        ' Backspace, keys below the limit, and every key in None mode reach the base here.
        MyBase.OnKeyPress(e)
    End Sub

#Region "リードオンリー時用変数"
    ''' <summary>
    ''' Shared empty menu assigned to ContextMenu while read-only.
    ''' </summary>
    Protected m_contextMenuEmpty As ContextMenu
    ''' <summary>
    ''' Empty until NonReadOnlyBackColor is set. While empty, WndProc leaves BackColor alone, but
    ''' leaving read-only mode still assigns it.
    ''' </summary>
    Protected m_colorWorkBackColor As Color
    Protected m_colorWorkForeColor As Color
    ''' <summary>
    ''' Backing field for TextLink.
    ''' </summary>
    Protected m_useTextLinkControl As Boolean
    ''' <summary>
    ''' Backing field for EnabledToVisibled.
    ''' </summary>
    Protected m_useEnabledToVisibled As Boolean
    ''' <summary>
    ''' Backing field for SelectExact; OnKeyDown, OnTextChanged and OnValidating all read it.
    ''' </summary>
    Protected m_useSelectExact As Boolean
    ''' <summary>
    ''' Backing field for InputListOnly.
    ''' </summary>
    Protected m_useCheckListExact As Boolean
    ''' <summary>
    ''' Backing field for ReadOnly. The setter changes it only when the value differs.
    ''' </summary>
    Protected m_isReadOnly As Boolean
    ''' <summary>
    ''' TabStop saved on entering read-only mode and restored on leaving it.
    ''' </summary>
    Protected m_isTabStopWork As Boolean
    ''' <summary>
    ''' Backing field for ForcusedRect.
    ''' </summary>
    Protected m_useRectCheck As Boolean
    ''' <summary>
    ''' Pen colour used while focused when ForcusedRect is on.
    ''' </summary>
    Protected m_colorRectColor As Color
    Protected m_isNonFocus As Boolean
#End Region

End Class
