Imports jp.co.braravel.CustomComponent

Public Class CustomComponentTests
    ' Runs the key, validate and enter steps a form would run on the box.
    Private Class Box
        Inherits CustomTextBox
        ''' <summary>
        ''' Returns Handled, so True means the box refused the key.
        ''' </summary>
        Public Function Key(ByVal c As Char) As Boolean
            Dim e As New KeyPressEventArgs(c)
            OnKeyPress(e)
            Return e.Handled
        End Function
        Public Sub Validate()
            OnValidated(EventArgs.Empty)
        End Sub
        Public Sub EnterBox()
            OnEnter(EventArgs.Empty)
        End Sub
    End Class

    <Fact>
    Public Sub NumberRefusesNonDigitKeys()
        ' In Number mode a digit is let through and a letter is refused.
        Dim b As New Box With {.CheckFormat = CustomTextBox.ListCheckMethod.Number}
        Assert.False(b.Key("5"c))
        Assert.True(b.Key("a"c))
    End Sub

    <Fact>
    Public Sub CurrencyIsGroupedAndUngroupedOnEnter()
        ' Setting Text already shows the grouped form; entering the box removes the commas for
        ' editing, and validating groups them again.
        Dim b As New Box With {.CheckFormat = CustomTextBox.ListCheckMethod.Currency, .Text = "1234567"}
        Assert.Equal("1,234,567", b.Text)
        b.EnterBox()
        Assert.Equal("1234567", b.Text)
        b.Text = "9876"
        b.Validate()
        Assert.Equal("9,876", b.Text)
    End Sub

    <Fact>
    Public Sub DateOnlyShowsEraDateAndGivesBackDigits()
        ' Code8 reads eight digits as yyyyMMdd, and Long shows the era date: 2004 is 平成16.
        Dim b As New Box With {.CheckFormat = CustomTextBox.ListCheckMethod.DateOnly, .DateFormat = CustomTextBox.ListDateFormat.Long,
                               .DecodeFormat = CustomTextBox.ListDateDecodeFormat.Code8, .Text = "20040101"}
        Assert.Equal("平成16年01月01日", b.Text)
        b.EnterBox()
        Assert.Equal("20040101", b.Text)
    End Sub

    <Fact>
    Public Sub ShiftJisCountsFullWidthAsTwoBytes()
        ' Shift_JIS counts each full-width character as two bytes: "あい" is 4 of 4, so "a" is
        ' refused, while "あa" is 3, so "b" fits.
        Dim b As New Box With {.MaxLength = 4, .CountType = CustomTextBox.ListCountType.Shift_JIS, .Text = "あい"}
        Assert.True(b.Key("a"c))
        b.Text = "あa"
        Assert.False(b.Key("b"c))
        b.CountType = CustomTextBox.ListCountType.UniCode
        Assert.True(b.Key("b"c))
    End Sub

    <Fact>
    Public Sub MaxLengthZeroIsNoLimit()
        ' MaxLength 0 lets the key through; the combo box then shows the text of the item selected
        ' while it has focus.
        Assert.False(New Box With {.MaxLength = 0}.Key("a"c))
        Using f As New Form()
            Dim c As New CustomComboBox()
            c.Items.AddRange(New Object() {"大阪", "東京"})
            f.Controls.Add(c)
            f.Show()
            c.Focus()
            c.SelectedIndex = 1
            Assert.Equal("東京", c.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CalenderMiniLaysOutTheMonthFromSunday()
        ' Cells are named CustomLabel_Day plus a row digit and a column digit, column 0 being
        ' Sunday, as the asserts below show.
        Dim c As New CustomCalenderMini With {.SelectDate = New Date(2024, 3, 15)}
        c.DispCalender()
        ' 1 March 2024 is a Friday: sixth cell of the first row; the 31st opens the sixth row.
        Assert.Equal("", c.Controls.Find("CustomLabel_Day04", True)(0).Text)
        Assert.Equal("1", c.Controls.Find("CustomLabel_Day05", True)(0).Text)
        Assert.Equal("31", c.Controls.Find("CustomLabel_Day50", True)(0).Text)
        Assert.Equal("", c.Controls.Find("CustomLabel_Day51", True)(0).Text)
    End Sub
End Class
