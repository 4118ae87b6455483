/*
 * Orders staff keys by HojinCD and compares TantouCD only when the HojinCD values tie. Each code
 * is ordered by length first and by string comparison between equal lengths, so unpadded numeric
 * codes sort numerically.
 */
using System;
using System.Collections;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;
namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// ABmstTantouKeyクラス比較用クラス
    /// </summary>
    public class ABmstTantouKeyComparer : IComparer
{

    #region IComparerの実装
    public int Compare(Object x, Object y)
    {
        // Example: ("1","50") against ("1","100"): the HojinCD values tie, so the TantouCD lengths
        // decide, and 2 < 3 gives -1.
        int intResult = HojinCDCompare((ABmstTantouKey)x, (ABmstTantouKey)y);
        if (intResult == 0)
        {
            return TantouCDCompare((ABmstTantouKey)x, (ABmstTantouKey)y);
        }
        else
        {
            return intResult;
        }
    }
    private int HojinCDCompare(ABmstTantouKey x, ABmstTantouKey y)
    {
        // Example: "9" against "10" gives -1 from the lengths alone; only codes of equal length
        // reach the text comparison.
        if (x.HojinCD.Length > y.HojinCD.Length)
            //桁数が違っていたらx>yと判断する。
            return 1;
        else if (x.HojinCD.Length < y.HojinCD.Length)
            //桁数が違っていたらx<yと判断する。
            return -1;
        else
            //String.Compareメソッドは小さいほうから 負の数 ゼロ 正の数 を返します。
            return x.HojinCD.CompareTo(y.HojinCD);
    }
    private int TantouCDCompare(ABmstTantouKey x, ABmstTantouKey y)
    {
        // Same length-then-text rule for the second code. Arguments that are not ABmstTantouKey
        // throw InvalidCastException at the casts in Compare.
        if (x.TantouCD.Length > y.TantouCD.Length)
            //桁数が違っていたらx>yと判断する。
            return 1;
        else if (x.TantouCD.Length < y.TantouCD.Length)
            //桁数が違っていたらx<yと判断する。
            return -1;
        else
            //String.Compareメソッドは小さいほうから 負の数 ゼロ 正の数 を返します。
            return x.TantouCD.CompareTo(y.TantouCD);
    }
    #endregion

}
}
