/*
 * Orders access-membership keys by KengenGroupID and looks at SyozokuKengenID only when the group
 * IDs tie. Each part is ordered by length first and by string comparison between equal lengths, so
 * unpadded numeric IDs sort numerically.
 */
using System;
using System.Collections;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;
namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengen_SyozokuKeyクラス比較用クラス
    /// </summary>
    public class AAmstKengen_SyozokuKeyComparer : IComparer
{

    #region IComparerの実装
    public int Compare(Object x, Object y)
    {
        // Example: ("3","7") against ("3","12"): the group IDs are equal, so the membership IDs
        // decide, and length 1 < 2 gives -1.
        int intResult = KengenGroupIDCompare((AAmstKengen_SyozokuKey)x, (AAmstKengen_SyozokuKey)y);
        if (intResult == 0)
        {
            return SyozokuKengenIDCompare((AAmstKengen_SyozokuKey)x, (AAmstKengen_SyozokuKey)y);
        }
        else
        {
            return intResult;
        }
    }
    private int KengenGroupIDCompare(AAmstKengen_SyozokuKey x, AAmstKengen_SyozokuKey y)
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
    private int SyozokuKengenIDCompare(AAmstKengen_SyozokuKey x, AAmstKengen_SyozokuKey y)
    {
        if (x.SyozokuKengenID.Length > y.SyozokuKengenID.Length)
            //桁数が違っていたらx>yと判断する。
            return 1;
        else if (x.SyozokuKengenID.Length < y.SyozokuKengenID.Length)
            //桁数が違っていたらx<yと判断する。
            return -1;
        else
            //String.Compareメソッドは小さいほうから 負の数 ゼロ 正の数 を返します。
            return x.SyozokuKengenID.CompareTo(y.SyozokuKengenID);
    }
    #endregion

}
}
