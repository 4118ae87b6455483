/*
 * A colour picker control in which a combo box picks one of three modes: custom RGB entry (0),
 * system colours (1) or named colours (2). Each mode switch sets the RGB boxes read-only or
 * editable, enables or disables the paint list, and sets the list's colour type. Choosing a list
 * item copies its RGB into the boxes and paints the preview panel, and a validated box edit
 * repaints the panel. SelectedColor sets all of this from a Color, and reads a colour back from
 * either the list or the boxes.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Drawing2D;

using jp.co.braravel.CustomComponent;
using jp.co.braravel.SystemPaints;
using jp.co.braravel;

namespace jp.co.braravel.CyriVioResultDesigner
{
	/// <summary>
	/// ColorSet の概要の説明です。
	/// </summary>
	public class UserControl_ColorSet : System.Windows.Forms.UserControl
	{
		private jp.co.braravel.CustomComponent.CustomPaintListBox customPaintListBox;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_R;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_ColorSet;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_B;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_G;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel1;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel2;
		private System.Windows.Forms.Panel panel_Color;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel3;

		/// <summary>
		/// Written by the SelectedColor setter; the getter rebuilds its result from the controls
		/// and does not read this field.
		/// </summary>
		private System.Drawing.Color colorSelected;

		public UserControl_ColorSet()
		{
			// この呼び出しは、Windows.Forms フォーム デザイナで必要です。
			InitializeComponent();
		}

        #region Windows フォーム デザイナで生成されたコード

        private void InitializeComponent() {
            this.customPaintListBox = new jp.co.braravel.CustomComponent.CustomPaintListBox();
            this.customTextBox_R = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customComboBox_ColorSet = new jp.co.braravel.CustomComponent.CustomComboBox();
            this.customTextBox_B = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customTextBox_G = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel1 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customLabel2 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customLabel3 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.panel_Color = new System.Windows.Forms.Panel();
            this.SuspendLayout();
            // 
            // customPaintListBox
            // 
            this.customPaintListBox.ColorType = jp.co.braravel.SystemPaints.ColorType.SystemColors;
            this.customPaintListBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.customPaintListBox.ItemHeight = 25;
            this.customPaintListBox.Location = new System.Drawing.Point(76, 20);
            this.customPaintListBox.Name = "customPaintListBox";
            this.customPaintListBox.Size = new System.Drawing.Size(148, 229);
            this.customPaintListBox.TabIndex = 8;
            this.customPaintListBox.SelectedIndexChanged += new System.EventHandler(this.customPaintListBox_SelectedIndexChanged);
            // 
            // customTextBox_R
            // 
            this.customTextBox_R.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_R.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_R.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
            this.customTextBox_R.DataSource = null;
            this.customTextBox_R.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_R.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
            this.customTextBox_R.DisplayMember = "";
            this.customTextBox_R.EnabledToVisibled = false;
            this.customTextBox_R.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customTextBox_R.ForcusedRect = true;
            this.customTextBox_R.ForcusedRectColor = System.Drawing.Color.Red;
            this.customTextBox_R.Furigana = false;
            this.customTextBox_R.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.customTextBox_R.InputListOnly = false;
            this.customTextBox_R.IsInitial = false;
            this.customTextBox_R.Location = new System.Drawing.Point(28, 0);
            this.customTextBox_R.MaxLength = 3;
            this.customTextBox_R.MoveMaxLength = false;
            this.customTextBox_R.Name = "customTextBox_R";
            this.customTextBox_R.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customTextBox_R.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customTextBox_R.NumberFormat = "";
            this.customTextBox_R.OnEnterBoldedControl = null;
            this.customTextBox_R.OnVisibledLinkControl = null;
            this.customTextBox_R.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customTextBox_R.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customTextBox_R.RevVisibleControl = null;
            this.customTextBox_R.SelectExact = false;
            this.customTextBox_R.Size = new System.Drawing.Size(44, 19);
            this.customTextBox_R.TabIndex = 1;
            this.customTextBox_R.Text = "0";
            this.customTextBox_R.TextLink = false;
            this.customTextBox_R.UseFloatNumber = false;
            this.customTextBox_R.UseToolTip = null;
            this.customTextBox_R.UseToolTipText = "";
            this.customTextBox_R.ValueMember = "";
            this.customTextBox_R.Validating += new System.ComponentModel.CancelEventHandler(this.customTextBox_R_Validating);
            // 
            // customComboBox_ColorSet
            // 
            this.customComboBox_ColorSet.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.None;
            this.customComboBox_ColorSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.customComboBox_ColorSet.EnabledToVisibled = false;
            this.customComboBox_ColorSet.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customComboBox_ColorSet.ForcusedRect = true;
            this.customComboBox_ColorSet.ForcusedRectColor = System.Drawing.Color.Red;
            this.customComboBox_ColorSet.InputListOnly = false;
            this.customComboBox_ColorSet.Items.AddRange(new object[] {
            "カスタム",
            "システム色",
            "指定色"});
            this.customComboBox_ColorSet.Location = new System.Drawing.Point(76, 0);
            this.customComboBox_ColorSet.Name = "customComboBox_ColorSet";
            this.customComboBox_ColorSet.NonFocus = false;
            this.customComboBox_ColorSet.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customComboBox_ColorSet.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customComboBox_ColorSet.OnEnterBoldedControl = null;
            this.customComboBox_ColorSet.OnVisibledLinkControl = null;
            this.customComboBox_ColorSet.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customComboBox_ColorSet.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customComboBox_ColorSet.RevVisibleControl = null;
            this.customComboBox_ColorSet.SelectExact = true;
            this.customComboBox_ColorSet.Size = new System.Drawing.Size(148, 20);
            this.customComboBox_ColorSet.TabIndex = 7;
            this.customComboBox_ColorSet.TextLink = false;
            this.customComboBox_ColorSet.UseToolTip = null;
            this.customComboBox_ColorSet.UseToolTipText = "";
            this.customComboBox_ColorSet.SelectedIndexChanged += new System.EventHandler(this.customComboBox_ColorSet_SelectedIndexChanged);
            // 
            // customTextBox_B
            // 
            this.customTextBox_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_B.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_B.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
            this.customTextBox_B.DataSource = null;
            this.customTextBox_B.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_B.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
            this.customTextBox_B.DisplayMember = "";
            this.customTextBox_B.EnabledToVisibled = false;
            this.customTextBox_B.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customTextBox_B.ForcusedRect = true;
            this.customTextBox_B.ForcusedRectColor = System.Drawing.Color.Red;
            this.customTextBox_B.Furigana = false;
            this.customTextBox_B.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.customTextBox_B.InputListOnly = false;
            this.customTextBox_B.IsInitial = false;
            this.customTextBox_B.Location = new System.Drawing.Point(28, 40);
            this.customTextBox_B.MaxLength = 3;
            this.customTextBox_B.MoveMaxLength = false;
            this.customTextBox_B.Name = "customTextBox_B";
            this.customTextBox_B.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customTextBox_B.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customTextBox_B.NumberFormat = "";
            this.customTextBox_B.OnEnterBoldedControl = null;
            this.customTextBox_B.OnVisibledLinkControl = null;
            this.customTextBox_B.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customTextBox_B.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customTextBox_B.RevVisibleControl = null;
            this.customTextBox_B.SelectExact = false;
            this.customTextBox_B.Size = new System.Drawing.Size(44, 19);
            this.customTextBox_B.TabIndex = 5;
            this.customTextBox_B.Text = "0";
            this.customTextBox_B.TextLink = false;
            this.customTextBox_B.UseFloatNumber = false;
            this.customTextBox_B.UseToolTip = null;
            this.customTextBox_B.UseToolTipText = "";
            this.customTextBox_B.ValueMember = "";
            this.customTextBox_B.Validating += new System.ComponentModel.CancelEventHandler(this.customTextBox_B_Validating);
            // 
            // customTextBox_G
            // 
            this.customTextBox_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_G.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_G.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
            this.customTextBox_G.DataSource = null;
            this.customTextBox_G.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_G.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
            this.customTextBox_G.DisplayMember = "";
            this.customTextBox_G.EnabledToVisibled = false;
            this.customTextBox_G.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customTextBox_G.ForcusedRect = true;
            this.customTextBox_G.ForcusedRectColor = System.Drawing.Color.Red;
            this.customTextBox_G.Furigana = false;
            this.customTextBox_G.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.customTextBox_G.InputListOnly = false;
            this.customTextBox_G.IsInitial = false;
            this.customTextBox_G.Location = new System.Drawing.Point(28, 20);
            this.customTextBox_G.MaxLength = 3;
            this.customTextBox_G.MoveMaxLength = false;
            this.customTextBox_G.Name = "customTextBox_G";
            this.customTextBox_G.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customTextBox_G.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customTextBox_G.NumberFormat = "";
            this.customTextBox_G.OnEnterBoldedControl = null;
            this.customTextBox_G.OnVisibledLinkControl = null;
            this.customTextBox_G.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customTextBox_G.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customTextBox_G.RevVisibleControl = null;
            this.customTextBox_G.SelectExact = false;
            this.customTextBox_G.Size = new System.Drawing.Size(44, 19);
            this.customTextBox_G.TabIndex = 3;
            this.customTextBox_G.Text = "0";
            this.customTextBox_G.TextLink = false;
            this.customTextBox_G.UseFloatNumber = false;
            this.customTextBox_G.UseToolTip = null;
            this.customTextBox_G.UseToolTipText = "";
            this.customTextBox_G.ValueMember = "";
            this.customTextBox_G.Validating += new System.ComponentModel.CancelEventHandler(this.customTextBox_G_Validating);
            // 
            // customLabel1
            // 
            this.customLabel1.AutoSize = true;
            this.customLabel1.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel1.ForcusedRect = false;
            this.customLabel1.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel1.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
            this.customLabel1.Location = new System.Drawing.Point(0, 4);
            this.customLabel1.Name = "customLabel1";
            this.customLabel1.Size = new System.Drawing.Size(17, 15);
            this.customLabel1.TabIndex = 0;
            this.customLabel1.Text = "Ｒ";
            // 
            // customLabel2
            // 
            this.customLabel2.AutoSize = true;
            this.customLabel2.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel2.ForcusedRect = false;
            this.customLabel2.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel2.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
            this.customLabel2.Location = new System.Drawing.Point(0, 24);
            this.customLabel2.Name = "customLabel2";
            this.customLabel2.Size = new System.Drawing.Size(17, 15);
            this.customLabel2.TabIndex = 2;
            this.customLabel2.Text = "Ｇ";
            // 
            // customLabel3
            // 
            this.customLabel3.AutoSize = true;
            this.customLabel3.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel3.ForcusedRect = false;
            this.customLabel3.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel3.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
            this.customLabel3.Location = new System.Drawing.Point(0, 44);
            this.customLabel3.Name = "customLabel3";
            this.customLabel3.Size = new System.Drawing.Size(17, 15);
            this.customLabel3.TabIndex = 4;
            this.customLabel3.Text = "Ｂ";
            // 
            // panel_Color
            // 
            this.panel_Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel_Color.Location = new System.Drawing.Point(0, 64);
            this.panel_Color.Name = "panel_Color";
            this.panel_Color.Size = new System.Drawing.Size(72, 24);
            this.panel_Color.TabIndex = 6;
            // 
            // UserControl_ColorSet
            // 
            this.Controls.Add(this.panel_Color);
            this.Controls.Add(this.customLabel3);
            this.Controls.Add(this.customLabel2);
            this.Controls.Add(this.customLabel1);
            this.Controls.Add(this.customTextBox_G);
            this.Controls.Add(this.customTextBox_B);
            this.Controls.Add(this.customComboBox_ColorSet);
            this.Controls.Add(this.customPaintListBox);
            this.Controls.Add(this.customTextBox_R);
            this.Name = "UserControl_ColorSet";
            this.Size = new System.Drawing.Size(228, 252);
            this.Load += new System.EventHandler(this.UserControl_ColorSet_Load);
            this.ResumeLayout(false);

        }
        #endregion

		/// <summary>
		/// 色の指定
		/// </summary>
		public System.Drawing.Color SelectedColor {
			set {
				colorSelected = value;

				// System colours are tested first because a system colour also reports
				// IsNamedColor, so reversing the tests would put it in mode 2.
				if(colorSelected.IsSystemColor == true) {
					// Changing the index raises the combo handler, which sets the list's ColorType
					// before the loop below walks its items.
					customComboBox_ColorSet.SelectedIndex = 1;
					// The loop has no break, so if several items match, the last one is selected.
					// With no match, the old selection stays. Each selection raises the list
					// handler, which rewrites the boxes and the panel.
					for (int i = 0; i < customPaintListBox.Items.Count; i++) {
						if(((ColorPaint)customPaintListBox.Items[i]).KnownName == colorSelected.Name) {
							customPaintListBox.SelectedIndex = i;
						}
					}
				}
				else if(colorSelected.IsNamedColor == true) {
					customComboBox_ColorSet.SelectedIndex = 2;
					customPaintListBox.Text = colorSelected.Name;

					for (int i = 0; i < customPaintListBox.Items.Count; i++) {
						if(((ColorPaint)customPaintListBox.Items[i]).KnownName == colorSelected.Name) {
							customPaintListBox.SelectedIndex = i;
						}
					}
				}
				else {
					// In custom mode only the panel is painted and the list selection is left as
					// it was; the getter then reads the boxes, because the index is 0.
					customComboBox_ColorSet.SelectedIndex = 0;
					panel_Color.BackColor = colorSelected;
				}
				// Only R, G and B are kept, so alpha is lost: ARGB (128,10,20,30) reads back as
				// opaque (10,20,30).
				customTextBox_R.Text = colorSelected.R.ToString();
				customTextBox_G.Text = colorSelected.G.ToString();
				customTextBox_B.Text = colorSelected.B.ToString();


			}
			get {
				//もしも、カスタムが選択されていないとき
				//Listから選択されている色を取り出す
				if(customComboBox_ColorSet.SelectedIndex != 0 && customPaintListBox.SelectedItem != null) {
					// The list's selected item is read only while mode 1 or 2 is chosen and an
					// item is selected; otherwise the colour comes from the text boxes.
					return Color.FromName(((ColorPaint)customPaintListBox.SelectedItem).KnownName);
				}
				else {
					// The boxes are parsed without checks; their validators keep them at integers
					// from 0 to 255 once focus leaves them.
					return Color.FromArgb(Int32.Parse(customTextBox_R.Text), Int32.Parse(customTextBox_G.Text), Int32.Parse(customTextBox_B.Text));
				}
			}
		}

		private void UserControl_ColorSet_Load(object sender, System.EventArgs e)
		{
			// When no kind has been set yet, starting in custom mode leaves the list disabled until the user picks a named kind.
			if(customComboBox_ColorSet.SelectedIndex < 0) {
				customComboBox_ColorSet.SelectedIndex = 0;
			}
		}

		/// <summary>
		/// Cancelling keeps focus in this box until CheckRGBNum passes. The other two boxes are
		/// parsed on the assumption that they are already valid; they start at "0".
		/// </summary>
		private void customTextBox_R_Validating(object sender, System.ComponentModel.CancelEventArgs e)
		{
			if(CheckRGBNum(customTextBox_R.Text) == false) {
				e.Cancel = true;
			}
			else {
				panel_Color.BackColor = Color.FromArgb(Int32.Parse(customTextBox_R.Text),
					Int32.Parse(customTextBox_G.Text),
					Int32.Parse(customTextBox_B.Text));
			}

		}

		private void customTextBox_G_Validating(object sender, System.ComponentModel.CancelEventArgs e)
		{
			if(CheckRGBNum(customTextBox_G.Text) == false) {
				e.Cancel = true;
			}
			else {
				panel_Color.BackColor = Color.FromArgb(Int32.Parse(customTextBox_R.Text),
					Int32.Parse(customTextBox_G.Text),
					Int32.Parse(customTextBox_B.Text));
			}

		}

		private void customTextBox_B_Validating(object sender, System.ComponentModel.CancelEventArgs e)
		{
			if(CheckRGBNum(customTextBox_B.Text) == false) {
				e.Cancel = true;
			}
			else {
				panel_Color.BackColor = Color.FromArgb(Int32.Parse(customTextBox_R.Text),
					Int32.Parse(customTextBox_G.Text),
					Int32.Parse(customTextBox_B.Text));
			}

		}

		/// <summary>
		/// Returns false after a warning when the text is not an integer (for example "" or "1a")
		/// or lies outside 0–255. For example, "256" parses but fails the range test.
		/// </summary>
		public bool CheckRGBNum(string RGBColor) {
			int colorInt;
			try {
				colorInt = Int32.Parse(RGBColor);
			}
			catch {
				SSMessageBox.Show("数字のみ入力してください。",
					"入力不可",
					MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return false;
			}
			if((colorInt < 0) ||(255 < colorInt)) {
				SSMessageBox.Show("0～255までの値を入力してください。",
					"入力不可",
					MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return false;
			}

			return true;
		}

		private void customComboBox_ColorSet_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// The cases follow the item order: custom, system colours, named colours. An index of
			// -1 matches no case and changes nothing.
			switch(customComboBox_ColorSet.SelectedIndex) {
				case 0:
					customTextBox_R.ReadOnly = false;
					customTextBox_G.ReadOnly = false;
					customTextBox_B.ReadOnly = false;

					customPaintListBox.Enabled = false;

					break;
				case 1:
					customTextBox_R.ReadOnly = true;
					customTextBox_G.ReadOnly = true;
					customTextBox_B.ReadOnly = true;

					customPaintListBox.Enabled = true;

					customPaintListBox.ColorType = ColorType.SystemColors;

					break;
				case 2:
					customTextBox_R.ReadOnly = true;
					customTextBox_G.ReadOnly = true;
					customTextBox_B.ReadOnly = true;

					customPaintListBox.Enabled = true;

					customPaintListBox.ColorType = ColorType.NamedColors;

					break;
			}
		}

		private void customPaintListBox_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			ColorPaint colorPaint = (ColorPaint)customPaintListBox.SelectedItem;
			// The colour is rebuilt from the item's KnownName, so picking a red item sets the
			// boxes to 255, 0, 0.
			Color colorTmp = Color.FromName(colorPaint.KnownName);
			customTextBox_R.Text = colorTmp.R.ToString();
			customTextBox_G.Text = colorTmp.G.ToString();
			customTextBox_B.Text = colorTmp.B.ToString();
			panel_Color.BackColor = Color.FromName(((ColorPaint)customPaintListBox.SelectedItem).KnownName);
		}



	}
}
