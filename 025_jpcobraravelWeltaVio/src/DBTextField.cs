/*
 * A text field bound to data rows. It stores a data source, a column name, a row count per page
 * and a row spacing, and saves and loads them as XML attributes. When PageRows is set, it paints
 * the text once per row, replacing $D{column} markers with that row's values. When PageRows is
 * null, it paints like a plain TextField.
 */
using System;
using System.Data;
using System.Drawing;
using System.Xml;
using System.ComponentModel;

namespace jp.co.braravel.WeltaVio
{
	/// <summary>
	/// データの列を表示する文字列オブジェクトです。文字列中の $D{列名} がデータの値に置き換わり、
	/// １ページに RowNumberOfPage 行を RowSpace の間隔で表示します。
	/// </summary>
	public class DBTextField : TextField
	{
		#region 内部メンバ変数
		private string mDataSource = "";
		private string mColumnName = "";
		/// <summary>
		/// Defaults to one row per page, and a definition without the attribute keeps this value.
		/// </summary>
		private int intRowNumberOfPage = 1;
		private int intRowSpace;
		/// <summary>
		/// 現在のページに表示する行。null のときは文字列をそのまま表示します（デザイン時）。
		/// </summary>
		internal DataRow[] PageRows;
		#endregion

		[Browsable(false)]
		public string DataSource
		{
			get { return mDataSource; }
			set { mDataSource = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("表示する列名")]
		public string ColumnName
		{
			get { return mColumnName; }
			set { mColumnName = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("１ページに表示する行数")]
		public int RowNumberOfPage
		{
			get { return intRowNumberOfPage; }
			set { intRowNumberOfPage = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("次の行の出力までの間隔")]
		public int RowSpace
		{
			get { return intRowSpace; }
			set { intRowSpace = value; }
		}

		/// <summary>
		/// データの属性を書き出します。
		/// </summary>
		protected override void WriteDataAttributes(XmlTextWriter CurrentWriter)
		{
			CurrentWriter.WriteAttributeString("DataSource", this.mDataSource);
			CurrentWriter.WriteAttributeString("ColumnName", this.mColumnName);
			CurrentWriter.WriteAttributeString("RowNumberOfPage", this.intRowNumberOfPage.ToString());
			CurrentWriter.WriteAttributeString("RowSpace", this.intRowSpace.ToString());
		}
		/// <summary>
		/// XmlNodeから設定をよみこみます。
		/// </summary>
		public override void LoadFromXMLNode(XmlNode CurrentNode)
		{
			base.LoadFromXMLNode(CurrentNode);
			// Each attribute is optional and a missing one keeps the current value; a present but
			// non-numeric count makes Int32.Parse throw.
			if (CurrentNode.Attributes["DataSource"] != null)
				this.mDataSource = CurrentNode.Attributes["DataSource"].Value;
			if (CurrentNode.Attributes["ColumnName"] != null)
				this.mColumnName = CurrentNode.Attributes["ColumnName"].Value;
			if (CurrentNode.Attributes["RowNumberOfPage"] != null)
				this.intRowNumberOfPage = Int32.Parse(CurrentNode.Attributes["RowNumberOfPage"].Value);
			if (CurrentNode.Attributes["RowSpace"] != null)
				this.intRowSpace = Int32.Parse(CurrentNode.Attributes["RowSpace"].Value);
		}
		/// <summary>
		/// ページの行を、行ごとに RowSpace ずつ下げて描画します。
		/// </summary>
		public override void Paint(Graphics g, int intZoom)
		{
			if (this.PageRows == null)
			{
				base.Paint(g, intZoom);
				return;
			}
			// Snapping is done once before the loop, so every row is offset from the same snapped
			// region.
			this.SnapToGrid();
			for (int a = 0; a < this.PageRows.Length; a++)
			{
				Rectangle rect = this.region;
				// Row a is moved down by RowSpace × a; with RowSpace 20, the third row (a = 2) is
				// drawn 40 below the region top.
				rect.Y += this.intRowSpace * a;
				this.PaintText(g, intZoom, rect, ResolveDataValues(this.Text, this.PageRows[a]));
			}
		}
		/// <summary>
		/// 文字列中の $D{列名} を行の値に置き換えます。知らない列名はそのまま残ります。
		/// </summary>
		private static string ResolveDataValues(string input, DataRow row)
		{
			foreach (DataColumn column in row.Table.Columns)
			{
				// Markers are replaced by plain string match in column order; a DBNull value
				// becomes an empty string, and markers naming no column of the table stay in the
				// text.
				input = input.Replace("$D{" + column.ColumnName + "}", row[column].ToString());
			}
			return input;
		}
	}
}
