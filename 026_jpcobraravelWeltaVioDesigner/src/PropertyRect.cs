/*
 * Provides a modal dialog that edits a Rect's start and end corners, border width, border color
 * and background color. The caller sets CurrentObject before showing the form. On Load the form
 * applies fonts and colors to its controls, then LoadInputData turns the Rect's position and size
 * into corner coordinates in the text boxes. OK runs SaveInputData, which parses the fields, puts
 * the corners in order and writes them back into the same Rect. The dialog closes with OK only
 * when that succeeds; otherwise it stays open with a warning.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using jp.co.braravel.WeltaVio;

namespace jp.co.braravel.WeltaVioDesigner
{
	/// <summary>
	/// PropertyRect の概要の説明です。
	/// </summary>
	public class PropertyRect : System.Windows.Forms.Form
	{
        /// <summary>
        /// The object being edited. LoadInputData reads it and SaveInputData writes into it, so it
        /// must be set through CurrentObject before the form loads.
        /// </summary>
        private jp.co.braravel.WeltaVio.Rect Rect;

		public jp.co.braravel.WeltaVio.Rect CurrentObject{
			get{
				return this.Rect;
			}

			set{
				this.Rect = value;
			}
		}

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
        private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_RectWidth;
        private jp.co.braravel.CustomComponent.CustomLabel customLabel3;
        private UserControl_ColorSet userControl_ColorSet_Fore;
        private jp.co.braravel.CustomComponent.CustomLabel customLabel4;
        private UserControl_ColorSet userControl_ColorSet_Back;
        private jp.co.braravel.CustomComponent.CustomLabel customLabel5;

		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PropertyRect()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();

            // Makes Cancel the result unless the OK path later replaces it after a successful
            // save.
            this.DialogResult = DialogResult.Cancel;
		}

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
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
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(PropertyRect));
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
            this.customTextBox_RectWidth = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel3 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.userControl_ColorSet_Fore = new jp.co.braravel.WeltaVioDesigner.UserControl_ColorSet();
            this.customLabel4 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.userControl_ColorSet_Back = new jp.co.braravel.WeltaVioDesigner.UserControl_ColorSet();
            this.customLabel5 = new jp.co.braravel.CustomComponent.CustomLabel();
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
            this.customButton_Cancel.TabIndex = 8;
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
            this.customButton_OK.TabIndex = 7;
            this.customButton_OK.Text = "ＯＫ";
            this.customButton_OK.Click += new System.EventHandler(this.customButton_OK_Click);
            // 
            // customLabel13
            // 
            this.customLabel13.AutoSize = true;
            this.customLabel13.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel13.ForcusedRect = false;
            this.customLabel13.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel13.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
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
            this.customLabel12.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
            this.customLabel12.Location = new System.Drawing.Point(128, 4);
            this.customLabel12.Name = "customLabel12";
            this.customLabel12.Size = new System.Drawing.Size(35, 15);
            this.customLabel12.TabIndex = 32;
            this.customLabel12.Text = "X座標";
            // 
            // customTextBox_StartPointY
            // 
            this.customTextBox_StartPointY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_StartPointY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_StartPointY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
            this.customTextBox_StartPointY.DataSource = null;
            this.customTextBox_StartPointY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_StartPointY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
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
            this.customTextBox_StartPointX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_StartPointX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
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
            this.customLabel1.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
            this.customLabel1.Location = new System.Drawing.Point(12, 26);
            this.customLabel1.Name = "customLabel1";
            this.customLabel1.Size = new System.Drawing.Size(54, 15);
            this.customLabel1.TabIndex = 29;
            this.customLabel1.Text = "開始位置";
            // 
            // customTextBox_EndPointY
            // 
            this.customTextBox_EndPointY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_EndPointY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_EndPointY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
            this.customTextBox_EndPointY.DataSource = null;
            this.customTextBox_EndPointY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_EndPointY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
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
            this.customTextBox_EndPointX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_EndPointX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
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
            this.customLabel2.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
            this.customLabel2.Location = new System.Drawing.Point(12, 48);
            this.customLabel2.Name = "customLabel2";
            this.customLabel2.Size = new System.Drawing.Size(54, 15);
            this.customLabel2.TabIndex = 34;
            this.customLabel2.Text = "終了位置";
            // 
            // customTextBox_RectWidth
            // 
            this.customTextBox_RectWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_RectWidth.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_RectWidth.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
            this.customTextBox_RectWidth.DataSource = null;
            this.customTextBox_RectWidth.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_RectWidth.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
            this.customTextBox_RectWidth.DisplayMember = "";
            this.customTextBox_RectWidth.EnabledToVisibled = false;
            this.customTextBox_RectWidth.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customTextBox_RectWidth.ForcusedRect = true;
            this.customTextBox_RectWidth.ForcusedRectColor = System.Drawing.Color.Red;
            this.customTextBox_RectWidth.Furigana = false;
            this.customTextBox_RectWidth.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.customTextBox_RectWidth.InputListOnly = false;
            this.customTextBox_RectWidth.IsInitial = false;
            this.customTextBox_RectWidth.Location = new System.Drawing.Point(124, 68);
            this.customTextBox_RectWidth.MaxLength = 4;
            this.customTextBox_RectWidth.MoveMaxLength = false;
            this.customTextBox_RectWidth.Name = "customTextBox_RectWidth";
            this.customTextBox_RectWidth.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customTextBox_RectWidth.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customTextBox_RectWidth.NumberFormat = null;
            this.customTextBox_RectWidth.OnEnterBoldedControl = null;
            this.customTextBox_RectWidth.OnVisibledLinkControl = null;
            this.customTextBox_RectWidth.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customTextBox_RectWidth.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customTextBox_RectWidth.RevVisibleControl = null;
            this.customTextBox_RectWidth.SelectExact = false;
            this.customTextBox_RectWidth.Size = new System.Drawing.Size(44, 19);
            this.customTextBox_RectWidth.TabIndex = 4;
            this.customTextBox_RectWidth.Text = "";
            this.customTextBox_RectWidth.TextLink = false;
            this.customTextBox_RectWidth.UseFloatNumber = false;
            this.customTextBox_RectWidth.UseToolTip = null;
            this.customTextBox_RectWidth.UseToolTipText = "";
            this.customTextBox_RectWidth.ValueMember = "";
            // 
            // customLabel3
            // 
            this.customLabel3.AutoSize = true;
            this.customLabel3.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel3.ForcusedRect = false;
            this.customLabel3.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel3.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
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
            this.userControl_ColorSet_Fore.SelectedColor = System.Drawing.Color.FromArgb(((System.Byte)(0)), ((System.Byte)(0)), ((System.Byte)(0)));
            this.userControl_ColorSet_Fore.Size = new System.Drawing.Size(228, 252);
            this.userControl_ColorSet_Fore.TabIndex = 5;
            // 
            // customLabel4
            // 
            this.customLabel4.AutoSize = true;
            this.customLabel4.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel4.ForcusedRect = false;
            this.customLabel4.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel4.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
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
            this.userControl_ColorSet_Back.SelectedColor = System.Drawing.Color.FromArgb(((System.Byte)(0)), ((System.Byte)(0)), ((System.Byte)(0)));
            this.userControl_ColorSet_Back.Size = new System.Drawing.Size(228, 252);
            this.userControl_ColorSet_Back.TabIndex = 6;
            // 
            // customLabel5
            // 
            this.customLabel5.AutoSize = true;
            this.customLabel5.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel5.ForcusedRect = false;
            this.customLabel5.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel5.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
            this.customLabel5.Location = new System.Drawing.Point(328, 92);
            this.customLabel5.Name = "customLabel5";
            this.customLabel5.Size = new System.Drawing.Size(42, 15);
            this.customLabel5.TabIndex = 42;
            this.customLabel5.Text = "背景色";
            // 
            // PropertyRect
            // 
            this.AcceptButton = this.customButton_OK;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
            this.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
            this.CancelButton = this.customButton_Cancel;
            this.ClientSize = new System.Drawing.Size(654, 381);
            this.Controls.Add(this.customLabel5);
            this.Controls.Add(this.userControl_ColorSet_Back);
            this.Controls.Add(this.customLabel4);
            this.Controls.Add(this.userControl_ColorSet_Fore);
            this.Controls.Add(this.customTextBox_RectWidth);
            this.Controls.Add(this.customLabel3);
            this.Controls.Add(this.customTextBox_EndPointY);
            this.Controls.Add(this.customTextBox_EndPointX);
            this.Controls.Add(this.customLabel2);
            this.Controls.Add(this.customLabel13);
            this.Controls.Add(this.customLabel12);
            this.Controls.Add(this.customTextBox_StartPointY);
            this.Controls.Add(this.customTextBox_StartPointX);
            this.Controls.Add(this.customLabel1);
            this.Controls.Add(this.customButton_OK);
            this.Controls.Add(this.customButton_Cancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "PropertyRect";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Rectプロパティ";
            this.Load += new System.EventHandler(this.PropertyRect_Load);
            this.ResumeLayout(false);

        }
		#endregion

        #region イベント処理メソッド

        private bool SaveInputData()
        {
            try
            {
                // All five fields are parsed before any Rect member is assigned. Empty,
                // non-numeric or out-of-range text throws here, is caught below, and leaves the
                // Rect untouched.
                int start_x = int.Parse(this.customTextBox_StartPointX.Text);
                int start_y = int.Parse(this.customTextBox_StartPointY.Text);
                int end_x = int.Parse(this.customTextBox_EndPointX.Text);
                int end_y = int.Parse(this.customTextBox_EndPointY.Text);
                int border_width = int.Parse(this.customTextBox_RectWidth.Text);
                int swap;
                // The user may enter the corners in either order. For example, start X 50 and end
                // X 10 are swapped to 10 and 50, which gives X = 10 and Width = 40, so width and
                // height are never negative.
                if (start_x > end_x)
                {
                    swap = end_x;
                    end_x = start_x;
                    start_x = swap;
                }
                if (start_y > end_y)
                {
                    swap = end_y;
                    end_y = start_y;
                    start_y = swap;
                }
                this.Rect.X = start_x;
                this.Rect.Y = start_y;
                this.Rect.Width = end_x - start_x;
                this.Rect.Height = end_y - start_y;
                // This is parsed before the position and size are written to Rect.
                this.Rect.BorderWidth = border_width;
                this.Rect.BorderColor = this.userControl_ColorSet_Fore.SelectedColor;
                this.Rect.BackgroundColor = this.userControl_ColorSet_Back.SelectedColor;
                return true;
            }
            catch (Exception)
            {
                // Any exception shows this warning, and the false result keeps the dialog open for
                // correction.
                SSMessageBox.Show("入力に誤りがあります。", "不正入力検出", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }
        }

		#region 画面制御ボタン
        private void customButton_Cancel_Click(object sender, System.EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void customButton_OK_Click(object sender, System.EventArgs e)
        {
            // The form closes only on a successful save; after a failed parse it stays open and
            // DialogResult keeps its earlier value.
            if (SaveInputData())
            {
                this.DialogResult = DialogResult.OK;
                this.Close();
            }
        }

		#endregion
        #endregion

        #region 画面制御メソッド
        /// <summary>
		/// 入力データのロード
		/// </summary>
		private bool LoadInputData(){
            // Reverses SaveInputData by converting position and size into two corners. For
            // example, X = 10 with Width = 40 displays an end X of 50.
            int start_x = this.Rect.X;
            int start_y = this.Rect.Y;
            int end_x = this.Rect.X + this.Rect.Width;
            int end_y = this.Rect.Y + this.Rect.Height;
            this.customTextBox_StartPointX.Text = start_x.ToString();
            this.customTextBox_StartPointY.Text = start_y.ToString();
            this.customTextBox_EndPointX.Text = end_x.ToString();
            this.customTextBox_EndPointY.Text = end_y.ToString();
            this.customTextBox_RectWidth.Text = this.Rect.BorderWidth.ToString();
            this.userControl_ColorSet_Fore.SelectedColor = this.Rect.BorderColor;
            this.userControl_ColorSet_Back.SelectedColor = this.Rect.BackgroundColor;

            return true;
		}

        void SetFontInfo()
        {
            // Replaces each control's font family with the one returned by GetGothicFont, starting
            // from the form itself.
            KibanSystemCommon.KibanFont KibanFonts = KibanSystemCommon.KibanFont.GetInstance();

            System.Windows.Forms.Control ControlFontSet = this;
            SetControlFontInfo(ref ControlFontSet, KibanFonts.GetGothicFont());
        }

        private void SetControlFontInfo(ref System.Windows.Forms.Control ControlFontSet, string stringFontName)
        {
            foreach (System.Windows.Forms.Control ctrl in ControlFontSet.Controls)
            {
                // Only these container types are recursed into, and they keep their own fonts.
                // Their children, and every other control, get the new family with the original
                // size, style and unit.
                if (ctrl is System.Windows.Forms.Panel
                    || ctrl is UserControl_ColorSet
                    || ctrl is System.Windows.Forms.TabControl
                    || ctrl is System.Windows.Forms.TabPage
                    )
                {
                    // Panel、客先カラーユーザコントロール、TABControlの場合は、再帰処理を行う
                    System.Windows.Forms.Control childControl = ctrl;
                    SetControlFontInfo(ref childControl, stringFontName);
                }
                else
                {
                    ctrl.Font = new System.Drawing.Font(stringFontName, ctrl.Font.Size, ctrl.Font.Style, ctrl.Font.Unit);
                }
            }
        }
        #endregion

        /// <summary>
        /// フォームオープン時処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void PropertyRect_Load(object sender, System.EventArgs e)
        {
            // Layout is suspended while fonts and colors change on many controls and is resumed
            // once the data is loaded.
            this.SuspendLayout();

            SetFontInfo();

            jp.co.braravel.FormColorSettings.FormColorSetting colorSetting = new jp.co.braravel.FormColorSettings.FormColorSetting();
            this.BackColor = colorSetting.GetFormBackColor();
            this.ForeColor = colorSetting.GetFormForeColor();
            // SetControlColor is called for the form's direct children only; nested controls are
            // reached only if SetControlColor itself descends into them.
            foreach (Control ctrl in this.Controls)
            {
                Control targetControl = ctrl;
                colorSetting.SetControlColor(ref targetControl);
            }

            // Runs after fonts and colors are applied, filling the fields from the Rect set
            // through CurrentObject.
            LoadInputData();

            this.ResumeLayout();
        }
    }
}
