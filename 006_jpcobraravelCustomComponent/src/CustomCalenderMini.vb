' Draws one month as a mini calendar on a grid of 42 day labels under 7 weekday header labels,
' lets the user page by month or year, and reports a chosen day through the DaySelected event. The
' constructor puts the designer-made labels into two ArrayLists in grid order and wires each day
' label's Click. OnLoad fills in a default date and draws the first month. DispCalender is the one
' drawing routine: each navigation handler moves m_datetimeCurrentDate and then calls it, and it
' calls setWeekDay for the header row. Property setters only store values, so changes made after
' load appear on the next DispCalender call.
Imports System.ComponentModel

''' <summary>
''' ミニカレンダーコントロール
''' 2009/12/15 DateTime初期化処理修正
''' </summary>
Partial Public Class CustomCalenderMini
    Inherits System.Windows.Forms.UserControl

#Region "コントロールプロパティ"

    ''' <summary>
    ''' Header labels in column order, index 0 leftmost; setWeekDay fills them by walking this list
    ''' from the start.
    ''' </summary>
    Protected m_arrayListWeekDay As ArrayList
    ''' <summary>
    ''' Day cells in row-major order, 6 rows of 7, so a cell's index is row * 7 + column;
    ''' DispCalender places days by counting enumerator steps through this list.
    ''' </summary>
    Protected m_arrayListDay As ArrayList

    ''' <summary>
    ''' Rebuilt by each DispCalender call for the year and month on display, then indexed with a
    ''' Sunday-based offset of the month's first day.
    ''' </summary>
    Protected m_calendarInfoWork As CalenderInfo

    ''' <summary>
    ''' Replaced on each selection, whether from the Today button or a day click.
    ''' </summary>
    Protected m_calenderInfoSelectedDay As CalenderInfo
    ''' <summary>
    ''' Holds both the month on display and the selected date. Paging changes it too, so after
    ''' navigation it no longer equals the last clicked day. Date.MinValue means not yet set (see
    ''' init).
    ''' </summary>
    Protected m_datetimeCurrentDate As Date
    Protected m_stringTodayFormat As String
    Protected m_stringTitleMonthFormat As String
    ''' <summary>
    ''' The default field value 0 is ListCheckWeekDay.Sunday.
    ''' </summary>
    Protected m_listcheckweekdayStart As ListCheckWeekDay
    ''' <summary>
    ''' Read by WndProc on every message, not only when the property is set.
    ''' </summary>
    Protected m_canViewToday As Boolean
    Protected m_isSelected As Boolean

    Protected m_colorHolydayFore As Color
    Protected m_colorHolydayBackGround As Color
    Protected m_colorSundayFore As Color
    Protected m_colorSundayBackGround As Color
    ''' <summary>
    ''' When False, Sunday cells keep the cleared Window background and default fore color.
    ''' </summary>
    Protected m_useSundayIsHolyday As Boolean
    Protected m_colorSaturdayFore As Color
    Protected m_colorSaturdayBackGround As Color
    Protected m_useSaturdayIsHolyday As Boolean
    Protected m_listweeklanguage As ListWeekLanguage

#End Region

#Region "イベントプロパティ"

    ''' <summary>
    ''' イベント
    ''' </summary>
    Public Event DaySelected As EventHandler

#End Region

#Region "デフォルトコンストラクタ"

    ''' <summary>
    ''' Labels must be added in exactly this order because DispCalender finds a cell by counting
    ''' MoveNext calls, not by name.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_arrayListWeekDay = New ArrayList
        m_arrayListDay = New ArrayList

        m_arrayListWeekDay.Add(Me.CustomLabel_WDay0)
        m_arrayListWeekDay.Add(Me.CustomLabel_WDay1)
        m_arrayListWeekDay.Add(Me.CustomLabel_WDay2)
        m_arrayListWeekDay.Add(Me.CustomLabel_WDay3)
        m_arrayListWeekDay.Add(Me.CustomLabel_WDay4)
        m_arrayListWeekDay.Add(Me.CustomLabel_WDay5)
        m_arrayListWeekDay.Add(Me.CustomLabel_WDay6)

        m_arrayListDay.Add(Me.CustomLabel_Day00)
        m_arrayListDay.Add(Me.CustomLabel_Day01)
        m_arrayListDay.Add(Me.CustomLabel_Day02)
        m_arrayListDay.Add(Me.CustomLabel_Day03)
        m_arrayListDay.Add(Me.CustomLabel_Day04)
        m_arrayListDay.Add(Me.CustomLabel_Day05)
        m_arrayListDay.Add(Me.CustomLabel_Day06)
        m_arrayListDay.Add(Me.CustomLabel_Day10)
        m_arrayListDay.Add(Me.CustomLabel_Day11)
        m_arrayListDay.Add(Me.CustomLabel_Day12)
        m_arrayListDay.Add(Me.CustomLabel_Day13)
        m_arrayListDay.Add(Me.CustomLabel_Day14)
        m_arrayListDay.Add(Me.CustomLabel_Day15)
        m_arrayListDay.Add(Me.CustomLabel_Day16)
        m_arrayListDay.Add(Me.CustomLabel_Day20)
        m_arrayListDay.Add(Me.CustomLabel_Day21)
        m_arrayListDay.Add(Me.CustomLabel_Day22)
        m_arrayListDay.Add(Me.CustomLabel_Day23)
        m_arrayListDay.Add(Me.CustomLabel_Day24)
        m_arrayListDay.Add(Me.CustomLabel_Day25)
        m_arrayListDay.Add(Me.CustomLabel_Day26)
        m_arrayListDay.Add(Me.CustomLabel_Day30)
        m_arrayListDay.Add(Me.CustomLabel_Day31)
        m_arrayListDay.Add(Me.CustomLabel_Day32)
        m_arrayListDay.Add(Me.CustomLabel_Day33)
        m_arrayListDay.Add(Me.CustomLabel_Day34)
        m_arrayListDay.Add(Me.CustomLabel_Day35)
        m_arrayListDay.Add(Me.CustomLabel_Day36)
        m_arrayListDay.Add(Me.CustomLabel_Day40)
        m_arrayListDay.Add(Me.CustomLabel_Day41)
        m_arrayListDay.Add(Me.CustomLabel_Day42)
        m_arrayListDay.Add(Me.CustomLabel_Day43)
        m_arrayListDay.Add(Me.CustomLabel_Day44)
        m_arrayListDay.Add(Me.CustomLabel_Day45)
        m_arrayListDay.Add(Me.CustomLabel_Day46)
        m_arrayListDay.Add(Me.CustomLabel_Day50)
        m_arrayListDay.Add(Me.CustomLabel_Day51)
        m_arrayListDay.Add(Me.CustomLabel_Day52)
        m_arrayListDay.Add(Me.CustomLabel_Day53)
        m_arrayListDay.Add(Me.CustomLabel_Day54)
        m_arrayListDay.Add(Me.CustomLabel_Day55)
        m_arrayListDay.Add(Me.CustomLabel_Day56)


        ' Every day cell gets the handler, including cells that stay blank; CustomLabel_Click
        ' ignores those by their empty text.
        Dim enu As IEnumerator = m_arrayListDay.GetEnumerator()
        enu.Reset()
        While enu.MoveNext()
            Dim cu As CustomLabel = CType(enu.Current, CustomLabel)
            AddHandler cu.Click, AddressOf CustomLabel_Click
        End While

        ' IsSelectDay stays False until the user picks a day or presses the Today button.
        m_isSelected = False

    End Sub


    <Description("日付が選択されたかどうか")> _
    Public Property IsSelectDay() As Boolean
        Get
            Return Me.m_isSelected
        End Get
        Set(ByVal Value As Boolean)
            Me.m_isSelected = Value
        End Set
    End Property

    <Description("表示する曜日に使用する言語を決めます")> _
    Public Property WeekDayUseLanguage() As ListWeekLanguage
        Get
            Return Me.m_listweeklanguage
        End Get
        Set(ByVal Value As ListWeekLanguage)
            Me.m_listweeklanguage = Value
        End Set
    End Property
    <Description("祝祭日の文字カラーを決めます")> _
    Public Property HolydayForeColor() As Color
        Get
            Return Me.m_colorHolydayFore
        End Get
        Set(ByVal Value As Color)
            Me.m_colorHolydayFore = Value
        End Set
    End Property

    <Description("祝祭日の背景色を決めます")> _
    Public Property HolydayBackGroundColor() As Color
        Get
            Return Me.m_colorHolydayBackGround
        End Get
        Set(ByVal Value As Color)
            Me.m_colorHolydayBackGround = Value
        End Set
    End Property

    <Description("日曜日の文字カラーを決めます")> _
    Public Property SundayForeColor() As Color
        Get
            Return Me.m_colorSundayFore
        End Get
        Set(ByVal Value As Color)
            Me.m_colorSundayFore = Value
        End Set
    End Property

    <Description("日曜日の背景色を決めます")> _
    Public Property SundayBackGroundColor() As Color
        Get
            Return Me.m_colorSundayBackGround
        End Get
        Set(ByVal Value As Color)
            Me.m_colorSundayBackGround = Value
        End Set
    End Property

    <Description("日曜日を休日にするかを決めます")> _
    Public Property SundayIsHolyday() As Boolean
        Get
            Return Me.m_useSundayIsHolyday
        End Get
        Set(ByVal Value As Boolean)
            Me.m_useSundayIsHolyday = Value
        End Set
    End Property

    <Description("土曜日を休日にするかを決めます")> _
    Public Property SaturdayIsHolyday() As Boolean
        Get
            Return Me.m_useSaturdayIsHolyday
        End Get
        Set(ByVal Value As Boolean)
            Me.m_useSaturdayIsHolyday = Value
        End Set
    End Property

    <Description("土曜日の文字カラーを決めます")> _
    Public Property SaturdayForeColor() As Color
        Get
            Return Me.m_colorSaturdayFore
        End Get
        Set(ByVal Value As Color)
            Me.m_colorSaturdayFore = Value
        End Set
    End Property

    <Description("土曜日の背景色を決めます")> _
    Public Property SaturdayBackGroundColor() As Color
        Get
            Return Me.m_colorSaturdayBackGround
        End Get
        Set(ByVal Value As Color)
            Me.m_colorSaturdayBackGround = Value
        End Set
    End Property


    <Description("週の開始曜日を決めます")> _
    Public Property StartWeekDay() As ListCheckWeekDay
        Get
            Return Me.m_listcheckweekdayStart
        End Get
        Set(ByVal Value As ListCheckWeekDay)
            Me.m_listcheckweekdayStart = Value
        End Set
    End Property

    <Description("本日を表記するか決めます")> _
    Public Property ViewToday() As Boolean
        Get
            Return Me.m_canViewToday
        End Get
        Set(ByVal Value As Boolean)
            Me.m_canViewToday = Value
        End Set
    End Property

    <Description("タイトルに表示されている日付のフォーマットを決めます")> _
    Public Property FormatTitleMonth() As String
        Get
            Return Me.m_stringTitleMonthFormat
        End Get
        Set(ByVal Value As String)
            Me.m_stringTitleMonthFormat = Value
        End Set
    End Property

    <Description("本日のフォーマットを決めます")> _
    Public Property FormatToday() As String
        Get
            Return Me.m_stringTodayFormat
        End Get
        Set(ByVal Value As String)
            Me.m_stringTodayFormat = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter does not redraw; call DispCalender afterwards when the control is already loaded.
    ''' </summary>
    <Description("選択されている日付を返す")> _
    Public Property SelectDate() As Date
        Get
            Return Me.m_datetimeCurrentDate
        End Get
        Set(ByVal Value As Date)
            Me.m_datetimeCurrentDate = Value
        End Set
    End Property

#End Region

#Region "コントロールコアメソッド"

    ''' <summary>
    ''' init must run before DispCalender so drawing never uses Date.MinValue. The base OnLoad runs
    ''' last, so Load handlers see a drawn calendar.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            Call init()
            Call DispCalender()

            MyBase.OnLoad(e)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs after each message the base class handles, so a ViewToday change takes effect on the
    ''' next message without an explicit redraw. With the today line shown, the buttons move down 18
    ''' pixels and the height grows from 180 to 198 to make room for it.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Try
            MyBase.WndProc(m)
            If m_canViewToday Then
                Me.customLabel_Today.Visible = True

                Me.CustomButton_NextYear.Location = New Point(156, 172)
                Me.CustomButton_NextMonth.Location = New Point(126, 172)
                Me.CustomButton_Today.Location = New Point(64, 172)
                Me.CustomButton_PrevMonth.Location = New Point(34, 172)
                Me.CustomButton_PrevYear.Location = New Point(4, 172)

                MyBase.Size = New Size(188, 198)
            Else
                Me.customLabel_Today.Visible = False

                Me.CustomButton_NextYear.Location = New Point(156, 154)
                Me.CustomButton_NextMonth.Location = New Point(126, 154)
                Me.CustomButton_Today.Location = New Point(64, 154)
                Me.CustomButton_PrevMonth.Location = New Point(34, 154)
                Me.CustomButton_PrevYear.Location = New Point(4, 154)

                MyBase.Size = New Size(188, 180)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "コントロールイベントメソッド"

    Private Sub init()
        ' An unset Date field equals Date.MinValue, so a date assigned through SelectDate before
        ' load is kept and only an unset one becomes today.
        If Me.m_datetimeCurrentDate = Date.MinValue Then
            Me.m_datetimeCurrentDate = Date.Today
        End If
    End Sub

    ''' <summary>
    ''' Returns True on success; any failure is rethrown instead of returning False.
    ''' </summary>
    Public Function DispCalender() As Boolean
        Dim cale As Date
        Dim daynum As Integer
        Dim wd As Integer
        Dim dic As Globalization.CultureInfo
        Try
            dic = New Globalization.CultureInfo("ja-JP", True)


            Me.m_calendarInfoWork = New CalenderInfo(Me.m_datetimeCurrentDate.Year, Me.m_datetimeCurrentDate.Month)
            Dim enu As IEnumerator = m_arrayListDay.GetEnumerator()

            '日表示を空に
            enu.Reset()
            ' All 42 cells are cleared first so numbers and weekend colors from the previous month
            ' don't stay in cells outside the new month's range.
            While enu.MoveNext()
                Dim c As CustomLabel = CType(enu.Current, CustomLabel)
                c.Text = ""
                c.ResetForeColor()
                c.BackColor = SystemColors.Window
            End While
            '月の最後の日時
            daynum = Date.DaysInMonth(Me.m_datetimeCurrentDate.Year, Me.m_datetimeCurrentDate.Month)
            '月の最初の曜日
            cale = New Date(Me.m_datetimeCurrentDate.Year, Me.m_datetimeCurrentDate.Month, 1)
            ' Sunday-based column of the 1st: Sunday is 0 and Saturday is 6.
            wd = CType(cale.DayOfWeek, Integer)

            '和暦用
            dic.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
            Me.CustomLabel_Title.Text = Me.m_datetimeCurrentDate.ToString(Me.m_stringTitleMonthFormat)

            enu.Reset()
            If Me.StartWeekDay = ListCheckWeekDay.Monday Then
                ' Converts to a Monday-based column: Sunday 0 becomes 6, Monday 1 becomes 0,
                ' Wednesday 3 becomes 2.
                wd = (wd + 6) Mod 7
            End If

            ' Runs wd + 1 times because a fresh enumerator sits before the first element;
            ' afterwards Current is the label at index wd. For wd = 2 there are three moves,
            ' ending on the third column.
            For cnt As Integer = 0 To wd
                enu.MoveNext()
            Next

            If Me.StartWeekDay = ListCheckWeekDay.Monday Then
                ' The label position is already fixed by the enumerator, so wd returns to the
                ' Sunday-based value and now serves only as the start index into
                ' m_calendarInfoWork. For a month starting on Sunday with a Monday start, day 1
                ' lands in cell 6 while items 0 to daynum - 1 are read.
                wd = CType(cale.DayOfWeek, Integer)
            End If

            ' One pass per day of the month. The highest cell reached is 6 + 30 = 36, so the
            ' 42-cell grid is never overrun.
            For cnt2 As Integer = wd To wd + daynum - 1
                Dim c As CustomLabel = CType(enu.Current, CustomLabel)
                c.Text = Me.m_calendarInfoWork.Item(cnt2).Day.ToString
                ' Only Saturday and Sunday get special colors, and only when their flag is on;
                ' other days keep the colors cleared above.
                Select Case Me.m_calendarInfoWork(cnt2).DayOfWeek
                    Case System.DayOfWeek.Saturday
                        If Me.SaturdayIsHolyday = True Then
                            c.ForeColor = Me.SaturdayForeColor
                            c.BackColor = Me.SaturdayBackGroundColor
                        End If
                    Case System.DayOfWeek.Sunday
                        If Me.SundayIsHolyday = True Then
                            c.ForeColor = Me.SundayForeColor
                            c.BackColor = Me.SundayBackGroundColor
                        End If
                End Select
                ' Advancing after filling puts the next day in the next cell, and the row-major
                ' order wraps it to the next row after column 6.
                enu.MoveNext()
            Next

            ' Uses the current clock, not the selected date, so the today line is the same
            ' whichever month is shown.
            Me.customLabel_Today.Text = "本日:" & DateTime.Now.ToString(Me.m_stringTodayFormat)

            ' Header colors follow the same weekend flags as the day cells.
            Call Me.setWeekDay()
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' カレンダー初期化処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CustomButton_Today_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Call init()
            ' Date.Now keeps the time of day, unlike a day click, which yields midnight.
            Me.m_calenderInfoSelectedDay = New CalenderInfo(Date.Now)
            Me.m_datetimeCurrentDate = Date.Now
            Call DispCalender()
            ' Set before the event is raised, so DaySelected handlers see IsSelectDay as True.
            Me.m_isSelected = True

            OnDaySelected()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    <Description("曜日ラベルを設定する")> _
    Private Sub setWeekDay()
        Try

            Dim en As IEnumerator = Me.m_arrayListWeekDay.GetEnumerator()
            en.Reset()
            ' If the start value is neither member, no header label is changed.
            Select Case m_listcheckweekdayStart
                Case ListCheckWeekDay.Sunday
                    ' The first MoveNext moves from before the list onto index 0, the leftmost
                    ' header.
                    en.MoveNext()
                    Dim c As CustomLabel = CType(en.Current, CustomLabel)
                    c.Text = "日"
                    If Me.SundayIsHolyday = True Then
                        c.ForeColor = Me.SundayForeColor
                        c.BackColor = Me.SundayBackGroundColor
                    End If

                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "月"

                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "火"
                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "水"
                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "木"

                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "金"

                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "土"
                    If Me.SaturdayIsHolyday = True Then
                        c.ForeColor = Me.SaturdayForeColor
                        c.BackColor = Me.SaturdayBackGroundColor
                    End If
                ' Puts Sunday in the last column, matching the (wd + 6) Mod 7 shift used for the
                ' day cells in DispCalender.
                Case ListCheckWeekDay.Monday
                    en.MoveNext()
                    Dim c As CustomLabel = CType(en.Current, CustomLabel)
                    c.Text = "月"

                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "火"
                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "水"
                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "木"

                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "金"

                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "土"
                    If Me.SaturdayIsHolyday = True Then
                        c.ForeColor = Me.SaturdayForeColor
                        c.BackColor = Me.SaturdayBackGroundColor
                    End If

                    en.MoveNext()
                    c = CType(en.Current, CustomLabel)
                    c.Text = "日"
                    If Me.SundayIsHolyday = True Then
                        c.ForeColor = Me.SundayForeColor
                        c.BackColor = Me.SundayBackGroundColor
                    End If

            End Select

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Handlers receive Me as sender and Nothing as the event arguments, so they must not
    ''' dereference e.
    ''' </summary>
    Protected Overridable Sub OnDaySelected()
        RaiseEvent DaySelected(Me, Nothing)
    End Sub

    Private Sub CustomButton_NextMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' AddMonths clamps the day to the target month's end, for example January 31 becomes
            ' February 28 or 29. Paging neither raises DaySelected nor changes IsSelectDay.
            Me.m_datetimeCurrentDate = Me.m_datetimeCurrentDate.AddMonths(1)
            Call Me.DispCalender()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub CustomButton_NextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' AddYears clamps as well: February 29 plus one year gives February 28.
            Me.m_datetimeCurrentDate = Me.m_datetimeCurrentDate.AddYears(1)
            Call Me.DispCalender()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub CustomButton_PrevMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' March 31 minus one month gives the last day of February.
            Me.m_datetimeCurrentDate = Me.m_datetimeCurrentDate.AddMonths(-1)
            Call Me.DispCalender()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub CustomButton_PrevYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Moves the displayed month back one year; the day of month is clamped the same way.
            Me.m_datetimeCurrentDate = Me.m_datetimeCurrentDate.AddYears(-1)
            Call Me.DispCalender()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub CustomLabel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Blank cells lie outside the displayed month and select nothing.
            If CType(sender, CustomLabel).Text = "" Then
                Exit Sub
            End If
            ' Builds year/month/day from the displayed month and the clicked cell's number;
            ' clicking 7 while March is shown gives the year followed by "/3/7".
            ' Convert.ToDateTime parses it with the current culture, and the result has a midnight
            ' time.
            Dim d As String = Me.m_datetimeCurrentDate.Year.ToString & "/" & Me.m_datetimeCurrentDate.Month.ToString & "/" & CType(sender, CustomLabel).Text
            Me.m_datetimeCurrentDate = System.Convert.ToDateTime(d)
            ' No redraw is needed because the chosen day lies in the month already shown.
            Me.m_calenderInfoSelectedDay = New CalenderInfo(Me.m_datetimeCurrentDate)
            Me.m_isSelected = True
            OnDaySelected()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "列挙型"
    ''' <summary>
    ''' 曜日開始に月曜日にするか日曜日にするか
    ''' </summary>
    <Description("週の開始曜日をを決めます。")> _
    Public Enum ListCheckWeekDay
        ''' <summary>
        ''' DispCalender and setWeekDay compare against this member to switch to the Monday-first
        ''' layout.
        ''' </summary>
        <Description("月曜日開始")> _
        Monday = 1
        ''' <summary>
        ''' The value 0 makes Sunday the start of the week for an unset field.
        ''' </summary>
        <Description("日曜日開始")> _
        Sunday = 0

    End Enum

    <Description("曜日表示に使用する言語の設定")> _
    Public Enum ListWeekLanguage
        ''' <summary>
        ''' The value 0 makes Japanese the value of an unset field.
        ''' </summary>
        <Description("日本語")> _
        Japanese = 0

        <Description("英語")> _
        English = 1
    End Enum

#End Region

End Class
