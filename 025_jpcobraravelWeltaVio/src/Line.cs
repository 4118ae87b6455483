/*
 * Represents a printable line element whose position and size live in one Rectangle, mRegion. The
 * X, Y, Width and Height properties read and write it according to the current horizontal and
 * vertical alignment. The alignment setters place the region against the document's page bounds
 * and margins, while the size and position setters keep the aligned edge or centre fixed.
 * AddXMLToWriter and LoadFromXMLNode round-trip the settings through a Line element with
 * backgroundColor and border children. Paint scales the region by a percentage zoom, optionally
 * snapping it to the grid first, then fills the background and draws one of four line shapes.
 */
using System;
using System.Drawing;
using System.Collections;
using System.Xml ;
using System.ComponentModel ;
namespace jp.co.braravel.WeltaVio
{
	/// <summary>
	/// 直線オブジェクトを表します。
	/// </summary>
	public class Line:ICustomPaint
	{
		/// <summary>
		/// 直線のモード
		/// </summary>
		public enum enumLineMode
		{
			/// <summary>
			/// 右肩上がり
			/// </summary>
			UP ,
			/// <summary>
			/// 右肩下がり
			/// </summary>
			DOWN ,
			/// <summary>
			/// 水平にひかれます。
			/// </summary>
			HorizontalStraight ,
			/// <summary>
			/// 垂直にひかれます。
			/// </summary>
			VerticalStraight 
		}
		#region 内部メンバ変数
		private Color mBackgroundColor ;
		private Color mBorderColor ;
		private int mBorderWidth ;
		private bool mSelectable ;
		private bool mRepeatOnMultiplePages;
		private Size sizeGridSize ;
		private bool boolUseGrid ;
		private enumLineMode mLineMode ;
		/// <summary>
		/// Sole store of position and size: X, Y, Width, Height and GetRegion all read it, and
		/// Paint may snap it in place.
		/// </summary>
		private Rectangle mRegion = new Rectangle(0, 0, 0, 0);
		private ArrayList mLines = new ArrayList();
		#endregion
		/// <summary>
		/// グリッドの寸法
		/// </summary>
		[BrowsableAttribute(false)]
		public override Size GridSize
		{
			get
			{
				return this.sizeGridSize ;
			}
			set
			{
				this.sizeGridSize = value ;
			}
		}
		/// <summary>
		/// グリッドを使用するかどうか
		/// </summary> 
		[BrowsableAttribute(false)]
		public override bool UseGrid
		{
			get
			{
				return this.boolUseGrid ;
			}
			set
			{
				this.boolUseGrid = value ;
			}
		}
		/// <summary>
		/// 直線のモード
		/// </summary>
		[CategoryAttribute("表示設定"),DescriptionAttribute("直線のモード")]
		public enumLineMode LineMode
		{
			get
			{
				return mLineMode;
			}
			set
			{
				mLineMode = value;
			}
		}
		/// <summary>
		/// 背景色
		/// </summary>
		[CategoryAttribute("表示設定"),DescriptionAttribute("背景色")]
		public Color BackgroundColor
		{
			get
			{
				return mBackgroundColor;
			}
			set
			{
				mBackgroundColor = value;
			}
		}
		/// <summary>
		/// 直線の色
		/// </summary>
		[CategoryAttribute("表示設定"),DescriptionAttribute("直線の色")]
		public Color BorderColor
		{
			get
			{
				return mBorderColor;
			}
			set
			{
				mBorderColor = value;
			}
		}
		/// <summary>
		/// 直線の幅
		/// </summary>
		[CategoryAttribute("表示設定"),DescriptionAttribute("直線の幅")]
		public int BorderWidth
		{
			get
			{
				return mBorderWidth;
			}
			set
			{
				mBorderWidth = value;
			}
		}
		/// <summary>
		/// XMLのWriterに追加します。
		/// </summary>
		/// <param name="CurrentWriter">追加するWriter</param>
		public override void AddXMLToWriter(ref XmlTextWriter CurrentWriter)
		{
			// Colours are written as Color.Name and read back with ReadColor in
			// LoadFromXMLNode, so both sides must stay in step. The element and attribute names
			// here are the ones the loader looks for.
			CurrentWriter.WriteStartElement("Line");
			//属性を追加する。
			CurrentWriter.WriteAttributeString("x", this.X.ToString());
			CurrentWriter.WriteAttributeString("y", this.Y.ToString());
			CurrentWriter.WriteAttributeString("width", this.Width.ToString());
			CurrentWriter.WriteAttributeString("height", this.Height.ToString());
			// LineMode and the alignments are written with ToString, giving enum member names that
			// the loader matches as strings.
			CurrentWriter.WriteAttributeString("LineMode", this.LineMode.ToString());
			CurrentWriter.WriteAttributeString("horAlignment", this.horizontalAlignment.ToString());
			CurrentWriter.WriteAttributeString("verAlignment", this.verticalAlignment.ToString());
			// Booleans are written as True or False, which Convert.ToBoolean in the loader
			// accepts.
			CurrentWriter.WriteAttributeString("Selectable", this.mSelectable.ToString()) ;
			CurrentWriter.WriteAttributeString("RepeatOnMultiplePages" ,this.mRepeatOnMultiplePages.ToString()) ;
			//背景色を追加する
			CurrentWriter.WriteStartElement("backgroundColor");
			// Color.Name gives the colour's name for named colours and a hex ARGB string
			// otherwise.
			CurrentWriter.WriteAttributeString("color", this.mBackgroundColor.Name);
			CurrentWriter.WriteEndElement();
			//境界線を追加する
			CurrentWriter.WriteStartElement("border");
			CurrentWriter.WriteAttributeString("width", mBorderWidth.ToString());
			CurrentWriter.WriteAttributeString("color", this.mBorderColor.Name);
			CurrentWriter.WriteEndElement();
			// Closes the Line element, so both child elements must be written before it.
			CurrentWriter.WriteEndElement();
		}
		/// <summary>
		/// XmlNodeから設定をよみこみます。
		/// </summary>
		/// <param name="CurrentNode">読み込むXmlNode</param>
		public override void LoadFromXMLNode(XmlNode CurrentNode)
		{
			//属性より、設定。
			this.X = Convert.ToInt32(CurrentNode.Attributes["x"].Value);
			this.Y = Convert.ToInt32(CurrentNode.Attributes["y"].Value);
			// x, y, width and height are required, because reading Value from a missing attribute
			// throws. The size setters act under whatever alignment the object already holds. For
			// example, with Right alignment a new width also moves X.
			this.Width = Convert.ToInt32(CurrentNode.Attributes["width"].Value);
			this.Height = Convert.ToInt32(CurrentNode.Attributes["height"].Value);
			// An unrecognised LineMode value leaves the mode unchanged, and each optional
			// attribute below keeps its current value when absent.
			if (CurrentNode.Attributes["LineMode"] != null)
			{
				switch (CurrentNode.Attributes["LineMode"].Value.ToString())
				{
					case "UP":
						this.LineMode = enumLineMode.UP;
						break;
					case "DOWN":
						this.LineMode = enumLineMode.DOWN;
						break;
					case "HorizontalStraight":
						this.LineMode = enumLineMode.HorizontalStraight;
						break;
					case "VerticalStraight":
						this.LineMode = enumLineMode.VerticalStraight;
						break;
				}
			}
			// Alignments go into the fields rather than the properties, so the X and Y just read
			// are not recalculated from the page bounds.
			if (CurrentNode.Attributes["horAlignment"] != null)
				this.horizontalAlignment = ICustomPaint.ResolveHorizontalAlignment(CurrentNode.Attributes["horAlignment"].Value);
			if (CurrentNode.Attributes["verAlignment"] != null)
				this.verticalAlignment = ICustomPaint.ResolveVerticalAlignment(CurrentNode.Attributes["verAlignment"].Value);
			if (CurrentNode.Attributes["Selectable"] != null)
				this.mSelectable = Convert.ToBoolean(CurrentNode.Attributes["Selectable"].Value);
			if (CurrentNode.Attributes["RepeatOnMultiplePages"] !=null)
				this.mRepeatOnMultiplePages = Convert.ToBoolean(CurrentNode.Attributes["RepeatOnMultiplePages"].Value);
			XmlNodeList xmlnodes = CurrentNode.ChildNodes;
			for (int i = 0; i < xmlnodes.Count; i++)
			{
				switch (xmlnodes[i].Name)
				{
					// Any error while reading the colour is swallowed, leaving the previous
					// background colour in place.
					case "backgroundColor":
						try
						{
							//色をよみこみ
							this.mBackgroundColor = ReadColor(xmlnodes[i], this.mBackgroundColor);
						}
						catch (Exception)
						{
						}
						break;
					case "border":
						// If ReadColor succeeds but the width is not a number, the new colour is
						// kept and the width keeps its previous value, because the exception skips
						// only the remaining assignment.
						try
						{
							//ボーダー
							this.mBorderColor = ReadColor(xmlnodes[i], this.mBorderColor);
							// A missing width becomes 0, which Paint treats as no line.
							// A missing color keeps the old one.
							this.mBorderWidth = (xmlnodes[i].Attributes["width"] == null ? 0 : Convert.ToInt32(xmlnodes[i].Attributes["width"].Value));
						}
						catch (Exception)
						{
						}
						break;
				}
			}
		}
		/// <summary>
		/// 水平方向の配置を取得/設定します。
		/// </summary> 
		[BrowsableAttribute(false)]
		public override HorizontalAlignmentTypes HorizontalAlignment
		{
			get
			{
				return this.horizontalAlignment;
			}
			set
			{
				this.horizontalAlignment = value;
				// Only X moves, and None leaves it where it is. Center example: page width 850
				// with both margins 100 gives (850 - 100 + 100) / 2 - 200 / 2 = 325 for a 200-wide
				// line. The document must be set before this runs.
				switch (this.horizontalAlignment)
				{
					case ICustomPaint.HorizontalAlignmentTypes.Center:
							this.mRegion.X = ((this.document.DefaultPageSettings.Bounds.Width - this.document.Margins.Right + this.document.Margins.Left) / 2 - this.Width / 2);
						break;
					case ICustomPaint.HorizontalAlignmentTypes.Right:
						// Puts the right edge on the right margin: X = page right - right margin -
						// Width.
						this.mRegion.X = this.document.DefaultPageSettings.Bounds.Right - document.Margins.Right - this.Width;
						break;
					case ICustomPaint.HorizontalAlignmentTypes.Left:
						this.mRegion.X = this.document.Margins.Left;
						break;
				}
				
			}
		}
		/// <summary>
		/// オブジェクトの高さを取得/設定します
		/// </summary>
		[CategoryAttribute("表示設定"), DescriptionAttribute("オブジェクトの高さ")]
		public override int Height
		{
			get
			{
				return this.mRegion.Height;
			}
			set
			{
				// Keeps the edge picked by vertical alignment fixed. Bottom example: Y 500, Height
				// 100 and a new value of 150 give Y 450, so the bottom stays at 600. Middle moves
				// Y by half the change.
				switch (this.VerticalAlignment)
				{
					case ICustomPaint.VerticalAlignmentTypes.None:
					case ICustomPaint.VerticalAlignmentTypes.Top:
						this.mRegion.Height = value;
						break;
					case ICustomPaint.VerticalAlignmentTypes.Bottom:
						this.mRegion.Y = this.mRegion.Y - value + this.mRegion.Height;
						this.mRegion.Height = value;
						break;
					case ICustomPaint.VerticalAlignmentTypes.Middle:
						this.mRegion.Y = this.mRegion.Y - value / 2 + this.mRegion.Height / 2;
						this.mRegion.Height = value;
						break;
				}
			}
		}
		/// <summary>
		/// 複数ページに表示するかどうか
		/// </summary>
		[CategoryAttribute("表示設定"), DescriptionAttribute("複数ページに表示するかどうか")]
		public override bool RepeatOnMultiplePages
		{
			get
			{
				return this.mRepeatOnMultiplePages;
			}
			set
			{
				this.mRepeatOnMultiplePages = value;
			}
		}
		/// <summary>
		/// 選択できるかどうかを取得/設定します。
		/// </summary>
		[CategoryAttribute("編集設定"), DescriptionAttribute("編集時に選択できるかどうか")]
		public override bool Selectable
		{
			get
			{
				return this.mSelectable;
			}
			set
			{
				this.mSelectable = value;
			}
		}
		/// <summary>
		/// 垂直方向の配置を取得/設定します。
		/// </summary>
		[BrowsableAttribute(false)]
		public override VerticalAlignmentTypes VerticalAlignment
		{
			get
			{
				return this.verticalAlignment;
			}
			set
			{
				this.verticalAlignment = value;
				// Mirrors HorizontalAlignment on the vertical axis, using page height and the top
				// and bottom margins. None leaves Y where it is.
				switch (this.verticalAlignment)
				{
					case ICustomPaint.VerticalAlignmentTypes.Middle:
						this.mRegion.Y = ((this.document.DefaultPageSettings.Bounds.Height - this.document.Margins.Bottom + this.document.Margins.Top) / 2 - this.Height / 2);
						break;
					case ICustomPaint.VerticalAlignmentTypes.Bottom:
						this.mRegion.Y = this.document.DefaultPageSettings.Bounds.Bottom - document.Margins.Bottom - this.Height;
						break;
					case ICustomPaint.VerticalAlignmentTypes.Top:
						this.mRegion.Y = this.document.Margins.Top;
						break;
				}
			}
		}
		/// <summary>
		/// オブジェクトの幅を取得/設定します
		/// </summary>
		[CategoryAttribute("表示設定"), DescriptionAttribute("オブジェクトの幅")]
		public override int Width
		{
			get
			{
				return this.mRegion.Width;
			}
			set
			{
				 
				// Right keeps the right edge: X 500, Width 100 and a new width of 150 give X 450,
				// right edge still 600. Center keeps the midpoint: a new width of 200 gives X =
				// 500 - 100 + 50 = 450, centre still 550.
				switch (this.HorizontalAlignment)
				{
					case ICustomPaint.HorizontalAlignmentTypes.None:
					case ICustomPaint.HorizontalAlignmentTypes.Left:
						this.mRegion.Width = value;
						break;
					case ICustomPaint.HorizontalAlignmentTypes.Right:
						this.mRegion.X = this.mRegion.X - value + this.mRegion.Width;
						this.mRegion.Width = value;
						break;
					case ICustomPaint.HorizontalAlignmentTypes.Center:
						this.mRegion.X = this.mRegion.X - value / 2 + this.mRegion.Width / 2;
						this.mRegion.Width = value;
						break;
				}
			}
		}
		/// <summary>
		///オブジェクトの開始位置のＸ座標を取得/設定します
		/// </summary>
		[DescriptionAttribute("オブジェクトの開始位置のＸ座標"),CategoryAttribute("表示設定")]
		public override int X
		{
			get
			{
				return this.mRegion.X;
			}
			set
			{
				// With Left alignment the value is ignored, so X stays where the alignment setter
				// put it. Right and Center change Width so the opposite edge or the centre holds.
				// Right: X 500, Width 100 and a new X of 480 give Width 120, right edge still 600.
				// Center: the same move gives Width 140, centre still 550.
				switch (this.HorizontalAlignment)
				{
					case ICustomPaint.HorizontalAlignmentTypes.None:
						this.mRegion.X = value;
						break;
					case ICustomPaint.HorizontalAlignmentTypes.Right:
						this.mRegion.Width = this.mRegion.Width + this.mRegion.X - value;
						this.mRegion.X = value;
						break;
					case ICustomPaint.HorizontalAlignmentTypes.Center:
						this.mRegion.Width = this.mRegion.Width + (this.mRegion.X - value) * 2;
						this.mRegion.X = value;
						break;
				}
			}
		}
		/// <summary>
		///オブジェクトの開始位置のＹ座標を取得/設定します
		/// </summary>
		[DescriptionAttribute("オブジェクトの開始位置のＹ座標") , CategoryAttribute("表示設定")]
		public override int Y
		{
			get
			{
				return this.mRegion.Y;
			}
			set
			{
				// Vertical counterpart of X. Top ignores the value, Bottom grows Height by the
				// distance Y moves up, and Middle grows it by twice that distance so the centre
				// holds.
				switch (this.VerticalAlignment)
				{
					case ICustomPaint.VerticalAlignmentTypes.None: 
						this.mRegion.Y = value;
						break;
					case ICustomPaint.VerticalAlignmentTypes.Bottom:
						this.mRegion.Height = this.mRegion.Height + this.mRegion.Y - value ;
						this.mRegion.Y = value;
						break;
					case ICustomPaint.VerticalAlignmentTypes.Middle:
						this.mRegion.Height = this.mRegion.Height + (this.mRegion.Y - value) * 2 ;
						this.mRegion.Y = value;
						break;
				}
			}
		}
		/// <summary>
		/// CustomPaintイベントで呼ばれる印刷開始ルーチン
		/// </summary>
		/// <param name="g">印刷に使われるＧｒａｐｈｉｃｓ</param>
		private void startPainting(Graphics g)
		{
		}
		/// <summary>
		/// クローンを生成します
		/// </summary>
		/// <returns>新しく生成・初期化させたオブジェクト</returns>
		public override object Clone()
		{
			Line tempLine = new Line();
			tempLine.document = this.document;
			// Geometry is set through the properties before the alignments, so it is applied under
			// the new instance's starting alignment. The alignments are then copied into the
			// fields directly, with no repositioning against the page.
			tempLine.X = this.X;
			tempLine.Y = this.Y;
			tempLine.Width = this.Width;
			tempLine.Height = this.Height;
			tempLine.BorderWidth = this.BorderWidth;
			tempLine.BorderColor = this.BorderColor;
			tempLine.BackgroundColor = this.BackgroundColor;
			tempLine.LineMode = this.LineMode;
			tempLine.UseGrid = this.UseGrid;
			tempLine.GridSize = this.GridSize;
			tempLine.Selectable = this.Selectable;
			tempLine.RepeatOnMultiplePages = this.RepeatOnMultiplePages;
			tempLine.horizontalAlignment = this.horizontalAlignment;
			tempLine.verticalAlignment = this.verticalAlignment;
			return tempLine ;
		}
		/// <summary>
		/// 範囲を返します
		/// </summary>
		/// <returns>オブジェクトの範囲</returns>
		public override Rectangle GetRegion()
		{
			// Rectangle is a struct, so callers get a copy and cannot move the line through it.
			return this.mRegion;
		}
		/// <summary>
		/// Graphicsを使って指定されたズーム値で描画します
		/// </summary>
		/// <param name="g">Graphics</param>
		/// <param name="intZoom">ズーム値</param>
		public override void Paint(Graphics g, int intZoom)
		{
			// intZoom is a percentage: 150 gives a factor of 1.5.
			float fltZoom = intZoom / 100f;
			//マス目
			if (this.boolUseGrid == true)
			{
				// Snapping rewrites mRegion itself, so the rounded position persists after
				// painting. Values round toward zero: Y 37 with grid height 10 becomes 30. Height
				// is not snapped. Both grid dimensions must be non-zero, or the remainder
				// operation throws.
				mRegion.Y = mRegion.Y - (mRegion.Y % this.GridSize.Height);
				mRegion.Width = mRegion.Width - (mRegion.Width % this.GridSize.Width);
				mRegion.X = mRegion.X - (mRegion.X % this.GridSize.Width);
			}
			//背景色 を印刷
			if (this.mBackgroundColor != Color.Transparent)
			{
				g.FillRectangle(new SolidBrush(this.mBackgroundColor), (int)(this.mRegion.X * fltZoom), (int)(this.mRegion.Y * fltZoom), (int)(this.mRegion.Width * fltZoom), (int)(this.mRegion.Height * fltZoom));
			}
			// Nothing is drawn when the width is zero or less. Only the region is scaled by the
			// zoom; the pen width is not.
			if (this.mBorderWidth > 0)
			{
				// A local copy is scaled so that mRegion keeps unzoomed coordinates.
				Rectangle rect = this.mRegion;
				rect.Y = (int)(rect.Y * fltZoom);
				rect.X = (int)(rect.X * fltZoom);
				rect.Width = (int)(rect.Width * fltZoom);
				rect.Height = (int)(rect.Height * fltZoom);
				//境界線の描画
				switch(this.LineMode)
				{
					// Screen y grows downward, so DOWN runs from top-left to bottom-right and UP
					// from bottom-left to top-right. The two straight modes run through the middle
					// of the region.
					case enumLineMode.DOWN:
						g.DrawLine(new Pen(this.mBorderColor, this.mBorderWidth), rect.X, rect.Y, rect.X + rect.Width, rect.Y + rect.Height);
						break;
					case enumLineMode.UP:
						g.DrawLine(new Pen(this.mBorderColor, this.mBorderWidth), rect.X, rect.Y + rect.Height, rect.X + rect.Width, rect.Y);
						break;
					case enumLineMode.HorizontalStraight:
						g.DrawLine(new Pen(this.mBorderColor, this.mBorderWidth), rect.X, rect.Y + rect.Height / 2, rect.X + rect.Width, rect.Y + rect.Height / 2);
						break;
					case enumLineMode.VerticalStraight:
						g.DrawLine(new Pen(this.mBorderColor, this.mBorderWidth), rect.X + rect.Width / 2, rect.Y, rect.X + rect.Width / 2, rect.Y + rect.Height);
						break;
				}
			}
		}
	}
}
