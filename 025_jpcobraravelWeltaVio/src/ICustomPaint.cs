/*
 * Base for report drawing objects. It keeps the object's rectangle in region, its alignment
 * against the document's page bounds and margins, the grid settings and edit flags. It also holds
 * shared helpers for snapping, zooming, colour parsing and the common XML attributes. Subclasses
 * paint, clone and handle XML themselves, using WriteCommonAttributes and LoadCommonAttributes for
 * the shared part. Setting an alignment through its property moves the region at once using
 * document, so document must be set first. While an alignment is set, the X, Y, Width and Height
 * setters keep the aligned edge fixed.
 */
using System;
using System.Drawing;
using System.Xml;
using System.ComponentModel;

namespace jp.co.braravel.WeltaVio
{
	/// <summary>
	/// 帳票に配置する描画オブジェクトの基底クラスです。
	/// 位置・大きさ・配置の既定の動作を持ち、描画とXMLの読み書きは各オブジェクトが実装します。
	/// </summary>
	public abstract class ICustomPaint
	{
		/// <summary>
		/// 水平方向の配置（None は位置をそのまま使う）
		/// </summary>
		public enum HorizontalAlignmentTypes { None, Left, Center, Right }
		/// <summary>
		/// 垂直方向の配置（None は位置をそのまま使う）
		/// </summary>
		public enum VerticalAlignmentTypes { None, Top, Middle, Bottom }

		#region 内部メンバ変数
		/// <summary>
		/// The position and size setters read these fields to choose which edge to keep;
		/// LoadCommonAttributes writes them directly, so loading does not move the region.
		/// </summary>
		protected HorizontalAlignmentTypes horizontalAlignment;
		protected VerticalAlignmentTypes verticalAlignment;
		/// <summary>
		/// 配置の計算に使う帳票（ページの範囲と余白）。帳票が読み込み時に設定します。
		/// </summary>
		protected internal SSXMLPrintDocument document;
		/// <summary>
		/// Unzoomed position and size; Rect and PictureBox scale it with Zoom when painting.
		/// </summary>
		protected Rectangle region = new Rectangle(0, 0, 0, 0);
		private Size sizeGridSize;
		private bool boolUseGrid;
		private bool mSelectable = true;
		private bool mRepeatOnMultiplePages;
		#endregion

		/// <summary>
		/// 文字列から水平方向の配置を求めます。知らない文字列は None です。
		/// </summary>
		public static HorizontalAlignmentTypes ResolveHorizontalAlignment(string Alignment)
		{
			// Matching is exact and case-sensitive, and the names equal the enum ToString output
			// written by WriteCommonAttributes, so saved values read back unchanged; null also
			// gives None.
			switch (Alignment)
			{
				case "Left": return HorizontalAlignmentTypes.Left;
				case "Center": return HorizontalAlignmentTypes.Center;
				case "Right": return HorizontalAlignmentTypes.Right;
				default: return HorizontalAlignmentTypes.None;
			}
		}
		/// <summary>
		/// 文字列から垂直方向の配置を求めます。知らない文字列は None です。
		/// </summary>
		public static VerticalAlignmentTypes ResolveVerticalAlignment(string Alignment)
		{
			switch (Alignment)
			{
				case "Top": return VerticalAlignmentTypes.Top;
				case "Middle": return VerticalAlignmentTypes.Middle;
				case "Bottom": return VerticalAlignmentTypes.Bottom;
				default: return VerticalAlignmentTypes.None;
			}
		}

		#region 描画とXML（各オブジェクトが実装）
		public abstract void AddXMLToWriter(ref XmlTextWriter CurrentWriter);
		public abstract void LoadFromXMLNode(XmlNode CurrentNode);
		public abstract object Clone();
		public abstract void Paint(Graphics g, int intZoom);
		#endregion

		#region 位置と大きさ（Line.cs と同じ規則）
		[BrowsableAttribute(false)]
		public virtual Size GridSize
		{
			get { return this.sizeGridSize; }
			set { this.sizeGridSize = value; }
		}
		[BrowsableAttribute(false)]
		public virtual bool UseGrid
		{
			get { return this.boolUseGrid; }
			set { this.boolUseGrid = value; }
		}
		[CategoryAttribute("編集設定"), DescriptionAttribute("編集時に選択できるかどうか")]
		public virtual bool Selectable
		{
			get { return this.mSelectable; }
			set { this.mSelectable = value; }
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("複数ページに表示するかどうか")]
		public virtual bool RepeatOnMultiplePages
		{
			get { return this.mRepeatOnMultiplePages; }
			set { this.mRepeatOnMultiplePages = value; }
		}
		public virtual Rectangle GetRegion()
		{
			return this.region;
		}
		[BrowsableAttribute(false)]
		public virtual HorizontalAlignmentTypes HorizontalAlignment
		{
			get { return this.horizontalAlignment; }
			set
			{
				this.horizontalAlignment = value;
				switch (value)
				{
					case HorizontalAlignmentTypes.Left:
						this.region.X = this.document.Margins.Left;
						break;
					case HorizontalAlignmentTypes.Center:
						// Centres between the margins: with page width 850, left margin 100, right
						// margin 50 and width 200, X = (850 - 50 + 100) / 2 - 100 = 350.
						this.region.X = (this.document.DefaultPageSettings.Bounds.Width - this.document.Margins.Right + this.document.Margins.Left) / 2 - this.Width / 2;
						break;
					case HorizontalAlignmentTypes.Right:
						this.region.X = this.document.DefaultPageSettings.Bounds.Right - this.document.Margins.Right - this.Width;
						break;
				}
			}
		}
		[BrowsableAttribute(false)]
		public virtual VerticalAlignmentTypes VerticalAlignment
		{
			get { return this.verticalAlignment; }
			set
			{
				this.verticalAlignment = value;
				switch (value)
				{
					case VerticalAlignmentTypes.Top:
						this.region.Y = this.document.Margins.Top;
						break;
					case VerticalAlignmentTypes.Middle:
						// Uses the same centring rule as Center with the height and the top and
						// bottom margins; integer division drops any half.
						this.region.Y = (this.document.DefaultPageSettings.Bounds.Height - this.document.Margins.Bottom + this.document.Margins.Top) / 2 - this.Height / 2;
						break;
					case VerticalAlignmentTypes.Bottom:
						this.region.Y = this.document.DefaultPageSettings.Bounds.Bottom - this.document.Margins.Bottom - this.Height;
						break;
				}
			}
		}
		[DescriptionAttribute("オブジェクトの開始位置のＸ座標"), CategoryAttribute("表示設定")]
		public virtual int X
		{
			get { return this.region.X; }
			set
			{
				// Right keeps the right edge: moving X from 100 to 80 widens the region by 20.
				// Center widens it by twice the move so the centre holds. Left matches no case, so
				// the new X is ignored.
				switch (this.HorizontalAlignment)
				{
					case HorizontalAlignmentTypes.None:
						this.region.X = value;
						break;
					case HorizontalAlignmentTypes.Right:
						this.region.Width = this.region.Width + this.region.X - value;
						this.region.X = value;
						break;
					case HorizontalAlignmentTypes.Center:
						this.region.Width = this.region.Width + (this.region.X - value) * 2;
						this.region.X = value;
						break;
				}
			}
		}
		[DescriptionAttribute("オブジェクトの開始位置のＹ座標"), CategoryAttribute("表示設定")]
		public virtual int Y
		{
			get { return this.region.Y; }
			set
			{
				// Mirrors X: Bottom keeps the bottom edge, Middle keeps the centre, and Top
				// ignores the value.
				switch (this.VerticalAlignment)
				{
					case VerticalAlignmentTypes.None:
						this.region.Y = value;
						break;
					case VerticalAlignmentTypes.Bottom:
						this.region.Height = this.region.Height + this.region.Y - value;
						this.region.Y = value;
						break;
					case VerticalAlignmentTypes.Middle:
						this.region.Height = this.region.Height + (this.region.Y - value) * 2;
						this.region.Y = value;
						break;
				}
			}
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("オブジェクトの幅")]
		public virtual int Width
		{
			get { return this.region.Width; }
			set
			{
				// Right shifts X by the size change so the right edge stays. Center shifts it by
				// half: changing width 200 to 100 at X 300 gives X = 300 - 50 + 100 = 350.
				switch (this.HorizontalAlignment)
				{
					case HorizontalAlignmentTypes.Right:
						this.region.X = this.region.X - value + this.region.Width;
						break;
					case HorizontalAlignmentTypes.Center:
						this.region.X = this.region.X - value / 2 + this.region.Width / 2;
						break;
				}
				this.region.Width = value;
			}
		}
		[CategoryAttribute("表示設定"), DescriptionAttribute("オブジェクトの高さ")]
		public virtual int Height
		{
			get { return this.region.Height; }
			set
			{
				// Follows the same rule as Width for the vertical edges.
				switch (this.VerticalAlignment)
				{
					case VerticalAlignmentTypes.Bottom:
						this.region.Y = this.region.Y - value + this.region.Height;
						break;
					case VerticalAlignmentTypes.Middle:
						this.region.Y = this.region.Y - value / 2 + this.region.Height / 2;
						break;
				}
				this.region.Height = value;
			}
		}
		#endregion

		#region 子クラス共通の処理
		/// <summary>
		/// グリッドを使う場合、位置と幅をグリッドに合わせます（Line.cs と同じ）。
		/// </summary>
		protected void SnapToGrid()
		{
			// Rounds Y, X and Width down to grid multiples, e.g. X 47 with grid width 10 becomes
			// 40; Height is left unchanged, and the region itself is changed.
			if (this.UseGrid)
			{
				this.region.Y -= this.region.Y % this.GridSize.Height;
				this.region.Width -= this.region.Width % this.GridSize.Width;
				this.region.X -= this.region.X % this.GridSize.Width;
			}
		}
		/// <summary>
		/// ズーム値（百分率）をかけた範囲を返します。
		/// </summary>
		protected static Rectangle Zoom(Rectangle rect, int intZoom)
		{
			// intZoom is a percentage: at 150, (10, 20) with size 100×40 becomes (15, 30) with
			// size 150×60, each value truncated after scaling.
			float fltZoom = intZoom / 100f;
			return new Rectangle((int)(rect.X * fltZoom), (int)(rect.Y * fltZoom), (int)(rect.Width * fltZoom), (int)(rect.Height * fltZoom));
		}
		/// <summary>
		/// 共通の属性（位置・大きさ・配置・選択・複数ページ）を書き出します。
		/// </summary>
		protected void WriteCommonAttributes(XmlTextWriter CurrentWriter)
		{
			// Position and size come from region through the properties, so any snapping already
			// applied is what gets saved.
			CurrentWriter.WriteAttributeString("x", this.X.ToString());
			CurrentWriter.WriteAttributeString("y", this.Y.ToString());
			CurrentWriter.WriteAttributeString("width", this.Width.ToString());
			CurrentWriter.WriteAttributeString("height", this.Height.ToString());
			CurrentWriter.WriteAttributeString("horAlignment", this.horizontalAlignment.ToString());
			CurrentWriter.WriteAttributeString("verAlignment", this.verticalAlignment.ToString());
			CurrentWriter.WriteAttributeString("Selectable", this.Selectable.ToString());
			CurrentWriter.WriteAttributeString("RepeatOnMultiplePages", this.RepeatOnMultiplePages.ToString());
		}
		/// <summary>
		/// 共通の属性を読み込みます（Line.cs と同じ順序）。
		/// </summary>
		protected void LoadCommonAttributes(XmlNode CurrentNode)
		{
			// x, y, width and height are required. On a new object the alignment is still None, so
			// they are stored as given. The alignments are then set on the fields, which keeps the
			// loaded geometry.
			this.X = Convert.ToInt32(CurrentNode.Attributes["x"].Value);
			this.Y = Convert.ToInt32(CurrentNode.Attributes["y"].Value);
			this.Width = Convert.ToInt32(CurrentNode.Attributes["width"].Value);
			this.Height = Convert.ToInt32(CurrentNode.Attributes["height"].Value);
			if (CurrentNode.Attributes["horAlignment"] != null)
				this.horizontalAlignment = ResolveHorizontalAlignment(CurrentNode.Attributes["horAlignment"].Value);
			if (CurrentNode.Attributes["verAlignment"] != null)
				this.verticalAlignment = ResolveVerticalAlignment(CurrentNode.Attributes["verAlignment"].Value);
			if (CurrentNode.Attributes["Selectable"] != null)
				this.Selectable = Convert.ToBoolean(CurrentNode.Attributes["Selectable"].Value);
			if (CurrentNode.Attributes["RepeatOnMultiplePages"] != null)
				this.RepeatOnMultiplePages = Convert.ToBoolean(CurrentNode.Attributes["RepeatOnMultiplePages"].Value);
		}
		/// <summary>
		/// 子要素の色を読み込みます。読めない場合は既定の色を返します。
		/// Color.Name is a known name, or the ARGB in hex for a colour without one.
		/// </summary>
		protected static Color ReadColor(XmlNode ColorNode, Color DefaultColor)
		{
			try
			{
				int argb;
				string name = ColorNode.Attributes["color"].Value;
				// A hexadecimal name becomes an ARGB value and anything else goes to
				// Color.FromName; a missing color attribute throws inside the try and yields
				// DefaultColor.
				return Int32.TryParse(name, System.Globalization.NumberStyles.HexNumber, null, out argb) ? Color.FromArgb(argb) : Color.FromName(name);
			}
			catch (Exception)
			{
				return DefaultColor;
			}
		}
		#endregion
	}
}
