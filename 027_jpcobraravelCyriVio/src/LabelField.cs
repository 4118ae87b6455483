/*
 * Holds a text heading on a search form: its position, font, colours and optional border. These
 * are edited through the properties, written to and read back from a LabelField XML element, and
 * painted onto a Graphics. It takes no part in the search, so the column name, SQL text and AND/OR
 * it reports are all null. The alignment setters place the label against the page and margins of
 * the attached document, so that document must be set, through the five-argument constructor or
 * Clone, before Left, Center, Right, Top, Middle or Bottom is assigned.
 */
using System;
using System.Drawing;
using System.Xml;
using System.ComponentModel;

namespace jp.co.braravel.CyriVio
{
	/// <summary>
	/// 検索フォームに見出しの文字列を配置するクラスである。（検索条件にはならない）
	/// </summary>
	public class LabelField : ICustomPaint
	{
		protected string		m_stringText;						// 表示文字列
		protected Font			m_font;								// 使用フォント
		protected Color			m_colorForeGround;					// 文字色
		protected Color			m_colorBackGround;					// 背景色
		protected Color			m_colorBorder;						// 枠色
		/// <summary>
		/// Zero, the default, means Paint draws no border.
		/// </summary>
		protected int			m_integerBorderWidth;				// 枠幅
		protected bool			m_isSelectable;						// 編集時に選択できるかどうか
		/// <summary>
		/// Rectangle is a struct, so the X, Y, Width and Height setters change this field in place
		/// and Clone copies it by value.
		/// </summary>
		protected Rectangle		m_rectangleRegion;					// オブジェクトの大きさと位置
		protected Size			m_sizeGridSize;						// グリッドサイズ
		protected bool			m_useGrid;							// グリッドを扱うかどうか

		/// <summary>
		/// Leaves document null, the region at 0,0,0,0, grid use off and border width 0;
		/// LoadFromXMLNode sets the region but not the document.
		/// </summary>
		public LabelField()
		{
			m_stringText = "";
			m_font = new Font("Arial", 10);
			m_colorForeGround = Color.Black;
			m_colorBackGround = Color.Transparent;
			m_colorBorder = Color.Black;
			m_isSelectable = true;
			m_sizeGridSize = new Size(8, 8);
		}

		/// <summary>
		/// Chains to the default constructor first, so the defaults are in place before the
		/// position and document are set.
		/// </summary>
		public LabelField(int x, int y, int width, int height, PelveVan theDocument) : this()
		{
			document = theDocument;
			m_rectangleRegion = new Rectangle(x, y, width, height);
		}

		#region Property
		[Description("表示する文字列")]
		public string Text
		{
			get { return m_stringText; }
			set { m_stringText = value; }
		}

		[Description("使用するフォント")]
		public Font Font
		{
			get { return m_font; }
			set { m_font = value; }
		}

		[Category("配色設定"), Description("文字の色")]
		public Color ForegroundColor
		{
			get { return m_colorForeGround; }
			set { m_colorForeGround = value; }
		}

		[Category("配色設定"), Description("背景色")]
		public Color BackgroundColor
		{
			get { return m_colorBackGround; }
			set { m_colorBackGround = value; }
		}

		/// <summary>
		/// Browsable(false) hides these from a PropertyGrid; the border values are still saved and
		/// loaded.
		/// </summary>
		[Browsable(false)]
		public Color BorderColor
		{
			get { return m_colorBorder; }
			set { m_colorBorder = value; }
		}

		[Browsable(false)]
		public int BorderWidth
		{
			get { return m_integerBorderWidth; }
			set { m_integerBorderWidth = value; }
		}

		[Browsable(false)]
		public override Size GridSize
		{
			get { return m_sizeGridSize; }
			set { m_sizeGridSize = value; }
		}

		[Browsable(false)]
		public override bool UseGrid
		{
			get { return m_useGrid; }
			set { m_useGrid = value; }
		}

		[Description("デザイナ上で選択可能かどうか")]
		public override bool Selectable
		{
			get { return m_isSelectable; }
			set { m_isSelectable = value; }
		}

		[Description("オブジェクトの開始位置")]
		public override int X
		{
			get { return m_rectangleRegion.X; }
			set { m_rectangleRegion.X = value; }
		}

		[Description("オブジェクトの開始位置")]
		public override int Y
		{
			get { return m_rectangleRegion.Y; }
			set { m_rectangleRegion.Y = value; }
		}

		[Description("オブジェクトの幅")]
		public override int Width
		{
			get { return m_rectangleRegion.Width; }
			set { m_rectangleRegion.Width = value; }
		}

		[Description("オブジェクトの高さ")]
		public override int Height
		{
			get { return m_rectangleRegion.Height; }
			set { m_rectangleRegion.Height = value; }
		}

		[Browsable(false)]
		public override HorizontalAlignmentTypes HorizontalAlignment
		{
			get { return horizontalAlignment; }
			set
			{
				// The new value is stored even for None or OverridePosition, and those two leave X
				// as it is.
				horizontalAlignment = value;
				switch (horizontalAlignment)
				{
					case HorizontalAlignmentTypes.Left:
						m_rectangleRegion.X = document.Margins.Left;
						break;
					case HorizontalAlignmentTypes.Center:
						// Centres between the margins: with page width 850, left and right margins
						// 100 and Width 200, X is (850 - 100 + 100) / 2 - 200 / 2 = 325.
						m_rectangleRegion.X = (document.DefaultPageSettings.Bounds.Width - document.Margins.Right + document.Margins.Left) / 2 - Width / 2;
						break;
					case HorizontalAlignmentTypes.Right:
						// Puts the right edge on the right margin: with the same numbers and
						// bounds starting at 0, X is 850 - 100 - 200 = 550.
						m_rectangleRegion.X = document.DefaultPageSettings.Bounds.Right - document.Margins.Right - Width;
						break;
				}
			}
		}

		[Browsable(false)]
		public override VerticalAlignmentTypes VerticalAlignment
		{
			get { return verticalAlignment; }
			set
			{
				verticalAlignment = value;
				switch (verticalAlignment)
				{
					case VerticalAlignmentTypes.Top:
						m_rectangleRegion.Y = document.Margins.Top;
						break;
					case VerticalAlignmentTypes.Middle:
						// Same rule as Center, using height and the top and bottom margins;
						// integer division drops any half.
						m_rectangleRegion.Y = (document.DefaultPageSettings.Bounds.Height - document.Margins.Bottom + document.Margins.Top) / 2 - Height / 2;
						break;
					case VerticalAlignmentTypes.Bottom:
						m_rectangleRegion.Y = document.DefaultPageSettings.Bounds.Bottom - document.Margins.Bottom - Height;
						break;
				}
			}
		}

		/// <summary>ラベルは検索する列を持たない</summary>
		public override string ColumnName
		{
			get { return null; }
			set { }
		}
		#endregion

		public override string GetSQLText()
		{
			return null;
		}

		public override string GetANDOR()
		{
			return null;
		}

		/// <summary>
		/// LabelFieldタグの内容を書き込む。
		/// </summary>
		public override void AddXMLToWriter(ref XmlTextWriter CurrentWriter)
		{
			CurrentWriter.WriteStartElement("LabelField");
			CurrentWriter.WriteAttributeString("x", X.ToString());
			CurrentWriter.WriteAttributeString("y", Y.ToString());
			CurrentWriter.WriteAttributeString("width", Width.ToString());
			CurrentWriter.WriteAttributeString("height", Height.ToString());
			// Alignments are written by enum name, which ResolveHorizontalAlignment and
			// ResolveVerticalAlignment read back.
			CurrentWriter.WriteAttributeString("horAlignment", horizontalAlignment.ToString());
			CurrentWriter.WriteAttributeString("verAlignment", verticalAlignment.ToString());
			CurrentWriter.WriteAttributeString("Selectable", m_isSelectable.ToString());

			CurrentWriter.WriteStartElement("text");
			// XmlTextWriter.WriteString escapes markup characters in the text itself.
			CurrentWriter.WriteString(m_stringText);
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteStartElement("font");
			CurrentWriter.WriteAttributeString("family", m_font.FontFamily.Name);
			CurrentWriter.WriteAttributeString("size", m_font.Size.ToString());
			// FontStyle.ToString gives names such as "Bold, Italic", the forms Helpers.ResolveFont
			// matches on load; other styles such as Underline come back as Regular.
			CurrentWriter.WriteAttributeString("style", m_font.Style.ToString());
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteStartElement("foregroundColor");
			// Color.Name is a known colour's name or, for a colour built from ARGB, its hex value,
			// which Helpers.ResolveColor turns back into the same colour.
			CurrentWriter.WriteAttributeString("color", m_colorForeGround.Name);
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteStartElement("backgroundColor");
			CurrentWriter.WriteAttributeString("color", m_colorBackGround.Name);
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteStartElement("border");
			CurrentWriter.WriteAttributeString("width", m_integerBorderWidth.ToString());
			CurrentWriter.WriteAttributeString("color", m_colorBorder.Name);
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteEndElement();
		}

		/// <summary>
		/// XMLNodeからオブジェクトの状態を構成する。
		/// </summary>
		public override void LoadFromXMLNode(XmlNode CurrentNode)
		{
			// The four position attributes are required: a missing one makes .Value throw
			// NullReferenceException out of this method. The other attributes are optional, and
			// when one is absent its field keeps its current value.
			m_rectangleRegion = new Rectangle(Convert.ToInt32(CurrentNode.Attributes["x"].Value), Convert.ToInt32(CurrentNode.Attributes["y"].Value),
				Convert.ToInt32(CurrentNode.Attributes["width"].Value), Convert.ToInt32(CurrentNode.Attributes["height"].Value));
			// Alignment is assigned to the fields, not the properties, so the saved x and y stay
			// as loaded and no document is needed here.
			if (CurrentNode.Attributes["horAlignment"] != null)
				horizontalAlignment = ResolveHorizontalAlignment(CurrentNode.Attributes["horAlignment"].Value);
			if (CurrentNode.Attributes["verAlignment"] != null)
				verticalAlignment = ResolveVerticalAlignment(CurrentNode.Attributes["verAlignment"].Value);
			if (CurrentNode.Attributes["Selectable"] != null)
				m_isSelectable = Convert.ToBoolean(CurrentNode.Attributes["Selectable"].Value);

			// Children are matched by name and unknown ones are ignored. A failure in one child is
			// caught so the rest still load, and that child's field keeps its previous value.
			foreach (XmlNode node in CurrentNode.ChildNodes)
			{
				try
				{
					switch (node.Name)
					{
						case "text":
							m_stringText = node.InnerText;
							break;
						case "font":
							m_font = Helpers.ResolveFont(node);
							break;
						case "foregroundColor":
							m_colorForeGround = Helpers.ResolveColor(node.Attributes["color"].Value);
							break;
						case "backgroundColor":
							m_colorBackGround = Helpers.ResolveColor(node.Attributes["color"].Value);
							break;
						case "border":
							// The colour is read first, so a border with no color attribute throws
							// and its width is skipped too; a missing width alone gives 0, meaning
							// no border.
							m_colorBorder = Helpers.ResolveColor(node.Attributes["color"].Value);
							m_integerBorderWidth = node.Attributes["width"] == null ? 0 : Convert.ToInt32(node.Attributes["width"].Value);
							break;
					}
				}
				catch (Exception)
				{
				}
			}
		}

		public override object Clone()
		{
			// The copy shares document and the same Font object with this one; the region and the
			// colours are structs and are copied by value.
			LabelField temp = new LabelField();
			temp.document = document;
			temp.m_rectangleRegion = m_rectangleRegion;
			temp.Text = Text;
			temp.Font = Font;
			temp.ForegroundColor = ForegroundColor;
			temp.BackgroundColor = BackgroundColor;
			temp.BorderColor = BorderColor;
			temp.BorderWidth = BorderWidth;
			temp.UseGrid = UseGrid;
			temp.GridSize = GridSize;
			return temp;
		}

		public override Rectangle GetRegion()
		{
			return m_rectangleRegion;
		}

		public override void Paint(Graphics g)
		{
			// With the grid on, painting snaps the stored region down to grid multiples, so the
			// change outlives this call: X 13 with grid width 8 becomes 8. Height is not snapped.
			if (m_useGrid)
			{
				m_rectangleRegion.Y -= m_rectangleRegion.Y % GridSize.Height;
				m_rectangleRegion.Width -= m_rectangleRegion.Width % GridSize.Width;
				m_rectangleRegion.X -= m_rectangleRegion.X % GridSize.Width;
			}
			// A transparent background skips the fill, and the border is drawn only for a width
			// above 0; the text then wraps inside the region on top of both.
			if (m_colorBackGround != Color.Transparent)
				g.FillRectangle(new SolidBrush(m_colorBackGround), m_rectangleRegion);
			if (m_integerBorderWidth > 0)
				g.DrawRectangle(new Pen(m_colorBorder, m_integerBorderWidth), m_rectangleRegion);
			g.DrawString(m_stringText, m_font, new SolidBrush(m_colorForeGround), m_rectangleRegion);
		}
	}
}
