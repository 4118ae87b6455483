Imports jp.co.braravel.VBUtil

Public Class CalcRPNTests
    <Fact>
    Public Sub CalculatesWithPrecedenceAndBrackets()
        Assert.Equal("7", New CalcRPN("8-2/2").Calc())
        Assert.Equal("9", New CalcRPN("(1 + 2) * 3").Calc())
        Assert.Equal("3", New CalcRPN("10-4-3").Calc())
        Assert.Equal("2", New CalcRPN("8/2/2").Calc())
        Assert.Equal("3", New CalcRPN("(1+2)").Calc())
        Assert.Equal("2", New CalcRPN("((2))").Calc())
    End Sub
End Class
