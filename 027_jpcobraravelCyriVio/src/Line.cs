/*
 * Represents a straight line on a page layout: a bounding rectangle, plus a mode that picks which
 * diagonal or centre line inside it is drawn. The X, Y, Width and Height setters act according to
 * the current horizontal and vertical alignment. They either move the rectangle or stretch it so
 * that an aligned edge or centre stays fixed. The alignment setters recompute the position from
 * the document's margins and page bounds. AddXMLToWriter and LoadFromXMLNode save and restore the
 * same attributes, and Paint snaps the region to the grid, when enabled, before drawing.
 */
using System;
using System.Drawing;
using System.Xml;
using System.ComponentModel;

namespace jp.co.braravel.CyriVio
{
/// <summary>
/// ICustomPaintを継承し、直線を表現するクラス
/// </summary>
public class Line: ICustomPaint
{
	/// <summary>
	/// Chooses the segment Paint draws inside the region: UP runs from bottom-left to top-right,
	/// DOWN from top-left to bottom-right, and the two straight modes cross the middle; UP is the
	/// default as the first value.
	/// </summary>
	public enum enumLineMode 
	{
		UP,
		DOWN,
		HorizontalStraight,
		VerticalStraight
	}

	protected Color		m_colorBackGround;						// 背景色
	protected Color		m_colorBorder;							// 枠色
	/// <summary>
	/// Stays 0 unless set or loaded, and Paint draws no line while it is 0 or less.
	/// </summary>
	protected int		m_integerBorderWidth;					// 枠幅
	protected bool		m_isSelectable;							// 編集時に選択できるかどうか
	protected Size		m_sizeGridSize;							// グリッドサイズ
	protected bool		m_useGrid;								// グリッドを扱うかどうか
	protected enumLineMode		m_enumLineMode;							// 直線のモード
    /// <summary>
    /// The one store of position and size; the X, Y, Width and Height properties, GetRegion and
    /// Paint all read or change this struct directly.
    /// </summary>
    protected Rectangle m_rectangleRegion;                      // オブジェクトの大きさと位置
    protected System.Collections.ArrayList m_arraylistLines;    // オブジェクトが持つ明細線のセット

	/// <summary>
	/// Leaves document null, so alignment must stay OverridePosition until document is assigned,
	/// because the other alignments read its margins and page bounds.
	/// </summary>
	public Line()
	{
		m_colorBackGround = Color.Transparent;
		m_colorBorder = Color.Black;
		m_isSelectable = true;
		m_sizeGridSize = new Size( 8, 8 );
		m_arraylistLines = new System.Collections.ArrayList();
		// 座標はそのまま使う
		horizontalAlignment = HorizontalAlignmentTypes.OverridePosition;
		verticalAlignment = VerticalAlignmentTypes.OverridePosition;
	}

	/// <summary>
	/// Stores the rectangle directly instead of going through the X/Y/Width/Height setters, so the
	/// given values are kept exactly as passed.
	/// </summary>
	public Line( int x, int y, int width, int height, PelveVan theDocument ) : this()
	{
		document = theDocument;
		m_rectangleRegion = new Rectangle( x, y, width, height );
	}

	#region Property

	/// <summary>
	/// グリッドサイズ
	/// </summary>
	[Browsable(false)]
    public override Size GridSize 
	{	
		get { return m_sizeGridSize; } 
		set { m_sizeGridSize = value; }
	}

	/// <summary>
	/// グリッドを扱うかどうか
	/// </summary>
	[Browsable(false)]
	public override bool UseGrid
	{	
		get { return m_useGrid; } 
		set { m_useGrid = value; }
	}

	/// <summary>
	/// 直線のモード
	/// </summary>
	[Category("表示設定"),
	Description("直線のモード")]
	public enumLineMode LineMode
	{	
		get { return m_enumLineMode; } 
		set { m_enumLineMode = value; }
	}


	/// <summary>
	/// 背景色
	/// </summary>
	[Category("表示設定"),
	Description("背景色")]
	public Color BackgroundColor
	{	
		get { return m_colorBackGround; } 
		set { m_colorBackGround = value; }
	}

	/// <summary>
	/// オブジェクトの色
	/// </summary>
	[Category("表示設定"),
	Description("直線の色")]
	public Color BorderColor
	{	
		get { return m_colorBorder; } 
		set { m_colorBorder = value; }
	}

	/// <summary>
	/// 線の幅
	/// </summary>
	[Category("表示設定"),
	Description("直線の幅")]
	public int BorderWidth
	{	
		get { return m_integerBorderWidth; } 
		set { m_integerBorderWidth = value; }
	}
	#endregion

	#region Ox Specific Methods

	/// <summary>
	/// A line supplies no SQL text, AND/OR connector or column name; each of these returns null,
	/// and the ColumnName setter discards its value.
	/// </summary>
	public override string GetSQLText()
	{
		return null;
	}

	public override string GetANDOR()
	{
		return null;
	}

	public override string ColumnName
	{
		get{ return null; }
		set{ }
	}

	#endregion
	
	#region interface implements
	
	/// <summary>
	/// テンプレートを保存
	/// </summary>  
	/// <param name="CurrentWriter">XML書き込み用のオブジェクト</param>
	/// <returns>なし</returns>     
    public override void AddXMLToWriter(ref XmlTextWriter CurrentWriter)
	{
		// The attribute names written here must match those read in LoadFromXMLNode. Colours are
		// saved by Color.Name, so reloading resolves that name, or its hex ARGB form for custom colours.
		CurrentWriter.WriteStartElement( "Line" );
		CurrentWriter.WriteAttributeString( "x", X.ToString() );
		CurrentWriter.WriteAttributeString( "y", Y.ToString() );
		CurrentWriter.WriteAttributeString( "width", Width.ToString() );
		CurrentWriter.WriteAttributeString( "height", Height.ToString() );
		// Written by enum name, which matches the case labels LoadFromXMLNode switches on.
		CurrentWriter.WriteAttributeString( "LineMode", LineMode.ToString() );
		CurrentWriter.WriteAttributeString( "horAlignment", horizontalAlignment.ToString() );
		CurrentWriter.WriteAttributeString( "verAlignment", verticalAlignment.ToString() );
		// bool.ToString gives "True" or "False", which Convert.ToBoolean reads back.
		CurrentWriter.WriteAttributeString( "Selectable", m_isSelectable.ToString() );

		CurrentWriter.WriteStartElement( "backgroundColor" );
		CurrentWriter.WriteAttributeString( "color", m_colorBackGround.Name );
		CurrentWriter.WriteEndElement();

		CurrentWriter.WriteStartElement( "border" );
		CurrentWriter.WriteAttributeString( "width", m_integerBorderWidth.ToString() );
		CurrentWriter.WriteAttributeString( "color", m_colorBorder.Name );
		CurrentWriter.WriteEndElement();

		CurrentWriter.WriteEndElement();
	}

	/// <summary>
	/// XmlNodeよりオブジェクトを展開する
	/// </summary>
	/// <param name="CurrentNode">XMLデータのノード</param>
	/// <returns>なし</returns>    
    public override void LoadFromXMLNode(XmlNode CurrentNode)
	{
		// All four geometry attributes are required: a missing one gives a null attribute whose
		// Value throws, and a non-numeric one makes Convert.ToInt32 throw. They go through the
		// setters, so they act under the alignment held before this call, which is
		// OverridePosition on a new instance.
		X = Convert.ToInt32( CurrentNode.Attributes[ "x" ].Value );
		Y = Convert.ToInt32( CurrentNode.Attributes[ "y" ].Value );
		Width = Convert.ToInt32( CurrentNode.Attributes[ "width" ].Value );
		Height = Convert.ToInt32( CurrentNode.Attributes[ "height" ].Value );
		// An absent or unrecognised LineMode keeps the current mode.
		if( CurrentNode.Attributes[ "LineMode" ] != null )
        switch(CurrentNode.Attributes["LineMode"].Value.ToString())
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
            default:
                break;
        }
		// Alignment goes to the field, not the property, so the loaded x and y are kept instead of
		// being recomputed from the document's margins.
		if( CurrentNode.Attributes[ "horAlignment" ] != null )
			horizontalAlignment = ResolveHorizontalAlignment( CurrentNode.Attributes[ "horAlignment" ].Value );
		if( CurrentNode.Attributes[ "verAlignment" ] != null )
			verticalAlignment = ResolveVerticalAlignment( CurrentNode.Attributes[ "verAlignment" ].Value );
		if( CurrentNode.Attributes[ "Selectable" ] != null )
			m_isSelectable = Convert.ToBoolean( CurrentNode.Attributes[ "Selectable" ].Value );

		// Only backgroundColor and border children are read; any other child is skipped.
		XmlNodeList CurNode = CurrentNode.ChildNodes;
		for( int i=0; CurNode.Count>i; i++ )
		{
			switch( CurNode[i].Name )
			{
			case "backgroundColor":
				// A missing color attribute or a colour that fails to resolve leaves the current
				// background.
				try
				{
					m_colorBackGround = Helpers.ResolveColor( CurNode[i].Attributes[ "color" ].Value );
				}
				catch( Exception ) { }
				break;
			case "border":
				try
				{
					// Width is read after color in the same try, so a bad color also leaves the
					// border width unchanged; an absent width attribute gives 0, which hides the
					// line.
					m_colorBorder = Helpers.ResolveColor( CurNode[i].Attributes[ "color" ].Value );
					m_integerBorderWidth = ( CurNode[i].Attributes[ "width" ] == null ) ? 0 : Convert.ToInt32( CurNode[i].Attributes[ "width" ].Value );
				}
				catch( Exception ) { }
				break;
			}
		}
	}
	#endregion

	#region ICustomPrint interface implement

	/// <summary>
	/// 横方向の位置指定。
	/// </summary>
	[Browsable(false)]
	public override HorizontalAlignmentTypes HorizontalAlignment 
	{
		get 
		{
			return horizontalAlignment;
		}
		set 
		{
			horizontalAlignment = value;
			// Only X is recalculated, using the current Width; OverridePosition leaves X
			// untouched.
			switch( horizontalAlignment )
			{
			case HorizontalAlignmentTypes.Left:
				m_rectangleRegion.X = document.Margins.Left;
				break;
			case HorizontalAlignmentTypes.Center:
				// Example: bounds width 827, margins 100 and 100, Width 200 gives 827/2 = 413,
				// minus 100, so X = 313.
				m_rectangleRegion.X = ( document.DefaultPageSettings.Bounds.Width - document.Margins.Right + document.Margins.Left ) / 2 - Width / 2;
				break;
			case HorizontalAlignmentTypes.Right:
				// Example: bounds right 827, right margin 100, Width 200 gives X = 527.
				m_rectangleRegion.X = document.DefaultPageSettings.Bounds.Right - document.Margins.Right - Width;
				break;
			}
		}
	}

	/// <summary>
	/// オブジェクトの高さ
	/// </summary>
	[Category("表示設定"),
	Description("オブジェクトの高さ")]
	public override int Height 
	{	
		get { return m_rectangleRegion.Height; } 
		set { 
			// Top and OverridePosition change only the height; Bottom keeps the bottom edge fixed
			// and Middle keeps the centre fixed.
			if( VerticalAlignment == VerticalAlignmentTypes.Top ||
				VerticalAlignment == VerticalAlignmentTypes.OverridePosition )
				m_rectangleRegion.Height = value;
			else if( VerticalAlignment == VerticalAlignmentTypes.Bottom )
			{
				// Example: Y=500, Height=100, new Height 150 gives Y=450, so the bottom stays at
				// 600.
				m_rectangleRegion.Y = m_rectangleRegion.Y - value + m_rectangleRegion.Height;
				m_rectangleRegion.Height = value;
			}
			else if( VerticalAlignment == VerticalAlignmentTypes.Middle )
			{
				// Example: Y=500, Height=100, new Height 150 gives Y=475, so the centre stays at
				// 550; with odd heights, integer halving can shift the centre by one.
				m_rectangleRegion.Y = m_rectangleRegion.Y - value / 2 + m_rectangleRegion.Height / 2;
				m_rectangleRegion.Height = value;
			}
		}
	}

	/// <summary>
	/// 編集時に選択できるかどうか
	/// </summary>
	[Category("編集設定"),
	Description("編集時に選択できるかどうか")]
	public override bool Selectable
	{	
		get { return m_isSelectable; } 
		set { m_isSelectable = value; }
	}

	/// <summary>
	/// 縦方向の位置指定
	/// </summary>
	[Browsable(false)]
	public override VerticalAlignmentTypes VerticalAlignment
	{
		get 
		{
			return verticalAlignment;
		}
		set 
		{
			verticalAlignment = value;
			// Only Y is recalculated, using the current Height; OverridePosition leaves Y
			// untouched.
			switch( verticalAlignment )
			{
			case VerticalAlignmentTypes.Top:
				m_rectangleRegion.Y = document.Margins.Top;
				break;
			case VerticalAlignmentTypes.Middle:
				m_rectangleRegion.Y = ( document.DefaultPageSettings.Bounds.Height - document.Margins.Bottom + document.Margins.Top ) / 2 - Height / 2;
				break;
			case VerticalAlignmentTypes.Bottom:
				m_rectangleRegion.Y = document.DefaultPageSettings.Bounds.Bottom - document.Margins.Bottom - Height;
				break;
			}
		}
	}

	/// <summary>
	/// オブジェクトの幅
	/// </summary>
	[Category("表示設定"),
	Description("オブジェクトの幅")]
	public override int Width 
	{	
		get { return m_rectangleRegion.Width; } 
		set { 
			// Left and OverridePosition change only the width; Right keeps the right edge and
			// Center keeps the centre.
			if( HorizontalAlignment == HorizontalAlignmentTypes.Left  ||
				HorizontalAlignment == HorizontalAlignmentTypes.OverridePosition )
				m_rectangleRegion.Width = value;
			else if( HorizontalAlignment == HorizontalAlignmentTypes.Right )
			{
				// Example: X=527, Width=200, new Width 250 gives X=477, so the right edge stays at
				// 727.
				m_rectangleRegion.X = m_rectangleRegion.X - value + m_rectangleRegion.Width;
				m_rectangleRegion.Width = value;
			}
			else if( HorizontalAlignment == HorizontalAlignmentTypes.Center )
			{
				m_rectangleRegion.X = m_rectangleRegion.X - value / 2 + m_rectangleRegion.Width / 2;
				m_rectangleRegion.Width = value;
			}
		}
	}

	/// <summary>
	/// オブジェクトの開始位置のＸ座標
	/// </summary>
	[Category("表示設定"),
	Description("オブジェクトの開始位置のＸ座標")]
	public override int X 
	{	
		get { return m_rectangleRegion.X; } 
		set 
		{
			// Under Left alignment no branch matches, so assigning X is ignored.
			if( HorizontalAlignment == HorizontalAlignmentTypes.OverridePosition )
                m_rectangleRegion.X = value;
			else if( HorizontalAlignment == HorizontalAlignmentTypes.Right )
			{
				// Keeps the right edge fixed: X=527, Width=200, new X 500 gives Width 227, and the
				// right edge stays at 727.
				m_rectangleRegion.Width = m_rectangleRegion.Width + m_rectangleRegion.X - value;
				m_rectangleRegion.X = value;
			}
			else if( HorizontalAlignment == HorizontalAlignmentTypes.Center )
			{
				// Keeps the centre fixed by growing both sides: X=313, Width=200, new X 300 gives
				// Width 226, and the centre stays at 413.
				m_rectangleRegion.Width = m_rectangleRegion.Width + ( m_rectangleRegion.X - value ) * 2;
				m_rectangleRegion.X = value;
			}
		}
	}

	/// <summary>
	/// オブジェクトの開始位置のＹ座標
	/// </summary>
	[Category("表示設定"),
	Description("オブジェクトの開始位置のＹ座標")]
	public override int Y 
	{	
		get { return m_rectangleRegion.Y; } 
		set { 
			// Under Top alignment no branch matches, so assigning Y is ignored.
			if( VerticalAlignment == VerticalAlignmentTypes.OverridePosition )
				m_rectangleRegion.Y = value;
			else if( VerticalAlignment == VerticalAlignmentTypes.Bottom )
			{
				// Keeps the bottom edge fixed: Y=450, Height=150, new Y 400 gives Height 200, and
				// the bottom stays at 600.
				m_rectangleRegion.Height = m_rectangleRegion.Height + m_rectangleRegion.Y - value;
				m_rectangleRegion.Y = value;
			}
			else if( VerticalAlignment == VerticalAlignmentTypes.Middle )
			{
				m_rectangleRegion.Height = m_rectangleRegion.Height + ( m_rectangleRegion.Y - value ) * 2;
				m_rectangleRegion.Y = value;
			}
		}
	}

	private void startPainting(Graphics g)
	{
	}

	/// <summary>
	/// この描画オブジェクトの複製を作る。複製を作るときに、複製が完全に等しいと意味がない場合は、複製のプロパティを編集すること。
	/// 例：配列に格納できるコントロールで、配列番号が同一になる場合など。
	/// </summary>
	public override object Clone()
	{
		// The copy's alignments keep their defaults while X, Y, Width and Height are assigned, so
		// those setters behave according to the copy's alignment, not this one's; the region,
		// alignments and Selectable are then copied directly, as Rect does.
		Line temp = new Line();

		temp.document		= document;
		temp.X				= X;
		temp.Y				= Y;
		temp.Width			= Width;
		temp.Height			= Height;
		temp.BorderWidth	= BorderWidth;
		temp.BorderColor	= BorderColor;
		temp.BackgroundColor = BackgroundColor;
		temp.LineMode		= LineMode;
		temp.UseGrid		= UseGrid;
		temp.GridSize		= GridSize;
		// This overwrites whatever the earlier X/Y/Width/Height assignments produced, so the
		// copy's rectangle equals this one exactly.
		temp.m_rectangleRegion		= m_rectangleRegion;
		temp.horizontalAlignment	= horizontalAlignment;
		temp.verticalAlignment		= verticalAlignment;
		temp.m_isSelectable			= m_isSelectable;

		return ( object )temp;
	}

	/// <summary>
	/// 自身の描画領域を取得する。
	/// </summary>
	public override Rectangle GetRegion()
	{
		// Rectangle is a struct, so the caller gets a copy and cannot move the line through it.
		return m_rectangleRegion;
	}

	/// <summary>
	/// オブジェクトをPrintDocumentのGraphicsオブジェクトに対し描画する。
	/// </summary>
	/// <param name="g">描画を行うコントロールのGraphicsオブジェクト</param>
	/// <returns>なし</returns>	
	public override void Paint(Graphics g)
	{
		// Snapping writes back into the stored region, so X, Y and Width change permanently at
		// each paint; Height is never snapped. C# % keeps the sign, so values move toward zero:
		// X=21 on an 8-wide grid becomes 16, and X=-5 becomes 0. A grid dimension of 0 throws
		// DivideByZeroException.
		if( m_useGrid )
		{
			m_rectangleRegion.Y		-= m_rectangleRegion.Y % GridSize.Height;
			m_rectangleRegion.Width	-= m_rectangleRegion.Width % GridSize.Width;
			m_rectangleRegion.X		-= m_rectangleRegion.X % GridSize.Width;
		}
		// イメージを描く
		if( m_colorBackGround != Color.Transparent )
			g.FillRectangle( new SolidBrush( m_colorBackGround ), m_rectangleRegion );

		// With a width of 0 or less, only the optional fill is drawn.
		if( m_integerBorderWidth > 0 )
		{
			switch( m_enumLineMode )
			{
				case  enumLineMode.UP: //右上がり
				// Runs from the bottom-left corner (X, Y+Height) to the top-right corner (X+Width,
				// Y).
				g.DrawLine( new Pen( m_colorBorder , m_integerBorderWidth ) , m_rectangleRegion.X , m_rectangleRegion.Y + m_rectangleRegion.Height , m_rectangleRegion.X + m_rectangleRegion.Width , m_rectangleRegion.Y );
					break;
				case  enumLineMode.DOWN: //右下がり
				g.DrawLine( new Pen( m_colorBorder , m_integerBorderWidth ) , m_rectangleRegion.X , m_rectangleRegion.Y , m_rectangleRegion.X + m_rectangleRegion.Width , m_rectangleRegion.Y + m_rectangleRegion.Height );
					break;
                case enumLineMode.HorizontalStraight:       //水平線
                // Example: region (10, 20, 100, 30) draws from (10, 35) to (110, 35), because
                // Height/2 is 15.
                g.DrawLine(new Pen(m_colorBorder , m_integerBorderWidth ),m_rectangleRegion.X , m_rectangleRegion.Y + m_rectangleRegion.Height / 2 , m_rectangleRegion.X + m_rectangleRegion.Width , m_rectangleRegion.Y + m_rectangleRegion.Height / 2);
                break;
                case enumLineMode.VerticalStraight:          //垂直線
                // Example: region (10, 20, 100, 30) draws from (60, 20) to (60, 50).
                g.DrawLine(new Pen(m_colorBorder , m_integerBorderWidth),m_rectangleRegion.X + m_rectangleRegion.Width / 2 , m_rectangleRegion.Y ,m_rectangleRegion.X + m_rectangleRegion.Width / 2 , m_rectangleRegion.Y + m_rectangleRegion.Height );
                break;
			}
		}
	}
	#endregion
}
}
