/*
 * Orders group keys by ID length first, and by string comparison only between IDs of equal length.
 * Unpadded numeric IDs therefore sort numerically; for example, "9" comes before "10".
 */
using System;
using System.Collections;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;
namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengenGroupKeyクラス比較用クラス
    /// </summary>
    public class AAmstKengenGroupKeyComparer : IComparer
{

    #region IComparerの実装
    public int Compare(Object x, Object y)
    {
        // An argument that is not an AAmstKengenGroupKey makes these casts throw
        // InvalidCastException. A null ID throws when its Length is read.
        return KengenGroupIDCompare((AAmstKengenGroupKey)x, (AAmstKengenGroupKey)y);
    }
    private int KengenGroupIDCompare(AAmstKengenGroupKey x, AAmstKengenGroupKey y)
    {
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
    #endregion

}
}
