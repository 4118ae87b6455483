/*
 * Edits a LabelField's position, size, text, font and colors in a modal dialog. When the form
 * loads, LoadInputData copies the field into the input controls. OK runs SaveInputData, which
 * parses the inputs back and writes them to the same field. CurrentObject must be set before the
 * form loads, because loading reads labelField directly. DialogResult stays Cancel unless saving
 * succeeds, so a caller can use it to tell whether the field was changed.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

using jp.co.braravel.FormColorSettings;
using jp.co.braravel.KibanSystemCommon;
using jp.co.braravel.SSErrorDialog;
using jp.co.braravel.CyriVio;
using jp.co.braravel.CustomComponent;

namespace jp.co.braravel.CyriVioResultDesigner
{
	public class PropertyLabel : System.Windows.Forms.Form
	{
		private LabelField labelField;
		private CustomButton customButton_Cancel;
		private CustomButton customButton_OK;
		private CustomLabel customLabel1;
		private CustomLabel customLabel2;
		private CustomLabel customLabel3;
		private CustomLabel customLabel5;
		private CustomLabel customLabel8;
		private CustomTextBox customTextBox_LocationX;
        private CustomLabel customLabel12;
        private CustomLabel customLabel13;
        private CustomFontComboBox customFontComboBox_FontName;
        private CustomTextBox customTextBox_SizeX;
		private CustomTextBox customTextBox_Text;
        private UserControl_ColorSet userControl_ColorSet_BackColor;
        private UserControl_ColorSet userControl_ColorSet_ForeColor;
		private CustomTextBox customTextBox_LocationY;
		private CustomTextBox customTextBox_SizeY;
		private CustomLabel customLabel14;
		private CustomTextBox customTextBox_FontSize;
		private CustomComboBox customComboBox_FontStyle;
        private System.Windows.Forms.CheckBox checkBox_UnderLine;
        private System.Windows.Forms.CheckBox checkBox_StrikeOut;

		/// <summary>
		/// The LabelField is edited in place: Load reads it and a successful OK overwrites its
		/// members, so the caller sees the changes through its own reference.
		/// </summary>
		public LabelField CurrentObject
		{
			get { return this.labelField; }
			set { this.labelField = value; }
		}

		private System.ComponentModel.Container components = null;

		public PropertyLabel()
		{
			InitializeComponent();

			// Starts as Cancel so that any close other than a successful OK reports that nothing
			// was saved.
			this.DialogResult = System.Windows.Forms.DialogResult.Cancel;

			// Runs after InitializeComponent because it walks the Controls collection, which is
			// only filled there.
			SetFontInfo();

			FormColorSetting fcs = new FormColorSetting();

			this.BackColor = fcs.GetFormBackColor();
			this.ForeColor = fcs.GetFormForeColor();
			// Only direct children of the form are passed to SetControlColor; the loop itself does
			// not descend into containers.
			foreach (Control c in this.Controls)
			{
				Control control = c;
				fcs.SetControlColor(ref control);
			}
		}
		private void SetFontInfo()
		{
			KibanFont kfont = KibanFont.GetInstance();
			Control c = this;
			this.SetControlFontInfo( ref c , kfont.GetGothicFont() );
		}

		/// <summary>
		/// Recurses into Panel, UserControl_ColorSet, TabControl and TabPage instead of setting
		/// their font. Every other child gets a new Font with the given family and its old size,
		/// style and unit. Children of container types not listed here are not visited.
		/// </summary>
		private void SetControlFontInfo(ref Control ControlFontSet , string stringFontName)
		{
			foreach (Control c in ControlFontSet.Controls)
			{
				if ((c is System.Windows.Forms.Panel)
					|| (c is UserControl_ColorSet)
					|| (c is TabControl)
					|| (c is TabPage)
					)
				{
					Control child = c;
					SetControlFontInfo(ref child, stringFontName);
				}
				else
				{
					c.Font = new Font(stringFontName, c.Font.Size, c.Font.Style, c.Font.Unit);
				}
			}
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing && components != null )
			{
				components.Dispose();
			}
			base.Dispose( disposing );
		}

		#region コンポーネント デザイナで生成されたコード 
		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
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
            this.SuspendLayout();
            // 
            // customButton_Cancel
            // 
            this.customButton_Cancel.BackColor = System.Drawing.SystemColors.Control;
            this.customButton_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.customButton_Cancel.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customButton_Cancel.ForcusedRectBackColor = System.Drawing.Color.Transparent;
            this.customButton_Cancel.ForcusedRectColor = System.Drawing.Color.Red;
            this.customButton_Cancel.Location = new System.Drawing.Point(472, 416);
            this.customButton_Cancel.MouseHoverOffColor = System.Drawing.SystemColors.Control;
            this.customButton_Cancel.MouseHoverOnColor = System.Drawing.SystemColors.Control;
            this.customButton_Cancel.Name = "customButton_Cancel";
            this.customButton_Cancel.Size = new System.Drawing.Size(88, 23);
            this.customButton_Cancel.TabIndex = 20;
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
            this.customButton_OK.Location = new System.Drawing.Point(380, 416);
            this.customButton_OK.MouseHoverOffColor = System.Drawing.SystemColors.Control;
            this.customButton_OK.MouseHoverOnColor = System.Drawing.SystemColors.Control;
            this.customButton_OK.Name = "customButton_OK";
            this.customButton_OK.Size = new System.Drawing.Size(88, 23);
            this.customButton_OK.TabIndex = 19;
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
            this.customTextBox_LocationX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
            this.customTextBox_LocationX.DataSource = null;
            this.customTextBox_LocationX.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_LocationX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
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
            this.customFontComboBox_FontName.Location = new System.Drawing.Point(124, 90);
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
            this.customTextBox_SizeX.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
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
            this.customLabel3.Location = new System.Drawing.Point(12, 92);
            this.customLabel3.Name = "customLabel3";
            this.customLabel3.Size = new System.Drawing.Size(54, 15);
            this.customLabel3.TabIndex = 7;
            this.customLabel3.Text = "フォント";
            // 
            // customTextBox_Text
            // 
            this.customTextBox_Text.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_Text.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_Text.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
            this.customTextBox_Text.DataSource = null;
            this.customTextBox_Text.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_Text.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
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
            this.customLabel8.Location = new System.Drawing.Point(280, 160);
            this.customLabel8.Name = "customLabel8";
            this.customLabel8.Size = new System.Drawing.Size(42, 15);
            this.customLabel8.TabIndex = 17;
            this.customLabel8.Text = "背景色";
            // 
            // customTextBox_LocationY
            // 
            this.customTextBox_LocationY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_LocationY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
            this.customTextBox_LocationY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
            this.customTextBox_LocationY.DataSource = null;
            this.customTextBox_LocationY.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_LocationY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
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
            this.customTextBox_SizeY.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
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
            this.userControl_ColorSet_BackColor.Location = new System.Drawing.Point(328, 156);
            this.userControl_ColorSet_BackColor.Name = "userControl_ColorSet_BackColor";
            this.userControl_ColorSet_BackColor.SelectedColor = System.Drawing.Color.FromArgb(((byte)(0)), ((byte)(0)), ((byte)(0)));
            this.userControl_ColorSet_BackColor.Size = new System.Drawing.Size(228, 254);
            this.userControl_ColorSet_BackColor.TabIndex = 18;
            // 
            // userControl_ColorSet_ForeColor
            // 
            this.userControl_ColorSet_ForeColor.Location = new System.Drawing.Point(48, 156);
            this.userControl_ColorSet_ForeColor.Name = "userControl_ColorSet_ForeColor";
            this.userControl_ColorSet_ForeColor.SelectedColor = System.Drawing.Color.FromArgb(((byte)(0)), ((byte)(0)), ((byte)(0)));
            this.userControl_ColorSet_ForeColor.Size = new System.Drawing.Size(228, 254);
            this.userControl_ColorSet_ForeColor.TabIndex = 13;
            // 
            // customLabel14
            // 
            this.customLabel14.AutoSize = true;
            this.customLabel14.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel14.ForcusedRect = false;
            this.customLabel14.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel14.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
            this.customLabel14.Location = new System.Drawing.Point(12, 136);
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
            this.customTextBox_FontSize.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
            this.customTextBox_FontSize.DisplayMember = "";
            this.customTextBox_FontSize.EnabledToVisibled = false;
            this.customTextBox_FontSize.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customTextBox_FontSize.ForcusedRect = true;
            this.customTextBox_FontSize.ForcusedRectColor = System.Drawing.Color.Red;
            this.customTextBox_FontSize.Furigana = false;
            this.customTextBox_FontSize.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.customTextBox_FontSize.InputListOnly = false;
            this.customTextBox_FontSize.IsInitial = false;
            this.customTextBox_FontSize.Location = new System.Drawing.Point(124, 134);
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
            this.customComboBox_FontStyle.Location = new System.Drawing.Point(124, 112);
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
            this.checkBox_UnderLine.Location = new System.Drawing.Point(320, 112);
            this.checkBox_UnderLine.Name = "checkBox_UnderLine";
            this.checkBox_UnderLine.Size = new System.Drawing.Size(48, 24);
            this.checkBox_UnderLine.TabIndex = 11;
            this.checkBox_UnderLine.Text = "下線";
            // 
            // checkBox_StrikeOut
            // 
            this.checkBox_StrikeOut.Location = new System.Drawing.Point(252, 112);
            this.checkBox_StrikeOut.Name = "checkBox_StrikeOut";
            this.checkBox_StrikeOut.Size = new System.Drawing.Size(68, 24);
            this.checkBox_StrikeOut.TabIndex = 10;
            this.checkBox_StrikeOut.Text = "取消線";
            // 
            // PropertyLabel
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
            this.BackColor = System.Drawing.Color.FromArgb(((byte)(255)), ((byte)(255)), ((byte)(204)));
            this.ClientSize = new System.Drawing.Size(574, 449);
            this.ControlBox = false;
            this.Controls.Add(this.checkBox_StrikeOut);
            this.Controls.Add(this.checkBox_UnderLine);
            this.Controls.Add(this.customComboBox_FontStyle);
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
            this.Controls.Add(this.userControl_ColorSet_ForeColor);
            this.Controls.Add(this.userControl_ColorSet_BackColor);
            this.Controls.Add(this.customFontComboBox_FontName);
            this.Controls.Add(this.customButton_OK);
            this.Controls.Add(this.customButton_Cancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "PropertyLabel";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Labelプロパティ";
            this.Load += new System.EventHandler(this.PropertyText_Load);
            this.ResumeLayout(false);

		}
		#endregion
		private bool LoadInputData()
		{
			customTextBox_LocationX.Text = this.labelField.X.ToString();
			customTextBox_LocationY.Text = this.labelField.Y.ToString();
			customTextBox_SizeX.Text = this.labelField.Width.ToString();
			customTextBox_SizeY.Text = this.labelField.Height.ToString();
			this.customTextBox_Text.Text = this.labelField.Text;
			
			this.customFontComboBox_FontName.Text = this.labelField.Font.FontFamily.Name;
			// FontStyle is a bit set (Bold 1, Italic 2, Underline 4, Strikeout 8), so the checks
			// strip the high bits first. For Bold|Underline|Strikeout, 13 checks strike-out and
			// leaves 5, which checks underline and leaves 1.
			int intStyle = (int)this.labelField.Font.Style;
			if( 8 <= intStyle)
			{
				this.checkBox_StrikeOut.Checked = true;
				intStyle -=(int)System.Drawing.FontStyle.Strikeout;
			}
			if( 4 <= intStyle)
			{
				this.checkBox_UnderLine.Checked = true;
				intStyle -=(int)System.Drawing.FontStyle.Underline;
			}
			// The remaining value of 0 to 3 lines up with the combo items in order (標準, 太字, 斜体,
			// 太字＋斜体), so it is used directly as the index.
			this.customComboBox_FontStyle.SelectedIndex = intStyle;
			// Written with ToString here and read back with float.Parse in SaveInputData, so the
			// same culture is assumed both ways.
			this.customTextBox_FontSize.Text = this.labelField.Font.Size.ToString();

			this.userControl_ColorSet_ForeColor.SelectedColor = labelField.ForegroundColor;
			this.userControl_ColorSet_BackColor.SelectedColor = labelField.BackgroundColor;

			return true;
		}

		private bool SaveInputData()
		{
			// Any parse failure, including an empty box, lands in the catch with a warning and
			// returns false, so the dialog stays open. The label is only changed once every
			// value has been read successfully.
			try
			{
				int x = int.Parse(customTextBox_LocationX.Text);
				int y = int.Parse(customTextBox_LocationY.Text);
				int width = int.Parse(customTextBox_SizeX.Text);
				int height = int.Parse(customTextBox_SizeY.Text);

                //フォントStyleを計算
                System.Drawing.FontStyle fontstyle = 0;
                // Reverses the load mapping: the combo index supplies the Bold and Italic bits and
                // the checkboxes add 4 and 8. For example, index 3 with underline checked gives 3
                // + 4 = 7, which is Bold|Italic|Underline.
                fontstyle = (FontStyle)(fontstyle + this.customComboBox_FontStyle.SelectedIndex);
                if (this.checkBox_UnderLine.Checked)
                {
                    fontstyle = (FontStyle)(fontstyle + (int)System.Drawing.FontStyle.Underline);
                }
                if (this.checkBox_StrikeOut.Checked)
                {
                    fontstyle = (FontStyle)(fontstyle + (int)System.Drawing.FontStyle.Strikeout);
                }
				//labelFieldにフォント設定
				Font font = new Font(this.customFontComboBox_FontName.Text ,float.Parse(
					this.customTextBox_FontSize.Text),
                    fontstyle);

				this.labelField.X = x;
				this.labelField.Y = y;
				this.labelField.Width = width;
				this.labelField.Height = height;

				this.labelField.Text = this.customTextBox_Text.Text;

				this.labelField.Font = font;

				this.labelField.ForegroundColor = this.userControl_ColorSet_ForeColor.SelectedColor;
				this.labelField.BackgroundColor = this.userControl_ColorSet_BackColor.SelectedColor;

				return true;
			}
			catch (System.Exception)
			{
				SSMessageBox.Show("入力に誤りがあります。",
					"不正入力検出" ,MessageBoxButtons.OK ,MessageBoxIcon.Warning);
				return false;
			}
		}

		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.Close();
		}

		private void customButton_OK_Click(object sender, System.EventArgs e)
		{
			// When saving fails, the dialog stays open with the user's entries intact so they can
			// be corrected.
			if (SaveInputData())
			{
				this.DialogResult = System.Windows.Forms.DialogResult.OK;
				this.Close();
			}
		}

		private void PropertyText_Load(object sender, System.EventArgs e)
		{
			// Layout is suspended while every field is filled, then resumed once, rather than
			// relaid out after each assignment.
			this.SuspendLayout();
			LoadInputData();
			this.ResumeLayout();
		}
	}
}
