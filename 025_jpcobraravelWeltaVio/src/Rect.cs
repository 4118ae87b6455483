/*
 * A rectangle drawing object. It stores the background colour, border colour and border width, and
 * writes them as backgroundColor and border child elements after the common attributes. It reads
 * them back and paints a filled, outlined box in the zoomed region.
 */
using System;
using System.Drawing;
using System.Xml;
using System.ComponentModel;

namespace jp.co.braravel.WeltaVio
{
	/// <summary>
	/// 矩形オブジェクトを表します。
	/// </summary>
	public class Rect : ICustomPaint
	{
		#region 内部メンバ変数
		private Color mBackgroundColor = Color.Transparent;
		private Color mBorderColor = Color.Black;
		private int mBorderWidth = 1;
		#endregion
		/// <summary>
		/// 背景色
		/// </summary>
		[CategoryAttribute("表示設定"), DescriptionAttribute("背景色")]
		public Color BackgroundColor
		{
			get { return mBackgroundColor; }
			set { mBackgroundColor = value; }
		}
		/// <summary>
		/// 枠線の色
		/// </summary>
		[CategoryAttribute("表示設定"), DescriptionAttribute("直線の色")]
		public Color BorderColor
		{
			get { return mBorderColor; }
			set { mBorderColor = value; }
		}
		/// <summary>
		/// 枠線の幅
		/// </summary>
		[CategoryAttribute("表示設定"), DescriptionAttribute("直線の幅")]
		public int BorderWidth
		{
			get { return mBorderWidth; }
			set { mBorderWidth = value; }
		}
		/// <summary>
		/// XMLのWriterに追加します。
		/// </summary>
		public override void AddXMLToWriter(ref XmlTextWriter CurrentWriter)
		{
			// 要素名はクラス名（Rect / PictureBox）です。
			CurrentWriter.WriteStartElement(this.GetType().Name);
			this.WriteCommonAttributes(CurrentWriter);
			// Subclass attributes must come before the first child element, because XmlTextWriter
			// only adds attributes to the open start tag.
			this.WriteImageAttributes(CurrentWriter);
			CurrentWriter.WriteStartElement("backgroundColor");
			// Color.Name is a known name or the hex ARGB, the two forms ReadColor parses.
			CurrentWriter.WriteAttributeString("color", this.mBackgroundColor.Name);
			CurrentWriter.WriteEndElement();
			CurrentWriter.WriteStartElement("border");
			CurrentWriter.WriteAttributeString("width", this.mBorderWidth.ToString());
			CurrentWriter.WriteAttributeString("color", this.mBorderColor.Name);
			CurrentWriter.WriteEndElement();
			CurrentWriter.WriteEndElement();
		}
		/// <summary>
		/// 画像の属性を書き出します（PictureBox が使います）。
		/// </summary>
		protected virtual void WriteImageAttributes(XmlTextWriter CurrentWriter)
		{
		}
		/// <summary>
		/// XmlNodeから設定をよみこみます。
		/// </summary>
		public override void LoadFromXMLNode(XmlNode CurrentNode)
		{
			this.LoadCommonAttributes(CurrentNode);
			// Unknown child elements are skipped, and an unreadable colour keeps the current one.
			foreach (XmlNode node in CurrentNode.ChildNodes)
			{
				switch (node.Name)
				{
					case "backgroundColor":
						this.mBackgroundColor = ReadColor(node, this.mBackgroundColor);
						break;
					case "border":
						this.mBorderColor = ReadColor(node, this.mBorderColor);
						// A border without a width attribute gets 0, which Paint treats as no
						// border.
						this.mBorderWidth = (node.Attributes["width"] == null ? 0 : Convert.ToInt32(node.Attributes["width"].Value));
						break;
				}
			}
		}
		/// <summary>
		/// クローンを生成します
		/// </summary>
		public override object Clone()
		{
			// Shallow copy: region and the colours are structs and are copied, while document
			// stays shared with the original.
			return this.MemberwiseClone();
		}
		/// <summary>
		/// Graphicsを使って指定されたズーム値で描画します
		/// </summary>
		public override void Paint(Graphics g, int intZoom)
		{
			this.SnapToGrid();
			Rectangle rect = Zoom(this.region, intZoom);
			// Transparent skips the fill and a border width of 0 or less skips the outline, so
			// each can be turned off on its own.
			if (this.mBackgroundColor != Color.Transparent)
			{
				g.FillRectangle(new SolidBrush(this.mBackgroundColor), rect);
			}
			if (this.mBorderWidth > 0)
			{
				g.DrawRectangle(new Pen(this.mBorderColor, this.mBorderWidth), rect);
			}
		}
	}
}
