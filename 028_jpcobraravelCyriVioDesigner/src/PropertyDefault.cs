/*
 * Shows a dialog that edits one boolean, UseSQLView, held in the first row of table 0 of a
 * caller-supplied settings dataset. The caller passes the dataset to LoadDefaultDataSet, which
 * copies the value into the check box; OK writes the check box back into that same row and closes,
 * and Cancel closes without writing. The constructor applies the Gothic font from KibanFont and
 * the FormColorSetting colors. LoadDefaultDataSet must run before OK is pressed.
 */
using System;
using System.Drawing;
using jp.co.braravel.FormColorSettings;
using jp.co.braravel.CyriVioResultDesigner;

namespace jp.co.braravel.CyriVioDesigner
{
	public class PropertyDefault : System.Windows.Forms.Form
	{
		private System.Windows.Forms.TabControl tabControl1;
		private System.Windows.Forms.TabPage tabPage_Default;
		private System.Windows.Forms.Panel panel1;
		private jp.co.braravel.CustomComponent.CustomButton customButton_OK;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Cancel;
		private System.Windows.Forms.CheckBox checkBox_UseCheckBox;
		private Dataset_CyriVioDesignerSetting m_datasetDefaultSet;
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PropertyDefault()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();
			// Runs after InitializeComponent so that the controls it refonts already exist.
			SetFontInfo();

			FormColorSetting fc = new FormColorSetting();
			this.BackColor = fc.GetFormBackColor();
			this.ForeColor = fc.GetFormForeColor();
			// Only the form's direct children, tabControl1 and panel1, are passed to
			// SetControlColor.
			foreach(System.Windows.Forms.Control ctl in Controls)
			{
				System.Windows.Forms.Control colorTarget = ctl;
				fc.SetControlColor(ref colorTarget);
			}
		}

		private void SetFontInfo()
		{
			KibanSystemCommon.KibanFont kf = KibanSystemCommon.KibanFont.GetInstance();
			System.Windows.Forms.Control cn = this;
			SetControlFontInfo(ref cn, kf.GetGothicFont());
		}

		private void SetControlFontInfo(ref System.Windows.Forms.Control ControlFontSet, string stringFontName)
		{
			foreach(System.Windows.Forms.Control cn in ControlFontSet.Controls)
			{
				// Container controls are recursed into but keep their own font; leaf controls get
				// the new font name with their existing size, style and unit.
				if(cn is System.Windows.Forms.Panel  || cn is UserControl_ColorSet 
					|| cn is System.Windows.Forms.TabControl || cn is System.Windows.Forms.TabPage)
				{
					System.Windows.Forms.Control child = cn;
					SetControlFontInfo(ref child,stringFontName);
				}
				else
				{
					cn.Font = new Font(stringFontName,cn.Font.Size,cn.Font.Style,cn.Font.Unit);
				}
			}
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		#region Windows フォーム デザイナで生成されたコード 
		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			this.tabControl1 = new System.Windows.Forms.TabControl();
			this.tabPage_Default = new System.Windows.Forms.TabPage();
			this.checkBox_UseCheckBox = new System.Windows.Forms.CheckBox();
			this.panel1 = new System.Windows.Forms.Panel();
			this.customButton_OK = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_Cancel = new jp.co.braravel.CustomComponent.CustomButton();
			this.tabControl1.SuspendLayout();
			this.tabPage_Default.SuspendLayout();
			this.panel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// tabControl1
			// 
			this.tabControl1.Controls.Add(this.tabPage_Default);
			this.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.tabControl1.Location = new System.Drawing.Point(0, 0);
			this.tabControl1.Name = "tabControl1";
			this.tabControl1.SelectedIndex = 0;
			this.tabControl1.Size = new System.Drawing.Size(432, 81);
			this.tabControl1.TabIndex = 0;
			// 
			// tabPage_Default
			// 
			this.tabPage_Default.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.tabPage_Default.Controls.Add(this.checkBox_UseCheckBox);
			this.tabPage_Default.Location = new System.Drawing.Point(4, 21);
			this.tabPage_Default.Name = "tabPage_Default";
			this.tabPage_Default.Size = new System.Drawing.Size(424, 56);
			this.tabPage_Default.TabIndex = 0;
			this.tabPage_Default.Text = "表示設定";
			// 
			// checkBox_UseCheckBox
			// 
			this.checkBox_UseCheckBox.Location = new System.Drawing.Point(24, 16);
			this.checkBox_UseCheckBox.Name = "checkBox_UseCheckBox";
			this.checkBox_UseCheckBox.Size = new System.Drawing.Size(264, 24);
			this.checkBox_UseCheckBox.TabIndex = 13;
			this.checkBox_UseCheckBox.Text = "デザイナ上で設定されたSQL文を表示する";
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.customButton_OK);
			this.panel1.Controls.Add(this.customButton_Cancel);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel1.Location = new System.Drawing.Point(0, 81);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(432, 32);
			this.panel1.TabIndex = 1;
			// 
			// customButton_OK
			// 
			this.customButton_OK.BackColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_OK.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_OK.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_OK.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_OK.Location = new System.Drawing.Point(244, 4);
			this.customButton_OK.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.Name = "customButton_OK";
			this.customButton_OK.Size = new System.Drawing.Size(88, 23);
			this.customButton_OK.TabIndex = 18;
			this.customButton_OK.Text = "ＯＫ";
			this.customButton_OK.Click += new System.EventHandler(this.customButton_OK_Click);
			// 
			// customButton_Cancel
			// 
			this.customButton_Cancel.BackColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.customButton_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_Cancel.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_Cancel.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Cancel.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_Cancel.Location = new System.Drawing.Point(336, 4);
			this.customButton_Cancel.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.Name = "customButton_Cancel";
			this.customButton_Cancel.Size = new System.Drawing.Size(88, 23);
			this.customButton_Cancel.TabIndex = 19;
			this.customButton_Cancel.Text = "キャンセル";
			this.customButton_Cancel.Click += new System.EventHandler(this.customButton_Cancel_Click);
			// 
			// PropertyDefault
			// 
			this.AcceptButton = this.customButton_OK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.CancelButton = this.customButton_Cancel;
			this.ClientSize = new System.Drawing.Size(432, 113);
			this.ControlBox = false;
			this.Controls.Add(this.tabControl1);
			this.Controls.Add(this.panel1);
			this.Name = "PropertyDefault";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "デフォルト設定";
			this.Load += new System.EventHandler(this.PropertyDefault_Load);
			this.tabControl1.ResumeLayout(false);
			this.tabPage_Default.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion


		public Dataset_CyriVioDesignerSetting DefaultSet
		{
			get
			{
				return m_datasetDefaultSet;
			}
			set
			{
				m_datasetDefaultSet = value;
			}
		}

		private void PropertyDefault_Load(object sender, System.EventArgs e)
		{
		}

		//
		//DataSetの読み込み
		//
		public void LoadDefaultDataSet(Dataset_CyriVioDesignerSetting ds)
		{
			DefaultSet = ds;

			// For an empty table, a row is seeded with UseSQLView true. AcceptChanges then marks
			// that seeded row as unchanged.
			if(ds.Tables[0].Rows.Count == 0)
			{
				System.Data.DataRow dr = ds.Tables[0].NewRow();
				dr.BeginEdit();
				dr["UseSQLView"] = true;
				dr.EndEdit();
				DefaultSet.Tables[0].Rows.Add(dr);
				DefaultSet.AcceptChanges();
			}
			// The cast needs the column to hold a bool value.
			checkBox_UseCheckBox.Checked = (bool)m_datasetDefaultSet.Tables[0].Rows[0]["UseSQLView"];
		}

		//
		//DataSetに設定してOK,cancel処理
		//
		private void SaveDefaultDataSet()
		{
			// The change goes into the caller's dataset and is left uncommitted.
			DefaultSet.Tables[0].Rows[0]["UseSQLView"] = checkBox_UseCheckBox.Checked;
		}

		private void customButton_OK_Click(object sender, System.EventArgs e)
		{
			SaveDefaultDataSet();

			this.Close();
		}

		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			// The dataset is not touched; the button's DialogResult of Cancel is what the caller
			// sees.
			this.Close();
		}
	}
}
