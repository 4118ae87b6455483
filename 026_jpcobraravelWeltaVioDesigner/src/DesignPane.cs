/*
 * Interactive drawing surface for a report. It sizes itself to the paper times the zoom and paints
 * the margin guide, objects, selection handles and drag rectangle into an off-screen bitmap. Mouse
 * input becomes selection, moving, edge resizing or a new-object rectangle. A press stores the
 * start point in document coordinates and picks a handle or the object under it, and each move
 * applies the delta from the previous point to every selected object. Release raises AddObject in
 * tool mode, or OnMoveFinished after a drag. Objects are changed in place, so the owner calls
 * SetObjects after adding or removing them.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;

using jp.co.braravel.WeltaVio;

namespace jp.co.braravel.WeltaVioDesigner
{
	/// <summary>
	/// 帳票のデザイン面。用紙とオブジェクトを描き、マウスで選択・移動・大きさ変更を行い、
	/// ツールで描いた範囲を AddObject で知らせる。
	/// </summary>
	public class DesignPane : System.Windows.Forms.UserControl
	{
		public enum DesignToolType
		{
			Pointer,
			TextField,
			DBTextField,
			Line,
			DBLine,
			Rect,
			DBRect,
			PictureBox
		}

		public event AddObjectHandler AddObject;
		public event SelectionChangedHandler OnSelectionChanged;
		public event SelectionChangedHandler OnMoveFinished;

		private DesignToolType m_activeTool = DesignToolType.Pointer;
		private SSXMLPrintDocument m_document;
		/// <summary>
		/// Private list; the getter and SelectObjects copy it, so callers cannot change it
		/// directly.
		/// </summary>
		private ArrayList m_selected = new ArrayList();
		/// <summary>
		/// Screen pixels per document unit; all coordinate conversions multiply or divide by it.
		/// </summary>
		private float m_floatZoom = 1f;
		// マウス操作の状態（m_intTracker: 0 移動、1 上 2 右 3 下 4 左 の辺の大きさ変更）
		private Point m_downPoint;
		private Point m_lastPoint;
		private bool m_isMouseDown;
		private bool m_isMoved;
		private int m_intTracker;

		public DesignPane()
		{
			SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.DoubleBuffer | ControlStyles.Selectable, true);
		}

		public DesignToolType ActiveTool
		{
			get { return m_activeTool; }
			set { m_activeTool = value; Cursor = value == DesignToolType.Pointer ? Cursors.Default : Cursors.Cross; }
		}

		/// <summary>選択中のオブジェクト</summary>
		public ArrayList SelectedObjects
		{
			get { return (ArrayList)m_selected.Clone(); }
		}

		/// <summary>描く帳票を設定し、用紙の大きさに合わせる。もう無いオブジェクトは選択から外す。</summary>
		public void SetObjects(SSXMLPrintDocument document)
		{
			m_document = document;
			// Walks backwards so RemoveAt does not skip the next entry.
			for (int i = m_selected.Count - 1; i >= 0; i--)
				if (!m_document.Objects.Contains(m_selected[i]))
					m_selected.RemoveAt(i);
			// PaperWidth/PaperHeight は縦向きの大きさ（1/100インチ = 画面の1ピクセル）
			Size page = new Size((int)m_document.PaperWidth, (int)m_document.PaperHeight);
			if (m_document.Layout == SSXMLPrintDocument.LayoutType.Landscape)
				page = new Size(page.Height, page.Width);
			// Example: PaperWidth 800 and PaperHeight 1100 in Landscape give a control 1100 wide
			// and 800 high at zoom 1.
			Size = new Size((int)(page.Width * m_floatZoom), (int)(page.Height * m_floatZoom));
			Invalidate();
		}

		/// <summary>選択を設定する（null は選択なし）</summary>
		public void SelectObjects(ArrayList objects)
		{
			m_selected = objects == null ? new ArrayList() : (ArrayList)objects.Clone();
			Invalidate();
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			using (Bitmap bm = new Bitmap(Math.Max(Width, 1), Math.Max(Height, 1)))
			{
				using (Graphics g = Graphics.FromImage(bm))
				{
					g.Clear(Color.White);
					if (m_document != null)
					{
						System.Drawing.Printing.Margins m = m_document.Margins;
						g.DrawRectangle(Pens.LightGray, m.Left * m_floatZoom, m.Top * m_floatZoom, Width - (m.Left + m.Right) * m_floatZoom, Height - (m.Top + m.Bottom) * m_floatZoom);
						// Zoom is passed to Paint as a percentage: 1 becomes 100.
						foreach (ICustomPaint obj in m_document.Objects)
							obj.Paint(g, (int)(100 * m_floatZoom));
					}
				}
				foreach (ICustomPaint obj in m_selected)
					Tracker(obj).DrawSelectionTrackers(bm);
				if (m_isMouseDown && m_activeTool != DesignToolType.Pointer)
					new TrackerRectangle(NewRectangle(), ICustomPaint.HorizontalAlignmentTypes.None, ICustomPaint.VerticalAlignmentTypes.None, m_floatZoom).DrawSelectionGhostRect(Zoomed(NewRectangle()), bm);
				e.Graphics.DrawImage(bm, 0, 0);
			}
		}

		private TrackerRectangle Tracker(ICustomPaint obj)
		{
			return new TrackerRectangle(obj.GetRegion(), obj.HorizontalAlignment, obj.VerticalAlignment, m_floatZoom);
		}

		private Rectangle Zoomed(Rectangle rect)
		{
			return new Rectangle((int)(rect.X * m_floatZoom), (int)(rect.Y * m_floatZoom), (int)(rect.Width * m_floatZoom), (int)(rect.Height * m_floatZoom));
		}

		/// <summary>画面の位置を帳票の位置にする</summary>
		private Point ToDocument(int x, int y)
		{
			return new Point((int)(x / m_floatZoom), (int)(y / m_floatZoom));
		}

		private ICustomPaint HitTest(Point p)
		{
			// 前面（一覧の後ろ）から探す
			for (int i = m_document.Objects.Count - 1; i >= 0; i--)
			{
				ICustomPaint obj = (ICustomPaint)m_document.Objects[i];
				Rectangle region = obj.GetRegion();
				// 幅か高さが0の直線は、線の周り数ピクセルで当たる
				if (region.Width == 0 || region.Height == 0)
					region.Inflate(3, 3);
				// Objects that are not Selectable are passed over, so clicks reach what lies
				// beneath.
				if (obj.Selectable && region.Contains(p))
					return obj;
			}
			return null;
		}

		private Rectangle NewRectangle()
		{
			// Normalised so a drag up and to the left still has a positive size: down (50,80) and
			// last (20,30) give X 20, Y 30, width 30, height 50.
			return new Rectangle(Math.Min(m_downPoint.X, m_lastPoint.X), Math.Min(m_downPoint.Y, m_lastPoint.Y),
				Math.Abs(m_lastPoint.X - m_downPoint.X), Math.Abs(m_lastPoint.Y - m_downPoint.Y));
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			Focus();
			if (m_document == null)
				return;
			m_isMouseDown = true;
			m_isMoved = false;
			m_intTracker = 0;
			m_downPoint = m_lastPoint = ToDocument(e.X, e.Y);
			if (m_activeTool != DesignToolType.Pointer)
				return;
			// 選択が一つなら、その大きさ変更のつまみを先に調べる
			if (m_selected.Count == 1)
				Tracker((ICustomPaint)m_selected[0]).CursorCheck(new Point(e.X, e.Y), ref m_intTracker);
			if (m_intTracker == 0)
			{
				ICustomPaint hit = HitTest(m_downPoint);
				if (hit == null)
					m_selected.Clear();
				else if ((Control.ModifierKeys & (Keys.Control | Keys.Shift)) != 0)
				{
					// Ctrl or Shift toggles the clicked object in the selection.
					if (m_selected.Contains(hit))
						m_selected.Remove(hit);
					else
						m_selected.Add(hit);
				}
				else if (!m_selected.Contains(hit))
				{
					// Reached only when the object was not selected; a plain click on a selected
					// object keeps a multiple selection so the drag moves them all.
					m_selected.Clear();
					m_selected.Add(hit);
				}
			}
			Invalidate();
			if (OnSelectionChanged != null)
				OnSelectionChanged(SelectedObjects);
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (!m_isMouseDown)
			{
				if (m_activeTool == DesignToolType.Pointer && m_selected.Count == 1)
				{
					int intTracker = 0;
					Cursor = Tracker((ICustomPaint)m_selected[0]).CursorCheck(new Point(e.X, e.Y), ref intTracker);
				}
				return;
			}
			Point p = ToDocument(e.X, e.Y);
			// Delta from the previous point, not the press point, so each move adds only the new
			// offset.
			int dx = p.X - m_lastPoint.X;
			int dy = p.Y - m_lastPoint.Y;
			m_lastPoint = p;
			if (m_activeTool == DesignToolType.Pointer && m_selected.Count > 0 && (dx != 0 || dy != 0))
			{
				foreach (ICustomPaint obj in m_selected)
				{
					switch (m_intTracker)
					{
						case 0: obj.X += dx; obj.Y += dy; break;
						// Top edge: Y follows the mouse and the height changes the opposite way,
						// keeping the bottom in place; Y 100, height 50 and dy -10 give Y 90,
						// height 60. Sizes never go below 1.
						case 1: obj.Y += dy; obj.Height = Math.Max(obj.Height - dy, 1); break;
						case 2: obj.Width = Math.Max(obj.Width + dx, 1); break;
						case 3: obj.Height = Math.Max(obj.Height + dy, 1); break;
						case 4: obj.X += dx; obj.Width = Math.Max(obj.Width - dx, 1); break;
					}
				}
				// Set only when something changed, so a plain click raises no OnMoveFinished.
				m_isMoved = true;
			}
			Invalidate();
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (!m_isMouseDown)
				return;
			m_isMouseDown = false;
			m_lastPoint = ToDocument(e.X, e.Y);
			if (m_activeTool != DesignToolType.Pointer)
			{
				// クリックだけのときは既定の大きさで置く
				Rectangle rect = NewRectangle();
				// Both sides under 4 count as a click: a click at (40,60) places a 100 by 24
				// object at (40,60).
				if (rect.Width < 4 && rect.Height < 4)
					rect.Size = new Size(100, 24);
				DesignToolType tool = m_activeTool;
				ActiveTool = DesignToolType.Pointer;
				if (AddObject != null)
					AddObject(tool, rect);
			}
			else if (m_isMoved && OnMoveFinished != null)
			{
				OnMoveFinished(SelectedObjects);
			}
			m_isMoved = false;
			Invalidate();
		}
	}

	public partial class TrackerRectangle
	{
		/// <summary>
		/// 大きさ変更のつまみ（選択範囲の外側、斜線の帯の上）の位置を求める。
		/// </summary>
		private void InitTrackerRects()
		{
			// Handles are 2 × m_nOffset square; left and top ones start one handle size before rc,
			// and right and bottom ones start at rc.Right and rc.Bottom, so all sit outside the
			// region.
			int size = m_nOffset * 2;
			int left = rc.X - size, centerX = rc.X + rc.Width / 2 - m_nOffset, right = rc.Right;
			int top = rc.Y - size, centerY = rc.Y + rc.Height / 2 - m_nOffset, bottom = rc.Bottom;
			m_TopLeft = new Rectangle(left, top, size, size);
			m_TopCenter = new Rectangle(centerX, top, size, size);
			m_TopRight = new Rectangle(right, top, size, size);
			m_CenterLeft = new Rectangle(left, centerY, size, size);
			m_CenterRight = new Rectangle(right, centerY, size, size);
			m_BottomLeft = new Rectangle(left, bottom, size, size);
			m_BottomCenter = new Rectangle(centerX, bottom, size, size);
			m_BottomRight = new Rectangle(right, bottom, size, size);
		}
	}
}
