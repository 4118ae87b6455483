/*
 * A printable element that draws one straight line (rising or falling diagonal, horizontal or
 * vertical) inside a rectangle, with an optional background fill, repeated down the page a set
 * number of times. Position and size live in one rectangle, mRegion. The X, Y, Width and Height
 * setters and the alignment setters all edit it together, so the edge or centre chosen by the
 * alignment stays put. The alignment setters place it against the margins of the inherited
 * document. Settings go to and come from a "Line" XML element with backgroundColor and border
 * children, and Paint scales the stored geometry by a zoom percentage.
 */
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Collections;
using System.Xml;

namespace jp.co.braravel.WeltaVio {

	public class DBLine : ICustomPaint {

		// Variables
		private Color mBackgroundColor;
		private Color mBorderColor;
		/// <summary>
		/// Pen width passed straight to GDI+; it is not scaled by zoom, and a value of 0 or less
		/// makes Paint skip the line and draw only the background.
		/// </summary>
		private int mBorderWidth;
		private bool mSelectable;
		private bool mRepeatOnMultiplePages;
		private string mDataSource;

		/// <summary>
		/// DOWN runs from the top-left to the bottom-right corner and UP from the bottom-left to
		/// the top-right; the two straight modes run through the middle of the rectangle.
		/// </summary>
		public enum enumLineMode { UP, DOWN, HorizontalStraight, VerticalStraight }
		private enumLineMode mLineMode;
		/// <summary>
		/// Unzoomed position and size that X, Y, Width, Height and GetRegion all read; Paint may
		/// snap it to the grid and shifts its Y temporarily while drawing rows.
		/// </summary>
		private Rectangle mRegion;
		private ArrayList mLines;
		private Size sizeGridSize;
		private bool boolUseGrid;
		/// <summary>
		/// Vertical step, in unzoomed units, between successive copies drawn by Paint.
		/// </summary>
		private int intRowSpace;
		/// <summary>
		/// Number of copies Paint draws; 0 or a negative value draws nothing.
		/// </summary>
		private int intRowNumberOfPage;


		[System.ComponentModel.Browsable(false)]
		public override Size GridSize
		{
			get
			{
				return sizeGridSize;
			}

			set
			{
				sizeGridSize = value;
			}
		}


		[System.ComponentModel.Browsable(false)]
		public override bool UseGrid
		{
			get
			{
				return boolUseGrid;
			}

			set
			{
				boolUseGrid = value;
			}
		}


		[System.ComponentModel.Browsable(false)]
		public string DataSource
		{
			get
			{
				return mDataSource;
			}

			set
			{
				mDataSource = value;
			}
		}


		[System.ComponentModel.Description("次の行の出力までの間隔")]
		[System.ComponentModel.Category("表示設定")]
		public int RowSpace
		{
			get
			{
				return intRowSpace;
			}

			set
			{
				intRowSpace = value;
			}
		}


		[System.ComponentModel.Description("１ページに表示する行数")]
		[System.ComponentModel.Category("表示設定")]
		public int RowNumberOfPage
		{
			get
			{
				return intRowNumberOfPage;
			}

			set
			{
				intRowNumberOfPage = value;
			}
		}


		[System.ComponentModel.Description("直線のモード")]
		[System.ComponentModel.Category("表示設定")]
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


		[System.ComponentModel.Category("表示設定")]
		[System.ComponentModel.Description("背景色")]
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


		[System.ComponentModel.Category("表示設定")]
		[System.ComponentModel.Description("直線の色")]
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


		[System.ComponentModel.Description("直線の幅")]
		[System.ComponentModel.Category("表示設定")]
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
		/// Attribute and child element names match the ones LoadFromXMLNode reads back; UseGrid and
		/// GridSize are not written, so they are not restored on load.
		/// </summary>
		public override void AddXMLToWriter(ref XmlTextWriter CurrentWriter)
		{
			CurrentWriter.WriteStartElement("Line");
			CurrentWriter.WriteAttributeString("x", X.ToString());
			CurrentWriter.WriteAttributeString("y", Y.ToString());
			CurrentWriter.WriteAttributeString("width", Width.ToString());
			CurrentWriter.WriteAttributeString("height", Height.ToString());
			CurrentWriter.WriteAttributeString("LineMode", LineMode.ToString());
			CurrentWriter.WriteAttributeString("horAlignment", horizontalAlignment.ToString());
			CurrentWriter.WriteAttributeString("verAlignment", verticalAlignment.ToString());
			CurrentWriter.WriteAttributeString("Selectable", mSelectable.ToString());
			CurrentWriter.WriteAttributeString("RepeatOnMultiplePages", mRepeatOnMultiplePages.ToString());
			CurrentWriter.WriteAttributeString("DataSource", mDataSource);
			CurrentWriter.WriteAttributeString("RowNumberOfPage", RowNumberOfPage.ToString());
			CurrentWriter.WriteAttributeString("RowSpace", RowSpace.ToString());

			CurrentWriter.WriteStartElement("backgroundColor");
			CurrentWriter.WriteAttributeString("color", mBackgroundColor.Name);
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteStartElement("border");
			CurrentWriter.WriteAttributeString("width", mBorderWidth.ToString());
			CurrentWriter.WriteAttributeString("color", mBorderColor.Name);
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteEndElement();
		}

		/// <summary>
		/// The x, y, width and height attributes must exist, because a missing one gives a null
		/// attribute whose Value is then read. Size is loaded before alignment so the alignment
		/// setters place the rectangle using the loaded Width and Height. Those size setters run
		/// under whatever alignment the object already has.
		/// </summary>
		public override void LoadFromXMLNode(XmlNode CurrentNode)
		{
			// load the common position and size details
			X = System.Convert.ToInt32(CurrentNode.Attributes["x"].Value);
			Y = System.Convert.ToInt32(CurrentNode.Attributes["y"].Value);
			Width = System.Convert.ToInt32(CurrentNode.Attributes["width"].Value);
			Height = System.Convert.ToInt32(CurrentNode.Attributes["height"].Value);

			// load the line mode details
			if (CurrentNode.Attributes["LineMode"] != null)
				switch (CurrentNode.Attributes["LineMode"].Value.ToString())
				{
					case "UP":
						LineMode = enumLineMode.UP;
						break;
					case "DOWN":
						LineMode = enumLineMode.DOWN;
						break;
					case "HorizontalStraight":
						LineMode = enumLineMode.HorizontalStraight;
						break;
					case "VerticalStraight":
						LineMode = enumLineMode.VerticalStraight;
						break;
				}

			// load the horizontal and vertical alignment details
			if (CurrentNode.Attributes["horAlignment"] != null)
				horizontalAlignment = ResolveHorizontalAlignment(CurrentNode.Attributes["horAlignment"].Value);

			if (CurrentNode.Attributes["verAlignment"] != null)
				verticalAlignment = ResolveVerticalAlignment(CurrentNode.Attributes["verAlignment"].Value);

			if (CurrentNode.Attributes["Selectable"] != null)
				mSelectable = System.Convert.ToBoolean(CurrentNode.Attributes["Selectable"].Value);

			if (CurrentNode.Attributes["RepeatOnMultiplePages"] != null)
				mRepeatOnMultiplePages = System.Convert.ToBoolean(CurrentNode.Attributes["RepeatOnMultiplePages"].Value);

			if (CurrentNode.Attributes["DataSource"] != null)
				mDataSource = CurrentNode.Attributes["DataSource"].Value;

			if (CurrentNode.Attributes["RowNumberOfPage"] != null)
				RowNumberOfPage = Int32.Parse(CurrentNode.Attributes["RowNumberOfPage"].Value.ToString());

			if (CurrentNode.Attributes["RowSpace"] != null)
				RowSpace = Int32.Parse(CurrentNode.Attributes["RowSpace"].Value.ToString());

			// Only backgroundColor and border children are handled; other child nodes are ignored.
			XmlNodeList stampNodeList = CurrentNode.ChildNodes;

			for (int i = 0; i < stampNodeList.Count; i++)
			{
				switch (stampNodeList[i].Name)
				{
					case ("backgroundColor"):
						try
						{
							// parse the text for the background colour
							mBackgroundColor = ReadColor(stampNodeList[i], mBackgroundColor);
						}
						catch (Exception) { }
						break;

					case ("border"):
						// Any exception is swallowed; if reading the colour throws, the width
						// below is not read and both fields keep their previous values.
						try
						{
							// parse the text for the border colour
							mBorderColor = ReadColor(stampNodeList[i], mBorderColor);

							// load the border width
							mBorderWidth = stampNodeList[i].Attributes["width"] == null ? 0 : System.Convert.ToInt32(stampNodeList[i].Attributes["width"].Value);
						}
						catch (Exception) { }
						break;
				}
			}
		}


		
		[System.ComponentModel.Browsable(false)]
		public override ICustomPaint.HorizontalAlignmentTypes HorizontalAlignment
		{
			get
			{
				return horizontalAlignment;
			}
			// Moves the rectangle straight away, bypassing the X setter. Example with page width
			// 850, margins 100 and 100, and width 200: Center gives (850 - 100 + 100) / 2 - 100 =
			// 325, so the middle lands at 425; Right gives 850 - 100 - 200 = 550. None leaves X
			// where it is.
			set
			{
				horizontalAlignment = value;

				switch (horizontalAlignment)
				{
					case ICustomPaint.HorizontalAlignmentTypes.Left:
						mRegion.X = document.Margins.Left;						
						break;
					case HorizontalAlignmentTypes.Center:
						mRegion.X = (document.DefaultPageSettings.Bounds.Width - document.Margins.Right +
								document.Margins.Left) / 2 - this.Width / 2;												
						break;
					case HorizontalAlignmentTypes.Right:
						mRegion.X = document.DefaultPageSettings.Bounds.Right - document.Margins.Right -
								this.Width;
						break;
				}
			}
		}


		[System.ComponentModel.Description("オブジェクトの高さ")]
		[System.ComponentModel.Category("表示設定")]
		public override int Height
		{
			get
			{
				return mRegion.Height;
			}
			// Keeps the edge fixed by the vertical alignment. Example for Bottom with Y = 100 and
			// height 50 (bottom edge 150), setting 80 gives Y = 100 - 80 + 50 = 70, so the bottom
			// is still 150; Middle keeps the centre the same way, up to integer halving.
			set
			{
				// determine what type of VerticalAlignment the object has
				switch (VerticalAlignment)
				{
					case VerticalAlignmentTypes.None:
					case VerticalAlignmentTypes.Top:
						mRegion.Height = value;
						break;
					case VerticalAlignmentTypes.Bottom:
						mRegion.Y = mRegion.Y - value + mRegion.Height;
						mRegion.Height = value;
						break;
					case VerticalAlignmentTypes.Middle:
						mRegion.Y = mRegion.Y - value / 2 + mRegion.Height / 2;
						mRegion.Height = value;
						break;
				}
			}
		}


		[System.ComponentModel.Description("This controls visibility of the DBLineover multiple pages.")]
		[System.ComponentModel.Browsable(false)]
		public override bool RepeatOnMultiplePages
		{
			get
			{
				return mRepeatOnMultiplePages;
			}
			set
			{
				mRepeatOnMultiplePages = value;
			}
		}


		[System.ComponentModel.Category("編集設定")]
		[System.ComponentModel.Description("編集時に選択できるかどうか")]
		public override bool Selectable
		{
			get
			{
				return mSelectable;
			}
			set
			{
				mSelectable = value;
			}
		}


		
		[System.ComponentModel.Browsable(false)]
		public override ICustomPaint.VerticalAlignmentTypes VerticalAlignment
		{
			get
			{
				return verticalAlignment;
			}
			set
			{
				// Same placement as HorizontalAlignment, using the page height and the top and
				// bottom margins; None leaves Y unchanged.
				verticalAlignment = value;

				switch (verticalAlignment)
				{						
					case VerticalAlignmentTypes.Top:
						mRegion.Y = document.Margins.Top;
						break;
					case VerticalAlignmentTypes.Middle:
						mRegion.Y = (document.DefaultPageSettings.Bounds.Height - document.Margins.Bottom +
								document.Margins.Top) / 2 - this.Height / 2;
						break;
					case VerticalAlignmentTypes.Bottom:
						mRegion.Y = document.DefaultPageSettings.Bounds.Bottom - document.Margins.Bottom -
								this.Height;
						break;
				}
			}
		}


		[System.ComponentModel.Description("オブジェクトの幅")]
		[System.ComponentModel.Category("表示設定")]
		public override int Width
		{
			get
			{
				return mRegion.Width;
			}
			// Example for Right with X = 100 and width 50 (right edge 150), setting 80 gives X =
			// 70 and keeps the right edge at 150. For Center the result is X = 100 - 40 + 25 = 85,
			// so the centre stays at 125.
			set
			{
				// determine what type of horizontal alignment the object has
				switch (HorizontalAlignment)
				{
					case HorizontalAlignmentTypes.None:
					case HorizontalAlignmentTypes.Left:
						mRegion.Width = value;
						break;
					case HorizontalAlignmentTypes.Right:
						mRegion.X = mRegion.X - value + mRegion.Width;
						mRegion.Width = value;
						break;
					case HorizontalAlignmentTypes.Center:
						mRegion.X = mRegion.X - (value / 2) + (mRegion.Width / 2);
						mRegion.Width = value;
						break;
				}
			}
		}


		[System.ComponentModel.Description("オブジェクトの開始位置のＸ座標")]
		[System.ComponentModel.Category("表示設定")]
		public override int X
		{
			get
			{
				return mRegion.X;
			}
			// Under Right alignment the right edge stays fixed and the width absorbs the move;
			// under Center the width changes by twice the move so the centre holds. Left matches
			// no case, so setting X is ignored and the margin position set by the alignment
			// remains.
			set
			{
				// determine what type of alignment the object has
				switch (HorizontalAlignment)
				{
					case HorizontalAlignmentTypes.None:
						mRegion.X = value;
						break;
					case HorizontalAlignmentTypes.Right:
						mRegion.Width = mRegion.Width + mRegion.X - value;
						mRegion.X = value;
						break;
					case HorizontalAlignmentTypes.Center:
						mRegion.Width = mRegion.Width + (2 * (mRegion.X - value));
						mRegion.X = value;
						break;
				}
			}
		}


		[System.ComponentModel.Category("表示設定")]
		[System.ComponentModel.Description("オブジェクトの開始位置のＹ座標")]
		public override int Y
		{
			get
			{
				return mRegion.Y;
			}
			// Mirrors the X setter: Bottom keeps the bottom edge, Middle keeps the centre, and Top
			// matches no case, so the value is ignored.
			set
			{
				// determine what type of alignment the object has
				switch (VerticalAlignment)
				{
					case VerticalAlignmentTypes.None:
						mRegion.Y = value;
						break;
					case VerticalAlignmentTypes.Bottom:
						mRegion.Height = mRegion.Height + mRegion.Y - value;
						mRegion.Y = value;
						break;
					case VerticalAlignmentTypes.Middle:
						mRegion.Height = mRegion.Height + (2 * (mRegion.Y - value));
						mRegion.Y = value;
						break;
				}
			}
		}


		private void startPainting(Graphics g) {

		}


		/// <summary>
		/// Alignment, Selectable and RepeatOnMultiplePages are not copied, so the clone keeps what
		/// a new DBLine starts with. Width and Height go through setters that read the clone's own
		/// alignment.
		/// </summary>
		public override Object Clone()
		{
			DBLine newLine = new DBLine();
			newLine.document = document;
			newLine.X = this.X;
			newLine.Y = this.Y;
			newLine.Width = this.Width;
			newLine.Height = this.Height;
			newLine.BorderWidth = this.BorderWidth;
			newLine.BorderColor = this.BorderColor;
			newLine.BackgroundColor = this.BackgroundColor;
			newLine.LineMode = this.LineMode;
            newLine.DataSource = this.DataSource;
            newLine.UseGrid = this.UseGrid;
            newLine.GridSize = this.GridSize;
			newLine.RowNumberOfPage = this.RowNumberOfPage;
			newLine.RowSpace = this.RowSpace;
			return newLine;
		}
        

		/// <summary>
		/// Rectangle is a struct, so callers get a copy and changing it does not move the line.
		/// </summary>
		public override Rectangle GetRegion()
		{
			return mRegion;
		}


		/// <summary>
		/// intZoom is a percentage, so 150 gives a factor of 1.5.
		/// </summary>
		public override void Paint(System.Drawing.Graphics g, int intZoom)
		{
			float fltZoom = ((float)intZoom) / 100.0f;

			// adjust the position of the region according to the grid
			if (this.boolUseGrid)
			{
				// Snapping rounds down and is written back to mRegion, so it lasts after painting.
				// Example with grid 10: Y = 37 becomes 30 and Width 95 becomes 90. Height is not
				// snapped.
				mRegion.Y -= (mRegion.Y % this.GridSize.Height);
				mRegion.Width -= (mRegion.Width % this.GridSize.Width);
				mRegion.X -= (mRegion.X % this.GridSize.Width);
			}

			// Every row is offset from this saved Y, and the loop restores it after each row.
			int intSaveOut = mRegion.Y;

			for (int intCurrent = 0; intCurrent < intRowNumberOfPage; intCurrent++)
			{
				// The offset for row n is RowSpace * n from the saved Y. With Y = 100, RowSpace =
				// 20 and three rows, the rows sit at 100, 120 and 140.
				mRegion.Y += intRowSpace * intCurrent;
				Rectangle rectActualPosition = mRegion;
				// Zoom is applied after the row offset, so row spacing scales too: 120 at 150%
				// draws at 180.
				rectActualPosition.Y = (int)(mRegion.Y * fltZoom);
				rectActualPosition.X = (int)(mRegion.X * fltZoom);
				rectActualPosition.Width = (int)(mRegion.Width * fltZoom);
				rectActualPosition.Height = (int)(mRegion.Height * fltZoom);

				// draw the background
				if (mBackgroundColor != Color.Transparent)
					g.FillRectangle(new System.Drawing.SolidBrush(mBackgroundColor), rectActualPosition);

				// The brush and pens are created anew for each row.
				if (mBorderWidth > 0)
					switch (mLineMode)
					{
						case (enumLineMode.DOWN):
							g.DrawLine(new System.Drawing.Pen(mBorderColor, mBorderWidth), rectActualPosition.X,
									rectActualPosition.Y, rectActualPosition.X + rectActualPosition.Width,
									rectActualPosition.Y + rectActualPosition.Height);
							break;
						case (enumLineMode.UP):
							g.DrawLine(new System.Drawing.Pen(mBorderColor, mBorderWidth), rectActualPosition.X,
									rectActualPosition.Y + rectActualPosition.Height, rectActualPosition.X +
									rectActualPosition.Width,
									rectActualPosition.Y);
							break;

						case (enumLineMode.HorizontalStraight):
							g.DrawLine(new System.Drawing.Pen(mBorderColor, mBorderWidth), rectActualPosition.X,
									rectActualPosition.Y + rectActualPosition.Height / 2, rectActualPosition.X +
									rectActualPosition.Width, rectActualPosition.Y + rectActualPosition.Height / 2);
							break;

						case (enumLineMode.VerticalStraight):
							g.DrawLine(new System.Drawing.Pen(mBorderColor, mBorderWidth), rectActualPosition.X +
									rectActualPosition.Width / 2, rectActualPosition.Y, rectActualPosition.X +
									rectActualPosition.Width / 2, rectActualPosition.Y + rectActualPosition.Height);
							break;

					}
					// Runs on every iteration whether or not a line was drawn, returning mRegion.Y
					// to its stored value.
					mRegion.Y = intSaveOut;
			}
		}
	}
}
