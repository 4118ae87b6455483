/*
 * Holds one Gregorian date as three decimals and a list of era entries, and converts between
 * Gregorian dates or years and era codes, era years and display strings. The constructors chain
 * from year, to month, to day, checking each part as it is added. ArrayNengo must be filled with
 * NengoData items before any era method runs, because every lookup iterates over it. Each lookup
 * scans the list in order, and the first entry that matches wins. The Diff methods measure the
 * stored date against a given one.
 */
using System;
using System.Collections;


namespace jp.co.braravel.CSharpUtil
{
	/// <summary>
	/// NumDateCalc の概要の説明です。
	/// </summary>
	public partial class NumDateCalc
	{
        #region メンバ変数
		protected decimal m_decimalYear;		// 年数の文字化けを防ぐため、int等を使いませんでした
		protected decimal m_decimalMonth;		// 月数の文字化けを防ぐため、int等を使いませんでした
		protected decimal m_decimalDay;			// 日数の文字化けを防ぐため、int等を使いませんでした
		/// <summary>
		/// Must hold NengoData instances, since each loop casts its elements to that type.
		/// </summary>
		protected ArrayList m_arrayNengo;			// 和暦の元号情報を配列保持します。
        #endregion

        #region プロパティ
		public ArrayList ArrayNengo
		{
			get
			{
				return m_arrayNengo;
			}
			set
			{
				m_arrayNengo = value;
			}
		}
        #endregion
        #region コンストラクタ
		public NumDateCalc(decimal decimalYear):this()
		{
			m_decimalYear = decimalYear;
		}
		
		/// <summary>
		/// decimal.ToInt32 truncates toward zero, so 12.9 passes the 1 to 12 check as 12, while the
		/// stored month keeps 12.9.
		/// </summary>
		public NumDateCalc(decimal decimalYear, decimal decimalMonth):this(decimalYear)
		{
			//  0と13が入ったらおかしいので
			if ( decimal.ToInt32(decimalMonth) <= 0 ||
				 decimal.ToInt32(decimalMonth) >= 13 )
			{
				throw (new System.ArgumentException ("存在しない月です。" 
														+ decimalMonth.ToString(),
													"NumDateCalc(decimal decimalYear, decimal decimalMonth) : this(decimalYear)"));
			}
			else
			{
				m_decimalMonth = decimalMonth;
			}
		}
		
		public NumDateCalc(decimal decimalYear, decimal decimalMonth, 
			               decimal decimalDay, bool CanUseNonExistDate):this(decimalYear, decimalMonth)
		{
			// The loose mode only bounds the day to 1 to 31, so a day of 31 is accepted for a
			// 30-day month. The strict branch lets DateTime reject it.
			if ( CanUseNonExistDate )
			{
				// 指定できる最大の日数は、月によって異なるのでここでは月チェックしません。

				// 変な日数が入っている場合はここにはいかないので、下記だけチェックします。
				if ( decimal.ToInt32(decimalDay) <= 0 ||
					 decimal.ToInt32(decimalDay) >= 32 )
				{
					throw (new System.ArgumentException ("存在しない日です。" 
															+ decimalDay.ToString(),
														"NumDateCalc(decimal decimalYear, decimal decimalMonth, decimal decimalDay, bool CanUseNonExistDate)"));
				}
				else
				{
					m_decimalDay = decimalDay;
				}
			}
			else	// 31日とか無い月はきちんとエラーにしてくれます
			{
				// The DateTime constructor throws for an impossible date, or for a year outside
				// its supported range. Any such failure becomes an ArgumentException that carries
				// the full date in its message.
				try
				{
					//現在カレンダー情報の取得
					System.DateTime date = new System.DateTime(
					decimal.ToInt32(decimalYear),
					decimal.ToInt32(decimalMonth),
					decimal.ToInt32(decimalDay) 
					);

					m_decimalDay = decimalDay;	// ここまで来ればセットします。
				}
				catch
				{
					throw (new System.ArgumentException ("存在しない日付です。" 
														+ decimalYear.ToString()
														+ "/" 
														+ decimalMonth.ToString()
														+ "/" 
														+ decimalDay.ToString(),
														"NumDateCalc(decimal decimalYear, decimal decimalMonth, decimal decimalDay, bool CanUseNonExistDate)"));
				}
			}
		}

		public NumDateCalc(decimal decimalYear, decimal decimalMonth, 
						    decimal decimalDay):this(decimalYear, decimalMonth, decimalDay,
							false)
		{
		}

		/// <summary>
		/// The int arguments convert to decimal and resolve to the strict four-argument
		/// constructor.
		/// </summary>
		public NumDateCalc(int intYear, int intMonth, 
							int intDay):this(intYear, intMonth, intDay, false)
		{
		}
        #endregion
        #region メソッド
		/// <summary>
		/// 配列アンダースコアリストから該当する元号データを検索し、開始年を返します。
		/// </summary>
		/// <param name="stringNengoCode"></param>
		/// <returns></returns>
		public long SearchYear_FromArrayListNengo(string stringNengoCode)
		{
			// 引数に指定された元号データを
			// プロパティの配列アンダースコアリストから検索し、
			// 開始年を算出し返します。

			foreach (NengoData NengoDataElm in m_arrayNengo)
			{
				// The first matching entry decides the result. When no entry matches, the method
				// returns -1.
				if ( NengoDataElm.NengoCode.Equals(stringNengoCode) )
				{
					return NengoDataElm.StartDate.Year;
				}
			}

			return -1;
		}

		public long SearchYear_FromArrayListNengo(long longNengoCode)
		{
			return SearchYear_FromArrayListNengo(longNengoCode.ToString());
		}

		/// <summary>
		/// Worked example: for an era starting in 2000, era year 4 gives 4 + (2000 - 1) = 2003.
		/// </summary>
		public string GetYear_FromArrayListNengo(string stringNengoCode, long longYear)
		{
			// 元号コードと年数を引数に引数は
			// 配列アンダースコアリストから検索を採用する。

			// 引数の元号コードから配列アンダースコアリストから開始年を取得し、
			// 西暦年に変換し、渡された年数を足し込んで返します。
			//  1年(元年)のため-1しています。
			longYear += (SearchYear_FromArrayListNengo(stringNengoCode) - 1);

			return longYear.ToString();
		}

		public string GetYear_FromArrayListNengo(long longNengoCode, string stringYear)
		{
			// long.Parse throws FormatException when the year text is not numeric.
			return GetYear_FromArrayListNengo(longNengoCode.ToString(), long.Parse(stringYear));
		}

		public string GetYear_FromArrayListNengo(long longNengoCode, long longYear)
		{
			return GetYear_FromArrayListNengo(longNengoCode.ToString(), longYear);
		}

		public string GetYear_FromArrayListNengo(string stringNengoCode, string stringYear)
		{
			return GetYear_FromArrayListNengo(stringNengoCode, long.Parse(stringYear));
		}

		/// <summary>
		/// Takes an 8-digit yyyyMMdd value or a 4-digit year, and returns the era code followed by
		/// a two-digit era year. Any other length returns "-1", as does a value that no era covers.
		/// </summary>
		public string GetWareki_FromArrayListNengo(long longYear)
		{
			long longStart = 0;			// 年の比較をするため
			long longEnd = 0;			// 年の比較をするため

			// 長さ４桁の場合は下４桁に「1231」を付加する
			if ( longYear.ToString().Length == 8 )
			{
				// 元号データの年月日を8桁数値に変えて引数の値と比較します。
				// １月～３月の引数が来ればそれは前の年です。
				if ( long.Parse(longYear.ToString().Substring(4, 2)) < 4 )
				{
					// A January to March date moves back one year: 20100215 becomes 20090215. That
					// shifted year is the one used both for the range test and for the era year.
					longYear = longYear - 10000;
				}
			}
			else if ( longYear.ToString().Length == 4 )
			{
				// A bare year is tested as its last day: 2010 becomes 20101231.
				longYear = long.Parse(longYear.ToString() + "1231");
			}
			else
			{
				return "-1";
			}
			
			// 配列アンダースコアリストから読みだす。
			foreach ( NengoData NengoDataElm in m_arrayNengo )
			{
				// Each era's dates are turned into yyyyMMdd numbers, so that the range test is a
				// plain numeric comparison with both ends inclusive.
				longStart = long.Parse(NengoDataElm.StartDate.Year.ToString()
										+ NengoDataElm.StartDate.Month.ToString("D2")
										+ NengoDataElm.StartDate.Day.ToString("D2"));

			    longEnd = long.Parse(NengoDataElm.EndDate.Year.ToString()
						              + NengoDataElm.EndDate.Month.ToString("D2")
							          + NengoDataElm.EndDate.Day.ToString("D2"));

				if ( longStart <= longYear && longYear <= longEnd )
				{
					// Example: with code "4", an era starting in 2000 and the value 20031231, the
					// result is "4" + (2003 - 2000 + 1) formatted "D2", giving "404".
					return NengoDataElm.NengoCode.ToString() 
						+ (long.Parse(longYear.ToString().Substring(0, 4))
						   - NengoDataElm.StartDate.Year + 1).ToString("D2");
				}
			}

			return "-1";
		}
		
		public string GetWareki_FromArrayListNengo(string stringYear)
		{
			if ( stringYear.Length == 0 )
			{
				return "-1";
			}

			return GetWareki_FromArrayListNengo(long.Parse(stringYear));
		}

		public string GetWareki_FromArrayListNengo()
		{
			// Uses only the stored year, so the lookup runs on that year's 31 December.
			return GetWareki_FromArrayListNengo(decimal.ToInt64(m_decimalYear));
		}

		public string GetWarekiInitialNengo_FromNengoCode(string stringNengoCode)
		{
			// 有ってはならない無いだろうことだけど、
			// 重複一致条件はNG、1回だけの一致しか、
			// 和暦データベーステーブルを作る順番に自信がないので対応できない

			foreach ( NengoData NengoDataElm in m_arrayNengo)
			{
				if ( NengoDataElm.NengoCode.Equals(stringNengoCode) )
				{
					return NengoDataElm.InitialNengo;
				}
			}

			// When no code matches, this returns a blank filler string rather than null, so
			// callers can append to the result safely. The Short and Long variants do the same.
			return " ";
		}
		
		public string GetWarekiInitialNengo_FromNengoCode(long longNengoCode)
		{
			return GetWarekiInitialNengo_FromNengoCode(longNengoCode.ToString());
		}
		
		public string GetWarekiShortNengo_FromNengoCode(string stringNengoCode)
		{
			// 有ってはならない無いだろうことだけど、
			// 重複一致条件はNG、1回だけの一致しか、
			// 和暦データベーステーブルを作る順番に自信がないので対応できない

			foreach ( NengoData NengoDataElm in m_arrayNengo)
			{
				if ( NengoDataElm.NengoCode.Equals(stringNengoCode) )
				{
					return NengoDataElm.ShortNengo;
				}
			}

			return "　";
		}

		public string GetWarekiShortNengo_FromNengoCode(long longNengoCode)
		{
			return GetWarekiShortNengo_FromNengoCode(longNengoCode.ToString());
		}

		public string GetWarekiLongNengo_FromNengoCode(string stringNengoCode)
		{
			// 有ってはならない無いだろうことだけど、
			// 重複一致条件はNG、1回だけの一致しか、
			// 和暦データベーステーブルを作る順番に自信がないので対応できない

			foreach ( NengoData NengoDataElm in m_arrayNengo)
			{
				if ( NengoDataElm.NengoCode.Equals(stringNengoCode) )
				{
					return NengoDataElm.LongNengo;
				}
			}

			return "　　";
		}

		public string GetWarekiLongNengo_FromNengoCode(long longNengoCode)
		{
			return GetWarekiLongNengo_FromNengoCode(longNengoCode.ToString());
		}

		public decimal DiffYear(decimal decimalYear)
		{
			// The sign is dropped, so a year before the stored one and a year after it give the
			// same difference.
			return Math.Abs(decimal.Subtract(m_decimalYear ,  decimalYear));
		}

		public int DiffYear(int intYear)
		{
			decimal decimalWork = new decimal (intYear);
			return decimal.ToInt32(DiffYear(decimalWork));
		}

		public decimal DiffMonth(decimal decimalYear, decimal decimalMonth)
		{
			decimal decimalWork = new decimal(0);

			// 年数を１年につき12ヶ月にしてトータルをだす
			decimalWork = decimal.Multiply(decimal.Subtract(m_decimalYear, decimalYear), new decimal(12));

			// 月の差をトータルプラスする
			return Math.Abs(decimal.Add(decimalWork, decimal.Subtract(m_decimalMonth , decimalMonth)));
		}

		public int DiffMonth(int intYear, int intMonth)
		{
			decimal decimalWorkYear = new decimal(intYear);
			decimal decimalWorkMonth = new decimal(intMonth);

			return decimal.ToInt32(DiffMonth(decimalWorkYear, decimalWorkMonth));
		}

		public decimal DiffDay(decimal decimalYear, decimal decimalMonth, decimal decimalDay)
		{
			decimal decimalWork = new decimal(-1);
			DateTime work1;
			DateTime work2;

			try
			{
				// 月だけ0とか13とかチェックが必要と思われたので、こうなりました。
				if ( decimal.ToInt32(decimalMonth) <= 0 ||
					decimal.ToInt32(decimalMonth) >= 13 )
				{
					throw (new System.ArgumentException ("存在しない月です。"));
				}

				work1 = new DateTime(decimal.ToInt32(m_decimalYear),
											decimal.ToInt32(m_decimalMonth),
											decimal.ToInt32(m_decimalDay));

				work2 = new DateTime(decimal.ToInt32(decimalYear),
											decimal.ToInt32(decimalMonth),
											decimal.ToInt32(decimalDay));
			}
			catch
			{
				throw (new System.ArgumentException ("存在しない日付のため計算できません。"));
			}

			// Only the whole days of the span are kept, and the result is made absolute.
			return new decimal(Math.Abs(work1.Subtract(work2).Days));
		}
		
		public string GetWarekiLong_FromNumDate(long longNumDate)
		{
			string stringYearWork = "";
			string stringRetVal = "";

			// 8桁の数値日付以外は処理しません。
			string stringWork = longNumDate.ToString();
			if ( stringWork.Length != 8 )
			{
				return "";
			}

			// An 8-digit value that is not a real date throws here, because this constructor call
			// is not caught.
			DateTime dateWork = new DateTime( int.Parse(longNumDate.ToString().Substring(0, 4)),
				int.Parse(longNumDate.ToString().Substring(4, 2)),
				int.Parse(longNumDate.ToString().Substring(6, 2))
				);

			foreach ( NengoData WarekiData in m_arrayNengo)
			{
				TimeSpan diffstrtTimeSpan  = WarekiData.StartDate.Subtract(dateWork);
				TimeSpan diffendTimeSpan = WarekiData.EndDate.Subtract(dateWork);

				// A negative or zero day count to the start, together with a non-negative count to
				// the end, means the date falls inclusively within the era.
				if ( diffstrtTimeSpan.Days <= 0 && diffendTimeSpan.Days >= 0 )
				{
					// An era whose code is "0" returns its fixed marker alone, with no month or
					// day.
					if ( WarekiData.NengoCode.Equals("0") )
					{
						return "不明";
					}
					else
					{

						stringYearWork =  
							(long.Parse(longNumDate.ToString().Substring(0, 4)) - WarekiData.StartDate.Year
							+ 1).ToString();

						// 元年表記チェック
						if ( stringYearWork.Equals("1") )
						{
							stringYearWork = "元";
						}
						else
						{
							// Era years from 2 onward are padded to width 2 with a space, so 5
							// becomes " 5". Year 1 is written as "元" instead.
							stringYearWork = stringYearWork.PadLeft(2, ' ');
						}

						stringRetVal = WarekiData.LongNengo + stringYearWork;
						break;
					}
				}
			}
			// When no era matched, the result is still empty at this point, so the output holds
			// only the year marker, the month and the day. Month "02" is parsed to 2 and then
			// padded to " 2".
			stringRetVal += "年"
				+ long.Parse(longNumDate.ToString().Substring(4, 
								2)).ToString().PadLeft(2, ' ');

			stringRetVal += "月"
				+ long.Parse(longNumDate.ToString().Substring(6, 
				2)).ToString().PadLeft(2, ' ') + "日";

			return stringRetVal;
		}

		public string GetWarekiLongYear_FromNumYear(long longNumYear)
		{
			long longYearWork = 0;
			string stringRetVal = "";
			string stringWork = "";
			string stringWorkYear = "";

			// 4桁の年以外は処理しません。
			stringWork = longNumYear.ToString();
			if ( stringWork.Length != 4 )
			{
				return "";
			}

			// 整数年数におきかえて下さい。
			longYearWork = long.Parse(stringWork);

			// GetWareki_FromArrayListNengoはメンバ変数の配列プロパティを見て
			// 引数の年に該当する元号年表記に変換してくれている。
			stringWork = GetWareki_FromArrayListNengo(longYearWork).ToString();
			// No era covers the year ("-1"): an empty string, as for a year that is not four digits.
			if ( stringWork.Equals("-1") )
			{
				return "";
			}

			// 最初の１桁目は元号コード、２桁目以降は歴年
			stringRetVal = GetWarekiLongNengo_FromNengoCode(stringWork.Substring(0, 1) );

			//  元号コードが　0不明の場合はある得ないですが、対策
			if ( stringWork.Substring(0, 1).Equals("0") )
			{
				return stringRetVal + "年";
			}

			// 元号コードは　0不明以外の場合で、一桁しかない場合は　15（平成15年など）
			// 表記にしないとまずいので、０１でなく、１５にする。
			stringWorkYear = long.Parse(
				stringWork.Substring(1, stringWork.Length - 1)).ToString().PadLeft(2, ' ');

			// 元号データの元年は「元」であるための判別
			if ( stringWorkYear.Equals(" 1") )
			{
				stringWorkYear = "元";
			}

			// 元号コード＋年数＋年にすればできあがり。
			stringRetVal = stringRetVal + stringWorkYear + "年";

			// ここまで来れば文字列はこれで完成。
			return stringRetVal;
		}

		public string GetWarekiLongYear_FromNumYear(string stringNumYear)
		{
			// long.Parse drops leading zeros, so "02010" becomes 2010 and passes the 4-digit
			// check.
			return GetWarekiLongYear_FromNumYear(long.Parse(stringNumYear));
		}

		public string GetWarekiLong_FromNumDate(string stringNumDate)
		{
			if ( stringNumDate.Equals("") )
			{
				return "";
			}
			
			return GetWarekiLong_FromNumDate(long.Parse(stringNumDate));
		}

		/// <summary>
		/// Follows the same path as GetWarekiLong_FromNumDate, but uses the initial form of the era
		/// name and dots as separators. Year 1 stays as a padded " 1" rather than being replaced.
		/// </summary>
		public string GetWarekiInitial_FromNumDate(long longNumDate)
		{
			string stringYearWork = "";
			string stringRetVal = "";

			// 8桁の数値日付以外は処理しません。
			string stringWork = longNumDate.ToString();
			if ( stringWork.Length != 8 )
			{
				return "";
			}

			DateTime dateWork = new DateTime( int.Parse(longNumDate.ToString().Substring(0, 4)),
				int.Parse(longNumDate.ToString().Substring(4, 2)),
				int.Parse(longNumDate.ToString().Substring(6, 2))
				);

			foreach ( NengoData WarekiData in m_arrayNengo)
			{
				TimeSpan diffstrtTimeSpan  = WarekiData.StartDate.Subtract(dateWork);
				TimeSpan diffendTimeSpan = WarekiData.EndDate.Subtract(dateWork);

				if ( diffstrtTimeSpan.Days <= 0 && diffendTimeSpan.Days >= 0 )
				{
					if ( WarekiData.NengoCode.Equals("0") )
					{
						return "不明";
					}
					else
					{

						stringYearWork =  
							(long.Parse(longNumDate.ToString().Substring(0, 4)) - WarekiData.StartDate.Year + 1).ToString();

						stringYearWork = stringYearWork.PadLeft(2, ' ');

						stringRetVal = WarekiData.InitialNengo + stringYearWork;
						break;
					}
				}
			}
			stringRetVal += "." 
				+ long.Parse(longNumDate.ToString().Substring(4, 2)).ToString().PadLeft(2, ' ');

			stringRetVal += "." 
				+ long.Parse(longNumDate.ToString().Substring(6, 2)).ToString().PadLeft(2, ' ');

			return stringRetVal;
		}

		public string GetWarekiInitial_FromNumDate(string stringNumDate)
		{
			if ( stringNumDate.Equals("") )
			{
				return "";
			}
			
			return GetWarekiInitial_FromNumDate(long.Parse(stringNumDate));
		}
        #endregion

        #region オーバーライド
		// 文字列への型変換
		public override string ToString()
		{
			// The values are joined without padding, so a stored 2010, 3 and 5 gives "2010/3/5".
			return m_decimalYear.ToString() + "/" + m_decimalMonth.ToString() + "/" + m_decimalDay.ToString();
		}
        #endregion	
    }
}
