/*
 * Holds one era entry: three display forms of its name, a code string, and the first and last
 * dates it covers. All values are set once through the constructor and exposed through get-only
 * properties, so an instance does not change after it is built. NumDateCalc keeps a list of these
 * in ArrayNengo. It finds an entry either by comparing NengoCode as a string or by checking
 * whether a date falls between StartDate and EndDate.
 */
using System;

namespace jp.co.braravel.CSharpUtil
{
	/// <summary>
	/// 西暦文字化け対策などのため、8桁の和暦文字列に変換する本クラスの機能に
	/// 使用するクラスです。
	/// 和暦の読み方は提携先毎に違うので、読みを外部から提供していただくことで
	/// カスタマイズするようにすることを考えに入れたクラスです。
	/// NumDateCalcにて定義されているプロパティに使用されます。
	/// </summary>
	public class NengoData
	{
		// String型の元号プロパティ(IE用の長い表記)
		protected string m_stringLongNengo;

		// String型の元号プロパティ(MSP P明朝フォント用の長い表記)
		protected string m_stringShortNengo;

		// String型の元号プロパティ(MSP P明朝フォント用のローマ字表記)
		protected string m_stringInitialNengo;

		// String型の元号プロパティ(元号の文字列表記を取り決めるコード、
		//                           カレント=6桁or8桁の生年月を2..n桁の生年月に
		//                           ローマ字年表記に対応しますよ)
		protected string m_stringNengoCode;

		// DateTime型の元号プロパティ(Date型の開始年月日)
		protected System.DateTime m_datetimeStart;	

		// DateTime型の元号プロパティ(Date型の終了年月日)
		protected System.DateTime m_datetimeEnd;	

		// String型の元号プロパティ(IE用の長い表記)
		public string LongNengo
		{
			get
			{
				return m_stringLongNengo;
			}
		}

		// String型の元号プロパティ(MSP P明朝フォント用の長い表記)
		public string ShortNengo
		{
			get
			{
				return m_stringShortNengo;
			}
		}

		// String型の元号プロパティ(MSP P明朝フォント用のローマ字表記)
		public string InitialNengo
		{
			get
			{
				return m_stringInitialNengo;
			}
		}

		// String型の元号プロパティ(元号の文字列表記を取り決めるコード、
		//                           カレント=6桁or8桁の生年月を2..n桁の生年月に
		//                           ローマ字年表記に対応しますよ)
		public string NengoCode
		{
			// NumDateCalc compares this with string Equals, which is exact and case-sensitive.
			// GetWareki_FromArrayListNengo puts the code in front of a two-digit year, and
			// GetWarekiLongYear_FromNumYear reads back only the first character, so that path
			// needs one-character codes.
			get
			{
				return m_stringNengoCode;
			}
		}

		// DateTime型の元号プロパティ(Date型の開始年月日)
		public DateTime StartDate
		{
			// NumDateCalc treats both ends of the range as inclusive, and counts StartDate.Year as
			// year 1 of the era.
			get
			{
				return m_datetimeStart;
			}
		}

		// DateTime型の元号プロパティ(Date型の終了年月日)
		public DateTime EndDate
		{
			get
			{
				return m_datetimeEnd;
			}
		}

		/// <summary>
		/// 和暦の年月日を世代毎の適した文字列に変換する文にて使用される
		/// 可変パラメータクラスのコンストラクタです。
		/// </summary>
		/// <param name="stringLongNengo">String型の元号</param>
		/// <param name="stringShortNengo">String型の元号(MSP P明朝フォント用の長い表記)</param>
		/// <param name="stringInitialNengo">String型の元号(MSP P明朝フォント用のローマ字表記)</param>
		/// <param name="stringNengoCode">String型の元号プロパティ(元号の文字列表記を取り決めるコード、カレント=6桁or8桁の生年月を2..n桁の生年月にローマ字年表記に対応しますよ)</param>
		/// <param name="datetimeStart">Date型の開始年月日</param>
		/// <param name="datetimeEnd">Date型の終了年月日</param>
		public NengoData(string stringLongNengo, string stringShortNengo, 
							 string stringInitialNengo, string stringNengoCode,
							 System.DateTime datetimeStart, System.DateTime datetimeEnd)
		{
			// The values are stored as given. No check is made that the start comes before the
			// end, or that the strings are non-null, and a null code would throw when NumDateCalc
			// calls NengoCode.Equals on it.
			m_stringLongNengo = stringLongNengo;
			m_stringShortNengo = stringShortNengo;
			m_stringInitialNengo = stringInitialNengo;
			m_stringNengoCode = stringNengoCode;
			m_datetimeStart = datetimeStart;
			m_datetimeEnd = datetimeEnd;
		}
	}
}
