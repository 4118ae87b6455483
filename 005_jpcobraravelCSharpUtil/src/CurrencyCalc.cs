using System;

namespace jp.co.braravel.CSharpUtil
{
	/// <summary>
	/// 税計算、端数処理などの基本的な通貨計算が出来るクラスです。
	/// </summary>
	public class CurrencyCalc
	{
        #region メンバ変数
		/// <summary>
		/// The three results are overwritten by each successful CalcTax call and keep the last
		/// values when a call returns false early.
		/// </summary>
		protected double m_doubleTax;						// 計算で求めた合成用税額を保持しておきます。
		protected double m_doubleSubTotal;					// 計算で求めた小計を保持しておきます。
		protected double m_doubleTotal;						// 計算で求めた総合計を保持しておきます。

		/// <summary>
		/// 小計合計と金額合計からの消費税額計算モードの指定のためのおまじない。。
		/// </summary>
		/// <remarks>消費税を総額に合算法で計算する場合に指定して下さい。</remarks>
		public enum ListTaxMode
		{
			/// <summary>
			/// The numeric values are part of the public contract, so callers may store or pass
			/// them as integers.
			/// </summary>
			OUTER = 1,				// 外税
			INNER = 2,				// 内税
			FREE = 3,				// 非課税
		};
        #endregion

        #region プロパティ
		public double Tax
		{
			get
			{
				return m_doubleTax;
			}
		}

		public double SubTotal
		{
			get
			{
				return m_doubleSubTotal;
			}
		}

		public double Total
		{
			get
			{
				return m_doubleTotal;
			}
		}
        #endregion

        #region コンストラクタ
		public CurrencyCalc()
		{
			m_doubleTax = 0;
			m_doubleSubTotal = 0;
			m_doubleTotal = 0;
		}
		#endregion

        #region メソッド

        #region 端数処理メソッド
		/// <summary>
		/// 切り上げ処理を行います
		/// </summary>
		/// <param name="doubleInputData">数値（浮動小数点数）を指定して下さい。数値の正負は問いません。</param>
		/// <param name="intInputType">小数点以下の桁位置を指定して下さい。たとえば小数点第1位をあらわす場合は1、小数点第2位を表す場合は2を指定して下さい。</param>
		/// <remarks><list type="bullet">
		///			<item>正の値に関しては切り上げ</item>
		///			<item>負の値に関しては切り捨て</item>
		///		</list>
		///		の処理を行います。
		/// </remarks>
		public double RoundingUp(double doubleInputData, int intInputType)
		{
			double doubleKakeru;
			// The scale is a power of ten: digit 1 gives 10 and digit 2 gives 100, which keeps
			// that many decimal places.
			doubleKakeru = Math.Pow(10, intInputType);	// 小数点何位か

			if ( doubleInputData > 0 )
			{
				// Adding 0.5 before Floor gives half-up rounding: 1.24 with digit 1 gives
				// floor(12.4 + 0.5) / 10 = 1.2, and 1.25 gives 1.3.
				return Math.Floor(doubleInputData*doubleKakeru + 0.5) / doubleKakeru;	// 切り上げ処理
			}
			else
			{
                // Zero and negatives come here and round half away from zero: -1.25 with digit 1
                // gives -1.3.
                return Math.Ceiling(doubleInputData * doubleKakeru - 0.5) / doubleKakeru;		 // 切り捨て処理
			}		
		}

		/// <summary>
		/// 切り捨て処理を行います
		/// </summary>
		/// <param name="doubleInputData">数値（浮動小数点数）を指定して下さい。数値の正負は問いません。</param>
		/// <param name="intInputType">小数点以下の桁位置を指定して下さい。たとえば小数点第1位をあらわす場合は1、小数点第2位を表す場合は2を指定して下さい。</param>
		/// <remarks>
		///		<list type="bullet">
		///			<item>正の値に関しては切り捨て</item>
		///			<item>負の値に関しては切り上げ</item>
		///		</list>
		///		の処理を行います。
		/// </remarks>
		public double Truncate(double doubleInputData, int intInputType)
		{
			double doubleKakeru;
			doubleKakeru = Math.Pow(10, intInputType);		// 小数点何位か

			if ( doubleInputData > 0 )
			{
				// Rounds toward zero on both signs: 1.29 with digit 1 gives 1.2, and -1.29 gives
				// -1.2.
				return Math.Floor(doubleInputData * doubleKakeru) / doubleKakeru;	// 切り捨て処理
			}
			else
			{
				return Math.Ceiling(doubleInputData * doubleKakeru) / doubleKakeru;		 // 切り上げ処理
			}
		}

		/// <summary>
		/// 取り決め処理を行います
		/// </summary>
		/// <param name="doubleInputData">数値（浮動小数点数）を指定して下さい。数値の正負は問いません。</param>
		/// <param name="intInputType">小数点以下の桁位置を指定して下さい。たとえば小数点第1位をあらわす場合は1、小数点第2位を表す場合は2を指定して下さい。</param>
		/// <remarks>
		///		<list type="bullet">
		///			<item>正の値に関しては切り上げ</item>
		///			<item>負の値に関しては切り捨て</item>
		///		</list>
		///		の処理を行います。
		///		数値処理の残りをを取り決める場合に使用します。
		/// </remarks>
		public double Conclusion (double doubleInputData, int intInputType)
		{
			// 数値処理の残りを、切捨てや切上げで取り決める場合に使用します。
			double doubleKakeru;
			doubleKakeru = Math.Pow(10, intInputType);		// 小数点何位か

			if ( doubleInputData > 0 )
			{
				// Rounds away from zero: 1.21 with digit 1 gives 1.3, and -1.21 gives -1.3.
				return Math.Ceiling(doubleInputData * doubleKakeru) / doubleKakeru;	// 切り上げ処理
			}
			else
			{
				return Math.Floor(doubleInputData * doubleKakeru) / doubleKakeru;		 // 切り捨て処理
			}	
		}
		#endregion

		/// <summary>
		/// 小計金額を計算します
		/// </summary>
		/// <param name="doublePrices">double型の値で価格を入れた配列です</param>
		/// <param name="doubleNumbers">double型の値で数量を入れた配列です</param>
		/// <returns>小計金額です</returns>
		/// <remarks>配列の長さは同じものにして下さい</remarks>
		private double CalcSubTotal(double[] doublePrices, double[] doubleNumbers)
		{
			// 小計を計算し、小計金額を返します
			double doubleKei = 0;
			double doublePrice;
			long intCnt = 0;
			// Walks the prices and uses the same index into the quantities, so a shorter quantity
			// array throws IndexOutOfRangeException; the public CalcTax checks the lengths first.
			foreach ( double doublePriceTemp in doublePrices )
			{
				// 各要素からそれぞれの金額を算出し、小計を求めます。
				doublePrice = doublePriceTemp;
				doubleKei += ( doublePrice * doubleNumbers[intCnt] );
				intCnt++;
			}
			return doubleKei;
		}

		/// <summary>
		/// 課税金額対する税額を算出します。
		/// </summary>
		/// <param name="doubleSubTotal">double型の課税対象金額です。</param>
		/// <param name="doubleTaxRate">double型の税率です。</param>
		/// <param name="intRoundingUpNumber">切り上げを行う小数際の桁数です。</param>
		/// <param name="TaxMode">課税モードです。</param>
		/// <returns></returns>
		private double CalcTax(double doubleSubTotal, double doubleTaxRate,
							 int intRoundingUpNumber, ListTaxMode TaxMode)
		{
			// Starting at 0 means an unlisted mode yields no tax.
			double doubleTax = 0;			// もし（今はこれはあり得ないけど）戻り値があった場合
											// 負の値がそのまま返るのを防ぐため
											// 初期化して下さい）


			switch (TaxMode)
			{
				case ListTaxMode.OUTER:											// 外税です
					// Outer tax is subtotal times rate, cut toward zero: 1000 at 0.08 gives 80.
					doubleTax = Truncate((doubleSubTotal * doubleTaxRate),
										intRoundingUpNumber);
					break;

				case ListTaxMode.INNER:											// 内税です
					// Inner tax is the part of a tax-inclusive amount above amount / (1 + rate):
					// 1080 at 0.08 gives 1080 - 1000 = 80.
					doubleTax = Truncate( ( doubleSubTotal 
											- (doubleSubTotal / (1 + doubleTaxRate) ) ),
											intRoundingUpNumber );
					break;

				case ListTaxMode.FREE:											// 非課税です
					// This returns the amount itself, not 0; the public CalcTax never calls this
					// case, because it sets the tax to 0 for FREE directly.
					doubleTax = doubleSubTotal;
					break;
				default:
					// 何もしません
					break;
			}

			return doubleTax;
		}

		/// <summary>
		/// 課税金額に対する計算を行い、プロパティに値を設定します。
		/// </summary>
		/// <param name="doublePrices">配列で金額を指定して下さい</param>
		/// <param name="doubleNumbers">配列で小計金額の計算のための数量を指定して下さい</param>
		/// <param name="doubleTaxrate">税率を指定して下さい。englishでは14%を0.14で表す書き方があります。</param>
		/// <param name="intRoundingUpNumber">小数第n位から切捨て処理を行います</param>
		/// <param name="TaxMode">税計算の課税方式</param>
		/// <returns>処理の成否です</returns>
		/// <remarks>
		/// 　Try-Catch処理の中で通常はメソッドが使われることを前提にしており、
		///  エラーならfalseを返します。
		/// </remarks>
		public bool CalcTax(double[] doublePrices, double[] doubleNumbers, 
							 double doubleTaxrate, int intRoundingUpNumber,
							 ListTaxMode TaxMode)
		{
			// Any exception, such as a null array, is caught below and turned into false, so
			// callers only see the return value.
			try
			{
				// まずデータ件数チェック、異なると計算にならないので
				// falseを返して処理を終了
				if(doublePrices.Length != doubleNumbers.Length)
				{
				 return false;	// 普通は問題ない引数が入っていることが前提なので
								// TRY-Catchの中でメソッドを呼び出してかつ、戻り値
								// を判別するコードにするので returnします。
				}

				switch (TaxMode)
				{
					// callは内部でしています。
					// タイプ判別はここでしていますが。

					case ListTaxMode.OUTER:
						m_doubleSubTotal = CalcSubTotal(doublePrices, doubleNumbers);
						m_doubleTax = CalcTax(m_doubleSubTotal, doubleTaxrate , intRoundingUpNumber,
												ListTaxMode.OUTER);
						m_doubleTotal = m_doubleTax + m_doubleSubTotal;
						break;

					case ListTaxMode.INNER:
						// With inner tax the summed prices already include tax, so they become the
						// total and the subtotal is what remains after the tax is taken out.
						m_doubleTotal = CalcSubTotal(doublePrices, doubleNumbers);
						m_doubleTax = CalcTax(m_doubleTotal, doubleTaxrate, intRoundingUpNumber,
												ListTaxMode.INNER);
						m_doubleSubTotal = m_doubleTotal - m_doubleTax;
						break;

					case ListTaxMode.FREE:
						m_doubleSubTotal = CalcSubTotal(doublePrices, doubleNumbers);
						m_doubleTax = 0;
						m_doubleTotal = m_doubleSubTotal;
						break;
					// An unknown mode still returns true and leaves the earlier results unchanged.
					default:
						break;
				}
			}
			catch
			{
				// 原因は関係なしです
				// Exceptionが発生したらfalseを返して終わり。
				return false;
			}
			return true;	// 問題なく計算が終了しました
		}
        #endregion
    }
}
