''' <summary>
''' 新TextBoxClass 情報隠匿の為継承にて機能拡張
''' </summary>
''' <remarks>
''' </remarks>
Public Class CustomTextBox
    Inherits System.Windows.Forms.TextBox
    ' ---------------------------------------------------------------
    ' 定数定義
    ' ---------------------------------------------------------------
    Const WM_PAINT As Integer = &HF
    Const VK_TAB As Integer = &H9
    'クリップボード&Paste
    Private Const WM_PASTE As Integer = &H302
    ' ---------------------------------------------------------------
    ' 定数定義
    ' ---------------------------------------------------------------
#Region "列挙変数"
    ''' <summary>
    ''' 入力制限を決めます。
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("入力制限を決めます。")> _
    Public Enum ListCheckMethod
        <Global.System.ComponentModel.DescriptionAttribute("入力制限無し")> _
        None = 0
        <Global.System.ComponentModel.DescriptionAttribute("[0-9]のみ")> _
        Number = 1
        <Global.System.ComponentModel.DescriptionAttribute("[a-zA-Z]のみ")> _
        Alpha = 2
        <Global.System.ComponentModel.DescriptionAttribute("全角")> _
        Zenkaku = 5
        <Global.System.ComponentModel.DescriptionAttribute("[0-9]のみ")> _
        DateOnly = 3
        <Global.System.ComponentModel.DescriptionAttribute("[0-9]のみ")> _
        Currency = 4
    End Enum
    ''' <summary>
    ''' 文字のカウント方法を決めます
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("文字のカウント方法を決めます")> _
    Public Enum ListCountType
        <Global.System.ComponentModel.DescriptionAttribute("Shift-JIS:半角１文字")> _
        Shift_JIS = 0
        <Global.System.ComponentModel.DescriptionAttribute("UniCode:半角２文字")> _
        UniCode = 1
        ''' <summary>
        ''' Bytes are not counted; only MaxLength of the TextBox applies.
        ''' </summary>
        <Global.System.ComponentModel.DescriptionAttribute("カウントしない")> _
        None = 2
    End Enum
    ''' <summary>
    ''' 日付フォーマット
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ListDateFormat
        <Global.System.ComponentModel.DescriptionAttribute("フォーマット無し")> _
        None = 0
        <Global.System.ComponentModel.DescriptionAttribute("平成＃０年＃０月＃０日")> _
        [Long] = 1
    End Enum
    ''' <summary>
    ''' 日付フォーマット
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ListDateDecodeFormat
        <Global.System.ComponentModel.DescriptionAttribute("8桁出力20040101")> _
        Code8 = 1
        <Global.System.ComponentModel.DescriptionAttribute("7桁出力4010101")> _
        Code7 = 0
        <Global.System.ComponentModel.DescriptionAttribute("変換しない")> _
        None = 2
    End Enum
#End Region
#Region "内部変数定義"
    ''' <summary>コンポーネントの管理</summary>
    Protected components As System.ComponentModel.Container = Nothing
    ''' <summary>
    ''' Border color WndProc draws while the box has focus and m_useRectCheck is True; it is set to
    ''' red during initialization.
    ''' </summary>
    Protected m_colorRectColor As Color
    Protected m_useRectCheck As Boolean
    Protected m_useFloat As Boolean
    ''' <summary>
    ''' Control whose font is swapped for a bold copy while this box has focus. Its own font is
    ''' saved in m_fontDefault on Enter and put back on Leave.
    ''' </summary>
    Protected m_controlBoldControl As Control
    Protected m_controlLinkControl As Control
    ''' <summary>
    ''' When True, every text change is copied to m_controlLinkControl and
    ''' m_controlRevVisibleControl. Hiding this box also copies text and colors to the reverse
    ''' control.
    ''' </summary>
    Protected m_useTextLinkControl As Boolean
    Protected m_useEnabledToVisibled As Boolean
    ''' <summary>
    ''' This control is shown whenever this box is hidden, and hidden whenever it is shown.
    ''' </summary>
    Protected m_controlRevVisibleControl As Control
    ''' <summary>
    ''' Colors WndProc and OnReadOnlyChanged apply while the box is not ReadOnly. Both hold the
    ''' default Color value until NonReadOnlyBackColor and NonReadOnlyForeColor are assigned.
    ''' </summary>
    Protected m_colorWorkBackColor As Color
    Protected m_colorWorkForeColor As Color
    ''' <summary>
    ''' Empty menu assigned as ContextMenu while ReadOnly, so a right-click offers no edit commands.
    ''' It is created once in the constructor and released in Dispose.
    ''' </summary>
    Protected m_contextMenuEmpty As ContextMenu
    Protected m_listcounttypeCode As ListCountType
    Protected m_datatableItemList As DataTable
    Protected m_stringDisplayColumnName As String
    Protected m_stringValueColumnName As String
    Protected m_useSelectExact As Boolean
    Protected m_useCheckListExact As Boolean
    Protected m_solidbrushBackground As SolidBrush
    Protected m_solidbrushButton As SolidBrush
    Protected m_solidbrushButtonText As SolidBrush
    Protected m_solidbrushText As SolidBrush
    Protected m_fontArrow As Font
    Protected m_colorBackColor As Color
    Protected m_colorBorderColor As Color
    Protected m_colorButtonColor As Color
    Protected m_colorButtonForeColor As Color
    Protected m_penBorder As Pen
    Protected m_fontDefault As Font
    ''' <summary>
    ''' TabStop value saved when ReadOnly turns on and restored when it turns off. It starts as
    ''' False, so turning ReadOnly off without first turning it on leaves TabStop False.
    ''' </summary>
    Protected m_isTabStopWork As Boolean
    ''' <summary>
    ''' Set True by OnValidated and FormatTextBox, and cleared by OnEnter after it strips the
    ''' formatting. As a result, formatted text is decoded at most once per formatting.
    ''' </summary>
    Protected m_useEnter As Boolean
    Protected m_useInitial As Boolean
    Protected m_useMoveMaxLength As Boolean
    Protected m_useGetFurigana As Boolean
    Protected m_listcheckmethodFormat As ListCheckMethod
    Protected m_listdateformat As ListDateFormat
    Protected m_listdatedecodeformat As ListDateDecodeFormat
    Protected m_toolTipOwn As ToolTip
    ''' <summary>
    ''' Row found by the last FindStringExact call, or Nothing when that call found no row.
    ''' SelectedValue and SelectedItem read only this field.
    ''' </summary>
    Protected m_datarowSelected As DataRow
    ''' <summary>
    ''' Default colors shown while ReadOnly, both in WndProc and in OnReadOnlyChanged.
    ''' </summary>
    Protected m_colorReadOnlyBackColor As Color = SystemColors.Control
    Protected m_colorReadOnlyForeColor As Color = SystemColors.WindowText

#End Region


#Region "プロパティー定義"
#Region "拡張プロパティー"
    ''' <summary>
    ''' ReadOnlyでない時に使用するBackColor
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NonReadOnlyBackColor() As Drawing.Color
        Get
            ' Applied to BackColor by WndProc after every message while not ReadOnly, so this
            ' property, not BackColor, decides the editable background.
            Return m_colorWorkBackColor
        End Get
        Set(ByVal Value As Drawing.Color)
            m_colorWorkBackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' ReadOnlyでない時に使用するForeColor
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NonReadOnlyForeColor() As Drawing.Color
        Get
            Return m_colorWorkForeColor
        End Get
        Set(ByVal Value As Drawing.Color)
            m_colorWorkForeColor = Value
        End Set
    End Property
    ''' <summary>
    ''' 選択されているアイテムのValue値を返します。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property SelectedValue() As String
        Get
            ' m_datarowSelected is only set by FindStringExact, so this is empty until a typed or
            ' completed text matched a row exactly.
            If m_datarowSelected Is Nothing Then
                Return ""
            End If
            ' ValueMember must name an existing column of DataSource once a row has been selected.
            Return m_datarowSelected.Item(m_stringValueColumnName).ToString
        End Get
    End Property
    ''' <summary>
    ''' 選択されているアイテムを返します
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property SelectedItem() As Object
        Get
            ' Returns the matched DataRow itself, typed as Object, or Nothing when there is no
            ' exact match.
            Return m_datarowSelected
        End Get
    End Property
    ''' <summary>
    ''' 自動入力のアイテムリスト
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("自動入力のアイテムリスト")> _
    Public Property DataSource() As DataTable
        Get
            Return m_datatableItemList
        End Get
        Set(ByVal Value As DataTable)
            ' FindString and FindStringExact query this table directly, so rows added later take
            ' part in autocomplete.
            m_datatableItemList = Value
        End Set
    End Property
    ''' <summary>
    ''' アイテムリスト内で表示するカラム名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("アイテムリスト内で表示するカラム名")> _
    Public Property DisplayMember() As String
        Get
            Return m_stringDisplayColumnName
        End Get
        Set(ByVal Value As String)
            ' Put unquoted into DataTable.Select filter expressions in FindString and
            ' FindStringExact, so it must be a column name the filter syntax accepts as it stands.
            m_stringDisplayColumnName = Value
        End Set
    End Property
    ''' <summary>
    ''' アイテムリスト内で表示された値に該当するValue値カラム名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("アイテムリスト内で表示された値に該当するValue値カラム名")> _
    Public Property ValueMember() As String
        Get
            Return m_stringValueColumnName
        End Get
        Set(ByVal Value As String)
            m_stringValueColumnName = Value
        End Set
    End Property
    ''' <summary>
    ''' アイテムリストの自動入力を行うか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("アイテムリストの自動入力を行うか")> _
    Public Property SelectExact() As Boolean
        Get
            Return m_useSelectExact
        End Get
        Set(ByVal Value As Boolean)
            ' With a DataSource set, this turns on prefix completion in OnTextChanged and the
            ' exact-match check in OnValidating.
            m_useSelectExact = Value
        End Set
    End Property
    ''' <summary>
    ''' 入力できるものはリストに登録されているもののみかどうか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("入力できるものはリストに登録されているもののみかどうか")> _
    Public Property InputListOnly() As Boolean
        Get
            Return m_useCheckListExact
        End Get
        Set(ByVal Value As Boolean)
            ' Has effect only when SelectExact is also True and DataSource is set. It then keeps
            ' focus on non-empty text that matches no row.
            m_useCheckListExact = Value
        End Set
    End Property
    ''' <summary>
    ''' 初期設定をするか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property IsInitial() As Boolean
        Get
            Return m_useInitial
        End Get
        Set(ByVal Value As Boolean)
            ' OnTextChanged clears this and formats the first non-empty text it sees. Setting it
            ' True again formats the next non-empty change.
            m_useInitial = Value
        End Set
    End Property
    ''' <summary>
    ''' MaxLengthで使用する文字のカウント方法の定義
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("MaxLengthで使用する文字のカウント方法の定義")> _
    Public Property CountType() As ListCountType
        Get
            Return m_listcounttypeCode
        End Get
        Set(ByVal Value As ListCountType)
            ' Selects how OnKeyPress and OnTextChanged measure the text against MaxLength. None
            ' leaves only the TextBox's own character limit.
            m_listcounttypeCode = Value
        End Set
    End Property
    ''' <summary>
    ''' 使用するToolTip,設定しないとReadOnly時のToolTipが表示されません
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("使用するToolTip,設定しないとReadOnly時のToolTipが表示されません")> _
    Public Property UseToolTip() As ToolTip
        Get
            Return m_toolTipOwn
        End Get
        Set(ByVal Value As ToolTip)
            ' Without a ToolTip here, the ReadOnly message and UseToolTipText have no effect.
            m_toolTipOwn = Value
        End Set
    End Property
    ''' <summary>
    ''' UseToolTipで表示されるText
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("UseToolTipで表示されるText")> _
    Public Property UseToolTipText() As String
        Get
            If m_toolTipOwn Is Nothing Then
                Return ""
            End If
            ' While ReadOnly this returns the fixed ReadOnly message, because OnReadOnlyChanged
            ' replaces the tooltip text.
            Return m_toolTipOwn.GetToolTip(Me)
        End Get
        Set(ByVal Value As String)
            ' Ignored when no ToolTip is set. The value is also cached so OnReadOnlyChanged can
            ' restore it when ReadOnly turns off. Setting it while ReadOnly replaces the displayed
            ' ReadOnly message at once.
            If Not m_toolTipOwn Is Nothing Then
                m_stringToolTipTextWork = Value
                m_toolTipOwn.SetToolTip(Me, Value)
            End If
        End Set
    End Property
#End Region
#Region "オーバーライド+既存無効プロパティー"
    ''' <summary>ReadOnly時のBackColor</summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.CategoryAttribute("Appearance"), _
     Global.System.ComponentModel.DescriptionAttribute("ReadOnly時のBackColor")> _
    Public Property ReadOnlyBackColor() As Color
        Get
            Return m_colorReadOnlyBackColor
        End Get
        Set(ByVal Value As Color)
            m_colorReadOnlyBackColor = Value
        End Set
    End Property
    ''' <summary>ReadOnly時のForeColor</summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.CategoryAttribute("Appearance"), _
     Global.System.ComponentModel.DescriptionAttribute("ReadOnly時のForeColor")> _
    Public Property ReadOnlyForeColor() As Color
        Get
            Return m_colorReadOnlyForeColor
        End Get
        Set(ByVal Value As Color)
            m_colorReadOnlyForeColor = Value
        End Set
    End Property
    ''' <summary>フォーカス時の枠の色</summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("フォーカス時に枠の色を変更するか。")> _
    Public Property ForcusedRectColor() As Color
        Get
            Return m_colorRectColor
        End Get
        Set(ByVal Value As Color)
            ' Used only while focused; unfocused borders are always drawn in
            ' SystemColors.ControlText.
            m_colorRectColor = Value
        End Set
    End Property
    ''' <summary>
    ''' ロストフォーカス時にデコードするフォーマット
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("ロストフォーカス時にデコードするフォーマット")> _
    Public Property DecodeFormat() As ListDateDecodeFormat
        Get
            Return m_listdatedecodeformat
        End Get
        Set(ByVal Value As ListDateDecodeFormat)
            ' Chooses how OnEnter turns a formatted date back into digits. None keeps the
            ' formatted text.
            m_listdatedecodeformat = Value
        End Set
    End Property
    ''' <summary>
    ''' フォーカス時に太字にするコントロール
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("フォーカス時に太字にするコントロール")> _
    Public Property OnEnterBoldedControl() As Control
        Get
            Return m_controlBoldControl
        End Get
        Set(ByVal Value As Control)
            ' The control's font is replaced on Enter and restored on Leave.
            m_controlBoldControl = Value
        End Set
    End Property
    ''' <summary>
    ''' Visible状態をリンクさせるコントロール
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("Visible状態をリンクさせるコントロール")> _
    Public Property OnVisibledLinkControl() As Control
        Get
            Return m_controlLinkControl
        End Get
        Set(ByVal Value As Control)
            m_controlLinkControl = Value
        End Set
    End Property
    ''' <summary>
    ''' Visible状態を逆リンクさせるコントロール
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("Visible状態を逆リンクさせるコントロール")> _
    Public Property RevVisibleControl() As Control
        Get
            Return m_controlRevVisibleControl
        End Get
        Set(ByVal Value As Control)
            ' Its Visible is kept opposite to this box's in OnVisibleChanged.
            m_controlRevVisibleControl = Value
        End Set
    End Property
    ''' <summary>
    ''' 数字入力時に少数を使用するか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("数字入力時に少数を使用するか")> _
Public Property UseFloatNumber() As Boolean
        Get
            Return m_useFloat
        End Get
        Set(ByVal Value As Boolean)
            ' Only affects OnKeyPress for the Number format, where it allows a single decimal
            ' point.
            m_useFloat = Value
        End Set
    End Property
    ''' <summary>
    ''' 入力された値
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("入力された値")> _
    Public ReadOnly Property InputValue() As String
        Get
            ' Holds the entry as last captured by OnValidating (DateOnly only), OnValidated or
            ' FormatTextBox. A 7-digit date is converted to its 8-digit form by the first and last
            ' of these.
            Return m_stringInputValue
        End Get
    End Property
    ''' <summary>
    ''' フォーカス時に枠の色を変更するか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("フォーカス時の枠の色")> _
    Public Property ForcusedRect() As Boolean
        Get
            Return m_useRectCheck
        End Get
        Set(ByVal Value As Boolean)
            ' Turns off all custom border drawing in WndProc and OnLeave.
            m_useRectCheck = Value
        End Set
    End Property
    ''' <summary>
    ''' 数字入力時のフォーマット設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("数字入力時のフォーマット設定")> _
    Public Property NumberFormat() As String
        Get
            Return m_stringNumberFormat
        End Get
        Set(ByVal Value As String)
            ' Format string passed to Format in FormatTextBox for Number. When empty, OnEnter and
            ' OnValidated neither strip nor apply number formatting.
            m_stringNumberFormat = Value
        End Set
    End Property
    ''' <summary>
    ''' テキストボックスの入力制限
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("テキストボックスの入力制限")> _
    Public Property CheckFormat() As ListCheckMethod
        Get
            Return m_listcheckmethodFormat
        End Get
        Set(ByVal Value As ListCheckMethod)
            ' Drives key filtering in OnKeyPress, formatting in FormatTextBox and OnValidated, and
            ' unformatting in OnEnter.
            m_listcheckmethodFormat = Value
        End Set
    End Property
    ''' <summary>
    ''' 日付フォーマットの定義
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("日付フォーマットの定義")> _
    Public Property DateFormat() As ListDateFormat
        Get
            Return m_listdateformat
        End Get
        Set(ByVal Value As ListDateFormat)
            ' With None, FormatDate7Code, FormatDate8Code and both decoders return the text
            ' unchanged.
            m_listdateformat = Value
        End Set
    End Property
    ''' <summary>
    ''' 最大文字列長でのフォーカス移動をできるようにするか。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("最大文字列長でのフォーカス移動をできるようにするか。")> _
    Public Property MoveMaxLength() As Boolean
        Get
            Return m_useMoveMaxLength
        End Get
        Set(ByVal Value As Boolean)
            ' When True, OnTextChanged moves focus to the next control once the character count
            ' equals MaxLength.
            m_useMoveMaxLength = Value
        End Set
    End Property
    ''' <summary>
    ''' リンクコントロールとTEXTをリンクさせるか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("リンクコントロールとTEXTをリンクさせるか")> _
    Public Property TextLink() As Boolean
        Get
            Return m_useTextLinkControl
        End Get
        Set(ByVal Value As Boolean)
            m_useTextLinkControl = Value
        End Set
    End Property
    ''' <summary>
    ''' EnabledとVisibleをリンクあせるか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("EnabledとVisibleをリンクあせるか")> _
    Public Property EnabledToVisibled() As Boolean
        Get
            Return m_useEnabledToVisibled
        End Get
        Set(ByVal Value As Boolean)
            ' When True, OnEnabledChanged makes Visible follow Enabled.
            m_useEnabledToVisibled = Value
        End Set
    End Property
    ''' <summary>
    ''' フリガナを取得するかどうか。(現在無効)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.DescriptionAttribute("フリガナを取得するかどうか。(現在無効)")> _
    Public Property Furigana() As Boolean
        Get
            Return m_useGetFurigana
        End Get
        Set(ByVal Value As Boolean)
            ' Stored only. GetFurigana returns an empty string whatever this holds.
            m_useGetFurigana = Value
        End Set
    End Property
#End Region
#End Region

#Region "内部変数定義"
    Protected m_stringNumberFormat As String = ""
    Protected m_stringWarekiShort As String = ""
    ''' <summary>
    ''' Backing field for InputValue.
    ''' </summary>
    Protected m_stringInputValue As String = ""
    ''' <summary>
    ''' Tooltip text to restore when ReadOnly turns off. Only the UseToolTipText setter writes it.
    ''' </summary>
    Protected m_stringToolTipTextWork As String = ""
#End Region
    '========================================================================================
    '［機能］コンストラクタ
    '［引数］なし
    '========================================================================================
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Lets BackColor take colors with alpha below 255. Without this style, such colors are
        ' rejected.
        MyBase.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' 背景色の設定
        Me.m_colorBackColor = SystemColors.Window
        ' 境界色の設定
        Me.m_colorBorderColor = SystemColors.ControlText
        ' ボタン色の設定
        Me.m_colorButtonColor = SystemColors.Control
        ' ボタンテキスト色の設定
        Me.m_colorButtonForeColor = SystemColors.ControlText
        ' 背景用ブラシの設定
        Me.m_solidbrushBackground = New SolidBrush(Me.BackColor)
        ' ボタン用ブラシの設定
        Me.m_solidbrushButton = New SolidBrush(Me.m_colorButtonColor)
        ' ボタンテキスト用ブラシの設定
        Me.m_solidbrushButtonText = New SolidBrush(Me.m_colorButtonForeColor)
        ' テキスト用ブラシの設定
        Me.m_solidbrushText = New SolidBrush(SystemColors.WindowText)
        ' 境界用ペンの設定
        Me.m_penBorder = New Pen(Me.m_colorBorderColor)
        ' ボタンアロー用フォントの設定
        Me.m_fontArrow = New Font("Marlett", 9)
        InitializeComponent()
        ' Created once and reused every time ReadOnly is turned on.
        m_contextMenuEmpty = New ContextMenu
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If (Not (Me.components) Is Nothing) Then
                    Me.components.Dispose()
                End If
            End If
            ' The base is disposed first, then the brushes, font and context menu this class
            ' created in the constructor.
            MyBase.Dispose(disposing)
            If disposing Then
                Me.m_solidbrushBackground.Dispose()
                Me.m_solidbrushButton.Dispose()
                Me.m_solidbrushButtonText.Dispose()
                Me.m_solidbrushText.Dispose()
                Me.m_fontArrow.Dispose()
                Me.m_contextMenuEmpty.Dispose()
                ' The border pen is kept: WndProc still draws with it while the handle is destroyed.
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>コンポーネントの初期化</summary>
    ''' <remarks></remarks>
    Protected Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.m_useRectCheck = True
        Me.m_colorRectColor = System.Drawing.Color.Red
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.m_useGetFurigana = False
        Me.IsInitial = True
        Me.UseFloatNumber = False
        Me.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CountType = ListCountType.Shift_JIS
        Me.m_datatableItemList = Nothing
        Me.m_stringDisplayColumnName = ""
        Me.m_stringValueColumnName = ""
        Me.m_useSelectExact = False
        Me.m_useCheckListExact = False
    End Sub
    ''' <summary>
    ''' 全てのメッセージをCustomTextBoxオブジェクトに送信します
    ''' </summary>
    ''' <param name="m">伝達される Message。参照渡しされます。</param>
    ''' <remarks></remarks>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base handles the message first; the colors and border below are then reapplied after
        ' every message. Any BackColor or ForeColor set directly on the box is overwritten on the
        ' next message, so set the ReadOnly or NonReadOnly color properties instead.
        MyBase.WndProc(m)

        If Me.ReadOnly Then
            Me.BackColor = Me.ReadOnlyBackColor
            Me.ForeColor = Me.ReadOnlyForeColor
        Else
            Me.BackColor = m_colorWorkBackColor
            Me.ForeColor = m_colorWorkForeColor
        End If


        ' The border is drawn over what the base just painted. The rectangle is one pixel smaller
        ' because DrawRectangle covers width plus one pixels. For example, a 100×20 client area is
        ' outlined from (0,0) to (99,19).
        If Focused Then
            If m_useRectCheck Then
                Me.m_penBorder.Color = m_colorRectColor
                Dim g As Graphics = Me.CreateGraphics()
                Dim rf As New RectangleF(Me.ClientRectangle.Left, Me.ClientRectangle.Top, _
                    Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                g.DrawRectangle(Me.m_penBorder, Rectangle.Ceiling(rf))
                g.Dispose()
            End If
        Else
            ' Without focus, the border is redrawn in ControlText. This covers any focus-colored
            ' border left from earlier messages.
            If m_useRectCheck Then
                Me.m_penBorder.Color = SystemColors.ControlText
                Dim g As Graphics = Me.CreateGraphics()
                Dim rf As New RectangleF(Me.ClientRectangle.Left, Me.ClientRectangle.Top, _
                    Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                g.DrawRectangle(Me.m_penBorder, Rectangle.Ceiling(rf))
                g.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enterイベントを行います
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        Try
            ' A bold copy of the other control's current font is made on each Enter. OnLeave
            ' restores the saved font and disposes the copy.
            If Not (m_controlBoldControl Is Nothing) Then
                m_fontDefault = m_controlBoldControl.Font
                m_fontBold = New Font(m_fontDefault.FontFamily, m_fontDefault.Size, FontStyle.Bold, _
                                                 m_fontDefault.Unit, m_fontDefault.GdiCharSet, m_fontDefault.GdiVerticalFont)
                m_controlBoldControl.Font = m_fontBold
            End If
            ' The Enter event is raised before any unformatting below, so handlers see the
            ' formatted text.
            MyBase.OnEnter(e)
            ' Unformatting only runs after OnValidated or FormatTextBox has armed m_useEnter.
            If Not m_useEnter Then
                Exit Sub
            End If
            ' Empty text returns before m_useEnter is cleared, so the flag stays armed for the
            ' next Enter.
            If Me.Text = String.Empty Then
                Exit Sub
            Else
                Select Case CheckFormat
                    Case ListCheckMethod.None
                    Case ListCheckMethod.Number
                        Me.ImeMode = ImeMode.Disable

                        ' The number is parsed back and printed without a format, which drops
                        ' separators and trailing zeros. For example, 1,234.50 becomes 1234.5.
                        ' Text that fails to parse is cleared.
                        If NumberFormat <> String.Empty Then
                            Try
                                Dim shortFomattedValue As Double = CDbl(Me.Text)
                                Me.Text = shortFomattedValue.ToString()
                            Catch
                                Me.Text = String.Empty
                            End Try

                        End If
                    Case ListCheckMethod.DateOnly
                        ' A DecodeFormat of None leaves the formatted date in place. For example,
                        ' with Code8 and DateFormat Long, 平成16年01月01日 becomes 20040101.
                        If m_listdatedecodeformat = ListDateDecodeFormat.Code8 Then
                            Me.Text = DeFormatDate8Code()
                        ElseIf m_listdatedecodeformat = ListDateDecodeFormat.Code7 Then
                            Me.Text = DeFormatDate7Code()
                        End If
                        Me.ImeMode = ImeMode.Disable
                    Case ListCheckMethod.Zenkaku
                    Case ListCheckMethod.Alpha
                    Case ListCheckMethod.Currency
                        ' 1,234,567 becomes 1234567, so editing starts from digits only, which
                        ' OnKeyPress accepts for Currency.
                        Me.Text = System.Text.RegularExpressions.Regex.Replace(Me.Text, "[,]", "")
                End Select
            End If
            ' Cleared so that entering again without a new validation does not decode text that is
            ' already decoded.
            m_useEnter = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Leaveイベントを行います
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        Try
            If Not (m_controlBoldControl Is Nothing) Then
                ' The saved default font goes back first, and only then is the bold copy disposed,
                ' so the control never holds a disposed font.
                m_controlBoldControl.Font = m_fontDefault
                If m_fontBold IsNot Nothing Then
                    m_fontBold.Dispose()
                    m_fontBold = Nothing
                End If
            End If
            ' The border is redrawn in ControlText on leaving, because Focused may still be True
            ' for messages handled before focus actually moves.
            Me.m_penBorder.Color = SystemColors.ControlText
            If m_useRectCheck Then
                Me.m_penBorder.Color = SystemColors.ControlText
                Dim g As Graphics = Me.CreateGraphics()
                Dim rf As New RectangleF(Me.ClientRectangle.Left, Me.ClientRectangle.Top, _
                    Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                g.DrawRectangle(Me.m_penBorder, Rectangle.Ceiling(rf))
            End If
            MyBase.OnLeave(e)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Protected m_isEditMode As Boolean = False
    Private m_fontBold As Font
    ''' <summary>
    ''' キーダウンをオーバーライドします
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overloads Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            ' Autocomplete is suppressed after Backspace or Delete. Otherwise OnTextChanged would
            ' refill the characters the user just removed.
            If m_useSelectExact And Not (m_datatableItemList Is Nothing) Then
                If e.KeyCode = Keys.Back Then
                    m_isEditMode = False
                ElseIf e.KeyCode = Keys.Delete Then
                    m_isEditMode = False
                Else
                    m_isEditMode = True
                End If
            End If
            MyBase.OnKeyDown(e)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' ReadOnlyが変更された時の処理
    ''' </summary>
    ''' <param name="e">イベントに関する情報を格納している EventArgs。</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnReadOnlyChanged(ByVal e As System.EventArgs)
        MyBase.OnReadOnlyChanged(e)
        If Me.ReadOnly Then
            ' Swapping in the empty menu hides the default cut/paste menu while ReadOnly.
            ' Assigning Nothing later brings the default menu back.
            Me.ContextMenu = m_contextMenuEmpty
            Me.BackColor = ReadOnlyBackColor
            Me.ForeColor = ReadOnlyForeColor
            ' TabStop is saved before being turned off, so ReadOnly boxes are skipped by Tab and
            ' the old setting can be restored.
            m_isTabStopWork = Me.TabStop
            Me.TabStop = False

            If Not m_toolTipOwn Is Nothing Then
                m_toolTipOwn.SetToolTip(Me, "入力できません")
            End If
            ' Forces an immediate repaint so the ReadOnly colors show at once.
            Me.Update()
        Else
            Me.ContextMenu = Nothing
            Me.BackColor = m_colorWorkBackColor
            Me.ForeColor = m_colorWorkForeColor
            Me.TabStop = m_isTabStopWork
            If Not m_toolTipOwn Is Nothing Then
                ' Restores the text last given through UseToolTipText; it is empty if that setter
                ' was never used.
                m_toolTipOwn.SetToolTip(Me, m_stringToolTipTextWork)
            End If
        End If
    End Sub
    ''' <summary>
    ''' テキストが変更された時の処理
    ''' </summary>
    ''' <param name="e">イベントに関する情報を格納している EventArgs。</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        Try
            Select Case m_listcounttypeCode
                Case ListCountType.Shift_JIS
                    ' Only while focused and with a positive MaxLength, so text set in code on an
                    ' unfocused box is never trimmed. Currency ignores commas when counting.
                    If Me.Focused AndAlso 0 < Me.MaxLength Then
                        If Me.CheckFormat = ListCheckMethod.Currency Then
                            While Me.MaxLength < System.Text.Encoding.GetEncoding("shift-jis").GetByteCount(Me.Text.Replace(",", ""))
                                ' The character just before the caret is removed, which is usually
                                ' the one just typed or pasted. At caret 0, the first character
                                ' goes. Each assignment to Text re-enters this method, so the
                                ' nested call keeps trimming and the outer loop then finds the
                                ' limit met.
                                Dim index As Integer = Me.SelectionStart - 1
                                If index < 0 Then
                                    index = 0
                                End If
                                Me.Text = Me.Text.Remove(index, 1)
                                Me.SelectionStart = index
                            End While
                        Else
                            While Me.MaxLength < System.Text.Encoding.GetEncoding("shift-jis").GetByteCount(Me.Text)
                                Dim index As Integer = Me.SelectionStart - 1
                                If index < 0 Then
                                    index = 0
                                End If
                                Me.Text = Me.Text.Remove(index, 1)
                                Me.SelectionStart = index
                            End While
                        End If
                    End If
                Case ListCountType.UniCode
                    If Me.Focused AndAlso 0 < Me.MaxLength Then
                        If Me.CheckFormat = ListCheckMethod.Currency Then
                            ' UTF-16 counts two bytes per character. With MaxLength 6, typing a
                            ' fourth character makes 8 bytes, and that character is removed.
                            While Me.MaxLength < System.Text.Encoding.GetEncoding("unicode").GetByteCount(Me.Text.Replace(",", ""))
                                Dim index As Integer = Me.SelectionStart - 1
                                If index < 0 Then
                                    index = 0
                                End If
                                Me.Text = Me.Text.Remove(index, 1)
                                Me.SelectionStart = index
                            End While
                        Else
                            While Me.MaxLength < System.Text.Encoding.GetEncoding("unicode").GetByteCount(Me.Text)
                                Dim index As Integer = Me.SelectionStart - 1
                                If index < 0 Then
                                    index = 0
                                End If
                                Me.Text = Me.Text.Remove(index, 1)
                                Me.SelectionStart = index
                            End While
                        End If
                    End If
            End Select


            ' Formats the first non-empty text once, turning itself off first.
            If Me.IsInitial Then
                ' The flag is cleared before FormatTextBox runs. FormatTextBox assigns Text, which
                ' re-enters this method and would otherwise format again.
                If 0 < Me.Text.Length Then
                    Me.IsInitial = False
                    FormatTextBox()
                End If
            End If
            ' Characters are counted here, not bytes. With MaxLength 8, the eighth character moves
            ' focus to the next control in tab order, wrapping if needed.
            If Me.MoveMaxLength And Me.MaxLength = Me.Text.Length Then
                Me.SelectNextControl(Me, True, True, True, True)
            End If
            If m_useTextLinkControl AndAlso Not (Me.m_controlLinkControl Is Nothing) Then
                Me.m_controlLinkControl.Text = Me.Text
            End If
            ' The reverse-visible control also receives the text whenever TextLink is on, even
            ' while it is hidden.
            If m_useTextLinkControl AndAlso Not (Me.RevVisibleControl Is Nothing) Then
                Me.m_controlRevVisibleControl.Text = Me.Text
            End If

            ' Completion only runs after a key other than Backspace or Delete, as recorded by
            ' OnKeyDown. Blank text ends the method early, but the base is still notified.
            If Me.m_useSelectExact AndAlso Me.m_datatableItemList IsNot Nothing AndAlso m_isEditMode Then
                Dim stringNow As String = Me.Text
                If stringNow.Trim.Length = 0 Then
                    MyBase.OnTextChanged(e)
                    Exit Sub
                End If
                ' FindString returns the display value of the first row whose display column
                ' starts with the typed text, or Nothing.
                Dim stringFind As String = Me.FindString(stringNow)
                If stringFind IsNot Nothing Then
                    ' Edit mode is switched off around the assignment, so the nested OnTextChanged
                    ' does not try to complete the completed text again.
                    m_isEditMode = False
                    Me.Text = stringFind
                    m_isEditMode = True
                    ' Selects the appended tail so the next keystroke overwrites it. For example,
                    ' typing To with Tokyo in the list leaves Tokyo with kyo selected.
                    Me.Select(stringNow.Length, Me.Text.Length)
                    ' Records the matched row when the completed text equals a display value,
                    ' which updates SelectedValue and SelectedItem.
                    Me.FindStringExact(Me.Text)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

        ' The base TextChanged event is raised last, after trimming, formatting and completion
        ' have already changed Text.
        MyBase.OnTextChanged(e)
    End Sub
    ''' <summary>
    ''' 検証しているときに発生します
    ''' </summary>
    ''' <param name="e">発生させるイベントを格納している <see cref="System.ComponentModel.CancelEventArgs"></see> 。</param>
    ''' <remarks></remarks>
    Public Event NotInList As System.ComponentModel.CancelEventHandler
    ''' <summary>
    ''' Raised after the not-in-list message, with e.Cancel already True. A handler can set it back
    ''' to False to let focus leave.
    ''' </summary>
    Protected Overridable Sub OnNotInList(ByVal e As System.ComponentModel.CancelEventArgs)
        RaiseEvent NotInList(Me, e)
    End Sub

    ''' <summary>
    ''' 該当するコントロールがフォーカスからはずれようとするときに発生します
    ''' </summary>
    ''' <param name="e">発生させる <seealso cref="CustomTextBox" /> オブジェクト。</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        If m_useSelectExact = True And m_datatableItemList IsNot Nothing Then

            ' An empty text passes the list check. Only non-empty text that matches no
            ' DisplayMember value is refused.
            If m_useCheckListExact Then
                Dim hasMatched As Boolean = Me.FindStringExact(Me.Text)
                If Not hasMatched AndAlso Me.Text.Length <> 0 Then

                    SSMessageBox.Show("登録されていない文字列が入力されました。" + System.Environment.NewLine + _
                    "登録されている文字列を入力してください。", "未登録文字列", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Canceling keeps focus in the box. SelectAll selects the whole entry so the
                    ' next keystroke replaces it.
                    e.Cancel = True
                    Me.SelectAll()
                    OnNotInList(e)
                End If
            End If


        End If
        ' For DateOnly the base OnValidating is not called, so the Validating event is not raised
        ' for that format.
        Select Case Me.CheckFormat
            Case ListCheckMethod.DateOnly
                ' A 7-digit era date is converted to 8 digits before the existence check. For
                ' example, 4160101 becomes 20040101, which is valid. Text of other lengths is
                ' checked as typed, and empty text passes.
                m_stringInputValue = Convert7CodeTo8Code(MyBase.Text)
                If CheckExistDate() = False Then
                    SSMessageBox.Show("存在しない日付です。", "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Cancel = True
                    Me.SelectAll()
                    Exit Sub
                End If
            Case Else
                MyBase.OnValidating(e)
        End Select
    End Sub
    Protected Overloads Overrides Sub OnValidated(ByVal e As System.EventArgs)
        Try
            ' InputValue takes the raw text here, before any formatting below.
            m_stringInputValue = MyBase.Text
            Select Case Me.CheckFormat
                Case ListCheckMethod.None
                Case ListCheckMethod.Number
                    ' Text that fails these checks leaves the whole method here. In that case it
                    ' is not formatted, m_useEnter stays as it was, and the base Validated event
                    ' is not raised. For example, an already formatted 1,234.50 exits at the
                    ' Number check because of its comma.
                    If System.Text.RegularExpressions.Regex.IsMatch(Me.Text, "[^0-9.]") Then
                        Exit Sub
                    End If
                Case ListCheckMethod.Alpha
                    If System.Text.RegularExpressions.Regex.IsMatch(Me.Text, "[^a-zA-Z]") Then
                        Exit Sub
                    End If
                Case ListCheckMethod.DateOnly
                    ' At least one digit (or a character of m_stringWarekiShort), then a digit and
                    ' any character, must appear somewhere in the text. For example, 4160101
                    ' passes, while empty or one-digit text exits.
                    If System.Text.RegularExpressions.Regex.IsMatch(Me.Text, "[0-9" + Me.m_stringWarekiShort + "]{1}[0-9].") = False Then
                        Exit Sub
                    End If
                Case ListCheckMethod.Zenkaku
                Case ListCheckMethod.Currency
                    ' Only all-digit text is reformatted, so text that already holds commas is
                    ' left as it is.
                    If System.Text.RegularExpressions.Regex.IsMatch(Me.Text, "[^0-9]") Then
                        Exit Sub
                    End If
            End Select

            Dim stringData As String = Me.Text
            Select Case Me.CheckFormat
                Case ListCheckMethod.None
                Case ListCheckMethod.Number
                    ' With an empty NumberFormat, number text is left as typed.
                    If NumberFormat <> String.Empty Then
                        Me.FormatTextBox()
                    End If
                Case ListCheckMethod.Alpha
                    Me.Text = System.Text.RegularExpressions.Regex.Replace(Me.Text, "[^a-zA-Z]", "")
                Case ListCheckMethod.DateOnly
                    If 0 < Me.Text.Length Then
                        Me.FormatTextBox()
                    End If

                Case ListCheckMethod.Zenkaku
                Case ListCheckMethod.Currency
                    If 0 < Me.Text.Length Then
                        Me.FormatTextBox()
                    End If
            End Select
            ' Arms OnEnter to strip the formatting applied above.
            m_useEnter = True
        Catch ex As Exception
            Throw ex
        End Try
        MyBase.OnValidated(e)
    End Sub

    Protected Overloads Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' The length check runs on the text before the key is added. So with Shift_JIS and
        ' MaxLength 4, the text あa (3 bytes) still accepts い; the result is 5 bytes, and
        ' OnTextChanged then removes い.
        If e.KeyChar <> ControlChars.Back Then
            If m_listcounttypeCode = ListCountType.Shift_JIS Then
                Dim l As Long = System.Text.Encoding.GetEncoding("shift-jis").GetByteCount(Me.Text)
                ' At the limit, keys are only refused while nothing is selected, because a
                ' selection would be replaced and free space.
                If 0 < Me.MaxLength AndAlso Me.MaxLength <= l AndAlso Me.SelectionLength = 0 Then
                    e.Handled = True
                    Exit Sub
                End If
            ElseIf m_listcounttypeCode = ListCountType.UniCode Then
                Dim l As Long = System.Text.Encoding.GetEncoding("unicode").GetByteCount(Me.Text)
                If 0 < Me.MaxLength AndAlso Me.MaxLength <= l AndAlso Me.SelectionLength = 0 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        End If


        ' Backspace bypasses both the length check and the format filters; other control keys
        ' except Enter bypass the format filters.
        If e.KeyChar = ControlChars.Back OrElse (Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Cr) Then
            ' These keys reach the base unfiltered; Enter is still filtered below.
            MyBase.OnKeyPress(e)
            Exit Sub
        End If
        Select Case Me.CheckFormat
            Case ListCheckMethod.None
            Case ListCheckMethod.Number
                If m_useFloat Then
                    ' The key must be a digit or a point, and the current text with the key
                    ' appended must hold at most one point. For example, 12. plus . is refused and
                    ' 1.5 plus 3 is accepted. The check always appends at the end, whatever the
                    ' caret position.
                    If System.Text.RegularExpressions.Regex.IsMatch(CStr(e.KeyChar), "^[0-9.]") Then
                        If System.Text.RegularExpressions.Regex.IsMatch(Me.Text & e.KeyChar, "^[0-9]*[.]?[0-9]*$") Then
                            MyBase.OnKeyPress(e)
                        Else
                            e.Handled = True
                        End If
                    Else
                        e.Handled = True
                    End If
                Else
                    ' Without UseFloatNumber only digits pass, so a decimal point can only appear
                    ' through code or paste.
                    If System.Text.RegularExpressions.Regex.IsMatch(CStr(e.KeyChar), "^[0-9]") Then
                        MyBase.OnKeyPress(e)
                    Else
                        e.Handled = True
                    End If

                End If
            Case ListCheckMethod.Alpha
                If System.Text.RegularExpressions.Regex.IsMatch(CStr(e.KeyChar), "^[a-zA-Z]") Then
                    MyBase.OnKeyPress(e)
                Else
                    e.Handled = True
                End If
            Case ListCheckMethod.DateOnly
                ' Dates are typed as bare digits (7- or 8-digit codes); formatting into era text
                ' happens on validation.
                If System.Text.RegularExpressions.Regex.IsMatch(CStr(e.KeyChar), "^[0-9]") Then
                    MyBase.OnKeyPress(e)
                Else
                    e.Handled = True
                End If
            ' For None and Zenkaku no branch calls MyBase.OnKeyPress, so printable keys go into
            ' the text without the KeyPress event being raised.
            Case ListCheckMethod.Zenkaku
            Case ListCheckMethod.Currency
                If System.Text.RegularExpressions.Regex.IsMatch(CStr(e.KeyChar), "^[0-9]") Then
                    MyBase.OnKeyPress(e)
                Else
                    e.Handled = True
                End If
        End Select
        ' Enter is marked handled in every format, so it never reaches the text as a character.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)

        MyBase.OnVisibleChanged(e)
        ' The linked control follows this box's visibility in the same direction.
        If Not (Me.m_controlLinkControl Is Nothing) Then
            Me.m_controlLinkControl.Visible = Me.Visible
        End If
        If Not (Me.m_controlRevVisibleControl Is Nothing) Then
            If Me.Visible Then
                Me.m_controlRevVisibleControl.Visible = False
            Else
                Me.m_controlRevVisibleControl.Visible = True
                ' Text and colors are copied only when the reverse control becomes visible, so it
                ' shows what this box last held.
                If Me.m_useTextLinkControl Then
                    Me.m_controlRevVisibleControl.Text = Me.Text
                    Me.m_controlRevVisibleControl.ForeColor = Me.ForeColor
                    Me.m_controlRevVisibleControl.BackColor = Me.BackColor
                End If
            End If
        End If

    End Sub
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        If Me.m_useEnabledToVisibled Then
            ' Setting Visible here raises OnVisibleChanged, so the linked and reverse controls
            ' follow as well.
            Me.Visible = Me.Enabled
        End If
    End Sub

    ''' <summary>
    ''' 指定文字列に該当する文字列を取得します。
    ''' </summary>
    ''' <param name="stringInput">文字列</param>
    ''' <returns>該当する文字列</returns>
    ''' <remarks></remarks>
    Protected Function FindString(ByVal stringInput As String) As String
        ' Returns Nothing without a DataSource. OnTextChanged then leaves the text as typed.
        If Me.m_datatableItemList Is Nothing Then
            Return Nothing
        End If
        Dim stringEscaped As New System.Text.StringBuilder
        For Each ch As Char In stringInput
            Select Case ch
                ' Brackets make [, ], * and % literal in the LIKE pattern, and a single quote is
                ' doubled to stay inside the string literal. For example, 50% becomes 50[%] before
                ' the trailing % wildcard is added.
                Case "["c, "]"c, "*"c, "%"c
                    stringEscaped.Append("[").Append(ch).Append("]")
                Case "'"c
                    stringEscaped.Append("''")
                Case Else
                    stringEscaped.Append(ch)
            End Select
        Next
        ' The filter is a prefix match: DisplayMember like 'typed%'.
        Dim drdata() As DataRow = Me.m_datatableItemList.Select(Me.m_stringDisplayColumnName & " like '" & stringEscaped.ToString() & "%'")
        If 0 < drdata.Length Then
            ' Only the first row of the result is used, even when several rows share the prefix.
            Return drdata(0).Item(Me.m_stringDisplayColumnName).ToString
        Else
            Return Nothing
        End If
    End Function
    Protected Function FindStringExact(ByVal stringInput As String) As Boolean
        If Me.m_datatableItemList Is Nothing Then
            Return False
        End If
        ' Single quotes are doubled so the text stays one string literal. The comparison follows
        ' the DataTable's CaseSensitive setting.
        Dim drdata() As DataRow = Me.m_datatableItemList.Select(Me.m_stringDisplayColumnName & " = '" & stringInput.Replace("'", "''") & "'")
        If 0 < drdata.Length Then
            ' This method also changes state: a match selects the row and a miss clears it.
            ' Calling it also updates SelectedValue and SelectedItem.
            Me.m_datarowSelected = drdata(0)
            Return True
        Else
            Me.m_datarowSelected = Nothing
            Return False
        End If
    End Function
    ''' <summary>
    ''' テキストボックスのフォーマットを行い。
    ''' </summary>
    ''' <remarks></remarks>
    Public Function FormatTextBox() As Boolean
        Dim ret As Boolean = False
        Dim beforeMaxLength As Integer
        beforeMaxLength = MyBase.MaxLength
        ' MaxLength is raised while formatting because assigning the longer formatted text
        ' re-enters OnTextChanged. Its byte-trimming loop compares against MaxLength and would
        ' otherwise cut separators or era text. Every path restores the old value, including the
        ' early return and the Finally block.
        MyBase.MaxLength = 25565
        ' InputValue is captured from the unformatted text, with 7-digit dates converted to 8
        ' digits, before Text is changed below.
        m_stringInputValue = Convert7CodeTo8Code(MyBase.Text)
        ' Arms OnEnter even if formatting below fails, so the next Enter still tries to unformat.
        m_useEnter = True
        If Me.Text.Length = 0 Then
            MyBase.MaxLength = beforeMaxLength
            Return ret
        End If
        Try
            Select Case Me.CheckFormat
                Case ListCheckMethod.None
                Case ListCheckMethod.Number
                    ' Non-numeric text returns False unchanged; the Finally block still restores
                    ' MaxLength.
                    If Not IsNumeric(Me.Text) Then
                        Return False
                    End If
                    ' For example, with NumberFormat #,##0.00, 1234.5 becomes 1,234.50.
                    Me.Text = Format(CDbl(Me.Text), Me.NumberFormat)
                Case ListCheckMethod.DateOnly
                    ' The text length alone picks the decoder: 7 characters are read as era code
                    ' plus yymmdd, and 8 as yyyymmdd. Other lengths return False and leave the
                    ' text as typed.
                    Select Case Me.Text.Length
                        Case 7
                            Me.Text = Me.FormatDate7Code()
                            ret = True
                        Case 8
                            Me.Text = Me.FormatDate8Code()
                            ret = True
                        Case Else
                            Return False
                    End Select
                Case ListCheckMethod.Zenkaku
                Case ListCheckMethod.Alpha
                Case ListCheckMethod.Currency
                    ' For example, 1234567 becomes 1,234,567. Text that CLng cannot convert raises
                    ' an exception, which is rethrown after MaxLength is restored.
                    Me.Text = Format(CLng(Me.Text), "#,###")
            End Select
            ' True is also returned for formats that change nothing, such as None, Alpha and
            ' Zenkaku.
            ret = True
        Catch ex As Exception
            ret = False
            Throw ex
        Finally
            MyBase.MaxLength = beforeMaxLength
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' フリガナを取得します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 現在無効です
    ''' </remarks>
    Public Function GetFurigana() As String
        ' Always returns an empty string, whatever Furigana holds.
        Return ""
    End Function
    ''' <summary>
    ''' 7桁の日付フォーマット
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function FormatDate7Code() As String
        Dim ret As String = ""
        Try
            Select Case Me.m_listdateformat
                Case ListDateFormat.None
                    Return MyBase.Text
                Case ListDateFormat.Long
                    Dim w As String = ""
                    ' A ja-JP culture with JapaneseCalendar makes era names (gg) and era-relative
                    ' years (yy) parse and print.
                    Dim culture As New System.Globalization.CultureInfo("ja-JP", True)
                    culture.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar
                    Dim realtimeformat As System.Globalization.DateTimeFormatInfo = culture.DateTimeFormat

                    ' The first digit is the era number as JapaneseCalendar numbers eras, the next
                    ' two digits are the year in that era, then month and day. For example,
                    ' 4160101 is era 4, year 16, January 1.
                    Dim w_eracode As Integer = Integer.Parse(MyBase.Text.Substring(0, 1))
                    w = realtimeformat.GetEraName(w_eracode)
                    w = w & MyBase.Text.Substring(1, 2) & "年"

                    Dim w_month As Integer = Integer.Parse(MyBase.Text.Substring(3, 2))
                    Dim w_day As Integer = Integer.Parse(MyBase.Text.Substring(5, 2))
                    w = w & w_month.ToString & "月"
                    w = w & w_day.ToString & "日"
                    ' Parsing the assembled text, for example 平成16年1月1日, checks that the date
                    ' exists in that era. Any failure lands in the Catch and returns the text
                    ' unchanged.
                    Dim w_datetime As Date = Date.Parse(w, culture)
                    w = w_datetime.ToString("ggyy年MM月dd日", culture)
                    ' The first year of an era is shown as 元年 rather than 01年; both decoders and
                    ' Convert7CodeTo8Code undo this swap before parsing.
                    ret = w.Replace("01年", "元年")
            End Select

            Return ret
        Catch
            Return MyBase.Text
        End Try
    End Function
    ''' <summary>
    ''' 8桁日付フォーマット
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function FormatDate8Code() As String
        Dim ret As String = ""
        Try
            ' Any non-digit character or short text throws here, and the Catch returns the text
            ' unchanged.
            Dim byear As Integer = Integer.Parse(MyBase.Text.Substring(0, 4))
            Dim bmonth As Integer = Integer.Parse(MyBase.Text.Substring(4, 2))
            Dim bday As Integer = Integer.Parse(MyBase.Text.Substring(6, 2))

            ' Building the DateTime rejects impossible dates. For example, 20040230 throws and the
            ' text is returned as typed.
            Dim w_datetime As New DateTime(byear, bmonth, bday)
            Select Case Me.m_listdateformat
                Case ListDateFormat.None
                    Return MyBase.Text
                Case ListDateFormat.Long
                    Dim w As String = ""
                    Dim culture As New System.Globalization.CultureInfo("ja-JP", True)
                    culture.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar
                    w_datetime = New DateTime(byear, bmonth, bday)
                    ' For example, 20040101 becomes 平成16年01月01日.
                    w = w_datetime.ToString("ggyy年MM月dd日", culture)
                    ret = w.Replace("01年", "元年")
            End Select
            Return ret
        Catch
            Return MyBase.Text
        End Try

    End Function
    ''' <summary>
    ''' 8桁日付フォーマットの解除
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function DeFormatDate8Code() As String
        Dim ret As String = ""
        Try
            Dim w As String = ""

            Select Case Me.m_listdateformat
                Case ListDateFormat.None
                    Return MyBase.Text
                Case ListDateFormat.Long
                    Dim culture As New System.Globalization.CultureInfo("ja-JP", True)
                    culture.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar
                    w = MyBase.Text
                    ' Undoes the 元年 display and turns any padding spaces into zeros so the exact
                    ' pattern can match.
                    w = w.Replace("元年", "01年")
                    w = w.Replace(" ", "0")
                    Dim w_datetime As DateTime
                    Try
                        ' Text not in the exact era pattern, such as raw digits entered before
                        ' formatting, is returned unchanged.
                        w_datetime = DateTime.ParseExact(w, "ggyy年MM月dd日", culture)
                    Catch
                        Return MyBase.Text
                    End Try
                    ' For example, 平成16年01月01日 becomes 20040101. Month and day are zero-padded to
                    ' two digits.
                    ret = w_datetime.Year.ToString & w_datetime.Month.ToString("D2") & w_datetime.Day.ToString("D2")
                    Return ret
            End Select

            Return ret
        Catch
            Return MyBase.Text
        End Try

    End Function
    ''' <summary>
    ''' 7桁日付フォーマットの解除
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function DeFormatDate7Code() As String
        Dim ret As String = ""
        Try
            Dim w As String = ""
            Dim culture As System.Globalization.CultureInfo
            Dim realtimeformat As System.Globalization.DateTimeFormatInfo
            Dim w_datetime As DateTime
            Select Case Me.m_listdateformat
                Case ListDateFormat.None
                    Return MyBase.Text
                Case ListDateFormat.Long
                    culture = New System.Globalization.CultureInfo("ja-JP", True)
                    culture.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar
                    realtimeformat = culture.DateTimeFormat
                    w = MyBase.Text
                    ' The year digits are taken from this adjusted copy, so 元年 yields 01 rather
                    ' than the kanji.
                    w = w.Replace("元年", "01年")
                    w = w.Replace(" ", "0")
                    Try
                        w_datetime = DateTime.ParseExact(w, "ggyy年MM月dd日", culture)
                    Catch
                        Return MyBase.Text
                    End Try
                    ' The first two characters are the era name, which GetEra turns back into its
                    ' number. They are followed by the two year digits and the padded month and
                    ' day. For example, 平成16年01月01日 becomes 4160101.
                    ret = realtimeformat.GetEra(MyBase.Text.Substring(0, 2)) & w.Substring(2, 2) & w_datetime.Month.ToString("D2") & w_datetime.Day.ToString("D2")
                    Return ret
            End Select

            Return ret
        Catch
            Return MyBase.Text
        End Try

    End Function

    ''' <summary>
    ''' 日付が存在するかを確認する。
    ''' </summary>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Protected Function CheckExistDate() As Boolean
        Try
            ' An empty entry is treated as valid, so DateOnly boxes may be left blank.
            If m_stringInputValue.Length = 0 Then
                Return True
            End If
            Dim byear As Integer
            Dim bmonth As Integer
            Dim bday As Integer
            ' Only the 8-digit yyyymmdd form is checked. Any other length, including a 7-digit
            ' code that failed conversion, counts as not a date.
            If m_stringInputValue.Length = 8 Then
                byear = Integer.Parse(m_stringInputValue.Substring(0, 4))
                bmonth = Integer.Parse(m_stringInputValue.Substring(4, 2))
                bday = Integer.Parse(m_stringInputValue.Substring(6, 2))
                ' The DateTime constructor throws for impossible dates such as 20040230. The Catch
                ' turns that into False.
                Dim w_date As New DateTime(byear, bmonth, bday)
                If w_date.Year <> byear OrElse w_date.Month <> bmonth OrElse w_date.Day <> bday Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If


        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 7桁和暦の日付を8桁西暦に変更する
    ''' </summary>
    ''' <param name="string7Code">七桁日付</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function Convert7CodeTo8Code(ByVal string7Code As String) As String
        Try
            Dim ret As String = ""
            ' Only 7-character input is converted; anything else, including 8-digit dates and
            ' empty text, is returned as given.
            If string7Code.Length <> 7 Then
                Return string7Code
            End If
            Dim w As String = ""
            Dim culture As New System.Globalization.CultureInfo("ja-JP", True)
            culture.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar
            Dim realtimeformat As System.Globalization.DateTimeFormatInfo = culture.DateTimeFormat

            ' The digits are read from MyBase.Text, while only the argument's length is checked.
            ' Every caller in this class passes MyBase.Text.
            Dim w_eracode As Integer = Integer.Parse(MyBase.Text.Substring(0, 1))
            w = realtimeformat.GetEraName(w_eracode)
            w = w & MyBase.Text.Substring(1, 2) & "年"
            w = w.Replace("01年", "元年")
            Dim w_month As Integer = Integer.Parse(MyBase.Text.Substring(3, 2))
            Dim w_day As Integer = Integer.Parse(MyBase.Text.Substring(5, 2))
            ' Single-digit months and days are padded with a space, which is later replaced by 0.
            ' For example, 4160101 is built as 平成16年 1月 1日 and then becomes 平成16年01月01日.
            If 9 < w_month Then
                w = w & w_month.ToString & "月"
            Else
                w = w & " " & w_month.ToString & "月"
            End If
            If 9 < w_day Then
                w = w & w_day.ToString & "日"
            Else
                w = w & " " & w_day.ToString & "日"
            End If
            ret = w
            ret = ret.Replace("元年", "01年")
            ret = ret.Replace(" ", "0")
            Dim w_datetime As DateTime
            w_datetime = DateTime.ParseExact(ret, "ggyy年MM月dd日", culture)
            ' The parsed date is written as a four-digit year with two-digit month and day. For
            ' example, 平成16年01月01日 becomes 20040101.
            ret = w_datetime.Year.ToString & w_datetime.Month.ToString("D2") & w_datetime.Day.ToString("D2")
            Return ret
        Catch
            ' Any parse failure, such as a non-digit, an unknown era or an impossible date,
            ' returns the input unchanged. CheckExistDate then rejects it, because its length is
            ' 7.
            Return string7Code
        End Try
    End Function
End Class
