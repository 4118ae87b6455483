' A popup form that hosts a mini calendar. Each time the form becomes visible, it pushes
' DateCurrentDate into the calendar, redraws it and resizes to fit. When the calendar's day
' handler runs, it stores the picked date, sets DateIsSelected, raises DaySelected and then hides
' the form. Losing activation hides it too. Callers set DateCurrentDate before showing the form
' and read it back in their DaySelected handler.
Imports System.Windows.Forms
Imports System.Drawing

Public Class FormCalender

#Region "Public Methods"
    Protected m_datetimeCurrentDate As DateTime
    Protected m_isSelected As Boolean

    Public Event DaySelected As EventHandler
    Protected Overridable Sub OnDaySelected()
        ' The event is raised with Nothing as its event data, not EventArgs.Empty.
        RaiseEvent DaySelected(Me, Nothing)
    End Sub

    Public Property DateIsSelected() As Boolean
        Get
            Return Me.m_isSelected
        End Get
        Set(ByVal Value As Boolean)
            Me.m_isSelected = Value
        End Set
    End Property

    Public Property DateCurrentDate() As DateTime
        Get
            Return Me.m_datetimeCurrentDate
        End Get
        Set(ByVal Value As DateTime)
            Me.m_datetimeCurrentDate = Value
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
        MyBase.OnDeactivate(e)
        Me.Hide()
    End Sub
    ''' <summary>
    ''' VisibleChanged fires on every show, so the current date is passed to the calendar each time.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Me.Visible Then Return
        Me.customCalenderMini1.SelectDate = Me.DateCurrentDate
        Me.customCalenderMini1.DispCalender()
        '再表示時にサイズを設定しないとImage領域が消えてしまう
        Me.Height = Me.customCalenderMini1.Height
        Me.Width = Me.customCalenderMini1.Width
    End Sub

	Private Sub customCalenderMini1_DaySelected(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DateIsSelected = True
		Me.DateCurrentDate = Me.customCalenderMini1.SelectDate
        Me.OnDaySelected()
		' OnDeactivate is called directly so the form hides through the same path as losing focus,
		' after listeners have already read the new date.
		Me.OnDeactivate(e)
	End Sub
End Class
