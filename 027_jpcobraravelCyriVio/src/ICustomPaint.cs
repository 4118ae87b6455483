/*
 * Defines the common base for every object placed on a search form. It declares abstract position,
 * size, alignment, XML save and load, SQL fragment and painting members for each subclass to fill
 * in. Its static helpers are shared by those subclasses. The two Resolve methods turn alignment
 * names, as written by the enums' ToString on save, back into values when a form is loaded, and
 * DrawJustifiedLine is a drawing helper for subclasses.
 */
using System;
using System.Drawing;
using System.Xml;

namespace jp.co.braravel.CyriVio
{
	/// <summary>
	/// 検索フォームに配置する描画オブジェクトの基底クラス。
	/// 位置・大きさ・整列方法・XMLへの保存と復元・SQL文の一部の作成・描画を定める。
	/// </summary>
	public abstract class ICustomPaint : ICloneable
	{
		/// <summary>水平方向の整列方法</summary>
		public enum HorizontalAlignmentTypes
		{
			/// <summary>
			/// None is what both Resolve methods return for any name they do not match; the
			/// LabelField alignment setters leave the position untouched for it and for
			/// OverridePosition.
			/// </summary>
			None,
			Left,
			Center,
			Right,
			OverridePosition
		}

		/// <summary>垂直方向の整列方法</summary>
		public enum VerticalAlignmentTypes
		{
			None,
			Top,
			Middle,
			Bottom,
			OverridePosition
		}

		/// <summary>検索条件の接合子</summary>
		public enum enumANDOR
		{
			AND,
			OR
		}

		/// <summary>配置先のドキュメント（用紙設定・余白）</summary>
		protected PelveVan document;
		/// <summary>水平方向の整列方法</summary>
		protected HorizontalAlignmentTypes horizontalAlignment;
		/// <summary>垂直方向の整列方法</summary>
		protected VerticalAlignmentTypes verticalAlignment;

		public abstract int X { get; set; }
		public abstract int Y { get; set; }
		public abstract int Width { get; set; }
		public abstract int Height { get; set; }
		public abstract HorizontalAlignmentTypes HorizontalAlignment { get; set; }
		public abstract VerticalAlignmentTypes VerticalAlignment { get; set; }
		public abstract bool Selectable { get; set; }
		public abstract Size GridSize { get; set; }
		public abstract bool UseGrid { get; set; }
		public abstract string ColumnName { get; set; }

		/// <summary>接合子を取得する</summary>
		public abstract string GetANDOR();
		/// <summary>検索条件となるSQL文の一部を取得する</summary>
		public abstract string GetSQLText();
		/// <summary>オブジェクトの状態をXMLに書き込む</summary>
		public abstract void AddXMLToWriter(ref XmlTextWriter CurrentWriter);
		/// <summary>XMLノードからオブジェクトの状態を復元する</summary>
		public abstract void LoadFromXMLNode(XmlNode CurrentNode);
		/// <summary>複製を作る</summary>
		public abstract object Clone();
		/// <summary>座標を取得する</summary>
		public abstract Rectangle GetRegion();
		/// <summary>描画する</summary>
		public abstract void Paint(Graphics g);

		/// <summary>保存された水平整列方法の名前を値に戻す（不明な名前はNone）</summary>
		public static HorizontalAlignmentTypes ResolveHorizontalAlignment(string alignment)
		{
			// Matching is exact and case-sensitive, so "left" or an empty string gives None.
			switch (alignment)
			{
				case "Left": return HorizontalAlignmentTypes.Left;
				case "Center": return HorizontalAlignmentTypes.Center;
				case "Right": return HorizontalAlignmentTypes.Right;
				case "OverridePosition": return HorizontalAlignmentTypes.OverridePosition;
			}
			return HorizontalAlignmentTypes.None;
		}

		/// <summary>保存された垂直整列方法の名前を値に戻す（不明な名前はNone）</summary>
		public static VerticalAlignmentTypes ResolveVerticalAlignment(string alignment)
		{
			switch (alignment)
			{
				case "Top": return VerticalAlignmentTypes.Top;
				case "Middle": return VerticalAlignmentTypes.Middle;
				case "Bottom": return VerticalAlignmentTypes.Bottom;
				case "OverridePosition": return VerticalAlignmentTypes.OverridePosition;
			}
			return VerticalAlignmentTypes.None;
		}

		/// <summary>
		/// 均等割付けで1行を描画する。単語（空白区切り、空白がなければ1文字ずつ）の間を広げて
		/// left から right までに並べる。最終行は左揃え、isIndent のときは1文字分字下げする。
		/// </summary>
		protected static void DrawJustifiedLine(Graphics g, string txt, Font font, Color color, int left, int right, int yPos, bool isLast, bool isIndent)
		{
			SolidBrush brush = new SolidBrush(color);
			// The indent is the measured width of one full-width space in this font, added to left
			// before anything is split or spaced, so the justified words fill the narrower span.
			if (isIndent)
				left += (int)g.MeasureString("　", font).Width;
			// Text holding any ASCII space is split into words with runs of spaces dropped; text
			// with none, such as Japanese, is spread one character at a time.
			string[] words = txt.IndexOf(' ') >= 0 ? txt.Split(new char[] { ' ' }, StringSplitOptions.RemoveEmptyEntries) : Array.ConvertAll(txt.ToCharArray(), c => c.ToString());
			// The last line of a paragraph, and a line of a single word or character, are drawn
			// whole at left, so they stay left-aligned instead of being stretched.
			if (isLast || words.Length < 2)
			{
				g.DrawString(txt, font, brush, new Point(left, yPos));
				return;
			}
			float wordsWidth = 0;
			foreach (string word in words)
				wordsWidth += g.MeasureString(word, font).Width;
			// The leftover width is shared equally among the n-1 gaps: for left 0, right 100 and
			// three words 20 wide each, gap is (100 - 60) / 2 = 20 and the words start at 0, 40
			// and 80.
			float gap = (right - left - wordsWidth) / (words.Length - 1);
			float xPos = left;
			foreach (string word in words)
			{
				g.DrawString(word, font, brush, xPos, yPos);
				xPos += g.MeasureString(word, font).Width + gap;
			}
		}
	}
}
