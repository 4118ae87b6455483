/*
 * Defines the single-field key for ABmst法人情報 rows and the comparer that orders those keys inside
 * ABmstHojinCollection.
 */
using System;
using System.Collections;

using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	///  法人情報 のソート及び比較を行うコンパレータクラス
	/// </summary>
	public class ABmstHojinKeyComparer : IComparer
	{
		/// <summary>
		/// 比較を行います。
		/// </summary>
		public int Compare(object x, object y)
		{
			return(HojinCDCompare((ABmstHojinKey)x, (ABmstHojinKey)y));
		}

		/// <summary>
		/// 法人CDのソートを行います。
		/// </summary>
		private int HojinCDCompare(ABmstHojinKey x, ABmstHojinKey y)
		{
			// Shorter codes sort first, and only codes of equal length are compared as strings, so
			// "9" precedes "10" even though "10" would come first character by character.
			if(x.HojinCD.Length > y.HojinCD.Length)
			{
				return 1;
			}
			else if(x.HojinCD.Length < y.HojinCD.Length)
			{
				return -1;
			}
			else
			{
				return (x.HojinCD.CompareTo(y.HojinCD));
			}
		}
	}

	/// <summary>
	/// ABmst法人情報データテーブルのキー情報を定義するクラスです。
	/// </summary>
    public class ABmstHojinKey
    {
        protected string m_stringHojinCD = "";

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="stringHojinCD">法人CD</param>
        public ABmstHojinKey(string stringHojinCD)
        {
            m_stringHojinCD = stringHojinCD;
        }

        /// <summary>
        /// 法人CDの情報を取得します。
        /// </summary>
        public string HojinCD
        {
            get { return m_stringHojinCD; }
        }

        // コードの比較を行います
        public override bool Equals(object obj)
        {
            try
            {
                // Any failure, including obj being null or not an ABmstHojinKey, returns false
                // instead of throwing; otherwise the two codes must match exactly as strings.
                return (m_stringHojinCD.Equals(((ABmstHojinKey)obj).HojinCD));

            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// 法人CDのハッシュ値を返します。
        /// </summary>
        public override int GetHashCode()
        {
            return m_stringHojinCD.GetHashCode();
        }
    }
}
