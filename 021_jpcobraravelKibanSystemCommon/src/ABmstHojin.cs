/*
 * Holds one row of the ABmst法人情報 table as settable properties, each backed by a protected field,
 * and can fill itself from the database through DataAccess_ABmstHojin. Key builds an ABmstHojinKey
 * from the current HojinCD, and ABmstHojinCollection uses that key to place rows in its sorted
 * list when they are inserted or moved. Clone produces a separate instance with the same values.
 * ABmstHojinCollection.UpdateDB stores the object it is given in place of the listed one, so
 * editing a clone leaves the listed object unchanged if the update returns false.
 */
using System;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// ABmst法人情報Table を表現したクラスです。
	/// </summary>
	public class ABmstHojin 
    {
        /// <summary>
        /// Every string field starts as an empty string rather than null, so reading Length or
        /// comparing the text of a new instance never meets null unless a caller assigns null
        /// through a setter.
        /// </summary>
        protected string m_stringHojinCD = "";
        protected string m_stringHojinName = "";
        protected string m_stringHojinKana = "";
        protected string m_stringHojinRaykusyou = "";
        protected string m_stringHojinEnglishName = "";
        /// <summary>
        /// StartDay has no initializer, so it holds default(DateTime), 0001-01-01 00:00:00, until
        /// something assigns it; code reading it should expect that value rather than null.
        /// </summary>
        protected DateTime m_DateTimeStartDay;
        protected string m_stringHontenZipCode = "";        //本店郵便番号
        protected string m_stringHontenAddress = "";        //本店住所
        protected string m_stringHontenAddressAtena = "";   //本店区分記載
        protected string m_stringHontenTelNo = "";
        protected string m_stringHontenFaxNo = "";
        protected string m_stringDaihyouKatagaki = "";
        protected string m_stringDaihyouName = "";
        protected string m_stringDaihyouKana = "";
        protected string m_stringDaihyouZipCode = "";
        protected string m_stringDaihyouAddress = "";
        protected string m_stringDaihyouAddressKatagaki = "";
        protected string m_stringDaihyouTelNo = "";

        /// <summary>
        /// ABmst法人情報 のキー情報を取得します。
        /// </summary>
        public ABmstHojinKey Key
        {
            get
            {
                // A new key is built on every read from the code's current value. Changing HojinCD
                // after the object has been added to a collection does not change the key it is
                // stored under there, so the list entry and Key can then disagree.
                ABmstHojinKey getKey = new ABmstHojinKey(this.m_stringHojinCD);
                return getKey;
            }
        }
        /// <summary>
        /// 法人CDの情報を取得します。
        /// </summary>
        public string HojinCD
		{
			// The setter stores any value unchecked, including null or ""; ABmstHojinKeyComparer
			// reads HojinCD.Length, so a null code throws when its key is compared.
			get { return m_stringHojinCD; }
			set { m_stringHojinCD = value; }
		}

        /// <summary>
        /// 法人名の情報を取得します。
        /// </summary>
        public string HojinName
        {
            get { return m_stringHojinName; }
            set { m_stringHojinName = value; }
        }

        /// <summary>
        /// 法人フリガナの情報を取得します。
        /// </summary>
        public string HojinKana
        {
            get { return m_stringHojinKana; }
            set { m_stringHojinKana = value; }
        }

        /// <summary>
        /// 法人略称の情報を取得します。
        /// </summary>
        public string HojinRaykusyou
        {
            get { return m_stringHojinRaykusyou; }
            set { m_stringHojinRaykusyou = value; }
        }


        /// <summary>
        /// 法人英語名の情報を取得します。
        /// </summary>
        public string HojinEnglishName
        {
            get { return m_stringHojinEnglishName; }
            set { m_stringHojinEnglishName = value; }
        }



        /// <summary>
        /// 法人設立日の情報を取得します。
        /// </summary>
        public DateTime StartDay
        {
            get { return m_DateTimeStartDay; }
            set { m_DateTimeStartDay = value; }
        }
        /// <summary>
        /// 本店郵便番号の情報を取得します。
        /// </summary>
        public string HontenZipCode
        {
            get { return m_stringHontenZipCode; }
            set { m_stringHontenZipCode = value; }
        }


        /// <summary>
        /// 本店住所の情報を取得します。
        /// </summary>
        public string HontenAddress
        {
            get { return m_stringHontenAddress; }
            set { m_stringHontenAddress = value; }
        }

        /// <summary>
        /// 本店区分記載の情報を取得します。
        /// </summary>
        public string HontenAddressAtena
        {
            get { return m_stringHontenAddressAtena; }
            set { m_stringHontenAddressAtena = value; }
        }

        /// <summary>
        /// 本店電話番号の情報を取得します。
        /// </summary>
        public string HontenTelNo
        {
            get { return m_stringHontenTelNo; }
            set { m_stringHontenTelNo = value; }
        }


        /// <summary>
        /// 本店FAX番号の情報を取得します。
        /// </summary>
        public string HontenFaxNo
        {
            get { return m_stringHontenFaxNo; }
            set { m_stringHontenFaxNo = value; }
        }


        /// <summary>
        /// 代表者肩書の情報を取得します。
        /// </summary>
        public string DaihyouKatagaki
        {
            get { return m_stringDaihyouKatagaki; }
            set { m_stringDaihyouKatagaki = value; }
        }

        /// <summary>
        /// 代表者名の情報を取得します。
        /// </summary>
        public string DaihyouName
        {
            get { return m_stringDaihyouName; }
            set { m_stringDaihyouName = value; }
        }

        /// <summary>
        /// 代表者カナの情報を取得します。
        /// </summary>
        public string DaihyouKana
        {
            get { return m_stringDaihyouKana; }
            set { m_stringDaihyouKana = value; }
        }

        /// <summary>
        /// 代表者郵便番号の情報を取得します。
        /// </summary>
        public string DaihyouZipCode
        {
            get { return m_stringDaihyouZipCode; }
            set { m_stringDaihyouZipCode = value; }
        }


        /// <summary>
        /// 代表者住所の情報を取得します。
        /// </summary>
        public string DaihyouAddress
        {
            get { return m_stringDaihyouAddress; }
            set { m_stringDaihyouAddress = value; }
        }


        /// <summary>
        /// 代表区分記載の情報を取得します。
        /// </summary>
        public string DaihyouAddressKatagaki
        {
            get { return m_stringDaihyouAddressKatagaki; }
            set { m_stringDaihyouAddressKatagaki = value; }
        }



        /// <summary>
        /// 代表電話番号の情報を取得します。
        /// </summary>
        public string DaihyouTelNo
        {
            get { return m_stringDaihyouTelNo; }
            set { m_stringDaihyouTelNo = value; }
        }

        /// <summary>
        /// ABmst法人情報の情報を複製します。
        /// </summary>
        /// <returns>ABmst法人情報のクラスを返します。</returns>
        public ABmstHojin Clone()
        {
            // Clone uses the parameterless constructor and then copies all eighteen properties.
            // Strings are immutable and DateTime is a value type, so an edit made through one
            // instance's setters never shows up in the other.
            ABmstHojin returnData = new ABmstHojin();

            // HojinCD is copied, so the clone's Key matches this instance's Key under both Equals
            // and the comparer.
            returnData.HojinCD = this.HojinCD;
            returnData.HojinEnglishName = this.HojinEnglishName;
            returnData.HojinKana = this.HojinKana;
            returnData.HojinName = this.HojinName;
            returnData.HojinRaykusyou = this.HojinRaykusyou;
            returnData.HontenAddress = this.HontenAddress;
            returnData.HontenAddressAtena = this.HontenAddressAtena;
            returnData.HontenFaxNo = this.HontenFaxNo;
            returnData.HontenTelNo = this.HontenTelNo;
            returnData.HontenZipCode = this.HontenZipCode;
            returnData.StartDay = this.StartDay;
            returnData.DaihyouAddress = this.DaihyouAddress;
            returnData.DaihyouAddressKatagaki = this.DaihyouAddressKatagaki;
            returnData.DaihyouKana = this.DaihyouKana;
            returnData.DaihyouKatagaki = this.DaihyouKatagaki;
            returnData.DaihyouName = this.DaihyouName;
            returnData.DaihyouTelNo = this.DaihyouTelNo;
            returnData.DaihyouZipCode = this.DaihyouZipCode;
            
            return returnData;
        }

        /// <summary>
        /// ABmst法人情報を、指定された項目で取得します。
        /// </summary>
        /// <param name="stringHojinCD">指定する法人CD。</param>
        /// <returns>データを取得できた場合は True 、取得できなかった場合は False を返します。</returns>
        public bool SelectABmstHojin(string stringHojinCD)
        {
            // Holds the row count reported by DataAccess_ABmstHojin.SelectABmstHojin, which
            // receives this instance as its target along with the code. Only zero is treated as
            // not found, so any other count, including one above 1, returns true.
            int intEffectDataRows = 0;
            try
            {
                //該当データをデータベースから取得
                intEffectDataRows = DataAccess_ABmstHojin.SelectABmstHojin(stringHojinCD, this);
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
