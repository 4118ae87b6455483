/*
 * Checks NumDateCalc era conversions and month differences, and CurrencyCalc tax totals and
 * rounding, against fixed inputs.
 */
using jp.co.braravel.CSharpUtil;
using Xunit;

public class CSharpUtilTests
{
    [Fact]
    public void SeirekiBecomesWareki()
    {
        NumDateCalc calc = new NumDateCalc();
        Assert.Equal("415", calc.GetWareki_FromArrayListNengo(2003));
        Assert.Equal("平成15年 2月15日", calc.GetWarekiLong_FromNumDate(20030215));
        Assert.Equal("令和元年 5月 1日", calc.GetWarekiLong_FromNumDate(20190501));
        Assert.Equal("S64. 1. 7", calc.GetWarekiInitial_FromNumDate(19890107));
        // A year before the first era has no era year.
        Assert.Equal("", calc.GetWarekiLongYear_FromNumYear(1800));
    }

    [Fact]
    public void DiffMonthCountsAcrossYears()
    {
        // The month difference ignores direction: April 2019 to January 2020 is 9 either way.
        Assert.Equal(9, new NumDateCalc(2019, 4, 1).DiffMonth(2020, 1));
        Assert.Equal(9, new NumDateCalc(2020, 1, 1).DiffMonth(2019, 4));
    }

    [Fact]
    public void TaxIsCutTowardZero()
    {
        CurrencyCalc calc = new CurrencyCalc();
        // Outer tax: 105 × 3 + 250 × 2 = 815, and 815 × 0.08 = 65.2 is cut to 65, giving a total
        // of 880.
        Assert.True(calc.CalcTax(new double[] { 105, 250 }, new double[] { 3, 2 }, 0.08, 0, CurrencyCalc.ListTaxMode.OUTER));
        Assert.Equal(815, calc.SubTotal);
        Assert.Equal(65, calc.Tax);
        Assert.Equal(880, calc.Total);
        // Inner tax: 1080 already includes tax, so the subtotal is 1080 / 1.08 = 1000 and the tax
        // 80.
        Assert.True(calc.CalcTax(new double[] { 1080 }, new double[] { 1 }, 0.08, 0, CurrencyCalc.ListTaxMode.INNER));
        Assert.Equal(80, calc.Tax);
        Assert.Equal(1000, calc.SubTotal);
        // One price with no quantities makes CalcTax return false.
        Assert.False(calc.CalcTax(new double[] { 1 }, new double[0], 0.08, 0, CurrencyCalc.ListTaxMode.OUTER));
        // Digit 1 keeps the first decimal place: 10.5 at 0.08 is 0.84, cut to 0.8.
        Assert.True(calc.CalcTax(new double[] { 10.5 }, new double[] { 1 }, 0.08, 1, CurrencyCalc.ListTaxMode.OUTER));
        Assert.Equal(0.8, calc.Tax);
    }
}
