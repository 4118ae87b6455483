/*
 * Edits one DBLine through a modal property dialog: its start and end points, line width, line and
 * background colors, rows per page and row spacing. On load it applies the shared gothic font and
 * the configured form colors, then LoadInputData turns the line's stored box and LineMode back
 * into two points. The OK button runs SaveInputData, which parses every box, orders the points
 * left to right, picks a LineMode and writes the box back. Only a successful save closes the
 * dialog with DialogResult.OK. CurrentObject must be set before the form loads, because loading
 * reads it.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using jp.co.braravel.WeltaVio;
using jp.co.braravel.KibanSystemCommon;
using jp.co.braravel.FormColorSettings;
using jp.co.braravel.CustomComponent;

namespace jp.co.braravel.WeltaVioDesigner {
	/// <summary>
	/// Summary description for PropertyDBLine.
	/// </summary>
	public class PropertyDBLine : Form {
		/// <summary>
		/// The line under edit, read by LoadInputData and changed through its setters by
		/// SaveInputData; if it is null when the form loads, the Load handler throws.
		/// </summary>
		private jp.co.braravel.WeltaVio.DBLine DBLine;
		public jp.co.braravel.WeltaVio.DBLine CurrentObject {
			get {
				return DBLine;
			}
			set {
				DBLine = value;
			}
		}
		private jp.co.braravel.CustomComponent.CustomButton customButton_Cancel;
		private jp.co.braravel.CustomComponent.CustomButton customButton_OK;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel13;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel12;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_StartPointY;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_StartPointX;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel1;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_EndPointY;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_EndPointX;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel2;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_DBLineWidth;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel3;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel4;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel5;
		private UserControl_ColorSet userControl_ColorSet_Back;
		private UserControl_ColorSet userControl_ColorSet_Fore;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_RowDiv;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel16;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_RowNumOfPage;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel15;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PropertyDBLine() {
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
			this.DialogResult = DialogResult.Cancel;
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing ) {
			if( disposing ) {
				if (components != null) {
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent() {
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(PropertyDBLine));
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
			this.customTextBox_DBLineWidth = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel3 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.userControl_ColorSet_Fore = new UserControl_ColorSet();
			this.customLabel4 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.userControl_ColorSet_Back = new UserControl_ColorSet();
			this.customLabel5 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_RowDiv = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel16 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_RowNumOfPage = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel15 = new jp.co.braravel.CustomComponent.CustomLabel();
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
			this.customButton_Cancel.TabIndex = 10;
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
			this.customButton_OK.TabIndex = 9;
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
			this.customLabel13.TabIndex = 33;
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
			this.customLabel12.TabIndex = 32;
			this.customLabel12.Text = "X座標";
			// 
			// customTextBox_StartPointY
			// 
			this.customTextBox_StartPointY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_StartPointY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_StartPointY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_StartPointY.DataSource = null;
			this.customTextBox_StartPointY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_StartPointY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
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
			this.customTextBox_StartPointX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_StartPointX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_StartPointX.DataSource = null;
			this.customTextBox_StartPointX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_StartPointX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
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
			this.customLabel1.TabIndex = 29;
			this.customLabel1.Text = "開始位置";
			// 
			// customTextBox_EndPointY
			// 
			this.customTextBox_EndPointY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_EndPointY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_EndPointY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_EndPointY.DataSource = null;
			this.customTextBox_EndPointY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_EndPointY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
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
			this.customTextBox_EndPointY.TabIndex = 4;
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
			this.customTextBox_EndPointX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_EndPointX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_EndPointX.DataSource = null;
			this.customTextBox_EndPointX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_EndPointX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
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
			this.customTextBox_EndPointX.TabIndex = 3;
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
			this.customLabel2.TabIndex = 34;
			this.customLabel2.Text = "終了位置";
			// 
			// customTextBox_DBLineWidth
			// 
			this.customTextBox_DBLineWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_DBLineWidth.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_DBLineWidth.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_DBLineWidth.DataSource = null;
			this.customTextBox_DBLineWidth.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_DBLineWidth.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
			this.customTextBox_DBLineWidth.DisplayMember = "";
			this.customTextBox_DBLineWidth.EnabledToVisibled = false;
			this.customTextBox_DBLineWidth.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_DBLineWidth.ForcusedRect = true;
			this.customTextBox_DBLineWidth.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_DBLineWidth.Furigana = false;
			this.customTextBox_DBLineWidth.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_DBLineWidth.InputListOnly = false;
			this.customTextBox_DBLineWidth.IsInitial = false;
			this.customTextBox_DBLineWidth.Location = new System.Drawing.Point(124, 68);
			this.customTextBox_DBLineWidth.MaxLength = 4;
			this.customTextBox_DBLineWidth.MoveMaxLength = false;
			this.customTextBox_DBLineWidth.Name = "customTextBox_DBLineWidth";
			this.customTextBox_DBLineWidth.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_DBLineWidth.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_DBLineWidth.NumberFormat = null;
			this.customTextBox_DBLineWidth.OnEnterBoldedControl = null;
			this.customTextBox_DBLineWidth.OnVisibledLinkControl = null;
			this.customTextBox_DBLineWidth.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_DBLineWidth.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_DBLineWidth.RevVisibleControl = null;
			this.customTextBox_DBLineWidth.SelectExact = false;
			this.customTextBox_DBLineWidth.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_DBLineWidth.TabIndex = 6;
			this.customTextBox_DBLineWidth.Text = "";
			this.customTextBox_DBLineWidth.TextLink = false;
			this.customTextBox_DBLineWidth.UseFloatNumber = false;
			this.customTextBox_DBLineWidth.UseToolTip = null;
			this.customTextBox_DBLineWidth.UseToolTipText = "";
			this.customTextBox_DBLineWidth.ValueMember = "";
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
			this.customLabel3.TabIndex = 37;
			this.customLabel3.Text = "線の太さ";
			// 
			// userControl_ColorSet_Fore
			// 
			this.userControl_ColorSet_Fore.Location = new System.Drawing.Point(96, 90);
			this.userControl_ColorSet_Fore.Name = "userControl_ColorSet_Fore";
			this.userControl_ColorSet_Fore.SelectedColor = System.Drawing.Color.FromArgb(0, 0, 0);
			this.userControl_ColorSet_Fore.Size = new System.Drawing.Size(228, 252);
			this.userControl_ColorSet_Fore.TabIndex = 7;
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
			this.customLabel4.TabIndex = 40;
			this.customLabel4.Text = "線の色";
			// 
			// userControl_ColorSet_Back
			// 
			this.userControl_ColorSet_Back.Location = new System.Drawing.Point(416, 90);
			this.userControl_ColorSet_Back.Name = "userControl_ColorSet_Back";
			this.userControl_ColorSet_Back.SelectedColor = System.Drawing.Color.FromArgb(0, 0, 0);
			this.userControl_ColorSet_Back.Size = new System.Drawing.Size(228, 252);
			this.userControl_ColorSet_Back.TabIndex = 8;
			// 
			// customLabel5
			// 
			this.customLabel5.AutoSize = true;
			this.customLabel5.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel5.ForcusedRect = false;
			this.customLabel5.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel5.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel5.Location = new System.Drawing.Point(328, 92);
			this.customLabel5.Name = "customLabel5";
			this.customLabel5.Size = new System.Drawing.Size(42, 15);
			this.customLabel5.TabIndex = 42;
			this.customLabel5.Text = "背景色";
			// 
			// customTextBox_RowDiv
			// 
			this.customTextBox_RowDiv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_RowDiv.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_RowDiv.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_RowDiv.DataSource = null;
			this.customTextBox_RowDiv.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_RowDiv.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
			this.customTextBox_RowDiv.DisplayMember = "";
			this.customTextBox_RowDiv.EnabledToVisibled = false;
			this.customTextBox_RowDiv.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_RowDiv.ForcusedRect = true;
			this.customTextBox_RowDiv.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_RowDiv.Furigana = false;
			this.customTextBox_RowDiv.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_RowDiv.InputListOnly = false;
			this.customTextBox_RowDiv.IsInitial = false;
			this.customTextBox_RowDiv.Location = new System.Drawing.Point(344, 46);
			this.customTextBox_RowDiv.MaxLength = 4;
			this.customTextBox_RowDiv.MoveMaxLength = false;
			this.customTextBox_RowDiv.Name = "customTextBox_RowDiv";
			this.customTextBox_RowDiv.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_RowDiv.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_RowDiv.NumberFormat = null;
			this.customTextBox_RowDiv.OnEnterBoldedControl = null;
			this.customTextBox_RowDiv.OnVisibledLinkControl = null;
			this.customTextBox_RowDiv.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_RowDiv.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_RowDiv.RevVisibleControl = null;
			this.customTextBox_RowDiv.SelectExact = false;
			this.customTextBox_RowDiv.Size = new System.Drawing.Size(40, 19);
			this.customTextBox_RowDiv.TabIndex = 5;
			this.customTextBox_RowDiv.Text = "";
			this.customTextBox_RowDiv.TextLink = false;
			this.customTextBox_RowDiv.UseFloatNumber = false;
			this.customTextBox_RowDiv.UseToolTip = null;
			this.customTextBox_RowDiv.UseToolTipText = "";
			this.customTextBox_RowDiv.ValueMember = "";
			// 
			// customLabel16
			// 
			this.customLabel16.AutoSize = true;
			this.customLabel16.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel16.ForcusedRect = false;
			this.customLabel16.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel16.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel16.Location = new System.Drawing.Point(232, 48);
			this.customLabel16.Name = "customLabel16";
			this.customLabel16.Size = new System.Drawing.Size(29, 15);
			this.customLabel16.TabIndex = 45;
			this.customLabel16.Text = "行間";
			// 
			// customTextBox_RowNumOfPage
			// 
			this.customTextBox_RowNumOfPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_RowNumOfPage.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_RowNumOfPage.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_RowNumOfPage.DataSource = null;
			this.customTextBox_RowNumOfPage.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_RowNumOfPage.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
			this.customTextBox_RowNumOfPage.DisplayMember = "";
			this.customTextBox_RowNumOfPage.EnabledToVisibled = false;
			this.customTextBox_RowNumOfPage.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_RowNumOfPage.ForcusedRect = true;
			this.customTextBox_RowNumOfPage.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_RowNumOfPage.Furigana = false;
			this.customTextBox_RowNumOfPage.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_RowNumOfPage.InputListOnly = false;
			this.customTextBox_RowNumOfPage.IsInitial = false;
			this.customTextBox_RowNumOfPage.Location = new System.Drawing.Point(344, 24);
			this.customTextBox_RowNumOfPage.MaxLength = 4;
			this.customTextBox_RowNumOfPage.MoveMaxLength = false;
			this.customTextBox_RowNumOfPage.Name = "customTextBox_RowNumOfPage";
			this.customTextBox_RowNumOfPage.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_RowNumOfPage.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_RowNumOfPage.NumberFormat = null;
			this.customTextBox_RowNumOfPage.OnEnterBoldedControl = null;
			this.customTextBox_RowNumOfPage.OnVisibledLinkControl = null;
			this.customTextBox_RowNumOfPage.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_RowNumOfPage.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_RowNumOfPage.RevVisibleControl = null;
			this.customTextBox_RowNumOfPage.SelectExact = false;
			this.customTextBox_RowNumOfPage.Size = new System.Drawing.Size(40, 19);
			this.customTextBox_RowNumOfPage.TabIndex = 2;
			this.customTextBox_RowNumOfPage.Text = "";
			this.customTextBox_RowNumOfPage.TextLink = false;
			this.customTextBox_RowNumOfPage.UseFloatNumber = false;
			this.customTextBox_RowNumOfPage.UseToolTip = null;
			this.customTextBox_RowNumOfPage.UseToolTipText = "";
			this.customTextBox_RowNumOfPage.ValueMember = "";
			// 
			// customLabel15
			// 
			this.customLabel15.AutoSize = true;
			this.customLabel15.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel15.ForcusedRect = false;
			this.customLabel15.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel15.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel15.Location = new System.Drawing.Point(232, 26);
			this.customLabel15.Name = "customLabel15";
			this.customLabel15.Size = new System.Drawing.Size(110, 15);
			this.customLabel15.TabIndex = 43;
			this.customLabel15.Text = "1ページの表示行数";
			// 
			// PropertyDBLine
			// 
			this.AcceptButton = this.customButton_OK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.CancelButton = this.customButton_Cancel;
			this.ClientSize = new System.Drawing.Size(654, 381);
			this.Controls.Add(this.customTextBox_RowDiv);
			this.Controls.Add(this.customLabel16);
			this.Controls.Add(this.customTextBox_RowNumOfPage);
			this.Controls.Add(this.customLabel15);
			this.Controls.Add(this.customLabel5);
			this.Controls.Add(this.customLabel4);
			this.Controls.Add(this.customTextBox_DBLineWidth);
			this.Controls.Add(this.customLabel3);
			this.Controls.Add(this.customTextBox_EndPointY);
			this.Controls.Add(this.customTextBox_EndPointX);
			this.Controls.Add(this.customLabel2);
			this.Controls.Add(this.customLabel13);
			this.Controls.Add(this.customLabel12);
			this.Controls.Add(this.customTextBox_StartPointY);
			this.Controls.Add(this.customTextBox_StartPointX);
			this.Controls.Add(this.customLabel1);
			this.Controls.Add(this.userControl_ColorSet_Back);
			this.Controls.Add(this.userControl_ColorSet_Fore);
			this.Controls.Add(this.customButton_OK);
			this.Controls.Add(this.customButton_Cancel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "PropertyDBLine";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "DBLineプロパティ";
			this.Load += new System.EventHandler(this.PropertyDBLine_Load);
			this.ResumeLayout(false);

		}
		#endregion

		private bool SaveInputData() {
			try {
				// An empty or non-numeric box makes int.Parse throw into the catch below; each box
				// accepts at most four characters.
				int StartPointX = int.Parse(customTextBox_StartPointX.Text);
				int StartPointY = int.Parse(customTextBox_StartPointY.Text);
				int EndPointX = int.Parse(customTextBox_EndPointX.Text);
				int EndPointY = int.Parse(customTextBox_EndPointY.Text);
				int BorderWidth = int.Parse( customTextBox_DBLineWidth.Text);
				int RowNumberOfPage = int.Parse( customTextBox_RowNumOfPage.Text);
				int RowSpace = int.Parse( customTextBox_RowDiv.Text);
				// Orders the points so the start is the leftmost, swapping X and Y together so
				// each point stays whole; start (40, 20) and end (10, 50) become start (10, 50)
				// and end (40, 20), an upward line.
				if (StartPointX > EndPointX) {
					int Tmp = EndPointX; EndPointX = StartPointX; StartPointX = Tmp;
					Tmp = EndPointY; EndPointY = StartPointY; StartPointY = Tmp;
				}
				// Every branch stores the line as a box with its top-left corner at X, Y. For
				// example, start (10, 50) and end (40, 20) give X=10, Y=20, Width=30, Height=30.
				// A straight line runs through the middle of its thickness, as LoadInputData shows it.
				if (StartPointY > EndPointY) {
					// A start below the end (larger Y) in a different column is an upward
					// diagonal; the same column becomes a vertical line whose box is BorderWidth
					// wide.
					if (StartPointX != EndPointX) {
						DBLine.LineMode = jp.co.braravel.WeltaVio.DBLine.enumLineMode.UP;
						DBLine.X = StartPointX;
						DBLine.Y = EndPointY;
						DBLine.Width = EndPointX - StartPointX;
						DBLine.Height = StartPointY - EndPointY;
					} else {
						DBLine.LineMode = jp.co.braravel.WeltaVio.DBLine.enumLineMode.VerticalStraight;
						// Centers the thickness on the X coordinate with integer division: X 100
						// and width 5 give X 98, Width 5, and LoadInputData recovers 98 + 5 / 2 =
						// 100.
						DBLine.X = StartPointX - BorderWidth / 2;
						DBLine.Y = EndPointY;
						DBLine.Width = BorderWidth;
						DBLine.Height = StartPointY - EndPointY;
					}
				} else if (StartPointY == EndPointY) {
					DBLine.LineMode = jp.co.braravel.WeltaVio.DBLine.enumLineMode.HorizontalStraight;
					DBLine.X = StartPointX;
					DBLine.Y = EndPointY - BorderWidth / 2;
					DBLine.Width = EndPointX - StartPointX;
					DBLine.Height = BorderWidth;
				} else {
					// A start above the end (smaller Y) is a downward diagonal, and this includes
					// a start and end in the same column, which yields Width 0.
					DBLine.LineMode = jp.co.braravel.WeltaVio.DBLine.enumLineMode.DOWN;
					DBLine.X = StartPointX;
					DBLine.Y = StartPointY;
					DBLine.Width = EndPointX - StartPointX;
					DBLine.Height = EndPointY - StartPointY;
				}

				// All fields are parsed before anything is written to DBLine.
				DBLine.BorderWidth = BorderWidth;
				// The line-color picker feeds BorderColor and the background picker feeds
				// BackgroundColor; LoadInputData fills the pickers from these the other way round.
				DBLine.BorderColor = userControl_ColorSet_Fore.SelectedColor;
				DBLine.BackgroundColor = userControl_ColorSet_Back.SelectedColor;
				DBLine.RowNumberOfPage = RowNumberOfPage;
				DBLine.RowSpace = RowSpace;
				return true;
			} catch (System.Exception) {
				// Any exception raised in the try, whether from parsing or from a DBLine setter,
				// ends here; returning false keeps the dialog open with the user's input.
				SSMessageBox.Show("入力に誤りがあります。", "不正入力検出", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return false;
			}
		}

		/// <summary>
		/// Closes without calling SaveInputData, so DBLine keeps whatever values it already had.
		/// </summary>
		private void customButton_Cancel_Click(object sender, System.EventArgs e) {
			this.DialogResult = DialogResult.Cancel;
			this.Close();
		}

		private void customButton_OK_Click(object sender, System.EventArgs e) {
			// Closes only after a successful save; on false the warning has already been shown and
			// the form stays open for correction.
			if (SaveInputData()) {
				this.DialogResult = DialogResult.OK;
				this.Close();
			}
		}

		/// <summary>
		/// The inverse of SaveInputData, rebuilding the two endpoints from the stored box according
		/// to LineMode; an UP box with X 5, Y 8, Width 12, Height 6 gives start (5, 14) and end
		/// (17, 8).
		/// </summary>
		private bool LoadInputData() {
			int X = DBLine.X;
			int Y = DBLine.Y;
			int Width = DBLine.Width;
			int Height = DBLine.Height;
			// A LineMode other than these four leaves the point boxes with their empty designer
			// text, so OK would then fail to parse them.
			switch (DBLine.LineMode) {
				case jp.co.braravel.WeltaVio.DBLine.enumLineMode.UP:
					customTextBox_StartPointX.Text = X.ToString();
					customTextBox_StartPointY.Text = (Y + Height).ToString();
					customTextBox_EndPointX.Text = (X + Width).ToString();
					customTextBox_EndPointY.Text = Y.ToString();
					break;
				case jp.co.braravel.WeltaVio.DBLine.enumLineMode.DOWN:
					customTextBox_StartPointX.Text = X.ToString();
					customTextBox_StartPointY.Text = Y.ToString();
					customTextBox_EndPointX.Text = (X + Width).ToString();
					customTextBox_EndPointY.Text = (Y + Height).ToString();
					break;
				case jp.co.braravel.WeltaVio.DBLine.enumLineMode.HorizontalStraight:
					customTextBox_StartPointX.Text = X.ToString();
					// Horizontal and vertical lines add back the half thickness taken off on save,
					// restoring the center coordinate.
					customTextBox_StartPointY.Text = (Y + Height / 2).ToString();
					customTextBox_EndPointX.Text = (X + Width).ToString();
					customTextBox_EndPointY.Text = (Y + Height / 2).ToString();
					break;
				case jp.co.braravel.WeltaVio.DBLine.enumLineMode.VerticalStraight:
					customTextBox_StartPointX.Text = (X + Width / 2).ToString();
					customTextBox_StartPointY.Text = Y.ToString();
					customTextBox_EndPointX.Text = (X + Width / 2).ToString();
					customTextBox_EndPointY.Text = (Y + Height).ToString();
					break;
			}

			customTextBox_DBLineWidth.Text = DBLine.BorderWidth.ToString();
			userControl_ColorSet_Fore.SelectedColor = DBLine.BorderColor;
			userControl_ColorSet_Back.SelectedColor = DBLine.BackgroundColor;
			customTextBox_RowNumOfPage.Text = DBLine.RowNumberOfPage.ToString();
			customTextBox_RowDiv.Text = DBLine.RowSpace.ToString();
			return true;
		}

		private void SetFontInfo()
		{
			KibanFont Font = KibanFont.GetInstance();
			Control ControlFontSet = this;
			SetControlFontInfo(ref ControlFontSet, Font.GetGothicFont());
		}

		/// <summary>
		/// Walks the control tree: containers of the four listed kinds are recursed into without
		/// changing their own font, and every other control gets a new Font of the given family
		/// that keeps its size, style and unit.
		/// </summary>
		private void SetControlFontInfo(ref Control ControlFontSet, string stringFontName)
		{
			foreach (Control DrawControl in ControlFontSet.Controls)
			{
				if (DrawControl is Panel || DrawControl is UserControl_ColorSet || DrawControl is TabControl || DrawControl is TabPage)
				{
					Control ChildControl = DrawControl;
					SetControlFontInfo(ref ChildControl, stringFontName);
				}
				else
				{
					DrawControl.Font = new Font(stringFontName, DrawControl.Font.Size, DrawControl.Font.Style, DrawControl.Font.Unit);
				}
			}
		}

		/// <summary>
		/// Layout is suspended while fonts, colors and field values change; only the form's direct
		/// child controls are passed to SetControlColor, whereas the font walk recurses into
		/// containers.
		/// </summary>
		private void PropertyDBLine_Load(object sender, System.EventArgs e) {
			this.SuspendLayout();
			SetFontInfo();

			//画面色を設定ファイルより読み込む
			FormColorSetting FormCol = new FormColorSetting();
			this.BackColor = FormCol.GetFormBackColor();
			this.ForeColor = FormCol.GetFormForeColor();
			//各コントロールの色を値する
			foreach (Control ctl in this.Controls) {
				Control inCtl = ctl;
				FormCol.SetControlColor(ref inCtl);
			}

			// Fills the boxes and pickers from DBLine after styling; the return value is ignored
			// and is always true.
			LoadInputData();
			this.ResumeLayout();
		}
	}
}
