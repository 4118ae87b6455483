/*
 * Holds one ABmstパスワード row for a 法人CD and 社員CD pair and fills itself through
 * DataAccess_ABmstPassWord in SelectABmstPassWord. KyouseiFLG presents a stored decimal as a bool,
 * and Rireki exposes the history array directly.
 */
using System;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// ABmstパスワード Table を表現したクラスです。
	/// </summary>
	public class ABmstPassWord
	{
        protected string m_stringHojinCD = "";
        protected string m_stringSyainCD = "";
        protected string m_stringPassWord = "";
        /// <summary>
        /// The DateTime and decimal fields start at their defaults, 0001-01-01 and 0, until
        /// assigned.
        /// </summary>
        protected DateTime m_datetimeUpdateDay = new DateTime();
        protected Decimal m_decimalHuseiNum = new Decimal(0);
        /// <summary>
        /// The flag is kept as a decimal; the KyouseiFLG setter only ever writes 0 or 1 into it.
        /// </summary>
        protected Decimal m_decimalKyouseiFLG = new Decimal(0);
        /// <summary>
        /// Ten slots, all null until filled. The Rireki setter replaces the whole array without
        /// checking its length, so an array of any size can be installed.
        /// </summary>
        protected string[] m_stringRireki = new string[10];

        /// <summary>
        /// コンストラクタ。
        /// </summary>
        public ABmstPassWord()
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
        /// 「Pass」の情報を取得します。
        /// </summary>
        public string PassWord
        {
            get { return m_stringPassWord; }
            set { m_stringPassWord = value; }
        }

        /// <summary>
        /// 「更新日」は、「Pass」が設定された日付を保持します。
        /// </summary>
        public DateTime UpdateDay
        {
            get { return m_datetimeUpdateDay; }
            set { m_datetimeUpdateDay = value; }
        }

        /// <summary>
        /// 「不正回数」は、「Pass」が不正に使われた要求が行われた回数を保持します。
        /// </summary>
        public Decimal HuseiNum
        {
            get { return m_decimalHuseiNum; }
            set { m_decimalHuseiNum = value; }
        }

        /// <summary>
        /// 強制フラグの情報を取得します。
        /// </summary>
        public bool KyouseiFLG
        {
            get
            {
                // Decimal equality ignores scale, so 1.0 also reads as true; any other value, such
                // as 2, reads as false.
                if (m_decimalKyouseiFLG == new Decimal(1))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            set
            {
                if (value == true)
                {
                    m_decimalKyouseiFLG = new decimal(1);
                }
                else
                {
                    m_decimalKyouseiFLG = new decimal(0);
                }
            }
        }

        /// <summary>
        /// 「履歴Pass」は、設定済みのPass１０個を保持します。
        /// </summary>
        public string[] Rireki
        {
            // The getter returns the stored array itself, so writing to an element of the result
            // changes this object.
            get { return m_stringRireki; }
            set { m_stringRireki = value; }
        }


        /// <summary>
        /// ABmstパスワードを、指定された項目で取得します。
        /// </summary>
        /// <param name="stringHojinCD">指定する法人CD。</param>
        /// <param name="stringSyainCD">指定する社員CD。</param>
        /// <returns>データを取得できた場合は True 、取得できなかった場合は False を返します。</returns>
        public bool SelectABmstPassWord(string stringHojinCD, string stringSyainCD)
        {
            // Any nonzero count from the data-access call means the row was found; this instance
            // is passed along as the target of the read.
            int intEffectDataRows = 0;
            try
            {
                //該当データをデータベースから取得
                intEffectDataRows = DataAccess_ABmstPassWord.SelectABmstPassWord(stringHojinCD, stringSyainCD, this);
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
