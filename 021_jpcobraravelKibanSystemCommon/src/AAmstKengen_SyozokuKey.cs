/*
 * Identifies an access-membership record by a KengenGroupID and SyozokuKengenID pair, both fixed
 * at construction. Equals needs both strings to match exactly, and the hash code comes from their
 * concatenation. Collections that use AAmstKengen_SyozokuKeyComparer locate entries through the
 * comparer, and UpdateDB uses Equals to decide whether a record's key has changed.
 */
using System;
using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengen_Syozokuクラスのキーオブジェクト
    /// </summary>
    public class AAmstKengen_SyozokuKey
    {
    #region プロパティ変数
    protected string m_stringKengenGroupID = "";
    protected string m_stringSyozokuKengenID = "";
    #endregion

        public AAmstKengen_SyozokuKey(string stringKengenGroupID, string stringSyozokuKengenID)
        {
            // Stored as given. A null part makes Equals return false and makes comparer calls
            // throw when its Length is read.
            m_stringKengenGroupID = stringKengenGroupID;
            m_stringSyozokuKengenID = stringSyozokuKengenID;
        }

#region プロパティ定義
    public string KengenGroupID
    {
        get
        {
            return m_stringKengenGroupID;
        }
    }

    public string SyozokuKengenID
    {
        get
        {
            return m_stringSyozokuKengenID;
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
                return m_stringKengenGroupID.Equals(((AAmstKengen_SyozokuKey)obj).KengenGroupID) && m_stringSyozokuKengenID.Equals(((AAmstKengen_SyozokuKey)obj).SyozokuKengenID);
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
            // Concatenation gives ("1","23") and ("12","3") the same hash. Equals still separates
            // them because it checks each part on its own.
            string strKey = this.m_stringKengenGroupID + this.m_stringSyozokuKengenID;
            return strKey.GetHashCode();
        }
        #endregion
}
}
