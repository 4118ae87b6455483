/*
 * Paints form objects in two layers, static first and dynamic on top, over a white surface with an
 * optional dot grid and a gray button band. The objects are driven with the mouse through
 * m_selected, which is shared by painting, hit testing and the mouse handlers. Mouse down picks a
 * resize, a selection change or the start of a drawn rectangle. Mouse move applies each step's
 * delta to every selected object. Mouse up either raises AddObject for the drawn rectangle or
 * reports that the move finished. The selection events receive clones, and GetDynamicSQLText
 * builds the search condition from the static objects.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace jp.co.braravel.CyriVio
{
	/// <summary>ツールで描いた範囲に追加するオブジェクトを知らせる</summary>
	public delegate void AddObjectHandler(DesignPane.DesignToolType toolType, Rectangle rect);
	/// <summary>選択・移動されたオブジェクトの一覧を知らせる</summary>
	public delegate void SelectionChangedHandler(ArrayList obj);
	/// <summary>ツリーの独自選択の後に知らせる</summary>
	public delegate void AfterCustomSelectHandler(TreeViewEventArgs e);

	/// <summary>
	/// 検索フォーム（単票）のデザイン面。オブジェクトを描き、マウスで選択・移動・大きさ変更を行い、
	/// ツールで描いた範囲を AddObject で知らせる。
	/// </summary>
	public class DesignPane : UserControl
	{
		/// <summary>
		/// Pointer selects, moves and resizes, while each other tool drags out a rectangle that is
		/// passed to AddObject.
		/// </summary>
		public enum DesignToolType
		{
			Pointer,
			Label,
			TextField,
			ComboBoxField,
			CheckBoxField,
			Rectangle
		}

		/// <summary>ボタン（検索・閉じる）を置く帯の幅</summary>
		private const int ButtonBand = 40;
		/// <summary>大きさ変更のつまみの大きさ</summary>
		private const int Handle = 6;

		/// <summary>
		/// Every raise passes a copy of m_selected, so handlers that change the list do not alter
		/// the pane's selection.
		/// </summary>
		public event SelectionChangedHandler OnSelectionChanged;
		public event SelectionChangedHandler OnMoving;
		public event SelectionChangedHandler OnMoveFinished;
		public event AddObjectHandler AddObject;

		/// <summary>詳細モードのSQL文</summary>
		public string mDetailsSQL = "";

		private DesignToolType m_activeTool = DesignToolType.Pointer;
		private PelveVan.enumSQLType m_sqlType = PelveVan.enumSQLType.Easy;
		private bool m_useGrid;
		private Size m_gridSize = new Size(8, 8);
		/// <summary>
		/// Static objects are painted first and are the only ones used for SQL, while dynamic ones
		/// are painted over them and hit-tested first.
		/// </summary>
		private ICustomPaint[] m_staticObjects = new ICustomPaint[0];
		private ICustomPaint[] m_dynamicObjects = new ICustomPaint[0];
		private ArrayList m_selected = new ArrayList();
		private bool m_isButtonBottom = true;
		private bool m_isMultiSelect;
		// マウス操作の状態
		private Point m_downPoint;
		/// <summary>
		/// Updated on every move so that each step applies only the distance since the previous
		/// event.
		/// </summary>
		private Point m_lastPoint;
		private bool m_isMouseDown;
		/// <summary>
		/// Set only when an object actually moved, so a plain click does not raise OnMoveFinished.
		/// </summary>
		private bool m_isMoved;
		private bool m_isResizing;

		public DesignPane()
		{
			// Double buffering stops flicker while dragging, and Selectable lets Focus() take
			// keyboard input.
			SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.DoubleBuffer | ControlStyles.Selectable, true);
		}

		public DesignToolType ActiveTool
		{
			get { return m_activeTool; }
			set { m_activeTool = value; Cursor = value == DesignToolType.Pointer ? Cursors.Default : Cursors.Cross; }
		}

		public PelveVan.enumSQLType SQLType
		{
			get { return m_sqlType; }
			set { m_sqlType = value; }
		}

		public bool UseGrid
		{
			get { return m_useGrid; }
			set { m_useGrid = value; Invalidate(); }
		}

		public Size GridSize
		{
			get { return m_gridSize; }
			set { m_gridSize = value; Invalidate(); }
		}

		/// <summary>描画するオブジェクトと用紙を設定する</summary>
		public void SetObjects(ICustomPaint[] staticObjects, ICustomPaint[] dynamicObjects, PageSettings pageSettings)
		{
			// Null arrays become empty ones, then the selection is pruned backwards so that
			// RemoveAt does not skip the next entry.
			m_staticObjects = staticObjects == null ? new ICustomPaint[0] : staticObjects;
			m_dynamicObjects = dynamicObjects == null ? new ICustomPaint[0] : dynamicObjects;
			// もう無いオブジェクトは選択から外す
			for (int i = m_selected.Count - 1; i >= 0; i--)
				if (Array.IndexOf(m_staticObjects, m_selected[i]) < 0 && Array.IndexOf(m_dynamicObjects, m_selected[i]) < 0)
					m_selected.RemoveAt(i);
			SetSize(pageSettings);
		}

		/// <summary>選択を設定する（null は選択なし）。OnSelectionChanged は起こさない。</summary>
		public void SelectObjects(ArrayList objects)
		{
			// A copy is kept, so later changes to the caller's list do not reach the pane.
			m_selected = objects == null ? new ArrayList() : (ArrayList)objects.Clone();
			Invalidate();
		}

		public void ClearSelections()
		{
			m_selected.Clear();
			Invalidate();
		}

		/// <summary>用紙（フォーム）の大きさに合わせる</summary>
		public void SetSize(PageSettings pageSettings)
		{
			if (pageSettings != null)
			{
				// PageSettings.Bounds already swaps width and height for landscape, and its
				// hundredths of an inch are used as pixels.
				Rectangle bounds = pageSettings.Bounds;
				Size = new Size(bounds.Width, bounds.Height);
			}
			Invalidate();
		}

		/// <summary>ボタンを下（true）か右（false）に置く</summary>
		public void SetButtonStyle(bool isBottom)
		{
			m_isButtonBottom = isBottom;
			Invalidate();
		}

		/// <summary>
		/// 簡易モードでは各オブジェクトの条件を接合子でつないだ WHERE 句の中身、
		/// 詳細モードでは詳細SQL文を返す。
		/// </summary>
		public string GetDynamicSQLText()
		{
			if (m_sqlType != PelveVan.enumSQLType.Easy)
				return mDetailsSQL == null ? "" : mDetailsSQL;
			string sql = "";
			// Empty conditions are skipped without a connector, and each connector comes from the
			// object being appended: "a=1" then "b=2" with AND gives "a=1 AND b=2", so the first
			// object's connector is never used.
			foreach (ICustomPaint obj in m_staticObjects)
			{
				string text = obj.GetSQLText();
				if (text == null || text == "")
					continue;
				if (sql != "")
					sql += " " + obj.GetANDOR() + " ";
				sql += text;
			}
			return sql;
		}

		/// <summary>Ctrl・Shift を押している間は複数選択にする</summary>
		public void DesignPane_KeyDown(object sender, KeyEventArgs e)
		{
			// The flag is recomputed from the keys held now, so releasing Ctrl while Shift is
			// still down keeps multiple selection.
			m_isMultiSelect = e.Control || e.Shift;
		}

		public void DesignPane_KeyUp(object sender, KeyEventArgs e)
		{
			m_isMultiSelect = e.Control || e.Shift;
		}

		protected override bool IsInputKey(Keys keyData)
		{
			// 矢印キーはフォーカス移動ではなくオブジェクトの移動に使う
			switch (keyData & Keys.KeyCode)
			{
				case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right:
					return true;
			}
			return base.IsInputKey(keyData);
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			g.Clear(Color.White);
			// A dot is placed every two grid steps, for example every 16 pixels for an 8x8 grid;
			// sizes of 1 or less draw none.
			if (m_useGrid && m_gridSize.Width > 1 && m_gridSize.Height > 1)
			{
				for (int x = 0; x < Width; x += m_gridSize.Width * 2)
					for (int y = 0; y < Height; y += m_gridSize.Height * 2)
						g.FillRectangle(Brushes.LightGray, x, y, 1, 1);
			}
			// 検索・閉じるボタンの位置
			Rectangle band = m_isButtonBottom ? new Rectangle(0, Height - ButtonBand, Width, ButtonBand) : new Rectangle(Width - ButtonBand * 2, 0, ButtonBand * 2, Height);
			// The band is 40 high at the bottom or 80 wide at the right, and it is filled before
			// the objects so they paint over it.
			g.FillRectangle(SystemBrushes.Control, band);
			foreach (ICustomPaint obj in m_staticObjects)
				obj.Paint(g);
			foreach (ICustomPaint obj in m_dynamicObjects)
				obj.Paint(g);
			foreach (ICustomPaint obj in m_selected)
			{
				Rectangle r = obj.GetRegion();
				ControlPaint.DrawFocusRectangle(g, r);
				// The 6x6 handle is centered on the bottom-right corner of each selected region.
				g.FillRectangle(Brushes.Black, r.Right - Handle / 2, r.Bottom - Handle / 2, Handle, Handle);
			}
			// While a drawing tool is dragged, the rubber band from NewRectangle is shown.
			if (m_isMouseDown && m_activeTool != DesignToolType.Pointer)
				ControlPaint.DrawFocusRectangle(g, NewRectangle());
		}

		private ICustomPaint HitTest(Point p)
		{
			// 前面（配列の後ろ）から探す
			for (int i = m_dynamicObjects.Length - 1; i >= 0; i--)
				if (m_dynamicObjects[i].Selectable && m_dynamicObjects[i].GetRegion().Contains(p))
					return m_dynamicObjects[i];
			for (int i = m_staticObjects.Length - 1; i >= 0; i--)
				if (m_staticObjects[i].Selectable && m_staticObjects[i].GetRegion().Contains(p))
					return m_staticObjects[i];
			return null;
		}

		private bool OnResizeHandle(Point p)
		{
			foreach (ICustomPaint obj in m_selected)
			{
				Rectangle r = obj.GetRegion();
				// The hit zone is 12x12, from Right-6 to Right+6, twice the drawn handle, so the
				// corner is easy to grab.
				if (new Rectangle(r.Right - Handle, r.Bottom - Handle, Handle * 2, Handle * 2).Contains(p))
					return true;
			}
			return false;
		}

		private Rectangle NewRectangle()
		{
			// Normalizes any drag direction: down (50,40) and last (20,10) give (20,10,30,30).
			return new Rectangle(Math.Min(m_downPoint.X, m_lastPoint.X), Math.Min(m_downPoint.Y, m_lastPoint.Y),
				Math.Abs(m_lastPoint.X - m_downPoint.X), Math.Abs(m_lastPoint.Y - m_downPoint.Y));
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			// Takes focus so key and arrow events reach the pane.
			Focus();
			m_isMouseDown = true;
			m_isMoved = false;
			m_downPoint = m_lastPoint = new Point(e.X, e.Y);
			if (m_activeTool != DesignToolType.Pointer)
				return;
			// A handle press starts a resize of every selected object and returns without changing
			// the selection or raising OnSelectionChanged.
			m_isResizing = OnResizeHandle(m_downPoint);
			if (m_isResizing)
				return;
			ICustomPaint hit = HitTest(m_downPoint);
			// Uses both the flag set by the key handlers and the modifiers held at this moment.
			bool isMulti = m_isMultiSelect || (Control.ModifierKeys & (Keys.Control | Keys.Shift)) != 0;
			if (hit == null)
			{
				if (!isMulti)
					m_selected.Clear();
			}
			else if (isMulti)
			{
				if (m_selected.Contains(hit))
					m_selected.Remove(hit);
				else
					m_selected.Add(hit);
			}
			else if (!m_selected.Contains(hit))
			{
				m_selected.Clear();
				m_selected.Add(hit);
			}
			Invalidate();
			// Raised on every pointer press that is not a resize, even if the selection did not
			// change.
			if (OnSelectionChanged != null)
				OnSelectionChanged((ArrayList)m_selected.Clone());
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			Point p = new Point(e.X, e.Y);
			if (!m_isMouseDown)
			{
				if (m_activeTool == DesignToolType.Pointer)
					Cursor = OnResizeHandle(p) ? Cursors.SizeNWSE : (HitTest(p) != null ? Cursors.SizeAll : Cursors.Default);
				return;
			}
			int dx = p.X - m_lastPoint.X;
			int dy = p.Y - m_lastPoint.Y;
			m_lastPoint = p;
			if (m_activeTool == DesignToolType.Pointer && m_selected.Count > 0 && (dx != 0 || dy != 0))
			{
				foreach (ICustomPaint obj in m_selected)
				{
					if (m_isResizing)
					{
						// Width and height never drop below 1: width 10 with dx -15 becomes 1.
						obj.Width = Math.Max(obj.Width + dx, 1);
						obj.Height = Math.Max(obj.Height + dy, 1);
					}
					else
					{
						obj.X += dx;
						obj.Y += dy;
					}
				}
				m_isMoved = true;
				if (OnMoving != null)
					OnMoving((ArrayList)m_selected.Clone());
			}
			// Repaints on every move, which also redraws the rubber band for drawing tools.
			Invalidate();
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (!m_isMouseDown)
				return;
			m_isMouseDown = false;
			m_lastPoint = new Point(e.X, e.Y);
			if (m_activeTool != DesignToolType.Pointer)
			{
				// クリックだけのときは既定の大きさで置く
				Rectangle rect = NewRectangle();
				// A click or a drag under 6 pixels keeps the top-left corner and uses 100x24: a
				// click at (30,30) adds (30,30,100,24).
				if (rect.Width < Handle || rect.Height < Handle)
					rect.Size = new Size(100, 24);
				if (AddObject != null)
					AddObject(m_activeTool, rect);
			}
			else if (m_isMoved && OnMoveFinished != null)
			{
				OnMoveFinished((ArrayList)m_selected.Clone());
			}
			// Resets the move and resize flags after every release, so the next press starts
			// clean.
			m_isMoved = m_isResizing = false;
			Invalidate();
		}
	}
}
