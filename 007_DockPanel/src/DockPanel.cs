/*
 * Hosts one child control in a panel that can collapse to a narrow strip and expand again when the
 * mouse comes back. The pin button switches between pinned mode, where the panel stays open, and
 * auto-hide mode, which turns on a 500 ms timer. In auto-hide mode each tick reads the cursor in
 * client coordinates. When the panel is expanded and the cursor has left it, CommandDockPanelClose
 * saves the current size and shows only panel_Closed. When the panel is collapsed and the cursor
 * is over that strip, CommandDockPanelOpen restores the saved size. DockChanged moves the strip
 * and the pin button to the side facing away from the docked edge.
 */
using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using System.Resources;

namespace DockPanel
{
	/// <summary>
	/// DockPanel の概要の説明です。
	/// </summary>
	public class DockPanel : System.Windows.Forms.UserControl
	{
		/// <summary>
		/// Top bar that holds the pin button. It is hidden while the panel is collapsed.
		/// </summary>
		private System.Windows.Forms.Panel panel_Button;
		private System.Windows.Forms.Panel panel_Main;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Pin;
		/// <summary>
		/// The only part left visible while collapsed. Hovering over it is what reopens the panel.
		/// </summary>
		private System.Windows.Forms.Panel panel_Closed;
		private System.Windows.Forms.ImageList imageList_icon;
		/// <summary>
		/// Ticks every 500 ms. Ticks act only while m_panelModeNow is Close.
		/// </summary>
		private System.Windows.Forms.Timer timer1;
		/// <summary> 
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.IContainer components;


		/// <summary>Pin 留めする状態　（右辺はデザイナ用）</summary>
		protected enum PanelMode { Open = 0, Close = 1 };

		/// <summary>Pin のモード条件</summary>
		protected PanelMode m_panelModeNow;

		/// <summary>オープン時のサイズ</summary>
		protected System.Drawing.Size m_sizeDockPanelSize;

		/// <summary>子コントロール</summary>
		protected Control m_controlChild;



		/// <summary>子コントロールを設定、取得する</summary>
		[DescriptionAttribute("子コントロールを設定、取得する")]
		public System.Windows.Forms.Control ChildControl
		{
			set
			{
				// The field is assigned before branching because CommandAddChildControl reads the
				// child from m_controlChild, not from value.
				m_controlChild = value;
				
				// nullチェック
				if( value == null )
				{
					// Null detaches every control in panel_Main, not only the previous child. A
					// non-null value only adds, so earlier children stay until null is assigned.
					CommandAllRemoveChildControl();
				}
				else
				{
					// 子コントロール登録処理
					CommandAddChildControl();
				}
			}
			get
			{
				return m_controlChild;
			}
		}

		/// <summary>閉じたときの幅を設定、取得する</summary>
		protected int m_integerClosingSize;

		/// <summary>閉じた状態の幅</summary>
		[DescriptionAttribute("閉じた状態の幅")]
		public int ClosingSize
		{
			set
			{
				m_integerClosingSize = value;
			}
			get
			{
				return m_integerClosingSize;
			}
		}

		/// <summary>開いた状態・閉じた状態を判断するフラグ</summary>
		protected bool m_isOpenState;

		/// <summary>コンストラクタ（開いた状態で始まる）</summary>
		public DockPanel()
		{
			InitializeComponent();
			// ピンのアイコン（0: 固定、1: 自動で隠す）が無い時は空白の画像
			while (imageList_icon.Images.Count < 2) imageList_icon.Images.Add(new Bitmap(16, 16));
			m_isOpenState = true;
		}

		/// <summary> 
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if( components != null )
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		
		// public 共通アプリケーションの実装
		#region

		/// <summary>閉じる・開く処理を実行する</summary>
		public void CommandDockPanelClose()
		{
			// Collapsing happens only in auto-hide mode. In pinned mode this call does nothing.
			if( m_panelModeNow == PanelMode.Close )
			{
				// パネルサイズ変更
				// MEMO: this の幅が変更された時は、子コントロールも自動でリサイズされるからダメかな
				m_sizeDockPanelSize.Width  = this.Width;
				// CommandDockPanelOpen restores exactly this size.
				m_sizeDockPanelSize.Height = this.Height;

				// With a 16x380 strip and DockPadding.All of 2, the panel shrinks to 18 by 382.
				this.Width  = panel_Closed.Size.Width  + this.DockPadding.All;
				this.Height = panel_Closed.Size.Height + this.DockPadding.All;
				
				panel_Closed.Visible = true;
				panel_Button.Visible = false;
				panel_Main.Visible   = false;

				// class で定義したものへ変更する変数に切り替える
				m_isOpenState = false;
			}
		}
		#endregion



		// private フォーム固有のアプリケーションの実装
		#region
		/// <summary>各パーツのサイズを開いた状態にする</summary>
		private void CommandDockPanelOpen()
		{
			// パネルサイズ変更
			this.Width  = m_sizeDockPanelSize.Width;
			this.Height = m_sizeDockPanelSize.Height;

			// Only the strip is hidden here, which undoes the visibility set during collapse.
			panel_Closed.Visible = false;
			panel_Button.Visible = true;
			panel_Main.Visible   = true;

			// class で定義したものへ変更する変数に切り替える
			m_isOpenState = true;
		}
		
		private void customButton_Pin_Click(object sender, System.EventArgs e)
		{
			// パネルの開く閉じる
			switch( m_panelModeNow )
			{
				case PanelMode.Open:
				{
					m_panelModeNow = PanelMode.Close;
					// Starts the cursor polling that drives automatic collapse and reopen.
					timer1.Enabled = true;
					customButton_Pin.Image = imageList_icon.Images[1];
					break;
				}
				case PanelMode.Close:
				{
					m_panelModeNow = PanelMode.Open;
					// Stopping the timer ends polling, so the panel keeps whichever state it is in
					// when pinned.
					timer1.Enabled = false;
					customButton_Pin.Image = imageList_icon.Images[0];
					break;
				}
			}
		}

		/// <summary>子コントロールを取り込む</summary>
		private void CommandAddChildControl()
		{
			this.m_controlChild.Dock = DockStyle.Fill;
			// Fill makes the child follow panel_Main's size whenever the panel is resized.
			this.panel_Main.Controls.Add( this.m_controlChild );
		}

		/// <summary>子コントロールをすべて解除する</summary>
		private void CommandAllRemoveChildControl()
		{
			// The loop walks a copy because removing from panel_Main.Controls while enumerating it
			// would change the collection mid-loop.
			foreach( System.Windows.Forms.Control controlChild in new ArrayList( this.panel_Main.Controls ) )
			{
				// Dock is reset so a removed child keeps no Fill docking if it is reused
				// elsewhere.
				controlChild.Dock = DockStyle.None;
				this.panel_Main.Controls.Remove( controlChild );
			}
		}
		#endregion



		#region Windows Form デザイナで生成されたコード
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(DockPanel));
			this.panel_Button = new System.Windows.Forms.Panel();
			this.customButton_Pin = new jp.co.braravel.CustomComponent.CustomButton();
			this.panel_Main = new System.Windows.Forms.Panel();
			this.panel_Closed = new System.Windows.Forms.Panel();
			this.imageList_icon = new System.Windows.Forms.ImageList(this.components);
			this.timer1 = new System.Windows.Forms.Timer(this.components);
			this.panel_Button.SuspendLayout();
			this.SuspendLayout();
			// 
			// panel_Button
			// 
			this.panel_Button.BackColor = System.Drawing.SystemColors.ActiveCaption;
			this.panel_Button.Controls.Add(this.customButton_Pin);
			this.panel_Button.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel_Button.Location = new System.Drawing.Point(2, 2);
			this.panel_Button.Name = "panel_Button";
			this.panel_Button.Size = new System.Drawing.Size(484, 24);
			this.panel_Button.TabIndex = 0;
			// 
			// customButton_Pin
			// 
			this.customButton_Pin.Dock = System.Windows.Forms.DockStyle.Right;
			this.customButton_Pin.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_Pin.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_Pin.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Pin.ForcusedRectColor = System.Drawing.Color.White;
			this.customButton_Pin.Image = ((System.Drawing.Image)(resources.GetObject("customButton_Pin.Image")));
			this.customButton_Pin.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
			this.customButton_Pin.Location = new System.Drawing.Point(460, 0);
			this.customButton_Pin.MouseHoverOffColor = System.Drawing.SystemColors.ActiveCaption;
			this.customButton_Pin.MouseHoverOnColor = System.Drawing.SystemColors.ActiveCaption;
			this.customButton_Pin.Name = "customButton_Pin";
			this.customButton_Pin.Size = new System.Drawing.Size(24, 24);
			this.customButton_Pin.TabIndex = 1;
			this.customButton_Pin.Click += new System.EventHandler(this.customButton_Pin_Click);
			// 
			// panel_Main
			// 
			this.panel_Main.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel_Main.Location = new System.Drawing.Point(2, 26);
			this.panel_Main.Name = "panel_Main";
			this.panel_Main.Size = new System.Drawing.Size(484, 356);
			this.panel_Main.TabIndex = 1;
			// 
			// panel_Closed
			// 
			this.panel_Closed.BackColor = System.Drawing.SystemColors.ActiveCaption;
			this.panel_Closed.Dock = System.Windows.Forms.DockStyle.Right;
			this.panel_Closed.Location = new System.Drawing.Point(486, 2);
			this.panel_Closed.Name = "panel_Closed";
			this.panel_Closed.Size = new System.Drawing.Size(16, 380);
			this.panel_Closed.TabIndex = 2;
			this.panel_Closed.Visible = false;
			// 
			// imageList_icon
			// 
			this.imageList_icon.ImageSize = new System.Drawing.Size(16, 16);
			this.imageList_icon.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList_icon.ImageStream")));
			this.imageList_icon.TransparentColor = System.Drawing.Color.Transparent;
			// 
			// timer1
			// 
			this.timer1.Enabled = true;
			this.timer1.Interval = 500;
			this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
			// 
			// DockPanel
			// 
			this.Controls.Add(this.panel_Main);
			this.Controls.Add(this.panel_Button);
			this.Controls.Add(this.panel_Closed);
			this.DockPadding.All = 2;
			this.Name = "DockPanel";
			this.Size = new System.Drawing.Size(504, 384);
			this.DockChanged += new System.EventHandler(this.DockPanel_DockChanged);
			this.panel_Button.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion




		/// <summary>閉じた状態の Dock の状態を変更する</summary>
		private void DockPanel_DockChanged(object sender, System.EventArgs e)
		{
			// Every branch below overwrites this value.
			this.panel_Closed.Dock = this.Dock;
			// 右
			if( this.Dock == System.Windows.Forms.DockStyle.Right )
			{
				// When docked right, the pin and the strip move to the left edge, which faces the
				// rest of the form.
				this.customButton_Pin.Dock = System.Windows.Forms.DockStyle.Left;
				this.panel_Closed.Dock     = System.Windows.Forms.DockStyle.Left;
				// ClosingSize is read only in this handler, so a new value takes effect at the
				// next Dock change.
				this.panel_Closed.Width    = m_integerClosingSize;
			}
			// 左
			else if( this.Dock == System.Windows.Forms.DockStyle.Left )
			{
				this.customButton_Pin.Dock = System.Windows.Forms.DockStyle.Right;
				this.panel_Closed.Dock     = System.Windows.Forms.DockStyle.Right;
				this.panel_Closed.Width    = m_integerClosingSize;
			}
			// 下または上
			else if( this.Dock == System.Windows.Forms.DockStyle.Bottom || this.Dock == System.Windows.Forms.DockStyle.Top )
			{
				this.customButton_Pin.Dock = System.Windows.Forms.DockStyle.Right;
				// For top or bottom docking the strip spans the top, and ClosingSize sets its
				// height rather than its width.
				this.panel_Closed.Dock     = System.Windows.Forms.DockStyle.Top;
				this.panel_Closed.Height    = m_integerClosingSize;
			}
				// None または Fill
			else
			{
				this.customButton_Pin.Dock = System.Windows.Forms.DockStyle.Right;
				this.panel_Closed.Dock     = System.Windows.Forms.DockStyle.Right;
				// None and Fill use the same layout as the designer default: pin and strip on the
				// right.
				this.panel_Closed.Width    = m_integerClosingSize;
			}
		}


		/// <summary>カーソル位置をタイマーにより計測しパネルの開閉を判断する</summary>
		private void timer1_Tick(object sender, System.EventArgs e)
		{
			// コントロール位置から取得
			Point pointCursorPosition = this.PointToClient( Control.MousePosition ); 
			// Point を 1dot の Rectangle へ変換
			Rectangle rectCursor = new Rectangle( pointCursorPosition, new Size( 1, 1 ) );

			// 閉じた状態かどうか
			if( m_panelModeNow == PanelMode.Close )
			{
				// 開いた状態かどうか
				if( m_isOpenState )
				{
					// 非表示部とカーソル位置との比較
					if
					(
						( this.ClientRectangle.IntersectsWith( rectCursor )
						&& this.ClientRectangle.IntersectsWith( rectCursor ) ) == false
					)
					{
						// パネルを開く・閉じるの実行（閉じるは、オープン状態だから閉じる）
						this.CommandDockPanelClose();
					}
				}
				else
				{
					// 非表示部とカーソル位置との比較
					if
					(
						this.ClientRectangle.IntersectsWith( rectCursor )
						&& this.panel_Closed.ClientRectangle.IntersectsWith( rectCursor )
					)
					{
						// パネルを開く・閉じるの実行（開くは、クローズ状態だから開く）
						this.CommandDockPanelOpen();
					}
				}
			}
		}
	}

}
