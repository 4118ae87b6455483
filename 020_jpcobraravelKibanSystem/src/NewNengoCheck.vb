' Detects whether the Japanese era in effect today is missing from a caller-supplied list of era
' names, and if so records details about that era. The constructor stores the list. CheckNewNengo
' formats today's date with a ja-JP culture using JapaneseCalendar, takes the leading non-numeric
' characters as the era name, and compares that name with each list entry. Only when nothing
' matches does it call SetNengoStartData, which fills in the start date, the one-letter initial
' and the era code exposed by the read-only properties. Nengo is updated on every check.
Option Strict On
Option Explicit On 

Imports System.Globalization

Public Class NewNengoCheck

    ''' <summary>
    ''' Held by reference; every element is cast to String during the check, so all entries must be
    ''' strings.
    ''' </summary>
    Private nengoArray As ArrayList                     '//元号配列
    Private integerYear As Integer = 0                  '//現在の西暦
    Private integerMonth As Integer = 0                 '//現在の月
    Private integerDay As Integer = 0                   '//現在の日
    Private startDate As DateTime                       '//新元号開始日
    Private stringInitialNengo As String = ""           '//新元号（頭文字１文字）
    Private integerNengoCode As Integer = 0             '//新元号コード
    Private stringNengo As String = ""                  '//新元号

    '//新元号開始日取得
    Public ReadOnly Property NewDate() As DateTime
        Get
            Return startDate
        End Get
    End Property
    '//新元号（頭文字１文字）取得
    Public ReadOnly Property InitialNengo() As String
        Get
            Return stringInitialNengo
        End Get
    End Property
    '//新元号のコード取得
    Public ReadOnly Property NengoCode() As Integer
        Get
            Return integerNengoCode
        End Get
    End Property
    '//新元号取得
    Public ReadOnly Property Nengo() As String
        Get
            Return stringNengo
        End Get
    End Property

    '//コンストラクタ
    Private Sub New()
    End Sub
    ''' <summary>
    ''' The parameterless constructor is private, so a list must always be supplied.
    ''' </summary>
    Public Sub New(ByVal nengoArray As ArrayList)
        Me.nengoArray = nengoArray
    End Sub

    '//新元号チェック
    Public Function CheckNewNengo() As Boolean

        Dim dtm As Date
        Dim blChk As Boolean = False
        Dim blNengoExist As Boolean = False

        Dim culture As CultureInfo = New CultureInfo("ja-JP", True)
        ' Replacing the Gregorian calendar makes the "gg" pattern emit the era name, and makes
        ' "yy" the year within that era.
        culture.DateTimeFormat.Calendar = New JapaneseCalendar()

        '//新元号チェック用
        Dim intYear As Integer = Now.Year
        Dim intMonth As Integer = Now.Month
        Dim intDay As Integer = Now.Day

        '// 現在の元号を求める
        Dim datNow As Date = New Date(intYear, intMonth, intDay)
        dtm = datNow
        Dim nowNengoStr As String = dtm.ToString("ggyy年M月d日", culture)
        stringNengo = ""
        ' Copies characters until the first digit, so for a result shaped like <era>05年4月1日 only
        ' <era> is kept.
        For I As Integer = 0 To nowNengoStr.Length - 1
            If IsNumeric(nowNengoStr.Substring(I, 1)) Then
                Exit For
            Else
                stringNengo = stringNengo & nowNengoStr.Substring(I, 1)
            End If
        Next

        For Each nengo As String In nengoArray
            ' An ordinal, exact comparison: any difference in characters counts as a new era.
            If nengo.Equals(stringNengo) Then
                blNengoExist = True
                Exit For
            End If
        Next

        If blNengoExist Then
            '// 既に存在する場合
            blChk = False
        Else
            '// 新しい元号の場合
            blChk = True
            '//新元号起点日セット
            SetNengoStartData()
        End If

        Return blChk

    End Function
    Private Sub SetNengoStartData()

        '//========================================================
        '//新元号の場合
        '//========================================================
        '//西暦取得
        integerYear = Now.Year
        integerMonth = Now.Month
        integerDay = Now.Day
        Dim eraStr As String = ""
        Dim culture As CultureInfo = New CultureInfo("ja-JP", True)
        culture.DateTimeFormat.Calendar = New JapaneseCalendar()
        Dim dtmFormat As DateTimeFormatInfo
        Dim era As Integer
        Dim datAddStart As Date

        '// 現在の元号を求める
        Dim datNow1 As Date = New Date(integerYear, integerMonth, integerDay)
        Dim dtm As Date = datNow1
        Dim nowNengoStr As String = dtm.ToString("ggyy年M月d日", culture)
        For I As Integer = 0 To nowNengoStr.Length - 1
            If IsNumeric(nowNengoStr.Substring(I, 1)) Then
                Exit For
            Else
                eraStr = eraStr & nowNengoStr.Substring(I, 1)
            End If
        Next
        stringNengo = eraStr

        Dim head As String
        Dim byts As Byte()
        Dim intWareki As Integer
        head = "A"
        ' Code page 932 encodes "A" as a single byte, so incrementing byts(0) below steps through
        ' the following letters.
        byts = System.Text.Encoding.GetEncoding(932).GetBytes(head)
        intWareki = CInt(Now.ToString("yy", culture))
        Do While System.Text.Encoding.GetEncoding(932).GetString(byts).Equals("Z") = False
            Try
                '和暦決定
                Dim dateResult1 As Date = Date.Parse(System.Text.Encoding.GetEncoding(932).GetString(byts) & intWareki.ToString & "." & integerMonth.ToString & "." & integerDay.ToString)
                '和暦文字列変換
                Dim strResult As String = dateResult1.ToString("ggyy年M月d日", culture)
                '本日と一致するか評価
                If strResult.Equals(Now.ToString("ggyy年M月d日", culture)) Then
                    stringInitialNengo = System.Text.Encoding.GetEncoding(932).GetString(byts)
                    Exit Do
                End If
            Catch ex As Exception
            End Try
            byts(0) = CType(byts(0) + 1, Byte)
        Loop

        '//本日の年・月・日に該当する日付を取得
        Dim datChk As New DateTime(integerYear, integerMonth, integerDay)
        Dim datDateBase As Date = datChk

        ' Walks back one day at a time until the era name changes. If the era changes between days
        ' D-1 and D, the loop stops at D-1, and D becomes startDate.
        Do
            dtm = datDateBase
            nowNengoStr = dtm.ToString("ggyy年M月d日", culture)
            eraStr = ""
            For I As Integer = 0 To nowNengoStr.Length - 1
                If IsNumeric(nowNengoStr.Substring(I, 1)) Then
                    Exit For
                Else
                    eraStr = eraStr & nowNengoStr.Substring(I, 1)
                End If
            Next
            If Not stringNengo.Equals(eraStr) Then
                '新元号を求める
                datAddStart = DateAdd(DateInterval.Day, 1, datDateBase)
                '新元号起点日
                startDate = datAddStart
                Exit Do
            End If
            datDateBase = DateAdd(DateInterval.Day, -1, datDateBase)

        Loop

        dtmFormat = culture.DateTimeFormat
        ' Keeps the largest value in the calendar's Eras array. The field is never reset, so
        ' repeated calls cannot lower it.
        For Each era In dtmFormat.Calendar.Eras
            If integerNengoCode < CInt(era) Then
                integerNengoCode = CInt(era)
            End If
        Next
        '//========================================================
        '//新元号の場合
        '//========================================================
    End Sub

End Class
