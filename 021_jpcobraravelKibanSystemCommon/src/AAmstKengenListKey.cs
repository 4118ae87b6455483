/*
 * Identifies an access-list record by a KengenListID and SousaKengenID pair, both fixed at
 * construction. Equals needs both strings to match exactly, and the hash code is taken from their
 * concatenation. Collections that sort with AAmstKengenListKeyComparer find entries through that
 * comparer rather than through these overrides.
 */
using System;
using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengenListクラスのキーオブジェクト
    /// </summary>
    public class AAmstKengenListKey
    {
    #region プロパティ変数
    protected string m_stringKengenListID = "";
    protected string m_stringSousaKengenID = "";
    #endregion

        public AAmstKengenListKey(string stringKengenListID, string stringSousaKengenID)
        {
            m_stringKengenListID = stringKengenListID;
            m_stringSousaKengenID = stringSousaKengenID;
        }

#region プロパティ定義
    public string KengenListID
    {
        get
        {
            return m_stringKengenListID;
        }
    }

    public string SousaKengenID
    {
        get
        {
            return m_stringSousaKengenID;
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
                // A null or non-key argument, or a null stored part, makes the cast or the call
                // throw, and the catch turns that into false.
                return m_stringKengenListID.Equals(((AAmstKengenListKey)obj).KengenListID) && m_stringSousaKengenID.Equals(((AAmstKengenListKey)obj).SousaKengenID);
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
            // Concatenation gives ("1","23") and ("12","3") the same hash. Equals still tells them
            // apart because it compares each part separately.
            string strKey = this.m_stringKengenListID + this.m_stringSousaKengenID;
            return strKey.GetHashCode();
        }
        #endregion
}
}
