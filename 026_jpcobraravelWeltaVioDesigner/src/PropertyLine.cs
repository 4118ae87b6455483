/*
 * A modal dialog that edits one Line object's end points, thickness and colours. The caller sets
 * CurrentObject before the form loads. The Load handler applies the shared font and colour
 * settings, then LoadInputData turns the object's bounding box and LineMode back into start and
 * end points. OK runs SaveInputData, which parses the five boxes, orders the points left to right,
 * picks a LineMode and writes a bounding box, width and colours into the same object. The dialog
 * closes with DialogResult.OK only when that succeeds.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using jp.co.braravel.WeltaVio;
using jp.co.braravel.CustomComponent;
using jp.co.braravel.KibanSystemCommon;
using jp.co.braravel.FormColorSettings;

namespace jp.co.braravel.WeltaVioDesigner
{
	/// <summary>
	/// 直線プロパティフォーム用クラス
	/// </summary>
	public class PropertyLine : System.Windows.Forms.Form
	{
		//直線・矩形クラスのインスタンスを取得/設定するプロパティ------------
		private Line line;
		/// <summary>
		/// Must be set before the form is shown, because PropertyLine_Load reads line through
		/// LoadInputData. SaveInputData writes its results into this same instance, which the
		/// getter then returns.
		/// </summary>
		public Line CurrentObject
		{
			set
			{
				line = value;
			}
			get
			{
				return line;
			}
		}
		//-------------------------------------------------------------------

		public PropertyLine()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();

			// The default result is Cancel; only a successful OK click changes it.
			this.DialogResult = DialogResult.Cancel;
		}

		/// <summary>
		/// 使用されているリソースすべてをクリーンアップします。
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
		private CustomButton customButton_Cancel;
		private CustomButton customButton_OK;
		private CustomLabel customLabel13;
		private CustomLabel customLabel12;
		private CustomTextBox customTextBox_StartPointY;
		private CustomTextBox customTextBox_StartPointX;
		private CustomLabel customLabel1;
		private CustomTextBox customTextBox_EndPointY;
		private CustomTextBox customTextBox_EndPointX;
		private CustomLabel customLabel2;
		private CustomTextBox customTextBox_LineWidth;
		private CustomLabel customLabel3;
		private UserControl_ColorSet userControl_ColorSet_Fore;
		private CustomLabel customLabel4;
		private UserControl_ColorSet userControl_ColorSet_Back;
		private CustomLabel customLabel5;
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// コンストラクタ コールで InitializeComponent をコールしてください。
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(PropertyLine));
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
			this.customTextBox_LineWidth = new jp.co.braravel.CustomComponent.CustomTextBox();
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
			this.customTextBox_StartPointX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_StartPointX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_StartPointX.DataSource = null;
			this.customTextBox_StartPointX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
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
			this.customTextBox_EndPointX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_EndPointX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_EndPointX.DataSource = null;
			this.customTextBox_EndPointX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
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
			this.customLabel2.TabIndex = 34;
			this.customLabel2.Text = "終了位置";
			// 
			// customTextBox_LineWidth
			// 
			this.customTextBox_LineWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_LineWidth.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_LineWidth.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_LineWidth.DataSource = null;
			this.customTextBox_LineWidth.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_LineWidth.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_LineWidth.DisplayMember = "";
			this.customTextBox_LineWidth.EnabledToVisibled = false;
			this.customTextBox_LineWidth.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_LineWidth.ForcusedRect = true;
			this.customTextBox_LineWidth.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_LineWidth.Furigana = false;
			this.customTextBox_LineWidth.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_LineWidth.InputListOnly = false;
			this.customTextBox_LineWidth.IsInitial = false;
			this.customTextBox_LineWidth.Location = new System.Drawing.Point(124, 68);
			this.customTextBox_LineWidth.MaxLength = 4;
			this.customTextBox_LineWidth.MoveMaxLength = false;
			this.customTextBox_LineWidth.Name = "customTextBox_LineWidth";
			this.customTextBox_LineWidth.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_LineWidth.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_LineWidth.NumberFormat = null;
			this.customTextBox_LineWidth.OnEnterBoldedControl = null;
			this.customTextBox_LineWidth.OnVisibledLinkControl = null;
			this.customTextBox_LineWidth.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_LineWidth.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_LineWidth.RevVisibleControl = null;
			this.customTextBox_LineWidth.SelectExact = false;
			this.customTextBox_LineWidth.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_LineWidth.TabIndex = 4;
			this.customTextBox_LineWidth.Text = "";
			this.customTextBox_LineWidth.TextLink = false;
			this.customTextBox_LineWidth.UseFloatNumber = false;
			this.customTextBox_LineWidth.UseToolTip = null;
			this.customTextBox_LineWidth.UseToolTipText = "";
			this.customTextBox_LineWidth.ValueMember = "";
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
			this.customLabel5.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel5.Location = new System.Drawing.Point(328, 92);
			this.customLabel5.Name = "customLabel5";
			this.customLabel5.Size = new System.Drawing.Size(42, 15);
			this.customLabel5.TabIndex = 42;
			this.customLabel5.Text = "背景色";
			// 
			// PropertyLine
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
			this.Controls.Add(this.customTextBox_LineWidth);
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
			this.Name = "PropertyLine";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Lineプロパティ";
			this.Load += new System.EventHandler(this.PropertyLine_Load);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// 入力値のチェック
		/// </summary>
		private bool SaveInputData()
		{
			try
			{
				int x1,x2,y1,y2;
				x1 = int.Parse(customTextBox_StartPointX.Text);
				y1 = int.Parse(customTextBox_StartPointY.Text);
				x2 = int.Parse(customTextBox_EndPointX.Text);
				y2 = int.Parse(customTextBox_EndPointY.Text);
				int lineWidth = int.Parse(customTextBox_LineWidth.Text);

				// Points are ordered so that x1 <= x2. For example, start (40,20) and end (10,50)
				// become (10,50) and (40,20) and then take the UP branch. Equal X values are never
				// swapped.
				if(x1 > x2)
				{
					//スワップ
					int tmp;
					tmp = x2; x2 = x1; x1 = tmp;
					tmp = y2; y2 = y1; y1 = tmp;
				}


				// After the swap, y1 > y2 means the line rises to the right. The top (y2) becomes
				// Y. For example, start (10,50) and end (40,20) give X=10, Y=20, Width=30,
				// Height=30.
				// A straight line runs through the middle of its thickness, as LoadInputData shows it.
				if(y1 > y2)
				{
					if(x1 != x2)
					{
						line.LineMode = Line.enumLineMode.UP;
						((ICustomPaint)line).X = x1;
						((ICustomPaint)line).Y = y2;
						((ICustomPaint)line).Width = x2 - x1;
						((ICustomPaint)line).Height = y1 - y2;
					}
					else
					{
						// Start (20,50) and end (20,10) with width 4 give X=18, Y=10, Width=4,
						// Height=40. LoadInputData then shows the points top first, as (20,10) to
						// (20,50).
						line.LineMode = Line.enumLineMode.VerticalStraight;
						((ICustomPaint)line).X = x1 - lineWidth / 2;
						((ICustomPaint)line).Y = y2;
						((ICustomPaint)line).Width = lineWidth;
						((ICustomPaint)line).Height = y1 - y2;
					}
				}
				else if(y1 == y2)
				{
					// Start (10,30), end (50,30) and width 4 give X=10, Y=28, Width=40, Height=4;
					// LoadInputData restores Y as 28+4/2=30. A single point (x1==x2) also lands
					// here, with Width 0.
					line.LineMode = Line.enumLineMode.HorizontalStraight;
					((ICustomPaint)line).X = x1;
					((ICustomPaint)line).Y = y2 - lineWidth / 2;
					((ICustomPaint)line).Width = x2 - x1;
					((ICustomPaint)line).Height = lineWidth;
				}
				else if(x1 == x2)
				{
					line.LineMode = Line.enumLineMode.VerticalStraight;
					((ICustomPaint)line).X = x1 - lineWidth / 2;
					((ICustomPaint)line).Y = y1;
					((ICustomPaint)line).Width = lineWidth;
					((ICustomPaint)line).Height = y2 - y1;
				}
				else
				{
					// Here y1 < y2 and x1 < x2, so the line falls to the right. Start (10,20) and
					// end (40,50) give X=10, Y=20, Width=30, Height=30.
					line.LineMode = Line.enumLineMode.DOWN;
					((ICustomPaint)line).X = x1;
					((ICustomPaint)line).Y = y1;
					((ICustomPaint)line).Width = x2 - x1;
					((ICustomPaint)line).Height = y2 - y1;
				}

				// Any empty, non-numeric or out-of-range text throws above and is caught below.
				// All fields are parsed before anything is written to line.
				line.BorderWidth = lineWidth;
				// The left colour picker feeds the border (line) colour and the right one the
				// background.
				line.BorderColor = userControl_ColorSet_Fore.SelectedColor;
				line.BackgroundColor = userControl_ColorSet_Back.SelectedColor;

				return true;
			}
			catch(Exception)
			{
				// Returning false keeps the dialog open so the user can correct the input.
				SSMessageBox.Show("入力に誤りがあります。", "不正入力検出", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return false;
			}
		}

		/// <summary>
		/// Also reached through Esc, because this button is the form's CancelButton.
		/// </summary>
		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			//ダイアログを閉じる
			this.DialogResult = DialogResult.Cancel;
			this.Close();
		}

		private void customButton_OK_Click(object sender, System.EventArgs e)
		{
			// Enter triggers this as well, through AcceptButton. The OK button has no DialogResult
			// of its own, so the form closes only here.
			if(this.SaveInputData())
			{
				//ダイアログを閉じる
				this.DialogResult = DialogResult.OK;
				this.Close();
			}
		}

		/// <summary>
		/// コントロールに、現在のプロパティインスタンスの値をロードして設定する. falseの場合、設定失敗
		/// </summary>
		private bool LoadInputData()
		{
			int x = ((ICustomPaint)line).X;
			int y = ((ICustomPaint)line).Y;
			int width = ((ICustomPaint)line).Width;
			int height = ((ICustomPaint)line).Height;

			// Each case is the inverse of the matching branch in SaveInputData. A mode outside
			// these four cases leaves the point boxes as they were.
			switch(line.LineMode)
			{
				case Line.enumLineMode.UP:
					customTextBox_StartPointX.Text = x.ToString();
					customTextBox_StartPointY.Text = (y+height).ToString();
					customTextBox_EndPointX.Text = (x+width).ToString();
					customTextBox_EndPointY.Text = y.ToString();
					break;
				case Line.enumLineMode.DOWN:
					customTextBox_StartPointX.Text = x.ToString();
					customTextBox_StartPointY.Text = y.ToString();
					customTextBox_EndPointX.Text = (x+width).ToString();
					customTextBox_EndPointY.Text = (y+height).ToString();
					break;
				case Line.enumLineMode.HorizontalStraight:
					customTextBox_StartPointX.Text = x.ToString();
					customTextBox_StartPointY.Text = (y+height/2).ToString();
					customTextBox_EndPointX.Text = (x+width).ToString();
					customTextBox_EndPointY.Text = (y+height/2).ToString();
					break;
				case Line.enumLineMode.VerticalStraight:
					customTextBox_StartPointX.Text = (x+width/2).ToString();
					customTextBox_StartPointY.Text = y.ToString();
					customTextBox_EndPointX.Text = (x+width/2).ToString();
					customTextBox_EndPointY.Text = (y+height).ToString();
					break;
			}

			customTextBox_LineWidth.Text = line.BorderWidth.ToString();
			userControl_ColorSet_Fore.SelectedColor = line.BorderColor;
			userControl_ColorSet_Back.SelectedColor = line.BackgroundColor;

			// Always returns true, and the Load handler ignores the result.
			return true;
		}

		/// <summary>
		/// プロパティフォーム上の全テキストボックスに現在のフォント設定を読み込み反映する
		/// </summary>
		private void SetFontInfo()
		{
			//起動時に、全テキストボックス上のフォント設定をディフォルトフォントから
			//かな漢字カタカナ表示可能なモリサワ教漢をベースとした物に変更する
			KibanFont FontTable = KibanFont.GetInstance();
			// A ref argument needs a variable of type Control, so the form is first stored in one.
			Control form = this;
			SetControlFontInfo(ref form,FontTable.GetGothicFont());
		}
			
		/// <summary>
		/// コントロールにフォントを再帰的に設定する
		/// </summary>
		private void SetControlFontInfo(ref System.Windows.Forms.Control ControlFontSet, string stringFontName) 
		{
			foreach (Control control in ControlFontSet.Controls)
			{
				// The foreach variable cannot be passed by ref, hence the copy.
				Control childControl = control;
				// Only these container types are searched and are not themselves refonted.
				// Children of any other control type are not visited.
				if ((childControl is Panel) || (childControl is UserControl_ColorSet) || (childControl is TabControl) || (childControl is TabPage))
				{
					SetControlFontInfo(ref childControl, stringFontName);
				}
				else
				{
					// Only the family changes; size, style and unit are kept from the current
					// font.
					childControl.Font = new Font(stringFontName, childControl.Font.Size, childControl.Font.Style, childControl.Font.Unit);
				}
			}
		}
		
		private void PropertyLine_Load(object sender, System.EventArgs e)
		{
			//表示レイアウト崩れを防ぐ
			this.SuspendLayout();

			//全テキストボックス上のフォント設定をディフォルトフォントから
			//かな漢字カタカナ表示可能なモリサワ教漢をベースとした物に変更する
			SetFontInfo();

			//カラー設定を反映する
			FormColorSetting FormColorSettings = new FormColorSetting(); 
			// The form-level colours come first, then each direct child is coloured. This loop
			// itself does not descend into nested controls.
			this.BackColor = FormColorSettings.GetFormBackColor(); 
			this.ForeColor = FormColorSettings.GetFormForeColor(); 
			foreach (Control control in Controls) 
			{ 
				Control colorControl = control;
				FormColorSettings.SetControlColor(ref colorControl); 
			} 

			// Runs last, so the text boxes and colour pickers receive the object's values after
			// styling. It dereferences line and so needs CurrentObject set.
			LoadInputData();

			this.ResumeLayout();
		}

	}
}
