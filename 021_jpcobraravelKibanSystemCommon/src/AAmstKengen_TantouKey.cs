/*
 * Identifies an access-staff record by a KengenGroupID and TantouKengenID pair, both fixed at
 * construction. Equals needs both strings to match exactly, and the hash code comes from their
 * concatenation. Collections that use AAmstKengen_TantouKeyComparer locate entries through the
 * comparer, and UpdateDB uses Equals to decide whether a record's key has changed.
 */
using System;
using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengen_Tantouクラスのキーオブジェクト
    /// </summary>
    public class AAmstKengen_TantouKey
    {
    #region プロパティ変数
    protected string m_stringKengenGroupID = "";
    protected string m_stringTantouKengenID = "";
    #endregion

        public AAmstKengen_TantouKey(string stringKengenGroupID, string stringTantouKengenID)
        {
            // Stored as given. A null part makes Equals return false and makes comparer calls
            // throw when its Length is read.
            m_stringKengenGroupID = stringKengenGroupID;
            m_stringTantouKengenID = stringTantouKengenID;
        }

#region プロパティ定義
    public string KengenGroupID
    {
        get
        {
            return m_stringKengenGroupID;
        }
    }

    public string TantouKengenID
    {
        get
        {
            return m_stringTantouKengenID;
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
                return m_stringKengenGroupID.Equals(((AAmstKengen_TantouKey)obj).KengenGroupID) && m_stringTantouKengenID.Equals(((AAmstKengen_TantouKey)obj).TantouKengenID);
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
            string strKey = this.m_stringKengenGroupID + this.m_stringTantouKengenID;
            return strKey.GetHashCode();
        }
        #endregion
}
}
