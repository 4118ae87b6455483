/*
 * Holds one ABmst社員 row as settable properties and can load itself by 法人CD and 社員CD through
 * DataAccess_ABmstSyain. No property validates or converts its value: every field, including the
 * flag and code fields kept as strings, is stored exactly as given. Unlike ABmstHojin, it has no
 * Key or Clone, so it is not set up to be a sorted-list entry.
 */
using System;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// ABmst社員 Table を表現したクラスです。
	/// </summary>
	public class ABmstSyain
	{
        /// <summary>
        /// Strings default to "" rather than null, so properties that are not assigned after
        /// construction return empty text.
        /// </summary>
        protected string m_stringHojinCD = "";
        protected string m_stringSyainCD = "";
        /// <summary>
        /// Nendo is a decimal starting at 0, so an instance that has not been loaded reports 0
        /// rather than a missing value.
        /// </summary>
        protected decimal m_decimalNendo = new Decimal(0);
        protected string m_stringSyozokuCD = "";
        protected string m_stringHonkenType = "";
        protected string m_stringKenmuNo = "";
        protected string m_stringIdouRireki = "";
        /// <summary>
        /// Kept as a string, not a bool, so callers must compare its text themselves.
        /// </summary>
        protected string m_stringSousainFLG = "";
        protected string m_stringSyainKengenInfo = "";
        /// <summary>
        /// ZaisekiStart, ZaisekiEnd and UpdateDay start at default(DateTime), 0001-01-01. An unset
        /// start therefore compares as the earliest date, and an unset end compares as earlier than
        /// every real date.
        /// </summary>
        protected DateTime m_datetimeZaisekiStart = new DateTime();
        protected DateTime m_datetimeZaisekiEnd = new DateTime();
        protected DateTime m_datetimeUpdate = new DateTime();
        protected string m_stringYakusyokuCD = "";
        protected string m_stringHosyokuCD = "";
        protected string m_stringTantouCD = "";
        protected string m_stringHukaInfo = "";

        /// <summary>
        /// コンストラクタ。
        /// </summary>
        public ABmstSyain() 
		{
		}

        /// <summary>
        /// 法人CDの情報を取得します。
        /// </summary>
        public string HojinCD
        {
            get { return m_stringHojinCD; }
            set { m_stringHojinCD = value; }
        }

        /// <summary>
        /// 社員CDの情報を取得します。
        /// </summary>
        public string SyainCD
        {
            get { return m_stringSyainCD; }
            set { m_stringSyainCD = value; }
        }

        /// <summary>
        /// 年度の情報を取得します。
        /// </summary>
        public decimal Nendo
        {
            get { return m_decimalNendo; }
            set { m_decimalNendo = value; }
        }

        /// <summary>
        /// 所属CDの情報を取得します。
        /// </summary>
        public string SyozokuCD
        {
            get { return m_stringSyozokuCD; }
            set { m_stringSyozokuCD = value; }
        }

        /// <summary>
        /// 本権区分の情報を取得します。
        /// </summary>
        public string HonkenType
        {
            get { return m_stringHonkenType; }
            set { m_stringHonkenType = value; }
        }

        /// <summary>
        /// 兼務NOの情報を取得します。
        /// </summary>
        public string KenmuNo
        {
            get { return m_stringKenmuNo; }
            set { m_stringKenmuNo = value; }
        }

        /// <summary>
        /// 異動履歴の情報を取得します。
        /// </summary>
        public string IdouRireki
        {
            get { return m_stringIdouRireki; }
            set { m_stringIdouRireki = value; }
        }

        /// <summary>
        /// 総合職FLGの情報を取得します。
        /// </summary>
        public string SousainFLG
        {
            get { return m_stringSousainFLG; }
            set { m_stringSousainFLG = value; }
        }

        /// <summary>
        /// 社員権限情報の情報を取得します。
        /// </summary>
        public string SyainKengenInfo
        {
            get { return m_stringSyainKengenInfo; }
            set { m_stringSyainKengenInfo = value; }
        }

        /// <summary>
        /// 在籍開始の情報を取得します。
        /// </summary>
        public DateTime ZaisekiStart
        {
            get { return m_datetimeZaisekiStart; }
            set { m_datetimeZaisekiStart = value; }
        }

        /// <summary>
        /// 在籍終了の情報を取得します。
        /// </summary>
        public DateTime ZaisekiEnd
        {
            // There is no check that ZaisekiEnd is on or after ZaisekiStart; both setters accept
            // any date.
            get { return m_datetimeZaisekiEnd; }
            set { m_datetimeZaisekiEnd = value; }
        }

        /// <summary>
        /// 更新日の情報を取得します。
        /// </summary>
        public DateTime UpdateDay
        {
            get { return m_datetimeUpdate; }
            set { m_datetimeUpdate = value; }
        }

        /// <summary>
        /// 役職CDの情報を取得します。
        /// </summary>
        public string YakusyokuCD
        {
            get { return m_stringYakusyokuCD; }
            set { m_stringYakusyokuCD = value; }
        }

        /// <summary>
        /// 補職CDの情報を取得します。
        /// </summary>
        public string HosyokuCD
        {
            get { return m_stringHosyokuCD; }
            set { m_stringHosyokuCD = value; }
        }

        /// <summary>
        /// 担当CDの情報を取得します。
        /// </summary>
        public string TantouCD
        {
            get { return m_stringTantouCD; }
            set { m_stringTantouCD = value; }
        }

        /// <summary>
        /// 付加情報の情報を取得します。
        /// </summary>
        public string HukaInfo
        {
            get { return m_stringHukaInfo; }
            set { m_stringHukaInfo = value; }
        }

        /// <summary>
        /// ABmst社員を、指定された項目で取得します。
        /// </summary>
        /// <param name="stringHojinCD">指定する法人CD。</param>
        /// <param name="stringSyainCD">指定する社員CD。</param>
        /// <returns>データを取得できた場合は True 、取得できなかった場合は False を返します。</returns>
        public bool SelectABmstSyain(string stringHojinCD, string stringSyainCD)
        {
            // This instance is handed over as the target of the read along with both codes. Any
            // nonzero count, not only 1, returns true, and exceptions are rethrown.
            int intEffectDataRows = 0;
            try
            {
                //該当データをデータベースから取得
                intEffectDataRows = DataAccess_ABmstSyain.SelectABmstSyain(stringHojinCD, stringSyainCD, this);
                if (intEffectDataRows == 0)
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
	}
}
