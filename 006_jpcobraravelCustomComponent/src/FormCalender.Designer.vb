Partial Public Class FormCalender
    Inherits System.Windows.Forms.Form

    Private customCalenderMini1 As CustomCalenderMini

    Private components As System.ComponentModel.Container = Nothing

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

	Private Sub InitializeComponent()
    Me.customCalenderMini1 = New jp.co.braravel.CustomComponent.CustomCalenderMini()
    Me.SuspendLayout()
    '
    'customCalenderMini1
    '
    Me.customCalenderMini1.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right)
    Me.customCalenderMini1.FormatTitleMonth = "yyyy年MM月"
    Me.customCalenderMini1.FormatToday = "yyyy年MM月dd日"
    Me.customCalenderMini1.HolydayBackGroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.customCalenderMini1.HolydayForeColor = System.Drawing.Color.Black
    Me.customCalenderMini1.IsSelectDay = False
    Me.customCalenderMini1.Location = New System.Drawing.Point(0, 0)
    Me.customCalenderMini1.Name = "customCalenderMini1"
    Me.customCalenderMini1.SaturdayBackGroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.customCalenderMini1.SaturdayForeColor = System.Drawing.Color.Blue
    Me.customCalenderMini1.SaturdayIsHolyday = True
    Me.customCalenderMini1.SelectDate = New Date(2004, 11, 10, 20, 8, 44, 766)
    Me.customCalenderMini1.Size = New System.Drawing.Size(188, 198)
    Me.customCalenderMini1.StartWeekDay = jp.co.braravel.CustomComponent.CustomCalenderMini.ListCheckWeekDay.Sunday
    Me.customCalenderMini1.SundayBackGroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.customCalenderMini1.SundayForeColor = System.Drawing.Color.Red
    Me.customCalenderMini1.SundayIsHolyday = True
    Me.customCalenderMini1.TabIndex = 0
    Me.customCalenderMini1.ViewToday = True
    Me.customCalenderMini1.WeekDayUseLanguage = jp.co.braravel.CustomComponent.CustomCalenderMini.ListWeekLanguage.Japanese
    AddHandler Me.customCalenderMini1.DaySelected, AddressOf Me.customCalenderMini1_DaySelected
    '
    'FormCalender
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
    Me.ClientSize = New System.Drawing.Size(188, 180)
    Me.Controls.Add(Me.customCalenderMini1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "FormCalender"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "FormCalendar"
    Me.ResumeLayout(False)

  End Sub
End Class
