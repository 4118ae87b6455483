/*
 * Sets up the default era table: the constructor fills m_arrayNengo with five NengoData entries
 * from Meiji to Reiwa, each with name, short name, letter, code and first and last day.
 */
using System;
using System.Collections;

namespace jp.co.braravel.CSharpUtil
{
	public partial class NumDateCalc
	{
		/// <summary>
		/// 年月日は0のまま、元号情報の配列に標準の和暦（コード1～5）を設定します。
		/// 元号の読みを変える場合はArrayNengoプロパティで差し替えて下さい。
		/// </summary>
		public NumDateCalc()
		{
			m_arrayNengo = new ArrayList();
			m_arrayNengo.Add(new NengoData("明治", "明", "M", "1", new DateTime(1868, 1, 25), new DateTime(1912, 7, 29)));
			m_arrayNengo.Add(new NengoData("大正", "大", "T", "2", new DateTime(1912, 7, 30), new DateTime(1926, 12, 24)));
			m_arrayNengo.Add(new NengoData("昭和", "昭", "S", "3", new DateTime(1926, 12, 25), new DateTime(1989, 1, 7)));
			m_arrayNengo.Add(new NengoData("平成", "平", "H", "4", new DateTime(1989, 1, 8), new DateTime(2019, 4, 30)));
			// The end date 9999-12-31 is DateTime's last day, so every later date falls in the
			// final era.
			m_arrayNengo.Add(new NengoData("令和", "令", "R", "5", new DateTime(2019, 5, 1), new DateTime(9999, 12, 31)));
		}
	}
}
