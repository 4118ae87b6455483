/*
 * Holds one group ID as the key of an access-group record. Equals compares the ID text exactly,
 * and the hash code is that string's own hash, so keys that are equal also hash alike.
 */
using System;
using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengenGroupクラスのキーオブジェクト
    /// </summary>
    public class AAmstKengenGroupKey
    {
    #region プロパティ変数
    protected string m_stringKengenGroupID = "";
    #endregion

        /// <summary>
        /// The ID is stored as given. A null ID makes Equals return false and makes comparer calls
        /// throw.
        /// </summary>
        public AAmstKengenGroupKey(string stringKengenGroupID)
        {
            m_stringKengenGroupID = stringKengenGroupID;
        }

#region プロパティ定義
    public string KengenGroupID
    {
        get
        {
            return m_stringKengenGroupID;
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
                // A null argument, a non-key argument or a null stored ID makes the cast or the
                // call throw, and the catch turns that into false.
                return m_stringKengenGroupID.Equals(((AAmstKengenGroupKey)obj).KengenGroupID);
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
            string strKey = this.m_stringKengenGroupID;
            return strKey.GetHashCode();
        }
        #endregion
}
}
