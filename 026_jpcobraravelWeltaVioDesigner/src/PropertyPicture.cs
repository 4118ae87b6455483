/*
 * A modal dialog that edits one WeltaVio.PictureBox in place: its position, size, border width and
 * color, image file path, and the local-copy and stretch flags. The caller assigns CurrentObject
 * before showing the form, because the Load handler reads it. Load first applies fonts and form
 * colors, then LoadInputData fills the fields from the object, turning its width and height into
 * end coordinates. OK runs SaveInputData, which parses the fields and writes them back; the dialog
 * closes only when that succeeds. The file path field is checked when it is validated, and a
 * preview image is loaded if the file opens.
 */
using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;

using jp.co.braravel.CustomComponent;
using jp.co.braravel.KibanSystemCommon;
using jp.co.braravel.FormColorSettings;
using jp.co.braravel.WeltaVio;

namespace jp.co.braravel.WeltaVioDesigner {
	/// <summary>
	/// PropertyPicture の概要の説明です。
	/// </summary>
	public class PropertyPicture : System.Windows.Forms.Form {
		/// <summary>
		/// The object under edit. CurrentObject hands out and replaces this same reference, so
		/// SaveInputData changes the caller's object directly.
		/// </summary>
		private jp.co.braravel.WeltaVio.PictureBox Picture;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Cancel;
		private jp.co.braravel.CustomComponent.CustomButton customButton_OK;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel13;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel12;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel1;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel2;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_StartPointY;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_StartPointX;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_EndPointY;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_EndPointX;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_PictureWidth;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel3;
		private jp.co.braravel.WeltaVioDesigner.UserControl_ColorSet userControl_ColorSet_Fore;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel4;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_FilePath;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel6;
		private jp.co.braravel.CustomComponent.CustomButton customButton_FilePath;
		private System.Windows.Forms.CheckBox checkBox_LocalCopy;
		private System.Windows.Forms.OpenFileDialog openFileDialog1;
		private System.Windows.Forms.PictureBox pictureBox_Sample;
		private System.Windows.Forms.CheckBox checkBox_Stretch;

		/// <summary>
		/// CurrentObject の概要の説明です。
		/// </summary>
		public WeltaVio.PictureBox CurrentObject {
			get {
				return Picture;
			}
			set {
				Picture = value;
			}
		}

		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// PropertyPicture の概要の説明です。
		/// </summary>
		public PropertyPicture() {
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();

			// Starts as Cancel; only the OK handler sets OK, and only after a successful save.
			DialogResult = DialogResult.Cancel;
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose(bool disposing) {
			if (disposing) {
				if (components != null) {
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}


		#region Windows フォーム デザイナで生成されたコード
		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent() {
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(PropertyPicture));
			this.customButton_Cancel = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_OK = new jp.co.braravel.CustomComponent.CustomButton();
			this.customLabel13 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel12 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_StartPointY = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customTextBox_StartPointX = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel1 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_EndPointY = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customTextBox_EndPointX = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel2 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_PictureWidth = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel3 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.userControl_ColorSet_Fore = new jp.co.braravel.WeltaVioDesigner.UserControl_ColorSet();
			this.customLabel4 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_FilePath = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel6 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customButton_FilePath = new jp.co.braravel.CustomComponent.CustomButton();
			this.checkBox_LocalCopy = new System.Windows.Forms.CheckBox();
			this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
			this.pictureBox_Sample = new System.Windows.Forms.PictureBox();
			this.checkBox_Stretch = new System.Windows.Forms.CheckBox();
			this.SuspendLayout();
			// 
			// customButton_Cancel
			// 
			this.customButton_Cancel.BackColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.customButton_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_Cancel.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_Cancel.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Cancel.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_Cancel.Location = new System.Drawing.Point(556, 352);
			this.customButton_Cancel.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.Name = "customButton_Cancel";
			this.customButton_Cancel.Size = new System.Drawing.Size(88, 23);
			this.customButton_Cancel.TabIndex = 11;
			this.customButton_Cancel.Text = "キャンセル";
			this.customButton_Cancel.Click += new System.EventHandler(this.customButton_Cancel_Click);
			// 
			// customButton_OK
			// 
			this.customButton_OK.BackColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_OK.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_OK.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_OK.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_OK.Location = new System.Drawing.Point(464, 352);
			this.customButton_OK.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.Name = "customButton_OK";
			this.customButton_OK.Size = new System.Drawing.Size(88, 23);
			this.customButton_OK.TabIndex = 10;
			this.customButton_OK.Text = "ＯＫ";
			this.customButton_OK.Click += new System.EventHandler(this.customButton_OK_Click);
			// 
			// customLabel13
			// 
			this.customLabel13.AutoSize = true;
			this.customLabel13.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel13.ForcusedRect = false;
			this.customLabel13.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel13.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel13.Location = new System.Drawing.Point(184, 4);
			this.customLabel13.Name = "customLabel13";
			this.customLabel13.Size = new System.Drawing.Size(35, 15);
			this.customLabel13.TabIndex = 17;
			this.customLabel13.Text = "Y座標";
			// 
			// customLabel12
			// 
			this.customLabel12.AutoSize = true;
			this.customLabel12.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel12.ForcusedRect = false;
			this.customLabel12.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel12.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel12.Location = new System.Drawing.Point(128, 4);
			this.customLabel12.Name = "customLabel12";
			this.customLabel12.Size = new System.Drawing.Size(35, 15);
			this.customLabel12.TabIndex = 16;
			this.customLabel12.Text = "X座標";
			// 
			// customTextBox_StartPointY
			// 
			this.customTextBox_StartPointY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_StartPointY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_StartPointY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_StartPointY.DataSource = null;
			this.customTextBox_StartPointY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.Long;
			this.customTextBox_StartPointY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_StartPointY.DisplayMember = "";
			this.customTextBox_StartPointY.EnabledToVisibled = false;
			this.customTextBox_StartPointY.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_StartPointY.ForcusedRect = true;
			this.customTextBox_StartPointY.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_StartPointY.Furigana = false;
			this.customTextBox_StartPointY.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_StartPointY.InputListOnly = false;
			this.customTextBox_StartPointY.IsInitial = false;
			this.customTextBox_StartPointY.Location = new System.Drawing.Point(180, 24);
			this.customTextBox_StartPointY.MaxLength = 4;
			this.customTextBox_StartPointY.MoveMaxLength = false;
			this.customTextBox_StartPointY.Name = "customTextBox_StartPointY";
			this.customTextBox_StartPointY.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_StartPointY.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_StartPointY.NumberFormat = null;
			this.customTextBox_StartPointY.OnEnterBoldedControl = null;
			this.customTextBox_StartPointY.OnVisibledLinkControl = null;
			this.customTextBox_StartPointY.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_StartPointY.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_StartPointY.RevVisibleControl = null;
			this.customTextBox_StartPointY.SelectExact = false;
			this.customTextBox_StartPointY.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_StartPointY.TabIndex = 1;
			this.customTextBox_StartPointY.Text = "";
			this.customTextBox_StartPointY.TextLink = false;
			this.customTextBox_StartPointY.UseFloatNumber = false;
			this.customTextBox_StartPointY.UseToolTip = null;
			this.customTextBox_StartPointY.UseToolTipText = "";
			this.customTextBox_StartPointY.ValueMember = "";
			// 
			// customTextBox_StartPointX
			// 
			this.customTextBox_StartPointX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_StartPointX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_StartPointX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_StartPointX.DataSource = null;
			this.customTextBox_StartPointX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.Long;
			this.customTextBox_StartPointX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_StartPointX.DisplayMember = "";
			this.customTextBox_StartPointX.EnabledToVisibled = false;
			this.customTextBox_StartPointX.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_StartPointX.ForcusedRect = true;
			this.customTextBox_StartPointX.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_StartPointX.Furigana = false;
			this.customTextBox_StartPointX.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_StartPointX.InputListOnly = false;
			this.customTextBox_StartPointX.IsInitial = false;
			this.customTextBox_StartPointX.Location = new System.Drawing.Point(124, 24);
			this.customTextBox_StartPointX.MaxLength = 4;
			this.customTextBox_StartPointX.MoveMaxLength = false;
			this.customTextBox_StartPointX.Name = "customTextBox_StartPointX";
			this.customTextBox_StartPointX.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_StartPointX.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_StartPointX.NumberFormat = null;
			this.customTextBox_StartPointX.OnEnterBoldedControl = null;
			this.customTextBox_StartPointX.OnVisibledLinkControl = null;
			this.customTextBox_StartPointX.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_StartPointX.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_StartPointX.RevVisibleControl = null;
			this.customTextBox_StartPointX.SelectExact = false;
			this.customTextBox_StartPointX.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_StartPointX.TabIndex = 0;
			this.customTextBox_StartPointX.Text = "";
			this.customTextBox_StartPointX.TextLink = false;
			this.customTextBox_StartPointX.UseFloatNumber = false;
			this.customTextBox_StartPointX.UseToolTip = null;
			this.customTextBox_StartPointX.UseToolTipText = "";
			this.customTextBox_StartPointX.ValueMember = "";
			// 
			// customLabel1
			// 
			this.customLabel1.AutoSize = true;
			this.customLabel1.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel1.ForcusedRect = false;
			this.customLabel1.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel1.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel1.Location = new System.Drawing.Point(12, 26);
			this.customLabel1.Name = "customLabel1";
			this.customLabel1.Size = new System.Drawing.Size(54, 15);
			this.customLabel1.TabIndex = 12;
			this.customLabel1.Text = "開始位置";
			// 
			// customTextBox_EndPointY
			// 
			this.customTextBox_EndPointY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_EndPointY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_EndPointY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_EndPointY.DataSource = null;
			this.customTextBox_EndPointY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.Long;
			this.customTextBox_EndPointY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_EndPointY.DisplayMember = "";
			this.customTextBox_EndPointY.EnabledToVisibled = false;
			this.customTextBox_EndPointY.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_EndPointY.ForcusedRect = true;
			this.customTextBox_EndPointY.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_EndPointY.Furigana = false;
			this.customTextBox_EndPointY.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_EndPointY.InputListOnly = false;
			this.customTextBox_EndPointY.IsInitial = false;
			this.customTextBox_EndPointY.Location = new System.Drawing.Point(180, 46);
			this.customTextBox_EndPointY.MaxLength = 4;
			this.customTextBox_EndPointY.MoveMaxLength = false;
			this.customTextBox_EndPointY.Name = "customTextBox_EndPointY";
			this.customTextBox_EndPointY.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_EndPointY.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_EndPointY.NumberFormat = null;
			this.customTextBox_EndPointY.OnEnterBoldedControl = null;
			this.customTextBox_EndPointY.OnVisibledLinkControl = null;
			this.customTextBox_EndPointY.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_EndPointY.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_EndPointY.RevVisibleControl = null;
			this.customTextBox_EndPointY.SelectExact = false;
			this.customTextBox_EndPointY.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_EndPointY.TabIndex = 3;
			this.customTextBox_EndPointY.Text = "";
			this.customTextBox_EndPointY.TextLink = false;
			this.customTextBox_EndPointY.UseFloatNumber = false;
			this.customTextBox_EndPointY.UseToolTip = null;
			this.customTextBox_EndPointY.UseToolTipText = "";
			this.customTextBox_EndPointY.ValueMember = "";
			// 
			// customTextBox_EndPointX
			// 
			this.customTextBox_EndPointX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_EndPointX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_EndPointX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_EndPointX.DataSource = null;
			this.customTextBox_EndPointX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.Long;
			this.customTextBox_EndPointX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_EndPointX.DisplayMember = "";
			this.customTextBox_EndPointX.EnabledToVisibled = false;
			this.customTextBox_EndPointX.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_EndPointX.ForcusedRect = true;
			this.customTextBox_EndPointX.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_EndPointX.Furigana = false;
			this.customTextBox_EndPointX.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_EndPointX.InputListOnly = false;
			this.customTextBox_EndPointX.IsInitial = false;
			this.customTextBox_EndPointX.Location = new System.Drawing.Point(124, 46);
			this.customTextBox_EndPointX.MaxLength = 4;
			this.customTextBox_EndPointX.MoveMaxLength = false;
			this.customTextBox_EndPointX.Name = "customTextBox_EndPointX";
			this.customTextBox_EndPointX.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_EndPointX.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_EndPointX.NumberFormat = null;
			this.customTextBox_EndPointX.OnEnterBoldedControl = null;
			this.customTextBox_EndPointX.OnVisibledLinkControl = null;
			this.customTextBox_EndPointX.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_EndPointX.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_EndPointX.RevVisibleControl = null;
			this.customTextBox_EndPointX.SelectExact = false;
			this.customTextBox_EndPointX.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_EndPointX.TabIndex = 2;
			this.customTextBox_EndPointX.Text = "";
			this.customTextBox_EndPointX.TextLink = false;
			this.customTextBox_EndPointX.UseFloatNumber = false;
			this.customTextBox_EndPointX.UseToolTip = null;
			this.customTextBox_EndPointX.UseToolTipText = "";
			this.customTextBox_EndPointX.ValueMember = "";
			// 
			// customLabel2
			// 
			this.customLabel2.AutoSize = true;
			this.customLabel2.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel2.ForcusedRect = false;
			this.customLabel2.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel2.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel2.Location = new System.Drawing.Point(12, 48);
			this.customLabel2.Name = "customLabel2";
			this.customLabel2.Size = new System.Drawing.Size(54, 15);
			this.customLabel2.TabIndex = 13;
			this.customLabel2.Text = "終了位置";
			// 
			// customTextBox_PictureWidth
			// 
			this.customTextBox_PictureWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_PictureWidth.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_PictureWidth.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_PictureWidth.DataSource = null;
			this.customTextBox_PictureWidth.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.Long;
			this.customTextBox_PictureWidth.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_PictureWidth.DisplayMember = "";
			this.customTextBox_PictureWidth.EnabledToVisibled = false;
			this.customTextBox_PictureWidth.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_PictureWidth.ForcusedRect = true;
			this.customTextBox_PictureWidth.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_PictureWidth.Furigana = false;
			this.customTextBox_PictureWidth.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_PictureWidth.InputListOnly = false;
			this.customTextBox_PictureWidth.IsInitial = false;
			this.customTextBox_PictureWidth.Location = new System.Drawing.Point(124, 68);
			this.customTextBox_PictureWidth.MaxLength = 4;
			this.customTextBox_PictureWidth.MoveMaxLength = false;
			this.customTextBox_PictureWidth.Name = "customTextBox_PictureWidth";
			this.customTextBox_PictureWidth.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_PictureWidth.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_PictureWidth.NumberFormat = null;
			this.customTextBox_PictureWidth.OnEnterBoldedControl = null;
			this.customTextBox_PictureWidth.OnVisibledLinkControl = null;
			this.customTextBox_PictureWidth.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_PictureWidth.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_PictureWidth.RevVisibleControl = null;
			this.customTextBox_PictureWidth.SelectExact = false;
			this.customTextBox_PictureWidth.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_PictureWidth.TabIndex = 4;
			this.customTextBox_PictureWidth.Text = "";
			this.customTextBox_PictureWidth.TextLink = false;
			this.customTextBox_PictureWidth.UseFloatNumber = false;
			this.customTextBox_PictureWidth.UseToolTip = null;
			this.customTextBox_PictureWidth.UseToolTipText = "";
			this.customTextBox_PictureWidth.ValueMember = "";
			// 
			// customLabel3
			// 
			this.customLabel3.AutoSize = true;
			this.customLabel3.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel3.ForcusedRect = false;
			this.customLabel3.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel3.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel3.Location = new System.Drawing.Point(12, 70);
			this.customLabel3.Name = "customLabel3";
			this.customLabel3.Size = new System.Drawing.Size(54, 15);
			this.customLabel3.TabIndex = 14;
			this.customLabel3.Text = "線の太さ";
			// 
			// userControl_ColorSet_Fore
			// 
			this.userControl_ColorSet_Fore.Location = new System.Drawing.Point(96, 90);
			this.userControl_ColorSet_Fore.Name = "userControl_ColorSet_Fore";
			this.userControl_ColorSet_Fore.SelectedColor = System.Drawing.Color.FromArgb(0, 0, 0);
			this.userControl_ColorSet_Fore.Size = new System.Drawing.Size(228, 252);
			this.userControl_ColorSet_Fore.TabIndex = 5;
			// 
			// customLabel4
			// 
			this.customLabel4.AutoSize = true;
			this.customLabel4.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel4.ForcusedRect = false;
			this.customLabel4.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel4.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel4.Location = new System.Drawing.Point(12, 92);
			this.customLabel4.Name = "customLabel4";
			this.customLabel4.Size = new System.Drawing.Size(42, 15);
			this.customLabel4.TabIndex = 15;
			this.customLabel4.Text = "線の色";
			// 
			// customTextBox_FilePath
			// 
			this.customTextBox_FilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_FilePath.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_FilePath.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_FilePath.DataSource = null;
			this.customTextBox_FilePath.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.Long;
			this.customTextBox_FilePath.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_FilePath.DisplayMember = "";
			this.customTextBox_FilePath.EnabledToVisibled = false;
			this.customTextBox_FilePath.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_FilePath.ForcusedRect = true;
			this.customTextBox_FilePath.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_FilePath.Furigana = false;
			this.customTextBox_FilePath.InputListOnly = false;
			this.customTextBox_FilePath.IsInitial = false;
			this.customTextBox_FilePath.Location = new System.Drawing.Point(356, 24);
			this.customTextBox_FilePath.MoveMaxLength = false;
			this.customTextBox_FilePath.Name = "customTextBox_FilePath";
			this.customTextBox_FilePath.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_FilePath.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_FilePath.NumberFormat = null;
			this.customTextBox_FilePath.OnEnterBoldedControl = null;
			this.customTextBox_FilePath.OnVisibledLinkControl = null;
			this.customTextBox_FilePath.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_FilePath.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_FilePath.RevVisibleControl = null;
			this.customTextBox_FilePath.SelectExact = false;
			this.customTextBox_FilePath.Size = new System.Drawing.Size(252, 19);
			this.customTextBox_FilePath.TabIndex = 6;
			this.customTextBox_FilePath.Text = "";
			this.customTextBox_FilePath.TextLink = false;
			this.customTextBox_FilePath.UseFloatNumber = false;
			this.customTextBox_FilePath.UseToolTip = null;
			this.customTextBox_FilePath.UseToolTipText = "";
			this.customTextBox_FilePath.ValueMember = "";
			this.customTextBox_FilePath.Validating += new System.ComponentModel.CancelEventHandler(this.customTextBox_FilePath_Validating);
			// 
			// customLabel6
			// 
			this.customLabel6.AutoSize = true;
			this.customLabel6.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel6.ForcusedRect = false;
			this.customLabel6.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel6.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel6.Location = new System.Drawing.Point(244, 26);
			this.customLabel6.Name = "customLabel6";
			this.customLabel6.Size = new System.Drawing.Size(79, 15);
			this.customLabel6.TabIndex = 18;
			this.customLabel6.Text = "ファイルパス";
			// 
			// customButton_FilePath
			// 
			this.customButton_FilePath.BackColor = System.Drawing.SystemColors.Control;
			this.customButton_FilePath.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_FilePath.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_FilePath.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_FilePath.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_FilePath.Location = new System.Drawing.Point(608, 24);
			this.customButton_FilePath.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_FilePath.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_FilePath.Name = "customButton_FilePath";
			this.customButton_FilePath.Size = new System.Drawing.Size(32, 19);
			this.customButton_FilePath.TabIndex = 7;
			this.customButton_FilePath.Text = "…";
			this.customButton_FilePath.Click += new System.EventHandler(this.customButton_FilePath_Click);
			// 
			// checkBox_LocalCopy
			// 
			this.checkBox_LocalCopy.Location = new System.Drawing.Point(520, 54);
			this.checkBox_LocalCopy.Name = "checkBox_LocalCopy";
			this.checkBox_LocalCopy.TabIndex = 9;
			this.checkBox_LocalCopy.Text = "ローカルコピー";
			this.checkBox_LocalCopy.Visible = false;
			// 
			// openFileDialog1
			// 
			this.openFileDialog1.Filter = "TIFF ファイル|*.tif|BMP ファイル|*.bmp|JPEGファイル|*.jpg";
			// 
			// pictureBox_Sample
			// 
			this.pictureBox_Sample.Location = new System.Drawing.Point(356, 88);
			this.pictureBox_Sample.Name = "pictureBox_Sample";
			this.pictureBox_Sample.Size = new System.Drawing.Size(288, 254);
			this.pictureBox_Sample.TabIndex = 48;
			this.pictureBox_Sample.TabStop = false;
			// 
			// checkBox_Stretch
			// 
			this.checkBox_Stretch.Location = new System.Drawing.Point(356, 44);
			this.checkBox_Stretch.Name = "checkBox_Stretch";
			this.checkBox_Stretch.Size = new System.Drawing.Size(160, 24);
			this.checkBox_Stretch.TabIndex = 8;
			this.checkBox_Stretch.Text = "画像を枠へ合わせる";
			// 
			// PropertyPicture
			// 
			this.AcceptButton = this.customButton_OK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.CancelButton = this.customButton_Cancel;
			this.ClientSize = new System.Drawing.Size(654, 381);
			this.Controls.Add(this.checkBox_Stretch);
			this.Controls.Add(this.pictureBox_Sample);
			this.Controls.Add(this.checkBox_LocalCopy);
			this.Controls.Add(this.customButton_FilePath);
			this.Controls.Add(this.customTextBox_FilePath);
			this.Controls.Add(this.customLabel6);
			this.Controls.Add(this.customLabel4);
			this.Controls.Add(this.customTextBox_PictureWidth);
			this.Controls.Add(this.customLabel3);
			this.Controls.Add(this.customTextBox_EndPointY);
			this.Controls.Add(this.customTextBox_EndPointX);
			this.Controls.Add(this.customLabel2);
			this.Controls.Add(this.customLabel13);
			this.Controls.Add(this.customLabel12);
			this.Controls.Add(this.customTextBox_StartPointY);
			this.Controls.Add(this.customTextBox_StartPointX);
			this.Controls.Add(this.customLabel1);
			this.Controls.Add(this.userControl_ColorSet_Fore);
			this.Controls.Add(this.customButton_OK);
			this.Controls.Add(this.customButton_Cancel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "PropertyPicture";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Pictureプロパティ";
			this.Load += new System.EventHandler(this.PropertyPicture_Load);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// データを格納します。
		/// </summary>
		/// <returns>入力エラーの状態を返します。
		/// true：エラー無
		/// false：エラー有
		/// </returns>
		bool SaveInputData() {
			// All five numbers are parsed before any Picture property is assigned. An empty field,
			// a non-number or an overflowing value throws here, which leaves Picture untouched.
			try {
				int x1 = int.Parse(customTextBox_StartPointX.Text);
				int y1 = int.Parse(customTextBox_StartPointY.Text);
				int x2 = int.Parse(customTextBox_EndPointX.Text);
				int y2 = int.Parse(customTextBox_EndPointY.Text);
				int borderWidth = int.Parse(customTextBox_PictureWidth.Text);

				Picture.X = x1;
				Picture.Y = y1;
				// Size is end minus start. For example, start (10,20) and end (110,70) give Width
				// 100 and Height 50. An end smaller than its start yields a negative size, which
				// this method does not reject.
				Picture.Width = x2 - x1;
				Picture.Height = y2 - y1;
				Picture.BorderWidth = borderWidth;
				Picture.BorderColor = userControl_ColorSet_Fore.SelectedColor;
				// The path is stored as typed. Whether the file exists is checked only in
				// customTextBox_FilePath_Validating.
				Picture.ImageFile = customTextBox_FilePath.Text;
				Picture.LocalCopy = checkBox_LocalCopy.Checked;
				Picture.Stretch = checkBox_Stretch.Checked;
				return true;
			}
			catch (Exception) {
				// Every exception in the block ends here. Returning false keeps the dialog open
				// with the user's entries intact.
				SSMessageBox.Show("入力に誤りがあります。", "不正入力検出", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return false;
			}
		}


		private void customButton_Cancel_Click(object sender, System.EventArgs e) {
			DialogResult = DialogResult.Cancel;
			this.Close();
		}

		private void customButton_OK_Click(object sender, System.EventArgs e) {
			// The form closes only when the save succeeds, so a bad entry can be corrected without
			// losing the other values.
			if (SaveInputData()) {
				DialogResult = DialogResult.OK;
				this.Close();
			}
		}


		/// <summary>
		/// The inverse of SaveInputData: end = start + size, so X 10 with Width 100 shows an end X
		/// of 110. It always returns true, and Load ignores the result.
		/// </summary>
		bool LoadInputData() {
			int x1 = Picture.X;
			int y1 = Picture.Y;
			int x2 = Picture.Width;
			int y2 = Picture.Height;

			customTextBox_StartPointX.Text = x1.ToString();
			customTextBox_StartPointY.Text = y1.ToString();
			customTextBox_EndPointX.Text = (x1 + x2).ToString();
			customTextBox_EndPointY.Text = (y1 + y2).ToString();
			customTextBox_PictureWidth.Text = Picture.BorderWidth.ToString();
			userControl_ColorSet_Fore.SelectedColor = Picture.BorderColor;
			customTextBox_FilePath.Text = Picture.ImageFile;
			checkBox_LocalCopy.Checked = Picture.LocalCopy;
			checkBox_Stretch.Checked = Picture.Stretch;
			// Calls the validation handler directly to load the preview for the stored path. The
			// Cancel flag it may set on this throwaway argument is discarded, so a bad stored path
			// only produces the warning.
			customTextBox_FilePath_Validating(null, new CancelEventArgs());
			return true;
		}

		//*****************************************************************
		// 名称：SetFontInfo
		//
		// 引数：なし
		// 戻り：なし
		//
		// 概要：フォントをセットする
		//
		//*****************************************************************
		private void SetFontInfo() {
			KibanFont kibanFont = KibanFont.GetInstance();

			Control ctrl = this;
			// The form itself is the root. Fonts are replaced recursively with the gothic font
			// name, keeping each control's size, style and unit.
			SetControlFontInfo(ref ctrl, kibanFont.GetGothicFont());
		}

		//*****************************************************************
		// 名称：SetControlFontInfo
		//
		// 引数：Control ControlFontSet ... コントロールコレクション
		// string stringFontName ... フォント名
		//
		// 戻り：なし
		//
		// 概要：コントロールにフォント情報をセットする
		//
		//*****************************************************************
		private void SetControlFontInfo(ref Control ControlFontSet, string stringFontName) {
			// コントロールコレクション内のフォントを再帰的に設定する
			IEnumerator ControlSetEnumerator = ControlFontSet.Controls.GetEnumerator();

			try {
				while (ControlSetEnumerator.MoveNext()) {
					Control objects = (Control)ControlSetEnumerator.Current;

					// These container types are descended into instead of given a new font
					// themselves. Children of any other control type are not visited.
					if (objects is System.Windows.Forms.Panel ||
						objects is UserControl_ColorSet ||
						objects is System.Windows.Forms.TabControl ||
						objects is System.Windows.Forms.TabPage) {
						SetControlFontInfo(ref objects, stringFontName);
					}
					else {
						objects.Font = new Font(stringFontName, objects.Font.Size, objects.Font.Style, objects.Font.Unit);
					}
				}
			}
			finally {
				// The enumerator is disposed only if it implements IDisposable.
				if (ControlSetEnumerator is IDisposable) {
					((IDisposable)ControlSetEnumerator).Dispose();
				}
			}
		}

		private void PropertyPicture_Load(object sender, System.EventArgs e) {
			// Layout is suspended while fonts and colors change. Data is loaded last, after
			// styling.
			SuspendLayout();

			SetFontInfo();

			FormColorSetting formColorSetting = new FormColorSetting();
			this.BackColor = formColorSetting.GetFormBackColor();
			this.ForeColor = formColorSetting.GetFormForeColor();

			// コントロールコレクション内の色を設定する
			IEnumerator FormControlEnumerator = Controls.GetEnumerator();

			try {
				while (FormControlEnumerator.MoveNext()) {
					Control objectCtrl = (Control)FormControlEnumerator.Current;
					// Only the form's direct children are passed to SetControlColor.
					formColorSetting.SetControlColor(ref objectCtrl);
				}
			}
			finally {
				if (FormControlEnumerator is IDisposable) {
					((IDisposable)FormControlEnumerator).Dispose();
				}
			}


			LoadInputData();

			ResumeLayout();
		}

		private void customButton_FilePath_Click(object sender, System.EventArgs e) {
			if (openFileDialog1.ShowDialog() == DialogResult.OK) {
				customTextBox_FilePath.Text = openFileDialog1.FileName;
				// The preview is loaded straight from the chosen file.
				pictureBox_Sample.Image = System.Drawing.Image.FromFile(customTextBox_FilePath.Text);
			}
		}

		private void customTextBox_FilePath_Validating(object sender, System.ComponentModel.CancelEventArgs e) {
			// An empty path passes without a preview. A missing file, or one Image.FromFile cannot
			// load, shows a warning and sets e.Cancel so focus stays in the field.
			if (customTextBox_FilePath.Text.Length > 0) {
				if (System.IO.File.Exists(customTextBox_FilePath.Text) != true) {
					SSMessageBox.Show("ファイルパスが無効です。", "ファイルパス無効", MessageBoxButtons.OK, MessageBoxIcon.Warning);
					e.Cancel = true;
					return;
				}
				try {
					pictureBox_Sample.Image = System.Drawing.Image.FromFile(customTextBox_FilePath.Text);
				}
				catch (Exception) {
					SSMessageBox.Show("ファイルパスが無効です。", "ファイルパス無効", MessageBoxButtons.OK, MessageBoxIcon.Warning);
					e.Cancel = true;
				}
			}
		}
	}
}
