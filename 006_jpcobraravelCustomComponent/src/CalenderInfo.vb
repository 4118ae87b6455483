' Builds a six-week calendar grid for the month of a given date. The grid is 42 consecutive days
' starting on the Sunday on or before that month's first day, held in a work array and read or
' overwritten through the default integer indexer. The remembered current date is kept apart from
' the grid. The Inc/Dec functions return shifted values without changing it, and setting
' CurrentDate does not rebuild the grid.
Imports System.ComponentModel
''' -----------------------------------------------------------------------------
''' Project	 : CustomComponent
''' Class	 : CalenderInfo
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' 日付関連管理クラス | DateTime::VBの日付関連を管理・制御する | Object::Hashtableを継承 | Property::IndexerプロパティにHashtableのitem名を設定
''' </summary>
Public Class CalenderInfo
    Inherits Hashtable

#Region "  Fields  "
    Protected m_DateTimeCurrent As DateTime
    Protected m_DateTimeWork() As DateTime

#End Region

#Region "  Constructor  "

    ''' <summary>
    ''' 指定月の1日を現在日とし, その週の日曜日から6週分(42日)の日付を作業配列に持つ.
    ''' </summary>
    Public Sub New(ByVal year As Integer, ByVal month As Integer)
        ' Day 1 is used, so this overload always makes the first of the month the current date; an
        ' invalid year or month makes the DateTime constructor throw.
        Me.New(New DateTime(year, month, 1))
    End Sub

    ''' <summary>
    ''' 指定日を現在日とし, その月の1日の週の日曜日から6週分(42日)の日付を作業配列に持つ.
    ''' </summary>
    Public Sub New(ByVal dateCurrent As DateTime)
        m_DateTimeCurrent = dateCurrent
        Dim dateFirst As New DateTime(dateCurrent.Year, dateCurrent.Month, 1)
        ' DayOfWeek counts Sunday as 0, so subtracting it lands on the Sunday on or before the
        ' first: if the first is a Wednesday (3), the grid starts three days earlier; if it is a
        ' Sunday, the grid starts on the first itself.
        Dim dateStart As DateTime = dateFirst.AddDays(-CType(dateFirst.DayOfWeek, Integer))
        ' ReDim with 41 gives indices 0 to 41, 42 cells, enough for any month, since at most 6
        ' days precede the first and at most 31 days follow.
        ReDim m_DateTimeWork(41)
        For i As Integer = 0 To 41
            m_DateTimeWork(i) = dateStart.AddDays(i)
        Next
    End Sub

#End Region

#Region "  Property  "

    Default Public Property item(ByVal integerIndex As Integer) As DateTime
        Get
            ' Valid indices are 0 to 41; anything else throws IndexOutOfRangeException.
            Return m_DateTimeWork(integerIndex)
        End Get
        Set(ByVal Value As DateTime)
            m_DateTimeWork(integerIndex) = Value
        End Set
    End Property

    Public Property CurrentDate() As DateTime
        Get
            Return m_DateTimeCurrent
        End Get
        Set(ByVal Value As DateTime)
            m_DateTimeCurrent = Value
        End Set
    End Property

    Public ReadOnly Property CurrentDateOfWeek() As String
        Get
            ' Gives the enum member name, such as "Monday", not a localized day name.
            Return m_DateTimeCurrent.DayOfWeek.ToString
        End Get
    End Property

#End Region

#Region "  Method  "

    Public Function IncYear() As DateTime
        ' Each Inc/Dec function returns a new value and leaves m_DateTimeCurrent unchanged;
        ' AddMonths and AddYears clamp to the month end, so the 31st followed by a 30-day month
        ' gives the 30th.
        Return m_DateTimeCurrent.AddYears(1)
    End Function

    Public Function IncMonth() As DateTime
        Return m_DateTimeCurrent.AddMonths(1)
    End Function

    Public Function IncDay() As DateTime
        Return m_DateTimeCurrent.AddDays(1)
    End Function

    Public Function DecYear() As DateTime
        Return m_DateTimeCurrent.AddYears(-1)
    End Function

    Public Function DecMonth() As DateTime
        Return m_DateTimeCurrent.AddMonths(-1)
    End Function

    Public Function DecDay() As DateTime
        Return m_DateTimeCurrent.AddDays(-1)
    End Function

#End Region

End Class
