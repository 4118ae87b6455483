/*
 * Shows a modal dialog that edits the properties of a text field object in place. The caller
 * assigns CurrentObject before showing the form. On Load the form applies the shared font and
 * colour settings, then LoadInputData copies the field's position, size, border width, text,
 * alignment, font and colours into the controls. OK runs SaveInputData, which parses every input
 * and builds the Font before writing anything back, so a conversion error leaves the field as it
 * was. Cancel, or closing the form any other way, keeps the DialogResult of Cancel that the
 * constructor sets.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using jp.co.braravel.KibanSystemCommon;

namespace jp.co.braravel.WeltaVioDesigner
{
	/// <summary>
	/// プロパティ入力フォーム
	/// </summary>
	public class PropertyText : System.Windows.Forms.Form
	{
		/// <summary>
		/// Holds the object being edited, not a copy: SaveInputData assigns straight to it, so the
		/// caller sees the changes through its own reference. It must be set before the form loads,
		/// because PropertyText_Load reads it through LoadInputData.
		/// </summary>
		private jp.co.braravel.WeltaVio.TextField textField;

		/// <summary>
		/// The setter only stores the reference; the controls pick up its values when the form
		/// loads.
		/// </summary>
		public jp.co.braravel.WeltaVio.TextField CurrentObject 
		{
			get
			{
				return textField;
			}
			set
			{
				textField = value;
			}
		}

		private jp.co.braravel.CustomComponent.CustomButton customButton_Cancel;
		private jp.co.braravel.CustomComponent.CustomButton customButton_OK;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel1;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel2;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel3;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel4;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel5;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel6;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel7;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel8;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel9;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel10;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel11;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel12;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel13;
		/// <summary>
		/// Together with the ForeColor instance, these are the only custom controls whose children
		/// SetControlFontInfo recurses into.
		/// </summary>
		private jp.co.braravel.WeltaVioDesigner.UserControl_ColorSet userControl_ColorSet_BackColor;
		private jp.co.braravel.WeltaVioDesigner.UserControl_ColorSet userControl_ColorSet_ForeColor;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel14;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_LocationX;
		private jp.co.braravel.CustomComponent.CustomFontComboBox customFontComboBox_FontName;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_SizeX;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_LineWidth;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_Text;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_Format;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_DBConnectName;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_RowName;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_LocationY;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_SizeY;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_HorizontalAlign;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_VerticalAlign;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_FontSize;
		private System.Windows.Forms.Panel panel_DBConnect;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_FontStyle;
		private System.Windows.Forms.CheckBox checkBox_UnderLine;
		private System.Windows.Forms.CheckBox checkBox_StrikeOut;
		/// <summary>
		///  必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// デフォルトのコンストラクタ
		/// </summary>
		public PropertyText()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();

			// 初期値に「キャンセル」を設定
			this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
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
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(PropertyText));
			this.customButton_Cancel = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_OK = new jp.co.braravel.CustomComponent.CustomButton();
			this.customLabel1 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_LocationX = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customFontComboBox_FontName = new jp.co.braravel.CustomComponent.CustomFontComboBox();
			this.customTextBox_SizeX = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel2 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel3 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_LineWidth = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel4 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_Text = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel5 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel6 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel7 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel8 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_Format = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel9 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_DBConnectName = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel10 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_RowName = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel11 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_LocationY = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customTextBox_SizeY = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel12 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel13 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customComboBox_HorizontalAlign = new jp.co.braravel.CustomComponent.CustomComboBox();
			this.customComboBox_VerticalAlign = new jp.co.braravel.CustomComponent.CustomComboBox();
			this.userControl_ColorSet_BackColor = new jp.co.braravel.WeltaVioDesigner.UserControl_ColorSet();
			this.userControl_ColorSet_ForeColor = new jp.co.braravel.WeltaVioDesigner.UserControl_ColorSet();
			this.customLabel14 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_FontSize = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.panel_DBConnect = new System.Windows.Forms.Panel();
			this.customComboBox_FontStyle = new jp.co.braravel.CustomComponent.CustomComboBox();
			this.checkBox_UnderLine = new System.Windows.Forms.CheckBox();
			this.checkBox_StrikeOut = new System.Windows.Forms.CheckBox();
			this.panel_DBConnect.SuspendLayout();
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
			this.customButton_Cancel.Location = new System.Drawing.Point(472, 504);
			this.customButton_Cancel.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.Name = "customButton_Cancel";
			this.customButton_Cancel.Size = new System.Drawing.Size(88, 23);
			this.customButton_Cancel.TabIndex = 17;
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
			this.customButton_OK.Location = new System.Drawing.Point(380, 504);
			this.customButton_OK.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.Name = "customButton_OK";
			this.customButton_OK.Size = new System.Drawing.Size(88, 23);
			this.customButton_OK.TabIndex = 16;
			this.customButton_OK.Text = "ＯＫ";
			this.customButton_OK.Click += new System.EventHandler(this.customButton_OK_Click);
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
			this.customLabel1.TabIndex = 2;
			this.customLabel1.Text = "表示位置";
			// 
			// customTextBox_LocationX
			// 
			this.customTextBox_LocationX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_LocationX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_LocationX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_LocationX.DataSource = null;
			this.customTextBox_LocationX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_LocationX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
			this.customTextBox_LocationX.DisplayMember = "";
			this.customTextBox_LocationX.EnabledToVisibled = false;
			this.customTextBox_LocationX.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_LocationX.ForcusedRect = true;
			this.customTextBox_LocationX.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_LocationX.Furigana = false;
			this.customTextBox_LocationX.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_LocationX.InputListOnly = false;
			this.customTextBox_LocationX.IsInitial = false;
			this.customTextBox_LocationX.Location = new System.Drawing.Point(124, 24);
			this.customTextBox_LocationX.MaxLength = 4;
			this.customTextBox_LocationX.MoveMaxLength = false;
			this.customTextBox_LocationX.Name = "customTextBox_LocationX";
			this.customTextBox_LocationX.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_LocationX.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_LocationX.NumberFormat = null;
			this.customTextBox_LocationX.OnEnterBoldedControl = null;
			this.customTextBox_LocationX.OnVisibledLinkControl = null;
			this.customTextBox_LocationX.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_LocationX.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_LocationX.RevVisibleControl = null;
			this.customTextBox_LocationX.SelectExact = false;
			this.customTextBox_LocationX.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_LocationX.TabIndex = 0;
			this.customTextBox_LocationX.Text = "";
			this.customTextBox_LocationX.TextLink = false;
			this.customTextBox_LocationX.UseFloatNumber = false;
			this.customTextBox_LocationX.UseToolTip = null;
			this.customTextBox_LocationX.UseToolTipText = "";
			this.customTextBox_LocationX.ValueMember = "";
			// 
			// customFontComboBox_FontName
			// 
			this.customFontComboBox_FontName.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.Shift_JIS;
			this.customFontComboBox_FontName.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
			this.customFontComboBox_FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.customFontComboBox_FontName.EnabledToVisibled = false;
			this.customFontComboBox_FontName.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customFontComboBox_FontName.ForcusedRect = true;
			this.customFontComboBox_FontName.ForcusedRectColor = System.Drawing.Color.Red;
			this.customFontComboBox_FontName.InputListOnly = false;
			this.customFontComboBox_FontName.ItemHeight = 15;
			this.customFontComboBox_FontName.Location = new System.Drawing.Point(124, 156);
            this.customFontComboBox_FontName.MaximumListFavourites = 3;
			this.customFontComboBox_FontName.Name = "customFontComboBox_FontName";
			this.customFontComboBox_FontName.NonFocus = false;
			this.customFontComboBox_FontName.NonReadableFontNamesFonts = new string[] {
																						  "CommercialPi BT",
																						  "GreekC",
																						  "GreekS",
																						  "Marlett",
																						  "Monotype Corsiva",
																						  "MS Outlook",
																						  "Nokia PC Composer",
																						  "UniversalMath1 BT",
																						  "Symusic",
																						  "Symeteo",
																						  "Symbol",
																						  "Symath",
																						  "Symap",
																						  "Syastro",
																						  "Webdings",
																						  "Wingdings",
																						  "Wingdings 2",
																						  "Wingdings 3"};
			this.customFontComboBox_FontName.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customFontComboBox_FontName.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customFontComboBox_FontName.OnEnterBoldedControl = null;
			this.customFontComboBox_FontName.OnVisibledLinkControl = null;
			this.customFontComboBox_FontName.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customFontComboBox_FontName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customFontComboBox_FontName.RevVisibleControl = null;
			this.customFontComboBox_FontName.SelectExact = true;
			this.customFontComboBox_FontName.Size = new System.Drawing.Size(148, 21);
			this.customFontComboBox_FontName.TabIndex = 8;
			this.customFontComboBox_FontName.TextLink = false;
			this.customFontComboBox_FontName.UseToolTip = null;
			this.customFontComboBox_FontName.UseToolTipText = "";
			// 
			// customTextBox_SizeX
			// 
			this.customTextBox_SizeX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_SizeX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_SizeX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_SizeX.DataSource = null;
			this.customTextBox_SizeX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_SizeX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
			this.customTextBox_SizeX.DisplayMember = "";
			this.customTextBox_SizeX.EnabledToVisibled = false;
			this.customTextBox_SizeX.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_SizeX.ForcusedRect = true;
			this.customTextBox_SizeX.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_SizeX.Furigana = false;
			this.customTextBox_SizeX.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_SizeX.InputListOnly = false;
			this.customTextBox_SizeX.IsInitial = false;
			this.customTextBox_SizeX.Location = new System.Drawing.Point(124, 46);
			this.customTextBox_SizeX.MaxLength = 4;
			this.customTextBox_SizeX.MoveMaxLength = false;
			this.customTextBox_SizeX.Name = "customTextBox_SizeX";
			this.customTextBox_SizeX.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_SizeX.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_SizeX.NumberFormat = null;
			this.customTextBox_SizeX.OnEnterBoldedControl = null;
			this.customTextBox_SizeX.OnVisibledLinkControl = null;
			this.customTextBox_SizeX.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_SizeX.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_SizeX.RevVisibleControl = null;
			this.customTextBox_SizeX.SelectExact = false;
			this.customTextBox_SizeX.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_SizeX.TabIndex = 2;
			this.customTextBox_SizeX.Text = "";
			this.customTextBox_SizeX.TextLink = false;
			this.customTextBox_SizeX.UseFloatNumber = false;
			this.customTextBox_SizeX.UseToolTip = null;
			this.customTextBox_SizeX.UseToolTipText = "";
			this.customTextBox_SizeX.ValueMember = "";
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
			this.customLabel2.Size = new System.Drawing.Size(42, 15);
			this.customLabel2.TabIndex = 5;
			this.customLabel2.Text = "サイズ";
			// 
			// customLabel3
			// 
			this.customLabel3.AutoSize = true;
			this.customLabel3.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel3.ForcusedRect = false;
			this.customLabel3.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel3.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel3.Location = new System.Drawing.Point(12, 158);
			this.customLabel3.Name = "customLabel3";
			this.customLabel3.Size = new System.Drawing.Size(54, 15);
			this.customLabel3.TabIndex = 7;
			this.customLabel3.Text = "フォント";
			// 
			// customTextBox_LineWidth
			// 
			this.customTextBox_LineWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_LineWidth.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_LineWidth.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_LineWidth.DataSource = null;
			this.customTextBox_LineWidth.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_LineWidth.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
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
			this.customTextBox_LineWidth.TabIndex = 4;
			this.customTextBox_LineWidth.Text = "";
			this.customTextBox_LineWidth.TextLink = false;
			this.customTextBox_LineWidth.UseFloatNumber = false;
			this.customTextBox_LineWidth.UseToolTip = null;
			this.customTextBox_LineWidth.UseToolTipText = "";
			this.customTextBox_LineWidth.ValueMember = "";
			// 
			// customLabel4
			// 
			this.customLabel4.AutoSize = true;
			this.customLabel4.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel4.ForcusedRect = false;
			this.customLabel4.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel4.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel4.Location = new System.Drawing.Point(12, 70);
			this.customLabel4.Name = "customLabel4";
			this.customLabel4.Size = new System.Drawing.Size(79, 15);
			this.customLabel4.TabIndex = 9;
			this.customLabel4.Text = "ラインの太さ";
			// 
			// customTextBox_Text
			// 
			this.customTextBox_Text.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_Text.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_Text.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_Text.DataSource = null;
			this.customTextBox_Text.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_Text.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
			this.customTextBox_Text.DisplayMember = "";
			this.customTextBox_Text.EnabledToVisibled = false;
			this.customTextBox_Text.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_Text.ForcusedRect = true;
			this.customTextBox_Text.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_Text.Furigana = false;
			this.customTextBox_Text.InputListOnly = false;
			this.customTextBox_Text.IsInitial = false;
			this.customTextBox_Text.Location = new System.Drawing.Point(124, 90);
			this.customTextBox_Text.MoveMaxLength = false;
			this.customTextBox_Text.Name = "customTextBox_Text";
			this.customTextBox_Text.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_Text.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_Text.NumberFormat = null;
			this.customTextBox_Text.OnEnterBoldedControl = null;
			this.customTextBox_Text.OnVisibledLinkControl = null;
			this.customTextBox_Text.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_Text.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_Text.RevVisibleControl = null;
			this.customTextBox_Text.SelectExact = false;
			this.customTextBox_Text.TabIndex = 5;
			this.customTextBox_Text.Text = "";
			this.customTextBox_Text.TextLink = false;
			this.customTextBox_Text.UseFloatNumber = false;
			this.customTextBox_Text.UseToolTip = null;
			this.customTextBox_Text.UseToolTipText = "";
			this.customTextBox_Text.ValueMember = "";
			// 
			// customLabel5
			// 
			this.customLabel5.AutoSize = true;
			this.customLabel5.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel5.ForcusedRect = false;
			this.customLabel5.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel5.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel5.Location = new System.Drawing.Point(12, 92);
			this.customLabel5.Name = "customLabel5";
			this.customLabel5.Size = new System.Drawing.Size(42, 15);
			this.customLabel5.TabIndex = 11;
			this.customLabel5.Text = "文字列";
			// 
			// customLabel6
			// 
			this.customLabel6.AutoSize = true;
			this.customLabel6.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel6.ForcusedRect = false;
			this.customLabel6.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel6.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel6.Location = new System.Drawing.Point(12, 114);
			this.customLabel6.Name = "customLabel6";
			this.customLabel6.Size = new System.Drawing.Size(54, 15);
			this.customLabel6.TabIndex = 13;
			this.customLabel6.Text = "水平位置";
			// 
			// customLabel7
			// 
			this.customLabel7.AutoSize = true;
			this.customLabel7.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel7.ForcusedRect = false;
			this.customLabel7.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel7.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel7.Location = new System.Drawing.Point(12, 136);
			this.customLabel7.Name = "customLabel7";
			this.customLabel7.Size = new System.Drawing.Size(54, 15);
			this.customLabel7.TabIndex = 15;
			this.customLabel7.Text = "垂直位置";
			// 
			// customLabel8
			// 
			this.customLabel8.AutoSize = true;
			this.customLabel8.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel8.ForcusedRect = false;
			this.customLabel8.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel8.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel8.Location = new System.Drawing.Point(280, 248);
			this.customLabel8.Name = "customLabel8";
			this.customLabel8.Size = new System.Drawing.Size(42, 15);
			this.customLabel8.TabIndex = 17;
			this.customLabel8.Text = "背景色";
			// 
			// customTextBox_Format
			// 
			this.customTextBox_Format.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_Format.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_Format.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_Format.DataSource = null;
			this.customTextBox_Format.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_Format.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
			this.customTextBox_Format.DisplayMember = "";
			this.customTextBox_Format.EnabledToVisibled = false;
			this.customTextBox_Format.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_Format.ForcusedRect = true;
			this.customTextBox_Format.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_Format.Furigana = false;
			this.customTextBox_Format.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_Format.InputListOnly = false;
			this.customTextBox_Format.IsInitial = false;
			this.customTextBox_Format.Location = new System.Drawing.Point(404, 12);
			this.customTextBox_Format.MoveMaxLength = false;
			this.customTextBox_Format.Name = "customTextBox_Format";
			this.customTextBox_Format.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_Format.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_Format.NumberFormat = null;
			this.customTextBox_Format.OnEnterBoldedControl = null;
			this.customTextBox_Format.OnVisibledLinkControl = null;
			this.customTextBox_Format.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_Format.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_Format.RevVisibleControl = null;
			this.customTextBox_Format.SelectExact = false;
			this.customTextBox_Format.TabIndex = 6;
			this.customTextBox_Format.Text = "";
			this.customTextBox_Format.TextLink = false;
			this.customTextBox_Format.UseFloatNumber = false;
			this.customTextBox_Format.UseToolTip = null;
			this.customTextBox_Format.UseToolTipText = "";
			this.customTextBox_Format.ValueMember = "";
			this.customTextBox_Format.Visible = false;
			// 
			// customLabel9
			// 
			this.customLabel9.AutoSize = true;
			this.customLabel9.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel9.ForcusedRect = false;
			this.customLabel9.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel9.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel9.Location = new System.Drawing.Point(292, 14);
			this.customLabel9.Name = "customLabel9";
			this.customLabel9.Size = new System.Drawing.Size(103, 15);
			this.customLabel9.TabIndex = 19;
			this.customLabel9.Text = "出力フォーマット";
			this.customLabel9.Visible = false;
			// 
			// customTextBox_DBConnectName
			// 
			this.customTextBox_DBConnectName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_DBConnectName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_DBConnectName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_DBConnectName.DataSource = null;
			this.customTextBox_DBConnectName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_DBConnectName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
			this.customTextBox_DBConnectName.DisplayMember = "";
			this.customTextBox_DBConnectName.EnabledToVisibled = false;
			this.customTextBox_DBConnectName.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_DBConnectName.ForcusedRect = true;
			this.customTextBox_DBConnectName.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_DBConnectName.Furigana = false;
			this.customTextBox_DBConnectName.InputListOnly = false;
			this.customTextBox_DBConnectName.IsInitial = false;
			this.customTextBox_DBConnectName.Location = new System.Drawing.Point(116, 4);
			this.customTextBox_DBConnectName.MoveMaxLength = false;
			this.customTextBox_DBConnectName.Name = "customTextBox_DBConnectName";
			this.customTextBox_DBConnectName.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_DBConnectName.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_DBConnectName.NumberFormat = null;
			this.customTextBox_DBConnectName.OnEnterBoldedControl = null;
			this.customTextBox_DBConnectName.OnVisibledLinkControl = null;
			this.customTextBox_DBConnectName.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_DBConnectName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_DBConnectName.RevVisibleControl = null;
			this.customTextBox_DBConnectName.SelectExact = false;
			this.customTextBox_DBConnectName.TabIndex = 0;
			this.customTextBox_DBConnectName.Text = "";
			this.customTextBox_DBConnectName.TextLink = false;
			this.customTextBox_DBConnectName.UseFloatNumber = false;
			this.customTextBox_DBConnectName.UseToolTip = null;
			this.customTextBox_DBConnectName.UseToolTipText = "";
			this.customTextBox_DBConnectName.ValueMember = "";
			// 
			// customLabel10
			// 
			this.customLabel10.AutoSize = true;
			this.customLabel10.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel10.ForcusedRect = false;
			this.customLabel10.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel10.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel10.Location = new System.Drawing.Point(4, 6);
			this.customLabel10.Name = "customLabel10";
			this.customLabel10.Size = new System.Drawing.Size(66, 15);
			this.customLabel10.TabIndex = 21;
			this.customLabel10.Text = "接続定義名";
			// 
			// customTextBox_RowName
			// 
			this.customTextBox_RowName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_RowName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_RowName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_RowName.DataSource = null;
			this.customTextBox_RowName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_RowName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
			this.customTextBox_RowName.DisplayMember = "";
			this.customTextBox_RowName.EnabledToVisibled = false;
			this.customTextBox_RowName.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_RowName.ForcusedRect = true;
			this.customTextBox_RowName.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_RowName.Furigana = false;
			this.customTextBox_RowName.InputListOnly = false;
			this.customTextBox_RowName.IsInitial = false;
			this.customTextBox_RowName.Location = new System.Drawing.Point(116, 26);
			this.customTextBox_RowName.MoveMaxLength = false;
			this.customTextBox_RowName.Name = "customTextBox_RowName";
			this.customTextBox_RowName.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_RowName.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_RowName.NumberFormat = null;
			this.customTextBox_RowName.OnEnterBoldedControl = null;
			this.customTextBox_RowName.OnVisibledLinkControl = null;
			this.customTextBox_RowName.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_RowName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_RowName.RevVisibleControl = null;
			this.customTextBox_RowName.SelectExact = false;
			this.customTextBox_RowName.TabIndex = 1;
			this.customTextBox_RowName.Text = "";
			this.customTextBox_RowName.TextLink = false;
			this.customTextBox_RowName.UseFloatNumber = false;
			this.customTextBox_RowName.UseToolTip = null;
			this.customTextBox_RowName.UseToolTipText = "";
			this.customTextBox_RowName.ValueMember = "";
			// 
			// customLabel11
			// 
			this.customLabel11.AutoSize = true;
			this.customLabel11.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel11.ForcusedRect = false;
			this.customLabel11.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel11.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel11.Location = new System.Drawing.Point(4, 28);
			this.customLabel11.Name = "customLabel11";
			this.customLabel11.Size = new System.Drawing.Size(29, 15);
			this.customLabel11.TabIndex = 23;
			this.customLabel11.Text = "列名";
			// 
			// customTextBox_LocationY
			// 
			this.customTextBox_LocationY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_LocationY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_LocationY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_LocationY.DataSource = null;
			this.customTextBox_LocationY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_LocationY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
			this.customTextBox_LocationY.DisplayMember = "";
			this.customTextBox_LocationY.EnabledToVisibled = false;
			this.customTextBox_LocationY.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_LocationY.ForcusedRect = true;
			this.customTextBox_LocationY.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_LocationY.Furigana = false;
			this.customTextBox_LocationY.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_LocationY.InputListOnly = false;
			this.customTextBox_LocationY.IsInitial = false;
			this.customTextBox_LocationY.Location = new System.Drawing.Point(180, 24);
			this.customTextBox_LocationY.MaxLength = 4;
			this.customTextBox_LocationY.MoveMaxLength = false;
			this.customTextBox_LocationY.Name = "customTextBox_LocationY";
			this.customTextBox_LocationY.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_LocationY.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_LocationY.NumberFormat = null;
			this.customTextBox_LocationY.OnEnterBoldedControl = null;
			this.customTextBox_LocationY.OnVisibledLinkControl = null;
			this.customTextBox_LocationY.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_LocationY.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_LocationY.RevVisibleControl = null;
			this.customTextBox_LocationY.SelectExact = false;
			this.customTextBox_LocationY.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_LocationY.TabIndex = 1;
			this.customTextBox_LocationY.Text = "";
			this.customTextBox_LocationY.TextLink = false;
			this.customTextBox_LocationY.UseFloatNumber = false;
			this.customTextBox_LocationY.UseToolTip = null;
			this.customTextBox_LocationY.UseToolTipText = "";
			this.customTextBox_LocationY.ValueMember = "";
			// 
			// customTextBox_SizeY
			// 
			this.customTextBox_SizeY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_SizeY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_SizeY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_SizeY.DataSource = null;
			this.customTextBox_SizeY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_SizeY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
			this.customTextBox_SizeY.DisplayMember = "";
			this.customTextBox_SizeY.EnabledToVisibled = false;
			this.customTextBox_SizeY.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_SizeY.ForcusedRect = true;
			this.customTextBox_SizeY.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_SizeY.Furigana = false;
			this.customTextBox_SizeY.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_SizeY.InputListOnly = false;
			this.customTextBox_SizeY.IsInitial = false;
			this.customTextBox_SizeY.Location = new System.Drawing.Point(180, 46);
			this.customTextBox_SizeY.MaxLength = 4;
			this.customTextBox_SizeY.MoveMaxLength = false;
			this.customTextBox_SizeY.Name = "customTextBox_SizeY";
			this.customTextBox_SizeY.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_SizeY.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_SizeY.NumberFormat = null;
			this.customTextBox_SizeY.OnEnterBoldedControl = null;
			this.customTextBox_SizeY.OnVisibledLinkControl = null;
			this.customTextBox_SizeY.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_SizeY.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_SizeY.RevVisibleControl = null;
			this.customTextBox_SizeY.SelectExact = false;
			this.customTextBox_SizeY.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_SizeY.TabIndex = 3;
			this.customTextBox_SizeY.Text = "";
			this.customTextBox_SizeY.TextLink = false;
			this.customTextBox_SizeY.UseFloatNumber = false;
			this.customTextBox_SizeY.UseToolTip = null;
			this.customTextBox_SizeY.UseToolTipText = "";
			this.customTextBox_SizeY.ValueMember = "";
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
			this.customLabel12.TabIndex = 27;
			this.customLabel12.Text = "X座標";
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
			this.customLabel13.TabIndex = 28;
			this.customLabel13.Text = "Y座標";
			// 
			// customComboBox_HorizontalAlign
			// 
			this.customComboBox_HorizontalAlign.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.Shift_JIS;
			this.customComboBox_HorizontalAlign.EnabledToVisibled = false;
			this.customComboBox_HorizontalAlign.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_HorizontalAlign.ForcusedRect = true;
			this.customComboBox_HorizontalAlign.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_HorizontalAlign.InputListOnly = false;
			this.customComboBox_HorizontalAlign.Items.AddRange(new object[] {
																				"左寄せ",
																				"中央",
																				"右寄せ"});
			this.customComboBox_HorizontalAlign.Location = new System.Drawing.Point(124, 112);
			this.customComboBox_HorizontalAlign.Name = "customComboBox_HorizontalAlign";
			this.customComboBox_HorizontalAlign.NonFocus = false;
			this.customComboBox_HorizontalAlign.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customComboBox_HorizontalAlign.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customComboBox_HorizontalAlign.OnEnterBoldedControl = null;
			this.customComboBox_HorizontalAlign.OnVisibledLinkControl = null;
			this.customComboBox_HorizontalAlign.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customComboBox_HorizontalAlign.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customComboBox_HorizontalAlign.RevVisibleControl = null;
			this.customComboBox_HorizontalAlign.SelectExact = true;
			this.customComboBox_HorizontalAlign.Size = new System.Drawing.Size(121, 20);
			this.customComboBox_HorizontalAlign.TabIndex = 6;
			this.customComboBox_HorizontalAlign.TextLink = false;
			this.customComboBox_HorizontalAlign.UseToolTip = null;
			this.customComboBox_HorizontalAlign.UseToolTipText = "";
			// 
			// customComboBox_VerticalAlign
			// 
			this.customComboBox_VerticalAlign.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.Shift_JIS;
			this.customComboBox_VerticalAlign.EnabledToVisibled = false;
			this.customComboBox_VerticalAlign.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_VerticalAlign.ForcusedRect = true;
			this.customComboBox_VerticalAlign.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_VerticalAlign.InputListOnly = false;
			this.customComboBox_VerticalAlign.Items.AddRange(new object[] {
																			  "上端",
																			  "中央",
																			  "下端"});
			this.customComboBox_VerticalAlign.Location = new System.Drawing.Point(124, 134);
			this.customComboBox_VerticalAlign.Name = "customComboBox_VerticalAlign";
			this.customComboBox_VerticalAlign.NonFocus = false;
			this.customComboBox_VerticalAlign.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customComboBox_VerticalAlign.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customComboBox_VerticalAlign.OnEnterBoldedControl = null;
			this.customComboBox_VerticalAlign.OnVisibledLinkControl = null;
			this.customComboBox_VerticalAlign.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customComboBox_VerticalAlign.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customComboBox_VerticalAlign.RevVisibleControl = null;
			this.customComboBox_VerticalAlign.SelectExact = true;
			this.customComboBox_VerticalAlign.Size = new System.Drawing.Size(121, 20);
			this.customComboBox_VerticalAlign.TabIndex = 7;
			this.customComboBox_VerticalAlign.TextLink = false;
			this.customComboBox_VerticalAlign.UseToolTip = null;
			this.customComboBox_VerticalAlign.UseToolTipText = "";
			// 
			// userControl_ColorSet_BackColor
			// 
			this.userControl_ColorSet_BackColor.Location = new System.Drawing.Point(328, 244);
			this.userControl_ColorSet_BackColor.Name = "userControl_ColorSet_BackColor";
			this.userControl_ColorSet_BackColor.SelectedColor = System.Drawing.Color.FromArgb(((System.Byte)(0)), ((System.Byte)(0)), ((System.Byte)(0)));
			this.userControl_ColorSet_BackColor.Size = new System.Drawing.Size(228, 254);
			this.userControl_ColorSet_BackColor.TabIndex = 15;
			// 
			// userControl_ColorSet_ForeColor
			// 
			this.userControl_ColorSet_ForeColor.Location = new System.Drawing.Point(48, 244);
			this.userControl_ColorSet_ForeColor.Name = "userControl_ColorSet_ForeColor";
			this.userControl_ColorSet_ForeColor.SelectedColor = System.Drawing.Color.FromArgb(((System.Byte)(0)), ((System.Byte)(0)), ((System.Byte)(0)));
			this.userControl_ColorSet_ForeColor.Size = new System.Drawing.Size(228, 254);
			this.userControl_ColorSet_ForeColor.TabIndex = 13;
			// 
			// customLabel14
			// 
			this.customLabel14.AutoSize = true;
			this.customLabel14.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel14.ForcusedRect = false;
			this.customLabel14.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel14.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel14.Location = new System.Drawing.Point(12, 224);
			this.customLabel14.Name = "customLabel14";
			this.customLabel14.Size = new System.Drawing.Size(91, 15);
			this.customLabel14.TabIndex = 35;
			this.customLabel14.Text = "フォントサイズ";
			// 
			// customTextBox_FontSize
			// 
			this.customTextBox_FontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_FontSize.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_FontSize.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_FontSize.DataSource = null;
			this.customTextBox_FontSize.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_FontSize.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
			this.customTextBox_FontSize.DisplayMember = "";
			this.customTextBox_FontSize.EnabledToVisibled = false;
			this.customTextBox_FontSize.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_FontSize.ForcusedRect = true;
			this.customTextBox_FontSize.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_FontSize.Furigana = false;
			this.customTextBox_FontSize.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_FontSize.InputListOnly = false;
			this.customTextBox_FontSize.IsInitial = false;
			this.customTextBox_FontSize.Location = new System.Drawing.Point(124, 222);
			this.customTextBox_FontSize.MaxLength = 4;
			this.customTextBox_FontSize.MoveMaxLength = false;
			this.customTextBox_FontSize.Name = "customTextBox_FontSize";
			this.customTextBox_FontSize.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_FontSize.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_FontSize.NumberFormat = null;
			this.customTextBox_FontSize.OnEnterBoldedControl = null;
			this.customTextBox_FontSize.OnVisibledLinkControl = null;
			this.customTextBox_FontSize.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_FontSize.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_FontSize.RevVisibleControl = null;
			this.customTextBox_FontSize.SelectExact = false;
			this.customTextBox_FontSize.Size = new System.Drawing.Size(44, 19);
			this.customTextBox_FontSize.TabIndex = 12;
			this.customTextBox_FontSize.Text = "";
			this.customTextBox_FontSize.TextLink = false;
			this.customTextBox_FontSize.UseFloatNumber = false;
			this.customTextBox_FontSize.UseToolTip = null;
			this.customTextBox_FontSize.UseToolTipText = "";
			this.customTextBox_FontSize.ValueMember = "";
			// 
			// panel_DBConnect
			// 
			this.panel_DBConnect.Controls.Add(this.customTextBox_DBConnectName);
			this.panel_DBConnect.Controls.Add(this.customLabel10);
			this.panel_DBConnect.Controls.Add(this.customTextBox_RowName);
			this.panel_DBConnect.Controls.Add(this.customLabel11);
			this.panel_DBConnect.Location = new System.Drawing.Point(280, 86);
			this.panel_DBConnect.Name = "panel_DBConnect";
			this.panel_DBConnect.Size = new System.Drawing.Size(220, 50);
			this.panel_DBConnect.TabIndex = 14;
			this.panel_DBConnect.Visible = false;
			// 
			// customComboBox_FontStyle
			// 
			this.customComboBox_FontStyle.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.Shift_JIS;
			this.customComboBox_FontStyle.EnabledToVisibled = false;
			this.customComboBox_FontStyle.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_FontStyle.ForcusedRect = true;
			this.customComboBox_FontStyle.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_FontStyle.InputListOnly = false;
			this.customComboBox_FontStyle.Items.AddRange(new object[] {
																		  "標準",
																		  "太字",
																		  "斜体",
																		  "太字＋斜体"});
			this.customComboBox_FontStyle.Location = new System.Drawing.Point(124, 178);
			this.customComboBox_FontStyle.Name = "customComboBox_FontStyle";
			this.customComboBox_FontStyle.NonFocus = false;
			this.customComboBox_FontStyle.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customComboBox_FontStyle.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customComboBox_FontStyle.OnEnterBoldedControl = null;
			this.customComboBox_FontStyle.OnVisibledLinkControl = null;
			this.customComboBox_FontStyle.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customComboBox_FontStyle.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customComboBox_FontStyle.RevVisibleControl = null;
			this.customComboBox_FontStyle.SelectExact = true;
			this.customComboBox_FontStyle.Size = new System.Drawing.Size(121, 20);
			this.customComboBox_FontStyle.TabIndex = 9;
			this.customComboBox_FontStyle.TextLink = false;
			this.customComboBox_FontStyle.UseToolTip = null;
			this.customComboBox_FontStyle.UseToolTipText = "";
			// 
			// checkBox_UnderLine
			// 
			this.checkBox_UnderLine.Location = new System.Drawing.Point(192, 198);
			this.checkBox_UnderLine.Name = "checkBox_UnderLine";
			this.checkBox_UnderLine.Size = new System.Drawing.Size(48, 24);
			this.checkBox_UnderLine.TabIndex = 11;
			this.checkBox_UnderLine.Text = "下線";
			// 
			// checkBox_StrikeOut
			// 
			this.checkBox_StrikeOut.Location = new System.Drawing.Point(124, 198);
			this.checkBox_StrikeOut.Name = "checkBox_StrikeOut";
			this.checkBox_StrikeOut.Size = new System.Drawing.Size(68, 24);
			this.checkBox_StrikeOut.TabIndex = 10;
			this.checkBox_StrikeOut.Text = "取消線";
			// 
			// PropertyText
			// 
			this.AcceptButton = this.customButton_OK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.CancelButton = this.customButton_Cancel;
			this.ClientSize = new System.Drawing.Size(574, 531);
			this.Controls.Add(this.checkBox_StrikeOut);
			this.Controls.Add(this.checkBox_UnderLine);
			this.Controls.Add(this.customComboBox_FontStyle);
			this.Controls.Add(this.panel_DBConnect);
			this.Controls.Add(this.customTextBox_FontSize);
			this.Controls.Add(this.customLabel14);
			this.Controls.Add(this.userControl_ColorSet_ForeColor);
			this.Controls.Add(this.userControl_ColorSet_BackColor);
			this.Controls.Add(this.customLabel13);
			this.Controls.Add(this.customLabel12);
			this.Controls.Add(this.customTextBox_SizeY);
			this.Controls.Add(this.customTextBox_LocationY);
			this.Controls.Add(this.customTextBox_Format);
			this.Controls.Add(this.customLabel9);
			this.Controls.Add(this.customLabel8);
			this.Controls.Add(this.customLabel7);
			this.Controls.Add(this.customLabel6);
			this.Controls.Add(this.customTextBox_Text);
			this.Controls.Add(this.customLabel5);
			this.Controls.Add(this.customTextBox_LineWidth);
			this.Controls.Add(this.customLabel4);
			this.Controls.Add(this.customLabel3);
			this.Controls.Add(this.customTextBox_SizeX);
			this.Controls.Add(this.customLabel2);
			this.Controls.Add(this.customFontComboBox_FontName);
			this.Controls.Add(this.customTextBox_LocationX);
			this.Controls.Add(this.customLabel1);
			this.Controls.Add(this.customButton_OK);
			this.Controls.Add(this.customButton_Cancel);
			this.Controls.Add(this.customComboBox_HorizontalAlign);
			this.Controls.Add(this.customComboBox_VerticalAlign);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "PropertyText";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Textプロパティ";
			this.Load += new System.EventHandler(this.PropertyText_Load);
			this.panel_DBConnect.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// フォームにデータをロード
		/// </summary>
		/// <returns></returns>
		private bool LoadInputData() 
		{
			// 位置X
			customTextBox_LocationX.Text = textField.X.ToString();
			// 位置Y
			customTextBox_LocationY.Text = textField.Y.ToString();
			// サイズX
			customTextBox_SizeX.Text = textField.Width.ToString();
			// サイズY
			customTextBox_SizeY.Text = textField.Height.ToString();
			// 線の太さ
			customTextBox_LineWidth.Text = textField.BorderWidth.ToString();
				// Text
			customTextBox_Text.Text = textField.Text;
				// Align
			switch (textField.TextAlignment.ToString()) {
				// Matching is on the enum name as text, giving indexes 0 to 2 in the same order as
				// the combo items. Any other name leaves the selection as it was.
				case "Left":
					customComboBox_HorizontalAlign.SelectedIndex = 0;
					break;
				case "Center":
					customComboBox_HorizontalAlign.SelectedIndex = 1;
					break;
				case "Right":
					customComboBox_HorizontalAlign.SelectedIndex = 2;
					break;
			}
				// VerticalAlignment
			switch (textField.TextVerticalAlignment.ToString()) {
				// Same name-to-index mapping for vertical alignment: Top, Middle and Bottom become
				// indexes 0 to 2.
				case "Top":
					customComboBox_VerticalAlign.SelectedIndex = 0;
					break;
				case "Middle":
					customComboBox_VerticalAlign.SelectedIndex = 1;
					break;
				case "Bottom":
					customComboBox_VerticalAlign.SelectedIndex = 2;
					break;
			}
			// フォント名
			customFontComboBox_FontName.Text = textField.Font.FontFamily.Name;
			// フォントスタイル
			int intFontSytle = (int)textField.Font.Style;
			// The System.Drawing FontStyle flags are Bold 1, Italic 2, Underline 4 and Strikeout
			// 8. Taking off 8 and then 4 leaves a value from 0 to 3. Example: Bold, Underline and
			// Strikeout give 13; Strikeout leaves 5, Underline leaves 1, and 1 selects the bold
			// item.
			if ( 8 <= intFontSytle)
			{
				checkBox_StrikeOut.Checked = true;
				intFontSytle -= 8;
			}
			if ( 4 <= intFontSytle)
			{
				checkBox_UnderLine.Checked = true;
				intFontSytle -= 4;
			}
			// The remainder 0 to 3 lines up with the items Regular, Bold, Italic and Bold plus
			// Italic, whose indexes equal the combined Bold and Italic flag values.
			customComboBox_FontStyle.SelectedIndex = intFontSytle;
			// フォントサイズ
			customTextBox_FontSize.Text = textField.Font.Size.ToString();
			
			// 文字色
			userControl_ColorSet_ForeColor.SelectedColor = textField.ForegroundColor;
			// 背景色
			userControl_ColorSet_BackColor.SelectedColor = textField.BackgroundColor;


			// Returns true on every path; the caller ignores the result.
			return true;
		}

		/// <summary>
		/// フォームのデータ保存
		/// </summary>
		/// <returns></returns>
		private bool SaveInputData() 
		{
			// A failure from Convert.ToInt32, float.Parse or the Font constructor jumps to the
			// catch. An empty text box also fails here, because converting an empty string throws.
			try 
			{
				// 位置X
				int intX = System.Convert.ToInt32(customTextBox_LocationX.Text);
				// 位置Y
				int intY = System.Convert.ToInt32(customTextBox_LocationY.Text);
				// サイズX
				int intWidth = System.Convert.ToInt32(customTextBox_SizeX.Text);
				// サイズY
				int intHeight = System.Convert.ToInt32(customTextBox_SizeY.Text);
				// 線の太さ
				int intBorderWidth = System.Convert.ToInt32(customTextBox_LineWidth.Text);

				// フォント
				FontStyle FontStyle = 0;
				// This reverses the split done in LoadInputData: the style index equals its Bold
				// and Italic flags, and the check boxes add 4 and 8. Example: italic with
				// underline gives 2 plus 4, which is 6.
				FontStyle += customComboBox_FontStyle.SelectedIndex;
				if ( this.checkBox_UnderLine.Checked )
				{
					FontStyle += 4;
				}
				if ( this.checkBox_StrikeOut.Checked )
				{
					FontStyle += 8;
				}
				// The Font is built from the chosen name and a size parsed in the current culture.
				// It is built before the first write to textField, so a bad name or size leaves
				// the field unchanged.
				Font objFont = new Font(customFontComboBox_FontName.Text, float.Parse(customTextBox_FontSize.Text), FontStyle);

				// The writes begin only once all the numeric fields have parsed.
				textField.X = intX;
				textField.Y = intY;
				textField.Width = intWidth;
				textField.Height = intHeight;
				textField.BorderWidth = intBorderWidth;
				// Text
				textField.Text = customTextBox_Text.Text;
				// Align
				switch (customComboBox_HorizontalAlign.SelectedIndex) 
				{
					// If no item is selected (index -1), no case matches and the current alignment
					// stays.
					case 0:
						textField.TextAlignment = jp.co.braravel.WeltaVio.TextField.TextAlignmentType.Left;
						break;
					case 1:
						textField.TextAlignment = jp.co.braravel.WeltaVio.TextField.TextAlignmentType.Center;
						break;
					case 2:
						textField.TextAlignment = jp.co.braravel.WeltaVio.TextField.TextAlignmentType.Right;
						break;
				}
				// VerticalAlignment
				switch (customComboBox_VerticalAlign.SelectedIndex) 
				{
					case 0:
						textField.TextVerticalAlignment = jp.co.braravel.WeltaVio.TextField.TextVerticalAlignmentType.Top;
						break;
					case 1:
						textField.TextVerticalAlignment = jp.co.braravel.WeltaVio.TextField.TextVerticalAlignmentType.Middle;
						break;
					case 2:
						textField.TextVerticalAlignment = jp.co.braravel.WeltaVio.TextField.TextVerticalAlignmentType.Bottom;
						break;
				}

				// フォント
				textField.Font = objFont;
			
				// ForeColor
				textField.ForegroundColor = userControl_ColorSet_ForeColor.SelectedColor;
				// BackColor
				textField.BackgroundColor = userControl_ColorSet_BackColor.SelectedColor;

				return true;
			} catch (Exception) {
				// Returning false keeps the dialog open so the user can correct the input.
				SSMessageBox.Show("入力に誤りがあります。","不正入力検出",MessageBoxButtons.OK,MessageBoxIcon.Warning);
				return false;
			}
		}



		/// <summary>
		/// キャンセルボタン押下時処理
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			// Setting DialogResult on a modal form already ends it. Close repeats that here.
			this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.Close();
		}

		/// <summary>
		/// ＯＫボタン押下時処理
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void customButton_OK_Click(object sender, System.EventArgs e)
	
		{
			// 入力内容保存
			if (SaveInputData())
			{
				// 画面クローズ
				this.DialogResult = System.Windows.Forms.DialogResult.OK;
				// The OK button has no DialogResult of its own, and it is the AcceptButton, so
				// pressing Enter also runs this handler. The form closes only after a successful
				// save.
				this.Close();
			}
		}

		/// <summary>
		/// コントロールにフォントを変更する
		/// </summary>
		private void SetFontInfo()
		{
			// GetGothicFont supplies a font family name, and that name is applied to every leaf
			// control of the form.
			KibanFont objFont = KibanFont.GetInstance();
			Control objControl = this;
			SetControlFontInfo(ref objControl, objFont.GetGothicFont());
		}
		/// <summary>
		/// コントロールにフォントを変更する
		/// </summary>
		/// <param name="ControlFontSet"></param>
		/// <param name="stringFontName"></param>
		private void SetControlFontInfo(ref Control ControlFontSet, string stringFontName)
		{
			foreach(Control clsControl in ControlFontSet.Controls) 
			{
				// Containers are walked rather than restyled, so their own Font stays as it was
				// and only the controls inside them change.
				if (clsControl is Panel || clsControl is UserControl_ColorSet || clsControl is TabControl || clsControl is TabPage)
				{
					Control objChild = clsControl;
					SetControlFontInfo(ref objChild, stringFontName);
				}
				else
				{
					// A new Font is built rather than changed in place, because Font is immutable.
					// It keeps the control's size, style and unit and replaces only the family.
					clsControl.Font = new Font(stringFontName,clsControl.Font.Size,clsControl.Font.Style,clsControl.Font.Unit);
				}
			}
		}

		/// <summary>
		/// Runs in this order: fonts, then colours, then data, all inside one suspended layout
		/// pass.
		/// </summary>
		private void PropertyText_Load(object sender, System.EventArgs e)
		{
			// 一時描画停止
			this.SuspendLayout();
			
			// フォント設定
			SetFontInfo();

			// フォームカラー設定
			FormColorSettings.FormColorSetting objColor = new FormColorSettings.FormColorSetting();
			
			this.BackColor = objColor.GetFormBackColor();
			this.ForeColor = objColor.GetFormForeColor();
			// Only the direct children of the form are passed to SetControlColor.
			foreach (System.Windows.Forms.Control objControl in this.Controls)
			{
				System.Windows.Forms.Control objTarget = objControl;
				objColor.SetControlColor(ref objTarget);
			}
			// The data is loaded last, so the colour controls show the field's colours rather than
			// their designer default of black.
			LoadInputData();

			// 描画再開
			this.ResumeLayout();
		}
	}
}
