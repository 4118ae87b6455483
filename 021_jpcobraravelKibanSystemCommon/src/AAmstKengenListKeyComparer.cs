/*
 * Orders access-list keys by KengenListID and compares SousaKengenID only when the list IDs tie.
 * Each part is ordered by length first, then by string comparison between equal lengths, so
 * unpadded numbers sort numerically.
 */
using System;
using System.Collections;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;
namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengenListKeyクラス比較用クラス
    /// </summary>
    public class AAmstKengenListKeyComparer : IComparer
{

    #region IComparerの実装
    public int Compare(Object x, Object y)
    {
        // Example: ("2","5") against ("10","1"): the list ID lengths are 1 and 2, so the result is
        // -1 and the second part is never examined.
        int intResult = KengenListIDCompare((AAmstKengenListKey)x, (AAmstKengenListKey)y);
        if (intResult == 0)
        {
            return SousaKengenIDCompare((AAmstKengenListKey)x, (AAmstKengenListKey)y);
        }
        else
        {
            return intResult;
        }
    }
    private int KengenListIDCompare(AAmstKengenListKey x, AAmstKengenListKey y)
    {
        // Length is checked first: "9" against "10" gives -1, while "09" against "10" falls
        // through to the string comparison.
        if (x.KengenListID.Length > y.KengenListID.Length)
            //桁数が違っていたらx>yと判断する。
            return 1;
        else if (x.KengenListID.Length < y.KengenListID.Length)
            //桁数が違っていたらx<yと判断する。
            return -1;
        else
            //String.Compareメソッドは小さいほうから 負の数 ゼロ 正の数 を返します。
            return x.KengenListID.CompareTo(y.KengenListID);
    }
    /// <summary>
    /// Same rule for the second part. Example: "5" against "12" gives -1 from the lengths alone.
    /// </summary>
    private int SousaKengenIDCompare(AAmstKengenListKey x, AAmstKengenListKey y)
    {
        if (x.SousaKengenID.Length > y.SousaKengenID.Length)
            //桁数が違っていたらx>yと判断する。
            return 1;
        else if (x.SousaKengenID.Length < y.SousaKengenID.Length)
            //桁数が違っていたらx<yと判断する。
            return -1;
        else
            //String.Compareメソッドは小さいほうから 負の数 ゼロ 正の数 を返します。
            return x.SousaKengenID.CompareTo(y.SousaKengenID);
    }
    #endregion

}
}
