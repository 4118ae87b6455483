/*
 * Orders access-staff keys by KengenGroupID and looks at TantouKengenID only when the group IDs
 * tie. Each part is ordered by length first and by string comparison between equal lengths, so
 * unpadded numeric IDs sort numerically.
 */
using System;
using System.Collections;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;
namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengen_TantouKeyクラス比較用クラス
    /// </summary>
    public class AAmstKengen_TantouKeyComparer : IComparer
{

    #region IComparerの実装
    public int Compare(Object x, Object y)
    {
        // Example: ("4","2") against ("4","02"): the group IDs tie, and staff ID length 1 < 2
        // gives -1, so "2" and "02" count as different keys.
        int intResult = KengenGroupIDCompare((AAmstKengen_TantouKey)x, (AAmstKengen_TantouKey)y);
        if (intResult == 0)
        {
            return TantouKengenIDCompare((AAmstKengen_TantouKey)x, (AAmstKengen_TantouKey)y);
        }
        else
        {
            return intResult;
        }
    }
    private int KengenGroupIDCompare(AAmstKengen_TantouKey x, AAmstKengen_TantouKey y)
    {
        // Example: "10" against "9" gives 1 from the lengths alone, and the text is not compared.
        if (x.KengenGroupID.Length > y.KengenGroupID.Length)
            //桁数が違っていたらx>yと判断する。
            return 1;
        else if (x.KengenGroupID.Length < y.KengenGroupID.Length)
            //桁数が違っていたらx<yと判断する。
            return -1;
        else
            //String.Compareメソッドは小さいほうから 負の数 ゼロ 正の数 を返します。
            return x.KengenGroupID.CompareTo(y.KengenGroupID);
    }
    /// <summary>
    /// Same length-then-text rule as for the group ID. Non-key arguments throw InvalidCastException
    /// at the casts in Compare.
    /// </summary>
    private int TantouKengenIDCompare(AAmstKengen_TantouKey x, AAmstKengen_TantouKey y)
    {
        if (x.TantouKengenID.Length > y.TantouKengenID.Length)
            //桁数が違っていたらx>yと判断する。
            return 1;
        else if (x.TantouKengenID.Length < y.TantouKengenID.Length)
            //桁数が違っていたらx<yと判断する。
            return -1;
        else
            //String.Compareメソッドは小さいほうから 負の数 ゼロ 正の数 を返します。
            return x.TantouKengenID.CompareTo(y.TantouKengenID);
    }
    #endregion

}
}
