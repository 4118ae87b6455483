/*
 * A modal dialog that edits one CheckBoxField in place, which the caller must assign through
 * CurrentObject before the form loads. On Load the field's position, size, text, AND/OR connector,
 * checked-value kind, font, colours, value and column name are copied into the controls. OK parses
 * all of them back and writes them to the field only if every value converts; it then closes with
 * DialogResult.OK. Otherwise a warning is shown and the dialog stays open. Cancel closes without
 * touching the field.
 */
namespace jp.co.braravel.CyriVioDesigner
{
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Windows.Forms;
	using System.Security.Cryptography;
	using jp.co.braravel.KibanSystemCommon;
	using jp.co.braravel.CyriVio;
	using jp.co.braravel.CyriVioResultDesigner;
	using jp.co.braravel.CustomComponent;
	using jp.co.braravel.FormColorSettings;

	/// <summary>
	/// PropertyCheckBox の概要の説明です。
	/// </summary>
	public class PropertyCheckBox : System.Windows.Forms.Form
	{
		/// <summary>
		/// The object being edited, shared by LoadInputData and SaveInputData; both dereference it
		/// without a null check.
		/// </summary>
		private jp.co.braravel.CyriVio.CheckBoxField checkBoxField;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Cancel;
		private jp.co.braravel.CustomComponent.CustomButton customButton_OK;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel1;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel2;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel3;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel5;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel8;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel12;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel13;
		private UserControl_ColorSet userControl_ColorSet_BackColor;
		private UserControl_ColorSet userControl_ColorSet_ForeColor;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel14;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_LocationX;
		private jp.co.braravel.CustomComponent.CustomFontComboBox customFontComboBox_FontName;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_SizeX;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_Text;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_LocationY;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_SizeY;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_FontSize;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_FontStyle;
		private System.Windows.Forms.CheckBox checkBox_UnderLine;
		private System.Windows.Forms.CheckBox checkBox_StrikeOut;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_RowName;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel11;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel4;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel6;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_CheckedValue;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel7;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_ANDOR;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_CheckedValue;

		/// <summary>
		/// Must be set before the form is shown, because the Load handler reads from this object
		/// straight away.
		/// </summary>
		public jp.co.braravel.CyriVio.CheckBoxField CurrentObject
		{
			set
			{
				this.checkBoxField = value;
			}
			get
			{
				return this.checkBoxField;
			}
		}

		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PropertyCheckBox()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();

			// ダイアログボックスの戻り値をCancelにしておく
			this.DialogResult = DialogResult.Cancel;
			// フォントの設定
			SetFontInfo();
			// 画面の色情報設定
			FormColorSetting formColor = new FormColorSetting();
			// Replaces the pale yellow BackColor that InitializeComponent assigns, so the shared
			// form colour scheme wins.
			base.BackColor = formColor.GetFormBackColor();
			base.ForeColor = formColor.GetFormForeColor();

			// Only the form's direct children are recoloured here; controls nested inside
			// containers are not visited by this loop.
			foreach (System.Windows.Forms.Control c in this.Controls)
			{
				// ColorSetの設定
				System.Windows.Forms.Control control = c;
				// The loop variable is copied to a local first because C# does not allow a foreach
				// iteration variable to be passed by ref.
				formColor.SetControlColor(ref control);
			}
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}

			base.Dispose(disposing);
		}

		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(PropertyCheckBox));
			this.customButton_Cancel = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_OK = new jp.co.braravel.CustomComponent.CustomButton();
			this.customLabel1 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_LocationX = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customFontComboBox_FontName = new jp.co.braravel.CustomComponent.CustomFontComboBox();
			this.customTextBox_SizeX = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel2 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel3 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_Text = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel5 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel8 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_LocationY = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customTextBox_SizeY = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel12 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel13 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.userControl_ColorSet_BackColor = new UserControl_ColorSet();
			this.userControl_ColorSet_ForeColor = new UserControl_ColorSet();
			this.customLabel14 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_FontSize = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customComboBox_FontStyle = new jp.co.braravel.CustomComponent.CustomComboBox();
			this.checkBox_UnderLine = new System.Windows.Forms.CheckBox();
			this.checkBox_StrikeOut = new System.Windows.Forms.CheckBox();
			this.customTextBox_RowName = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel11 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customComboBox_ANDOR = new jp.co.braravel.CustomComponent.CustomComboBox();
			this.customComboBox_CheckedValue = new jp.co.braravel.CustomComponent.CustomComboBox();
			this.customLabel4 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel6 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_CheckedValue = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel7 = new jp.co.braravel.CustomComponent.CustomLabel();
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
			this.customLabel1.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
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
			this.customTextBox_LocationX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_LocationX.DataSource = null;
			this.customTextBox_LocationX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_LocationX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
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
			this.customFontComboBox_FontName.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.None;
			this.customFontComboBox_FontName.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
			this.customFontComboBox_FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.customFontComboBox_FontName.EnabledToVisibled = false;
			this.customFontComboBox_FontName.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customFontComboBox_FontName.ForcusedRect = true;
			this.customFontComboBox_FontName.ForcusedRectColor = System.Drawing.Color.Red;
			this.customFontComboBox_FontName.InputListOnly = false;
			this.customFontComboBox_FontName.ItemHeight = 15;
			this.customFontComboBox_FontName.Location = new System.Drawing.Point(124, 178);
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
			this.customFontComboBox_FontName.TabIndex = 9;
			this.customFontComboBox_FontName.TextLink = false;
			this.customFontComboBox_FontName.UseToolTip = null;
			this.customFontComboBox_FontName.UseToolTipText = "";
			// 
			// customTextBox_SizeX
			// 
			this.customTextBox_SizeX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_SizeX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_SizeX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_SizeX.DataSource = null;
			this.customTextBox_SizeX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_SizeX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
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
			this.customLabel2.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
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
			this.customLabel3.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel3.Location = new System.Drawing.Point(12, 180);
			this.customLabel3.Name = "customLabel3";
			this.customLabel3.Size = new System.Drawing.Size(54, 15);
			this.customLabel3.TabIndex = 7;
			this.customLabel3.Text = "フォント";
			// 
			// customTextBox_Text
			// 
			this.customTextBox_Text.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_Text.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_Text.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_Text.DataSource = null;
			this.customTextBox_Text.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_Text.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
			this.customTextBox_Text.DisplayMember = "";
			this.customTextBox_Text.EnabledToVisibled = false;
			this.customTextBox_Text.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_Text.ForcusedRect = true;
			this.customTextBox_Text.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_Text.Furigana = false;
			this.customTextBox_Text.InputListOnly = false;
			this.customTextBox_Text.IsInitial = false;
			this.customTextBox_Text.Location = new System.Drawing.Point(124, 68);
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
			this.customTextBox_Text.TabIndex = 4;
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
			this.customLabel5.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel5.Location = new System.Drawing.Point(12, 70);
			this.customLabel5.Name = "customLabel5";
			this.customLabel5.Size = new System.Drawing.Size(42, 15);
			this.customLabel5.TabIndex = 11;
			this.customLabel5.Text = "文字列";
			// 
			// customLabel8
			// 
			this.customLabel8.AutoSize = true;
			this.customLabel8.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel8.ForcusedRect = false;
			this.customLabel8.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel8.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel8.Location = new System.Drawing.Point(280, 248);
			this.customLabel8.Name = "customLabel8";
			this.customLabel8.Size = new System.Drawing.Size(42, 15);
			this.customLabel8.TabIndex = 17;
			this.customLabel8.Text = "背景色";
			// 
			// customTextBox_LocationY
			// 
			this.customTextBox_LocationY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_LocationY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
			this.customTextBox_LocationY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_LocationY.DataSource = null;
			this.customTextBox_LocationY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_LocationY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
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
			this.customTextBox_SizeY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_SizeY.DataSource = null;
			this.customTextBox_SizeY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_SizeY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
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
			this.customLabel12.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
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
			this.customLabel13.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel13.Location = new System.Drawing.Point(184, 4);
			this.customLabel13.Name = "customLabel13";
			this.customLabel13.Size = new System.Drawing.Size(35, 15);
			this.customLabel13.TabIndex = 28;
			this.customLabel13.Text = "Y座標";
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
			this.userControl_ColorSet_ForeColor.TabIndex = 14;
			// 
			// customLabel14
			// 
			this.customLabel14.AutoSize = true;
			this.customLabel14.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel14.ForcusedRect = false;
			this.customLabel14.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel14.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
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
			this.customTextBox_FontSize.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_FontSize.DataSource = null;
			this.customTextBox_FontSize.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_FontSize.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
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
			this.customTextBox_FontSize.TabIndex = 13;
			this.customTextBox_FontSize.Text = "";
			this.customTextBox_FontSize.TextLink = false;
			this.customTextBox_FontSize.UseFloatNumber = false;
			this.customTextBox_FontSize.UseToolTip = null;
			this.customTextBox_FontSize.UseToolTipText = "";
			this.customTextBox_FontSize.ValueMember = "";
			// 
			// customComboBox_FontStyle
			// 
			this.customComboBox_FontStyle.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.None;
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
			this.customComboBox_FontStyle.Location = new System.Drawing.Point(124, 200);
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
			this.customComboBox_FontStyle.TabIndex = 10;
			this.customComboBox_FontStyle.TextLink = false;
			this.customComboBox_FontStyle.UseToolTip = null;
			this.customComboBox_FontStyle.UseToolTipText = "";
			// 
			// checkBox_UnderLine
			// 
			this.checkBox_UnderLine.Location = new System.Drawing.Point(320, 198);
			this.checkBox_UnderLine.Name = "checkBox_UnderLine";
			this.checkBox_UnderLine.Size = new System.Drawing.Size(48, 24);
			this.checkBox_UnderLine.TabIndex = 12;
			this.checkBox_UnderLine.Text = "下線";
			// 
			// checkBox_StrikeOut
			// 
			this.checkBox_StrikeOut.Location = new System.Drawing.Point(252, 198);
			this.checkBox_StrikeOut.Name = "checkBox_StrikeOut";
			this.checkBox_StrikeOut.Size = new System.Drawing.Size(68, 24);
			this.checkBox_StrikeOut.TabIndex = 11;
			this.checkBox_StrikeOut.Text = "取消線";
			// 
			// customTextBox_RowName
			// 
			this.customTextBox_RowName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_RowName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_RowName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_RowName.DataSource = null;
			this.customTextBox_RowName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_RowName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
			this.customTextBox_RowName.DisplayMember = "";
			this.customTextBox_RowName.EnabledToVisibled = false;
			this.customTextBox_RowName.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_RowName.ForcusedRect = true;
			this.customTextBox_RowName.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_RowName.Furigana = false;
			this.customTextBox_RowName.InputListOnly = false;
			this.customTextBox_RowName.IsInitial = false;
			this.customTextBox_RowName.Location = new System.Drawing.Point(124, 90);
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
			this.customTextBox_RowName.TabIndex = 5;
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
			this.customLabel11.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel11.Location = new System.Drawing.Point(12, 92);
			this.customLabel11.Name = "customLabel11";
			this.customLabel11.Size = new System.Drawing.Size(54, 15);
			this.customLabel11.TabIndex = 42;
			this.customLabel11.Text = "検索列名";
			// 
			// customComboBox_ANDOR
			// 
			this.customComboBox_ANDOR.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.None;
			this.customComboBox_ANDOR.EnabledToVisibled = false;
			this.customComboBox_ANDOR.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_ANDOR.ForcusedRect = true;
			this.customComboBox_ANDOR.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_ANDOR.InputListOnly = false;
			this.customComboBox_ANDOR.Items.AddRange(new object[] {
																	  "AND",
																	  "OR"});
			this.customComboBox_ANDOR.Location = new System.Drawing.Point(124, 112);
			this.customComboBox_ANDOR.Name = "customComboBox_ANDOR";
			this.customComboBox_ANDOR.NonFocus = false;
			this.customComboBox_ANDOR.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customComboBox_ANDOR.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customComboBox_ANDOR.OnEnterBoldedControl = null;
			this.customComboBox_ANDOR.OnVisibledLinkControl = null;
			this.customComboBox_ANDOR.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customComboBox_ANDOR.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customComboBox_ANDOR.RevVisibleControl = null;
			this.customComboBox_ANDOR.SelectExact = true;
			this.customComboBox_ANDOR.Size = new System.Drawing.Size(121, 20);
			this.customComboBox_ANDOR.TabIndex = 6;
			this.customComboBox_ANDOR.TextLink = false;
			this.customComboBox_ANDOR.UseToolTip = null;
			this.customComboBox_ANDOR.UseToolTipText = "";
			// 
			// customComboBox_CheckedValue
			// 
			this.customComboBox_CheckedValue.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.None;
			this.customComboBox_CheckedValue.EnabledToVisibled = false;
			this.customComboBox_CheckedValue.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_CheckedValue.ForcusedRect = true;
			this.customComboBox_CheckedValue.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_CheckedValue.InputListOnly = false;
			this.customComboBox_CheckedValue.Items.AddRange(new object[] {
																			 "NULL",
																			 "数字",
																			 "文字列"});
			this.customComboBox_CheckedValue.Location = new System.Drawing.Point(124, 134);
			this.customComboBox_CheckedValue.Name = "customComboBox_CheckedValue";
			this.customComboBox_CheckedValue.NonFocus = false;
			this.customComboBox_CheckedValue.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customComboBox_CheckedValue.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customComboBox_CheckedValue.OnEnterBoldedControl = null;
			this.customComboBox_CheckedValue.OnVisibledLinkControl = null;
			this.customComboBox_CheckedValue.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customComboBox_CheckedValue.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customComboBox_CheckedValue.RevVisibleControl = null;
			this.customComboBox_CheckedValue.SelectExact = true;
			this.customComboBox_CheckedValue.Size = new System.Drawing.Size(121, 20);
			this.customComboBox_CheckedValue.TabIndex = 7;
			this.customComboBox_CheckedValue.TextLink = false;
			this.customComboBox_CheckedValue.UseToolTip = null;
			this.customComboBox_CheckedValue.UseToolTipText = "";
			this.customComboBox_CheckedValue.SelectedIndexChanged += new System.EventHandler(this.customComboBox_CheckedValue_SelectedIndexChanged);
			// 
			// customLabel4
			// 
			this.customLabel4.AutoSize = true;
			this.customLabel4.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel4.ForcusedRect = false;
			this.customLabel4.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel4.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel4.Location = new System.Drawing.Point(12, 114);
			this.customLabel4.Name = "customLabel4";
			this.customLabel4.Size = new System.Drawing.Size(42, 15);
			this.customLabel4.TabIndex = 46;
			this.customLabel4.Text = "接続子";
			// 
			// customLabel6
			// 
			this.customLabel6.AutoSize = true;
			this.customLabel6.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel6.ForcusedRect = false;
			this.customLabel6.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel6.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel6.Location = new System.Drawing.Point(12, 136);
			this.customLabel6.Name = "customLabel6";
			this.customLabel6.Size = new System.Drawing.Size(54, 15);
			this.customLabel6.TabIndex = 47;
			this.customLabel6.Text = "検索種別";
			// 
			// customTextBox_CheckedValue
			// 
			this.customTextBox_CheckedValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_CheckedValue.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_CheckedValue.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_CheckedValue.DataSource = null;
			this.customTextBox_CheckedValue.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_CheckedValue.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
			this.customTextBox_CheckedValue.DisplayMember = "";
			this.customTextBox_CheckedValue.EnabledToVisibled = false;
			this.customTextBox_CheckedValue.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_CheckedValue.ForcusedRect = true;
			this.customTextBox_CheckedValue.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_CheckedValue.Furigana = false;
			this.customTextBox_CheckedValue.InputListOnly = false;
			this.customTextBox_CheckedValue.IsInitial = false;
			this.customTextBox_CheckedValue.Location = new System.Drawing.Point(124, 156);
			this.customTextBox_CheckedValue.MoveMaxLength = false;
			this.customTextBox_CheckedValue.Name = "customTextBox_CheckedValue";
			this.customTextBox_CheckedValue.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_CheckedValue.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_CheckedValue.NumberFormat = null;
			this.customTextBox_CheckedValue.OnEnterBoldedControl = null;
			this.customTextBox_CheckedValue.OnVisibledLinkControl = null;
			this.customTextBox_CheckedValue.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_CheckedValue.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_CheckedValue.RevVisibleControl = null;
			this.customTextBox_CheckedValue.SelectExact = false;
			this.customTextBox_CheckedValue.TabIndex = 8;
			this.customTextBox_CheckedValue.Text = "";
			this.customTextBox_CheckedValue.TextLink = false;
			this.customTextBox_CheckedValue.UseFloatNumber = false;
			this.customTextBox_CheckedValue.UseToolTip = null;
			this.customTextBox_CheckedValue.UseToolTipText = "";
			this.customTextBox_CheckedValue.ValueMember = "";
			// 
			// customLabel7
			// 
			this.customLabel7.AutoSize = true;
			this.customLabel7.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel7.ForcusedRect = false;
			this.customLabel7.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel7.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel7.Location = new System.Drawing.Point(12, 158);
			this.customLabel7.Name = "customLabel7";
			this.customLabel7.Size = new System.Drawing.Size(91, 15);
			this.customLabel7.TabIndex = 49;
			this.customLabel7.Text = "チェック時の値";
			// 
			// PropertyCheckBox
			// 
			this.AcceptButton = this.customButton_OK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.CancelButton = this.customButton_Cancel;
			this.ClientSize = new System.Drawing.Size(574, 537);
			this.Controls.Add(this.customTextBox_CheckedValue);
			this.Controls.Add(this.customLabel7);
			this.Controls.Add(this.customLabel6);
			this.Controls.Add(this.customLabel4);
			this.Controls.Add(this.customTextBox_RowName);
			this.Controls.Add(this.customLabel11);
			this.Controls.Add(this.customTextBox_FontSize);
			this.Controls.Add(this.customLabel14);
			this.Controls.Add(this.customLabel13);
			this.Controls.Add(this.customLabel12);
			this.Controls.Add(this.customTextBox_SizeY);
			this.Controls.Add(this.customTextBox_LocationY);
			this.Controls.Add(this.customLabel8);
			this.Controls.Add(this.customTextBox_Text);
			this.Controls.Add(this.customLabel5);
			this.Controls.Add(this.customLabel3);
			this.Controls.Add(this.customTextBox_SizeX);
			this.Controls.Add(this.customLabel2);
			this.Controls.Add(this.customTextBox_LocationX);
			this.Controls.Add(this.customLabel1);
			this.Controls.Add(this.customComboBox_CheckedValue);
			this.Controls.Add(this.customComboBox_ANDOR);
			this.Controls.Add(this.checkBox_StrikeOut);
			this.Controls.Add(this.checkBox_UnderLine);
			this.Controls.Add(this.customComboBox_FontStyle);
			this.Controls.Add(this.userControl_ColorSet_ForeColor);
			this.Controls.Add(this.userControl_ColorSet_BackColor);
			this.Controls.Add(this.customFontComboBox_FontName);
			this.Controls.Add(this.customButton_OK);
			this.Controls.Add(this.customButton_Cancel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "PropertyCheckBox";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "CheckBoxプロパティ";
			this.Load += new System.EventHandler(this.PropertyText_Load);
			this.ResumeLayout(false);

		}

		#region フォント設定処理
		/// <summary>
		/// フォント設定処理
		/// </summary>
		private void SetFontInfo()
		{
			KibanFont kFont = KibanFont.GetInstance();
			System.Windows.Forms.Control c = this;
			// Walks the whole control tree from the form down, giving every control the shared
			// Gothic font family while keeping its own size and style.
			SetControlFontInfo(ref c, kFont.GetGothicFont());

		}
		#endregion


		#region コントロールのフォント設定処理
			/// <summary>
			/// Recurses into Panel, UserControl_ColorSet, TabControl and TabPage instead of
			/// changing their own font. Every other control gets a new Font with the given family
			/// and its existing size, style and unit.
			/// </summary>
			private void SetControlFontInfo(ref System.Windows.Forms.Control ControlFontSet, string stringFontName)
			{
				foreach (System.Windows.Forms.Control c in ControlFontSet.Controls)
				{
					if (c is System.Windows.Forms.Panel || c is UserControl_ColorSet ||
						c is System.Windows.Forms.TabControl || c is System.Windows.Forms.TabPage)
					{
						System.Windows.Forms.Control child = c;
						SetControlFontInfo(ref child, stringFontName);
					}
					else
					{
						c.Font = new Font(stringFontName, c.Font.Size, c.Font.Style, c.Font.Unit);
					}
				}
			}
		#endregion

		/// <summary>
		/// 入力値読み込み
		/// </summary>
		private bool LoadInputData()
		{
			this.customTextBox_LocationX.Text = checkBoxField.X.ToString();
			this.customTextBox_LocationY.Text = checkBoxField.Y.ToString();
			this.customTextBox_SizeX.Text = checkBoxField.Width.ToString();
			this.customTextBox_SizeY.Text = checkBoxField.Height.ToString();
			this.customTextBox_Text.Text = checkBoxField.Text;

			switch(checkBoxField.ANDOR)
			{
				case jp.co.braravel.CyriVio.ICustomPaint.enumANDOR.AND:
					this.customComboBox_ANDOR.Text = "AND";
					break;
				case jp.co.braravel.CyriVio.ICustomPaint.enumANDOR.OR:
					this.customComboBox_ANDOR.Text = "OR";
					break;
			}

			// Setting the combo's Text can select a matching item and raise SelectedIndexChanged,
			// which sets the value box to read-only "NULL". The value box is therefore filled
			// later, at the end of this method.
			switch(checkBoxField.CheckedValue)
			{
				case jp.co.braravel.CyriVio.CheckBoxField.enumCheckedValue.NULL:
					this.customComboBox_CheckedValue.Text = "NULL";
					break;
				case jp.co.braravel.CyriVio.CheckBoxField.enumCheckedValue.NumValue:
					this.customComboBox_CheckedValue.Text = "数字";
					break;
				case jp.co.braravel.CyriVio.CheckBoxField.enumCheckedValue.StringValue:
					this.customComboBox_CheckedValue.Text = "文字列";
					break;
			}

			// フォント
			this.customFontComboBox_FontName.Text = checkBoxField.Font.FontFamily.Name;

			// Splits the FontStyle flags (Bold 1, Italic 2, Underline 4, Strikeout 8) into the two
			// check boxes and a combo index. For example, Bold+Underline is 5: it is below 8, at
			// least 4, so Underline is checked, and the remaining 1 selects index 1 ("太字"). The
			// boxes are only ever set to checked here, never cleared.
			int intFontStyle = (int)checkBoxField.Font.Style;

			if (8 <= intFontStyle)
			{
				this.checkBox_StrikeOut.Checked = true;
				intFontStyle = intFontStyle - 8;
			}

			if (4 <= intFontStyle)
			{
				this.checkBox_UnderLine.Checked = true;
				intFontStyle = intFontStyle - 4;
			}
			// The remainder 0 to 3 maps directly onto the combo's four items in order: regular,
			// bold, italic, bold+italic.
			this.customComboBox_FontStyle.SelectedIndex = intFontStyle;

			this.customTextBox_FontSize.Text = checkBoxField.Font.Size.ToString();
			this.userControl_ColorSet_ForeColor.SelectedColor = checkBoxField.ForegroundColor;
			this.userControl_ColorSet_BackColor.SelectedColor = checkBoxField.BackgroundColor;

			// Assigned after the checked-value combo so the stored value overwrites the "NULL"
			// text that the combo's change handler may have written.
			this.customTextBox_CheckedValue.Text = checkBoxField.Value;

			this.customTextBox_RowName.Text = checkBoxField.ColumnName;

			return true;
		}

		/// <summary>
		/// 入力値保存
		/// </summary>
		private bool SaveInputData()
		{
			// Any failure, such as empty or non-numeric text, overflow or a rejected font, ends in
			// the catch. Nothing is written to checkBoxField until every value has been read.
			try
			{
				// フォントスタイル
				FontStyle FontStyle_Style = new FontStyle();

				// Rebuilds the flags in reverse of LoadInputData: combo index 0 to 3 supplies
				// Bold/Italic, then 4 and 8 are added for underline and strikeout. For example,
				// index 3 with strikeout checked gives 11.
				FontStyle_Style = 0;

				FontStyle_Style = FontStyle_Style + this.customComboBox_FontStyle.SelectedIndex;

				if (this.checkBox_UnderLine.Checked)
					FontStyle_Style = FontStyle_Style + 4;

				if (this.checkBox_StrikeOut.Checked)
					FontStyle_Style = FontStyle_Style + 8;

				// The Font and all four integers are built before any field is written. An empty
				// or non-numeric box therefore throws here and leaves checkBoxField unchanged.
				Font fontNew = new Font(this.customFontComboBox_FontName.Text, float.Parse(this.customTextBox_FontSize.Text), FontStyle_Style);

				int intX = int.Parse(this.customTextBox_LocationX.Text);
				int intY = int.Parse(this.customTextBox_LocationY.Text);
				int intWidth = int.Parse(this.customTextBox_SizeX.Text);
				int intHeight = int.Parse(this.customTextBox_SizeY.Text);

				checkBoxField.X = intX;
				checkBoxField.Y = intY;
				checkBoxField.Width = intWidth;
				checkBoxField.Height = intHeight;
				checkBoxField.Text = this.customTextBox_Text.Text;

				// If the text matches neither case, the field keeps its previous ANDOR value.
				switch(this.customComboBox_ANDOR.Text)
				{
					case "AND":
						checkBoxField.ANDOR = jp.co.braravel.CyriVio.ICustomPaint.enumANDOR.AND;
						break;
					case "OR":
						checkBoxField.ANDOR = jp.co.braravel.CyriVio.ICustomPaint.enumANDOR.OR;
						break;
				}

				// The combo text is matched against the same three labels used in LoadInputData;
				// any other text leaves CheckedValue as it was.
				switch(this.customComboBox_CheckedValue.Text)
				{
					case "NULL":
						checkBoxField.CheckedValue = jp.co.braravel.CyriVio.CheckBoxField.enumCheckedValue.NULL;
						break;
					case "数字":
						checkBoxField.CheckedValue = jp.co.braravel.CyriVio.CheckBoxField.enumCheckedValue.NumValue;
						break;
					case "文字列":
						checkBoxField.CheckedValue = jp.co.braravel.CyriVio.CheckBoxField.enumCheckedValue.StringValue;
						break;
				}

				checkBoxField.Font = fontNew;
				checkBoxField.ForegroundColor = this.userControl_ColorSet_ForeColor.SelectedColor;
				checkBoxField.BackgroundColor = this.userControl_ColorSet_BackColor.SelectedColor;

				checkBoxField.Value = this.customTextBox_CheckedValue.Text;

				checkBoxField.ColumnName = this.customTextBox_RowName.Text;

				return true;
			}
			catch (System.Exception)
			{
				// Reports any parse or font failure and returns false so the OK handler keeps the
				// dialog open.
				SSMessageBox.Show("入力に誤りがあります。", "不正入力検出", 
					MessageBoxButtons.OK, MessageBoxIcon.Warning);

				return false;
			}
		}

		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			// Nothing has been written to the field, so cancelling leaves the edited object as it
			// was.
			this.DialogResult = DialogResult.Cancel;

			Close();
		}

		/// <summary>
		/// The dialog closes with OK only when every input converted and was stored; on failure the
		/// user stays in the form to correct it.
		/// </summary>
		private void customButton_OK_Click(object sender, System.EventArgs e)
		{
			// 入力情報保存
			if (SaveInputData())
			{
				this.DialogResult = DialogResult.OK;
				Close();
			}
		}

		/// <summary>
		/// Hooked to the form's Load event in InitializeComponent; layout is suspended while all
		/// the controls are filled in one pass.
		/// </summary>
		private void PropertyText_Load(object sender, System.EventArgs e)
		{
			this.SuspendLayout();

			// 入力情報読み込み
			LoadInputData();

			this.ResumeLayout();
		}

		private void customComboBox_CheckedValue_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Any choice other than "NULL" makes the value box editable. Choosing "NULL" locks the
			// box and puts "NULL" into it, and that text is saved to Value on OK.
			if (this.customComboBox_CheckedValue.Text != "NULL")
			{
				this.customTextBox_CheckedValue.ReadOnly = false;
			}
			else
			{
				this.customTextBox_CheckedValue.ReadOnly = true;
				this.customTextBox_CheckedValue.Text = "NULL";
			}
		}
	
	}
}
