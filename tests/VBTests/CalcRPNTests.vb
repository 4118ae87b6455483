Imports jp.co.braravel.VBUtil

Public Class CalcRPNTests
    <Fact>
    Public Sub CalculatesWithPrecedenceAndBrackets()
        ' Division goes first: 8-(2/2) = 7.
        Assert.Equal("7", New CalcRPN("8-2/2").Calc())
        Assert.Equal("9", New CalcRPN("(1 + 2) * 3").Calc())
        ' Left to right: (10-4)-3 = 3, not 10-(4-3) = 9.
        Assert.Equal("3", New CalcRPN("10-4-3").Calc())
        ' (8/2)/2 = 2, not 8/(2/2) = 8.
        Assert.Equal("2", New CalcRPN("8/2/2").Calc())
        Assert.Equal("3", New CalcRPN("(1+2)").Calc())
        Assert.Equal("2", New CalcRPN("((2))").Calc())
    End Sub

    <Fact>
    Public Sub RoundUpTakesAnyFraction()
        ' Any fraction raises the value: 1.05 to 0 places gives 2, a whole 1 stays 1, and 1.21 to
        ' 1 place gives 1.3.
        Assert.Equal(2D, New jp.co.braravel.VBUtil.Math().RoundUp(1.05D, 0))
        Assert.Equal(1D, New jp.co.braravel.VBUtil.Math().RoundUp(1D, 0))
        Assert.Equal(1.3D, New jp.co.braravel.VBUtil.Math().RoundUp(1.21D, 1))
    End Sub
End Class
