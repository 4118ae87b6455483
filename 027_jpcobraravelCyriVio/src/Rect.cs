/*
 * Represents a rectangle on a page layout, drawn as an optional fill and a border. X, Y, Width and
 * Height follow the current alignment, so they either move the rectangle or stretch it to keep an
 * aligned edge or centre fixed. The alignment setters recompute the position from the document's
 * margins and page bounds. AddXMLToWriter and LoadFromXMLNode round-trip the same attributes, and
 * Paint snaps to the grid, when enabled, before drawing.
 */
using System;
using System.Drawing;
using System.Xml;
using System.ComponentModel;

namespace jp.co.braravel.CyriVio
{
	/// <summary>
	/// ICustomPaintを継承し、矩形を表現するクラス
	/// </summary>
	public class Rect: ICustomPaint
	{
		protected Color		m_colorBackGround;						// 背景色
		protected Color		m_colorBorder;							// 枠色
		/// <summary>
		/// Defaults to 0, so no border is drawn until it is set or loaded.
		/// </summary>
		protected int		m_integerBorderWidth;                   // 枠線の幅
		protected bool		m_isSelectable;							// 編集時に選択できるかどうか
		/// <summary>
		/// Holds position and size; all geometry properties, GetRegion and Paint work on this
		/// struct directly.
		/// </summary>
		protected Rectangle m_rectangleRegion;						// オブジェクトの大きさと位置
		protected System.Collections.ArrayList m_arraylistRects;										// 明細行のセット
		protected Size		m_sizeGridSize;							// グリッドサイズ
		protected bool		m_useGrid;								// グリッドを扱うかどうか

		/// <summary>
		/// Leaves document null, so only OverridePosition alignment is usable until document is
		/// assigned.
		/// </summary>
		public Rect()
		{
			m_colorBackGround = Color.Transparent;
			m_colorBorder = Color.Black;
			m_isSelectable = true;
			m_sizeGridSize = new Size( 8, 8 );
			m_arraylistRects = new System.Collections.ArrayList();
			// 座標はそのまま使う
			horizontalAlignment = HorizontalAlignmentTypes.OverridePosition;
			verticalAlignment = VerticalAlignmentTypes.OverridePosition;
		}

		/// <summary>
		/// Sets the region directly, bypassing the alignment-aware setters, so the given values are
		/// kept exactly.
		/// </summary>
		public Rect( int x, int y, int width, int height, PelveVan theDocument ) : this()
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
		/// A rectangle supplies no SQL text, connector or column name; each returns null and the
		/// ColumnName setter ignores its value.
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
			// The attribute names written here must match those read in LoadFromXMLNode. Colours
			// are saved by Color.Name and resolved by name or ARGB hex on reload.
			CurrentWriter.WriteStartElement( "Rect" );
			CurrentWriter.WriteAttributeString( "x", X.ToString() );
			CurrentWriter.WriteAttributeString( "y", Y.ToString() );
			CurrentWriter.WriteAttributeString( "width", Width.ToString() );
			CurrentWriter.WriteAttributeString( "height", Height.ToString() );
			CurrentWriter.WriteAttributeString( "horAlignment", horizontalAlignment.ToString() );
			CurrentWriter.WriteAttributeString( "verAlignment", verticalAlignment.ToString() );
			// Written as "True" or "False", which Convert.ToBoolean accepts on reload.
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
			// Missing geometry attributes throw, because Value is read from a null attribute;
			// non-numeric ones make Convert.ToInt32 throw. The setters run under the alignment
			// held before loading.
			X = Convert.ToInt32( CurrentNode.Attributes[ "x" ].Value );
			Y = Convert.ToInt32( CurrentNode.Attributes[ "y" ].Value );
			Width = Convert.ToInt32( CurrentNode.Attributes[ "width" ].Value );
			Height = Convert.ToInt32( CurrentNode.Attributes[ "height" ].Value );
			// Assigning the fields, not the properties, keeps the loaded x and y instead of
			// recomputing them from margins.
			if( CurrentNode.Attributes[ "horAlignment" ] != null )
				horizontalAlignment = ResolveHorizontalAlignment( CurrentNode.Attributes[ "horAlignment" ].Value );
			if( CurrentNode.Attributes[ "verAlignment" ] != null )
				verticalAlignment = ResolveVerticalAlignment( CurrentNode.Attributes[ "verAlignment" ].Value );
			if( CurrentNode.Attributes[ "Selectable" ] != null )
				m_isSelectable = Convert.ToBoolean( CurrentNode.Attributes[ "Selectable" ].Value );

			// Only backgroundColor and border children are used; any other child is skipped.
			XmlNodeList CurNode = CurrentNode.ChildNodes;
			for( int i=0; CurNode.Count>i; i++ )
			{
				switch( CurNode[i].Name )
				{
				case "backgroundColor":
					try
					{
						// On a missing attribute or a failed resolve, the exception is swallowed
						// and the previous colour stays.
						m_colorBackGround = Helpers.ResolveColor( CurNode[i].Attributes[ "color" ].Value );
					}
					catch( Exception ) { }
					break;
				case "border":
					try
					{
						// A failure here skips the width line too, so the border width keeps its
						// earlier value; a missing width attribute gives 0 and no border is drawn.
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
				// Recomputes only X, from the current Width; OverridePosition keeps X as it is.
				switch( horizontalAlignment )
				{
				case HorizontalAlignmentTypes.Left:
					m_rectangleRegion.X = document.Margins.Left;
					break;
				case HorizontalAlignmentTypes.Center:
					// Example: bounds width 600, left margin 50, right margin 50, Width 100 gives
					// 300 - 50 = 250.
					m_rectangleRegion.X = ( document.DefaultPageSettings.Bounds.Width - document.Margins.Right + document.Margins.Left ) / 2 - Width / 2;
					break;
				case HorizontalAlignmentTypes.Right:
					// Example: bounds right 600, right margin 50, Width 100 gives X = 450.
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
				// Bottom keeps the bottom edge fixed and Middle keeps the centre; Top and
				// OverridePosition change only the height.
				if( VerticalAlignment == VerticalAlignmentTypes.Top ||
					VerticalAlignment == VerticalAlignmentTypes.OverridePosition )
					m_rectangleRegion.Height = value;
				else if( VerticalAlignment == VerticalAlignmentTypes.Bottom )
				{
					// Example: Y=200, Height=40, new Height 60 gives Y=180, so the bottom stays at
					// 240.
					m_rectangleRegion.Y = m_rectangleRegion.Y - value + m_rectangleRegion.Height;
					m_rectangleRegion.Height = value;
				}
				else if( VerticalAlignment == VerticalAlignmentTypes.Middle )
				{
					// Example: Y=200, Height=40, new Height 60 gives Y=190, so the centre stays at
					// 220; integer halving can move the centre by one with odd heights.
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
				// Recomputes only Y, from the current Height; OverridePosition keeps Y as it is.
				switch( verticalAlignment )
				{
				case VerticalAlignmentTypes.Top:
					m_rectangleRegion.Y = document.Margins.Top;
					break;
				case VerticalAlignmentTypes.Middle:
					// Example: bounds height 800, margins 50 and 50, Height 100 gives 400 - 50 =
					// 350.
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
				// Right keeps the right edge and Center keeps the centre; Left and
				// OverridePosition change only the width.
				if( HorizontalAlignment == HorizontalAlignmentTypes.Left  ||
					HorizontalAlignment == HorizontalAlignmentTypes.OverridePosition )
					m_rectangleRegion.Width = value;
				else if( HorizontalAlignment == HorizontalAlignmentTypes.Right )
				{
					// Example: X=450, Width=100, new Width 80 gives X=470, so the right edge stays
					// at 550.
					m_rectangleRegion.X = m_rectangleRegion.X - value + m_rectangleRegion.Width;
					m_rectangleRegion.Width = value;
				}
				else if( HorizontalAlignment == HorizontalAlignmentTypes.Center )
				{
					// Example: X=250, Width=100, new Width 80 gives X=260, so the centre stays at
					// 300.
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
				// Under Left alignment no branch matches, so setting X does nothing.
				if( HorizontalAlignment == HorizontalAlignmentTypes.OverridePosition )
					m_rectangleRegion.X = value;
				else if( HorizontalAlignment == HorizontalAlignmentTypes.Right )
				{
					// Example: X=450, Width=100, new X 430 gives Width 120, and the right edge
					// stays at 550.
					m_rectangleRegion.Width = m_rectangleRegion.Width + m_rectangleRegion.X - value;
					m_rectangleRegion.X = value;
				}
				else if( HorizontalAlignment == HorizontalAlignmentTypes.Center )
				{
					// Example: X=250, Width=100, new X 240 gives Width 120, and the centre stays
					// at 300.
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
				// Under Top alignment no branch matches, so setting Y does nothing.
				if( VerticalAlignment == VerticalAlignmentTypes.OverridePosition )
					m_rectangleRegion.Y = value;
				else if( VerticalAlignment == VerticalAlignmentTypes.Bottom )
				{
					m_rectangleRegion.Height = m_rectangleRegion.Height + m_rectangleRegion.Y - value;
					m_rectangleRegion.Y = value;
				}
				else if( VerticalAlignment == VerticalAlignmentTypes.Middle )
				{
					// Example: Y=190, Height=60, new Y 180 gives Height 80, and the centre stays
					// at 220.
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
			// Alignments keep their defaults on the copy while X, Y, Width and Height are
			// assigned; the region, alignments and Selectable are then copied directly.
			Rect temp = new Rect();

			temp.document		= document;
			temp.X				= X;
			temp.Y				= Y;
			temp.Width			= Width;
			temp.Height			= Height;
			temp.BorderWidth	= BorderWidth;
			temp.BorderColor	= BorderColor;
			temp.BackgroundColor = BackgroundColor;
			temp.UseGrid		= UseGrid;		
			temp.GridSize		= GridSize;		
			// Replaces the result of the setter calls above, so the copy's rectangle matches
			// exactly.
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
			// Returns a copy of the struct; changing it does not move the rectangle.
			return m_rectangleRegion;
		}

		/// <summary>
		/// オブジェクトをPrintDocumentのGraphicsオブジェクトに対し描画する。
		/// </summary>
		/// <param name="g">描画を行うコントロールのGraphicsオブジェクト</param>
		/// <returns>なし</returns>	
		public override void Paint(Graphics g)
		{
			// Snapping changes the stored X, Y and Width at every paint, while Height stays
			// unsnapped. Because C# % keeps the sign, values move toward zero: Width 37 on an
			// 8-wide grid becomes 32. A zero grid dimension throws DivideByZeroException.
			if( m_useGrid )
			{
				m_rectangleRegion.Y		-= m_rectangleRegion.Y % GridSize.Height;
				m_rectangleRegion.Width	-= m_rectangleRegion.Width % GridSize.Width;
				m_rectangleRegion.X		-= m_rectangleRegion.X % GridSize.Width;
			}
			// イメージを描く
			if( m_colorBackGround != Color.Transparent )
				g.FillRectangle( new SolidBrush( m_colorBackGround ), m_rectangleRegion );

			// The border uses the region as is, so a width of 0 or less leaves only the fill, if
			// there is one.
			if( m_integerBorderWidth > 0 )
			{
				g.DrawRectangle( new Pen( m_colorBorder , m_integerBorderWidth ) , m_rectangleRegion );
			}
		}
		#endregion
	}
}
