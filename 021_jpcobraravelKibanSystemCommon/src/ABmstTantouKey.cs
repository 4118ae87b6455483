/*
 * Identifies a staff record by a HojinCD and TantouCD pair, both fixed at construction and exposed
 * read-only. ABmstTantouKeyComparer uses the pair to order keys. Equals is true only when both
 * codes match exactly.
 */
using System;
using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// ABmstTantouクラスのキーオブジェクト
    /// </summary>
    public class ABmstTantouKey
    {
    #region プロパティ変数
    protected string m_stringHojinCD = "";
    protected string m_stringTantouCD = "";
    #endregion

        /// <summary>
        /// Stored as given. A null code makes Equals return false and makes comparer calls throw
        /// when its Length is read.
        /// </summary>
        public ABmstTantouKey(string stringHojinCD, string stringTantouCD)
        {
            m_stringHojinCD = stringHojinCD;
            m_stringTantouCD = stringTantouCD;
        }

#region プロパティ定義
    public string HojinCD
    {
        get
        {
            return m_stringHojinCD;
        }
    }

    public string TantouCD
    {
        get
        {
            return m_stringTantouCD;
        }
    }
    #endregion

        #region オーバーライド用メソッド
        /// <summary>
        /// 比較メソッド</summary>
        /// <remarks>
        /// 比較メソッド。
        /// </remarks>
        /// <param name="obj"></param>
        /// <returns></returns>
        public override bool Equals(object obj)
        {
            try
            {
                // A null or non-key argument, or a null stored code, makes the cast or the call
                // throw, and the catch turns that into false.
                return m_stringHojinCD.Equals(((ABmstTantouKey)obj).HojinCD) && m_stringTantouCD.Equals(((ABmstTantouKey)obj).TantouCD);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// HashCodeの作成</summary>
        /// <remarks>
        /// HashCodeの作成
        /// </remarks>
        /// <returns></returns>
        public override int GetHashCode()
        {
            string strKey = this.m_stringHojinCD + this.m_stringHojinCD;
            return strKey.GetHashCode();
        }
        #endregion
}
}
