/*
 * Draws a text box with an optional background fill, a border in the text color and aligned text
 * scaled to the zoom, and saves or loads these settings as a TextField element. AddXMLToWriter
 * writes the shared attributes, then the WriteDataAttributes hook for derived classes, then the
 * text, font, color and border children that LoadFromXMLNode reads back. PaintText takes the area
 * and string as arguments, so a derived class can draw other text with the same styling.
 */
using System;
using System.Drawing;
using System.Xml;
using System.ComponentModel;

namespace jp.co.braravel.WeltaVio
{
	/// <summary>
	/// 文字列オブジェクトを表します。
	/// </summary>
	public class TextField : ICustomPaint
	{
		/// <summary>
		/// 文字列の水平方向の揃え
		/// </summary>
		public enum TextAlignmentType { Left, Center, Right }
		/// <summary>
		/// 文字列の垂直方向の揃え
		/// </summary>
		public enum TextVerticalAlignmentType { Top, Middle, Bottom }

		#region 内部メンバ変数
		private string mText = "";
		/// <summary>
		/// Default font when a definition has no font element.
		/// </summary>
		private Font mFont = new Font("Arial", 10);
		private Color mForegroundColor = Color.Black;
		/// <summary>
		/// Transparent means PaintText skips the fill.
		/// </summary>
		private Color mBackgroundColor = Color.Transparent;
		/// <summary>
		/// Zero means no border is drawn.
		/// </summary>
		private int mBorderWidth;
		private TextAlignmentType mTextAlignment;
		private TextVerticalAlignmentType mTextVerticalAlignment;
		#endregion

		[CategoryAttribute("表示設定"), DescriptionAttribute("表示する文字列")]
		public string Text
		{
			get { return mText; }
			set { mText = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("フォント")]
		public Font Font
		{
			get { return mFont; }
			set { mFont = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("文字色")]
		public Color ForegroundColor
		{
			get { return mForegroundColor; }
			set { mForegroundColor = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("背景色")]
		public Color BackgroundColor
		{
			get { return mBackgroundColor; }
			set { mBackgroundColor = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("枠線の幅")]
		public int BorderWidth
		{
			get { return mBorderWidth; }
			set { mBorderWidth = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("文字列の水平方向の揃え")]
		public TextAlignmentType TextAlignment
		{
			get { return mTextAlignment; }
			set { mTextAlignment = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("文字列の垂直方向の揃え")]
		public TextVerticalAlignmentType TextVerticalAlignment
		{
			get { return mTextVerticalAlignment; }
			set { mTextVerticalAlignment = value; }
		}

		/// <summary>
		/// XMLのWriterに追加します。
		/// </summary>
		public override void AddXMLToWriter(ref XmlTextWriter CurrentWriter)
		{
			// Same element name as DBTextField; CreateObject in SSXMLPrintDocument tells them
			// apart by a DataSource attribute.
			CurrentWriter.WriteStartElement("TextField");
			this.WriteCommonAttributes(CurrentWriter);
			// Data attributes must be written here, before the first child element, because
			// XmlTextWriter accepts no attributes after element content.
			this.WriteDataAttributes(CurrentWriter);
			CurrentWriter.WriteStartElement("text");
			CurrentWriter.WriteAttributeString("horAlignment", this.mTextAlignment.ToString());
			CurrentWriter.WriteAttributeString("verAlignment", this.mTextVerticalAlignment.ToString());
			// WriteString escapes the text, and InnerText returns it unescaped on load.
			CurrentWriter.WriteString(this.mText);
			CurrentWriter.WriteEndElement();
			CurrentWriter.WriteStartElement("font");
			CurrentWriter.WriteAttributeString("family", this.mFont.FontFamily.Name);
			CurrentWriter.WriteAttributeString("size", this.mFont.Size.ToString());
			CurrentWriter.WriteAttributeString("style", this.mFont.Style.ToString());
			CurrentWriter.WriteEndElement();
			CurrentWriter.WriteStartElement("foregroundColor");
			CurrentWriter.WriteAttributeString("color", this.mForegroundColor.Name);
			CurrentWriter.WriteEndElement();
			CurrentWriter.WriteStartElement("backgroundColor");
			CurrentWriter.WriteAttributeString("color", this.mBackgroundColor.Name);
			CurrentWriter.WriteEndElement();
			CurrentWriter.WriteStartElement("border");
			CurrentWriter.WriteAttributeString("width", this.mBorderWidth.ToString());
			CurrentWriter.WriteEndElement();
			CurrentWriter.WriteEndElement();
		}
		/// <summary>
		/// データの属性を書き出します（DBTextField が使います）。
		/// </summary>
		protected virtual void WriteDataAttributes(XmlTextWriter CurrentWriter)
		{
		}
		/// <summary>
		/// XmlNodeから設定をよみこみます。
		/// </summary>
		public override void LoadFromXMLNode(XmlNode CurrentNode)
		{
			// Children may come in any order; unknown names are ignored.
			this.LoadCommonAttributes(CurrentNode);
			foreach (XmlNode node in CurrentNode.ChildNodes)
			{
				switch (node.Name)
				{
					case "text":
						this.mText = node.InnerText;
						// Enum.Parse is case-sensitive and throws on a name that is not a member;
						// a missing attribute keeps the current alignment.
						if (node.Attributes["horAlignment"] != null)
							this.mTextAlignment = (TextAlignmentType)Enum.Parse(typeof(TextAlignmentType), node.Attributes["horAlignment"].Value);
						if (node.Attributes["verAlignment"] != null)
							this.mTextVerticalAlignment = (TextVerticalAlignmentType)Enum.Parse(typeof(TextVerticalAlignmentType), node.Attributes["verAlignment"].Value);
						break;
					case "font":
						this.mFont = Helpers.ResolveFont(node);
						break;
					case "foregroundColor":
						this.mForegroundColor = ReadColor(node, this.mForegroundColor);
						break;
					case "backgroundColor":
						this.mBackgroundColor = ReadColor(node, this.mBackgroundColor);
						break;
					case "border":
						// A missing width gives 0, so no border.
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
			// Shallow copy: the clone shares the same Font instance.
			return this.MemberwiseClone();
		}
		/// <summary>
		/// Graphicsを使って指定されたズーム値で描画します
		/// </summary>
		public override void Paint(Graphics g, int intZoom)
		{
			// SnapToGrid runs before region is read for drawing.
			this.SnapToGrid();
			this.PaintText(g, intZoom, this.region, this.mText);
		}
		/// <summary>
		/// 指定した範囲に背景・枠線・文字列を描きます。
		/// </summary>
		protected void PaintText(Graphics g, int intZoom, Rectangle Area, string PrintText)
		{
			Rectangle rect = Zoom(Area, intZoom);
			if (this.mBackgroundColor != Color.Transparent)
			{
				g.FillRectangle(new SolidBrush(this.mBackgroundColor), rect);
			}
			if (this.mBorderWidth > 0)
			{
				// Pen width is BorderWidth in pixels, not scaled by zoom, and the pen uses the
				// text color.
				g.DrawRectangle(new Pen(this.mForegroundColor, this.mBorderWidth), rect);
			}
			// 揃えは StringAlignment と同じ順（Near, Center, Far）です。NoClip なしでは
			// Mono の印刷で枠付きの文字列が描かれません。
			StringFormat format = new StringFormat(StringFormatFlags.NoClip);
			format.Alignment = (StringAlignment)this.mTextAlignment;
			format.LineAlignment = (StringAlignment)this.mTextVerticalAlignment;
			// Only the size scales: 10 points at zoom 150 becomes 15; the temporary font is
			// disposed and mFont is left unchanged.
			using (Font font = new Font(this.mFont.FontFamily, this.mFont.Size * intZoom / 100f, this.mFont.Style))
			{
				// The rectangle form wraps text to its width; with NoClip, text longer than the
				// box still shows past its edge.
				g.DrawString(PrintText, font, new SolidBrush(this.mForegroundColor), rect, format);
			}
		}
	}
}
