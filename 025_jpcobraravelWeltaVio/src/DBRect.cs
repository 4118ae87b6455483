/*
 * Describes a report element that fills and outlines a rectangle, repeated as rows down the page,
 * with all geometry held in the single mRegion box. The X, Y, Width and Height setters read the
 * current alignment to decide which edge or centre stays put, and the alignment setters move the
 * box against the margins of document. AddXMLToWriter and LoadFromXMLNode store and restore the
 * settings as a "Rect" element with "backgroundColor" and "border" children. Paint first snaps the
 * box to the grid when UseGrid is set, then scales each row by the zoom percentage and draws it.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Xml;
using System.ComponentModel;

namespace jp.co.braravel.WeltaVio {
  //通常の矩形
	public class DBRect : ICustomPaint {
		#region 変数
    //背景色
		private Color mBackgroundColor;
    //罫線の色
		private Color mBorderColor;
    //罫線の幅
		private Int32 mBorderWidth;
    //選択可能か
    private bool mSelectable = true;
    //複数ページに渡るか
		private Boolean mRepeatOnMultiplePages;
    //データソース
    private String mDataSource;
    //型郭範囲
    private Rectangle mRegion;

    //繰りかえし領域に表示する場合の格納変数にクローンされる場所。
    //ここに格納した値を印刷する必要がある場合にはここのオブジェクトにより一時的に表示。
    private ArrayList mRects;
    #endregion
    #region Properties
    /// <summary>
    /// グリッドのサイズ
    /// </summary>
    [Browsable(false)]
    override public System.Drawing.Size GridSize {
      get {
        return sizeGridSize;
      }
      set {
        sizeGridSize = value;
      }
    }
    /// <summary>
    /// Backing field for GridSize; when boolUseGrid is true, Paint rounds the box down to multiples
    /// of its Width and Height.
    /// </summary>
    System.Drawing.Size sizeGridSize;

    /// <summary>
    /// グリッドを使用するかどうかを表すプロパティ
    /// </summary>
    [Browsable(false)]
    override public bool UseGrid {
      get {
        return boolUseGrid;
      }
      set {
        boolUseGrid = value;
      }
    }
    bool boolUseGrid;

    /// <summary>
    /// データソースの名前
    /// </summary>
    [Browsable(false)]
		public String DataSource{
			get {
				return mDataSource;
			}
			set {
				mDataSource=value;
			}
		}
    
    /// <summary>
    /// 行間
    /// </summary>
    [Category("表示設定"), Description("次の行の出力までの間隔")]
    public int RowSpace {
        get {
            return intRowSpace;
        }
        set {
          intRowSpace = value;
        }
    }
    /// <summary>
    /// Unzoomed vertical step that Paint multiplies by the row index; with 0, every row is drawn on
    /// the same spot.
    /// </summary>
    int intRowSpace;
    /// <summary>
    /// ページに行数
    /// </summary>
    [Category("表示設定"), Description("１ページに表示する行数")]
    public int RowNumberOfPage {
        get {
            return intRowNumberOfPage;
        }
        set {
          intRowNumberOfPage = value;
        }
    }
    /// <summary>
    /// Count of copies Paint draws; zero or a negative value draws nothing.
    /// </summary>
    int intRowNumberOfPage;
    /// <summary>
    /// 背景色
    /// </summary>
    [Category("表示設定"), Description("背景色")]
		public Color BackgroundColor{
			get {
				return mBackgroundColor;
			}
			set {
				mBackgroundColor=value;
			}
		}
    /// <summary>
  　/// 枠線の色
		/// </summary>
    [Category("表示設定"), Description("直線の色")]
		public Color BorderColor{
			get {
				return mBorderColor;
			}
			set {
				mBorderColor=value;
			}
		}
    /// <summary>
  　/// 枠線の幅
		/// </summary>
    [Category("表示設定"), Description("直線の幅")]
    public Int32 BorderWidth {
			get {
				return mBorderWidth;
			}
			set {
				mBorderWidth=value;
			}
		}
    /// <summary>
    /// 印刷矩形を開始する位置
    /// </summary>
    [Category("表示設定"), Description("オブジェクトの開始位置のＸ座標")]
		override public int X {
			get  {
			  return mRegion.X;
			}
			set {
        // With Right or Center alignment the width grows by the amount X moves left, so the far
        // edge or the centre stays fixed. Example for Right: X=100, Width=50 (right edge 150);
        // setting 80 gives Width=70, X=80, and the right edge stays at 150. Example for Center:
        // setting 90 gives Width=70, and the centre stays at 125.
        if (HorizontalAlignment == default(HorizontalAlignmentTypes)) {
          mRegion.X = value;
        } else if (HorizontalAlignment == HorizontalAlignmentTypes.Right) {
          mRegion.Width = mRegion.Width + mRegion.X - value;
          mRegion.X = value;
        }
        else if (HorizontalAlignment == HorizontalAlignmentTypes.Center) {
          mRegion.Width = mRegion.Width + (mRegion.X - value) * 2;
          mRegion.X = value;
        }
			}
		}

    /// <summary>
    /// 印刷矩形の開始位置のＹ座標
    /// </summary>
    [Category("表示設定"), Description("オブジェクトの開始位置のＹ座標")]
		override public int Y {
			get {
			return mRegion.Y;
			}
			set {
        // Mirrors the X setter vertically: Bottom keeps the bottom edge and Middle keeps the
        // centre by changing Height as Y moves.
        if (VerticalAlignment == default(VerticalAlignmentTypes)) {
          mRegion.Y = value;
        } else if (VerticalAlignment == VerticalAlignmentTypes.Bottom) {
          mRegion.Height = mRegion.Height + mRegion.Y - value;
          mRegion.Y = value;
        }
        else if (VerticalAlignment == VerticalAlignmentTypes.Middle) {
          mRegion.Height = mRegion.Height + (mRegion.Y - value) * 2;
          mRegion.Y = value;
        }
			}
		}
    
    /// <summary>
    /// 印刷矩形の高さ
    /// </summary>
    [Category("表示設定"), Description("オブジェクトの高さ")]
    override public int Height {
			get  {
			  return mRegion.Height;
			  }
			set {
        // For Bottom, Y moves so the bottom edge holds. Example: Y=100, Height=50 (bottom 150);
        // setting 30 gives Y=120. For Middle, the same start gives Y=(100-15)+25=110, so the
        // centre stays at 125; with odd sizes, integer division can shift it by one.
        if (VerticalAlignment == default(VerticalAlignmentTypes) || VerticalAlignment == VerticalAlignmentTypes.Top) {
          mRegion.Height  = value;
        } else if (VerticalAlignment == VerticalAlignmentTypes.Bottom) {
          mRegion.Y = mRegion.Y - value + mRegion.Height;
          mRegion.Height = value;
        }
        else if (VerticalAlignment == VerticalAlignmentTypes.Middle) {
          mRegion.Y = (mRegion.Y - (value / 2)) + mRegion.Height / 2;
          mRegion.Height = value;
        }
			}
    }
    /// <summary>
    /// 印刷矩形の幅
    /// </summary>
    [Category("表示設定"), Description("オブジェクトの幅")]
    override public int Width {
			get {
				return mRegion.Width;
			} 
			set {
        // Same rule as the Height setter on the horizontal axis: Right keeps the right edge and
        // Center keeps the centre while the width changes.
        if (HorizontalAlignment == default(HorizontalAlignmentTypes) || HorizontalAlignment == HorizontalAlignmentTypes.Left) {
          mRegion.Width = value;
        } else if (HorizontalAlignment == HorizontalAlignmentTypes.Right) {
          mRegion.X = mRegion.X - value + mRegion.Width;
          mRegion.Width = value;
        }
        else if (HorizontalAlignment == HorizontalAlignmentTypes.Center) {
          mRegion.X = (mRegion.X - value / 2) + mRegion.Width / 2;
          mRegion.Width = value;
        }
      }
		}
		/// <summary>
    /// 複数ページに渡るかどうか
		/// </summary>
    [Browsable(false)]
    [Description("This controls visibility of the DBRectover multiple pages.")]
		override public bool RepeatOnMultiplePages {
			get {
				return mRepeatOnMultiplePages;
			}
			set {
				mRepeatOnMultiplePages = value;
			}
		}
    //選択できるかどうか
    [Category("編集設定"), Description("編集時に選択できるかどうか")]
    override public bool Selectable {
      get {
        return mSelectable;
      }
      set {
        mSelectable = value;
      }
    }
    [Browsable(false)]
    override public ICustomPaint.HorizontalAlignmentTypes
      HorizontalAlignment {
      get {
        return horizontalAlignment;
      }
      set {
        horizontalAlignment = value;
        // Assigning an alignment moves the box at once and keeps its width. Left puts it on the
        // left margin, and Right puts its right edge on Bounds.Right minus the right margin.
        switch (horizontalAlignment) {
          case ICustomPaint.HorizontalAlignmentTypes.Left:
            mRegion.X = document.Margins.Left;
            break;
          case ICustomPaint.HorizontalAlignmentTypes.Center:
            // Centres between the left margin and Bounds.Width minus the right margin. Example:
            // page width 850, margins 100 and 100, Width 200: (850-100+100)/2 - 100 = 325.
            mRegion.X = (document.DefaultPageSettings.Bounds.Width - document.Margins.Right + document.Margins.Left) / 2 - Width / 2;
            break;
          case ICustomPaint.HorizontalAlignmentTypes.Right:
            mRegion.X = document.DefaultPageSettings.Bounds.Right - document.Margins.Right - Width;
            break;
        }
      }
    }

    [Browsable(false)]
    override public ICustomPaint.VerticalAlignmentTypes VerticalAlignment {
      get {
        return verticalAlignment;
      }
      set {
        verticalAlignment = value;
        // Vertical counterpart: Top sits on the top margin, Bottom ends at the bottom margin, and
        // Middle centres between them using the current Height.
        switch (verticalAlignment) {
          case ICustomPaint.VerticalAlignmentTypes.Top:
            mRegion.Y = document.Margins.Top;
            break;
          case ICustomPaint.VerticalAlignmentTypes.Middle:
            mRegion.Y = (document.DefaultPageSettings.Bounds.Height - document.Margins.Bottom + document.Margins.Top) / 2 - Height / 2;
            break;
          case ICustomPaint.VerticalAlignmentTypes.Bottom:
            mRegion.Y = document.DefaultPageSettings.Bounds.Bottom - document.Margins.Bottom - Height;
            break;
        }
      }
    }
    #endregion
  #region　XML読み書きサポートルーチン
  /// <summary>
  /// 自分自身をXMLとしてライターに出力する
  /// </summary>
  /// <param name="CurrentWriter">出力先のXMLライター</param>
   override public void AddXMLToWriter(ref XmlTextWriter CurrentWriter) {
    // Attribute and child names must match the names LoadFromXMLNode looks up, or the values are
    // lost on reload.
    CurrentWriter.WriteStartElement("Rect");
    CurrentWriter.WriteAttributeString("x", this.X.ToString());
    CurrentWriter.WriteAttributeString("y", this.Y.ToString());
    CurrentWriter.WriteAttributeString("width", Width.ToString());
    CurrentWriter.WriteAttributeString("height", this.Height.ToString());
    CurrentWriter.WriteAttributeString("horAlignment", this.horizontalAlignment.ToString());
    CurrentWriter.WriteAttributeString("verAlignment", this.verticalAlignment.ToString());
    CurrentWriter.WriteAttributeString("Selectable", this.mSelectable.ToString());
    CurrentWriter.WriteAttributeString("RepeatOnMultiplePages", 
						 this.mRepeatOnMultiplePages.ToString());
		CurrentWriter.WriteAttributeString("DataSource", this.mDataSource);
		CurrentWriter.WriteAttributeString("RowNumberOfPage", RowNumberOfPage.ToString());
		CurrentWriter.WriteAttributeString("RowSpace", RowSpace.ToString());

    CurrentWriter.WriteStartElement("backgroundColor");
    // Colours are saved by Name and read back with ReadColor in LoadFromXMLNode.
    CurrentWriter.WriteAttributeString("color", this.mBackgroundColor.Name);
    CurrentWriter.WriteEndElement();
    CurrentWriter.WriteStartElement("border");
		CurrentWriter.WriteAttributeString("width", this.mBorderWidth.ToString());
    CurrentWriter.WriteAttributeString("color", this.mBorderColor.Name);
    CurrentWriter.WriteEndElement();

    CurrentWriter.WriteEndElement();
  }
  /// <summary>
  /// XMLノードから自分自身を読み取る
  /// </summary>
  /// <param name="CurrentNode">自分のXMLからの読み取り先のXMLノード</param>
  override public void LoadFromXMLNode(XmlNode CurrentNode) {
    // x, y, width and height must be present, because their Value is read without a null check.
    // They go through the setters, so the alignment in effect on this object at that moment
    // decides how they combine.
    this.X = System.Convert.ToInt32(CurrentNode.Attributes["x"].Value) ;
    this.Y = System.Convert.ToInt32(CurrentNode.Attributes["y"].Value);
    this.Width = System.Convert.ToInt32(CurrentNode.Attributes["width"].Value);
    this.Height = System.Convert.ToInt32(CurrentNode.Attributes["height"].Value);
		// Alignments are written to the fields directly rather than through the properties, so the
		// loaded position is not moved again to the margins.
		if (CurrentNode.Attributes["horAlignment"] != null)
			this.horizontalAlignment = ResolveHorizontalAlignment(CurrentNode.Attributes["horAlignment"].Value);
		if (CurrentNode.Attributes["verAlignment"] != null)
			this.verticalAlignment = ResolveVerticalAlignment(CurrentNode.Attributes["verAlignment"].Value);
    // Each optional attribute that is absent leaves the current value of its field unchanged.
    if (CurrentNode.Attributes["Selectable"] != null)
      this.mSelectable = System.Convert.ToBoolean(CurrentNode.Attributes["Selectable"].Value);
    if (CurrentNode.Attributes["RepeatOnMultiplePages"] != null)
      this.mRepeatOnMultiplePages = System.Convert.ToBoolean(CurrentNode.Attributes["RepeatOnMultiplePages"].Value);
		if (CurrentNode.Attributes["DataSource"] != null)
			this.mDataSource = CurrentNode.Attributes["DataSource"].Value;
		if (CurrentNode.Attributes["RowNumberOfPage"] != null)
		  RowNumberOfPage = Int32.Parse(CurrentNode.Attributes["RowNumberOfPage"].Value.ToString());
		if (CurrentNode.Attributes["RowSpace"] != null)
		  RowSpace = Int32.Parse(CurrentNode.Attributes["RowSpace"].Value.ToString());
    // Child elements with other names are skipped.
    for (Int32 a = 0; a < CurrentNode.ChildNodes.Count; a++) {
      switch (CurrentNode.ChildNodes[a].Name) {
        case "backgroundColor":
          // If reading the colour throws, the exception is swallowed and the previous background
          // colour is kept.
          try {
						mBackgroundColor = ReadColor(CurrentNode.ChildNodes[a], mBackgroundColor);
          } catch (Exception) {
            // ここに色の読み取りに失敗した時にも追加の処理を書くことが可能
          }
          break;
        case "border":
          try {
						mBorderColor = ReadColor(CurrentNode.ChildNodes[a], mBorderColor);
						// A border without a width attribute gets width 0, which makes Paint skip
						// the outline. If ReadColor throws first, the width is not read at all.
						mBorderWidth = (CurrentNode.ChildNodes[a].Attributes["width"] == null) ? 0 : Convert.ToInt32(CurrentNode.ChildNodes[a].Attributes["width"].Value);
					}
					catch (Exception) {
						// ここに色の読み取りに失敗した時にも追加の処理を書くことが可能
					}
          break;
      }
    }
  }
  #endregion

  #region ICustomPaintインターフェースの実装

  /// <summary>
  /// 印刷を始めた事を通知する
  /// </summary>
  private void startPainting(Graphics g) {
  }

  /// <summary>
  /// オブジェクトのクローンを返す
  /// </summary>
  /// <returns>クローンしたオブジェクト</returns>
  override  public Object Clone() {
    // Copies the document before the geometry, because the position setters run on the new object
    // and use its alignment. Alignment, Selectable and RepeatOnMultiplePages are not assigned, so
    // the clone keeps its own values for them.
    DBRect ret = new DBRect();
    ret.document = document;
		ret.X = this.X;
    ret.Y = this.Y;
    ret.Width = Width;
    ret.Height = this.Height;
		ret.BorderWidth = BorderWidth;
		ret.BorderColor = BorderColor;
		ret.BackgroundColor = BackgroundColor;
    ret.DataSource = this.DataSource;
    ret.UseGrid = UseGrid;
    ret.GridSize = GridSize;
		ret.RowNumberOfPage=RowNumberOfPage;
		ret.RowSpace=RowSpace;
    return ret;
  }

  /// <summary>
  /// オブジェクトの印刷範囲を返す
  /// </summary>
	override public Rectangle GetRegion() {
		// Rectangle is a struct, so callers get a copy and cannot move the element through it.
		return mRegion;
	}
  /// <summary>
  /// オブジェクトを印刷する
  /// </summary>
  override public void Paint(Graphics g, Int32 intZoom) {
    Pen ipen;
    // Converts a percentage to a factor, for example 150 becomes 1.5.
    float fltZoom = (float)intZoom / 100;
    // The snap rounds down and permanently changes mRegion; Height is left unsnapped. Any zero
    // GridSize component with UseGrid on throws DivideByZeroException.
    if (boolUseGrid) {
      mRegion.Y -= mRegion.Y % GridSize.Height;
      mRegion.Width -= mRegion.Width % GridSize.Width;
      mRegion.X -= mRegion.X % GridSize.Width;
    }
		int a;

		// Holds the base Y so each row can be offset from it and mRegion can be restored
		// afterwards.
		int intYBacup = mRegion.Y;
		Rectangle rect;
		for (a=0; a<RowNumberOfPage;a++) {
			// Row a is drawn at base Y plus RowSpace*a. Example: Y=100, RowSpace=20, three rows
			// are drawn at 100, 120 and 140.
			mRegion.Y +=RowSpace*a	;
 			rect = this.mRegion;
			// The zoom applies after the row offset and truncates to int, so the row spacing
			// scales too.
			rect.Y = (int )(rect.Y * fltZoom);
			rect.X = (int )(rect.X * fltZoom);
			rect.Width = (int )(rect.Width * fltZoom);
			rect.Height = (int )(rect.Height * fltZoom);

			// A transparent background skips the fill, so only the border, if any, is drawn.
			if (this.mBackgroundColor != Color.Transparent) {
				g.FillRectangle(new SolidBrush(this.mBackgroundColor), (Rectangle)rect);
			}
			// A border width of zero or less draws no outline.
			if (this.mBorderWidth > 0) {
				ipen = new Pen(this.mBorderColor, this.mBorderWidth);
				g.DrawRectangle(ipen, rect);
			}
			// Restoring Y on every pass keeps each offset relative to the base Y rather than
			// adding up, and leaves mRegion as it was apart from the grid snap.
			mRegion.Y= intYBacup;
		}
	}
	#endregion
	}
}
