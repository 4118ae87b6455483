/*
 * Edits a CyriVio.ComboBoxField in a modal dialog with two tabs: one for position, size, text,
 * search settings, font and colours, and one for the list's SQL, column names and item rows. The
 * caller sets CurrentObject, and optionally ConnectXMLFilePath, before showing the form. The Load
 * handler then copies the field into the controls through LoadInputData. OK runs SaveInputData,
 * which parses the inputs, writes them back to the same field object and closes with OK only if
 * that succeeds. The database button refills the grid's item table from a query over the
 * connection defined by the XML file path.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using jp.co.braravel.CyriVio;
using jp.co.braravel.CyriVioResultDesigner;
using jp.co.braravel.SSXMLCommon;

namespace jp.co.braravel.CyriVioDesigner
{
	/// <summary>
	/// PropertyComboBox の概要の説明です。
	/// </summary>
	public class PropertyComboBox : System.Windows.Forms.Form
	{
		/// <summary>
		/// The field being edited; its members are read on Load and written on a successful OK, so
		/// it must be set before the form is shown or LoadInputData fails on it.
		/// </summary>
		private CyriVio.ComboBoxField comboBoxField;
		/// <summary>
		/// 接続定義ファイルパス
		/// </summary>
		public string ConnectXMLFilePath
		{
			// Write-only path handed to DBConnectDefine by the database button; while it stays
			// empty that button only shows a message and does nothing else.
			set { m_stringConnectXMLFilePath = value; }
		}

		public CyriVio.ComboBoxField CurrentObject
		{
			get	{ return comboBoxField;	}
			set	{ comboBoxField = value; }
		}
		
		private System.Windows.Forms.Panel panel_Button;
		private jp.co.braravel.CustomComponent.CustomButton customButton_OK;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Cancel;
		private System.Windows.Forms.TabControl tabControl_Setting;
		private System.Windows.Forms.TabPage tabPage_ViewSetting;
		private System.Windows.Forms.TabPage tabPage_DataSetting;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_ValueMember;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel10;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_DisplayMember;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel9;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_DataSourceSQL;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel7;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_RowName;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel11;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel13;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel12;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_SizeY;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_LocationY;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_Text;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel5;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_SizeX;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel2;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_LocationX;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel1;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel6;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel4;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel14;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel3;
		private UserControl_ColorSet userControl_ColorSet_ForeColor;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_ANDOR;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_ValueType;
		private jp.co.braravel.CustomComponent.CustomFontComboBox customFontComboBox_FontName;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_FontStyle;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_FontSize;
		private System.Windows.Forms.CheckBox checkBox_EnterNextFocus;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel8;
		private System.Windows.Forms.CheckBox checkBox_StrikeOut;
		private System.Windows.Forms.CheckBox checkBox_UnderLine;
		private UserControl_ColorSet userControl_ColorSet_BackColor;
		private System.Windows.Forms.DataGrid dataGrid_ItemList;
		private jp.co.braravel.CustomComponent.CustomButton customButton_DBGet;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Clear;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_TableName;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel15;
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;
		/// <summary>
		/// 接続定義ファイルパス
		/// </summary>
		private string m_stringConnectXMLFilePath = "";

		public PropertyComboBox()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();
			// The dialog result starts as Cancel, so the caller sees OK only after
			// customButton_OK_Click has saved successfully.
			this.DialogResult = DialogResult.Cancel;

			//フォント情報を設定
			this.SetFontInfo();
			// Only the form's direct children, the tab control and the button panel, go through
			// this loop. Each is copied to a local because a foreach variable cannot be passed by
			// ref.
			jp.co.braravel.FormColorSettings.FormColorSetting formColor = new jp.co.braravel.FormColorSettings.FormColorSetting();
			this.BackColor = formColor.GetFormBackColor();
			this.ForeColor = formColor.GetFormForeColor();
			foreach(System.Windows.Forms.Control cont in this.Controls)
			{
				System.Windows.Forms.Control colorControl = cont;
				formColor.SetControlColor(ref colorControl);
			}

		}

		/// <summary>
		/// フォント情報を設定
		/// </summary>
		private void SetFontInfo()
		{
			// Passes the form itself as the root, so every control inside it, at any depth, gets
			// the family name from GetGothicFont().
			jp.co.braravel.KibanSystemCommon.KibanFont font = jp.co.braravel.KibanSystemCommon.KibanFont.GetInstance();
			System.Windows.Forms.Control form = this;
			this.SetControlFontInfo(ref form,font.GetGothicFont());

		}

		/// <summary>
		/// フォント情報を設定
		/// </summary>
		private void SetControlFontInfo(ref Control ControlFontSet, string stringFontName)
		{
			// Panels, colour-set user controls, tab controls and tab pages are walked into rather
			// than given a font themselves. Any other control keeps its size, style and unit and
			// changes only its family; for example, a 9pt regular label stays 9pt regular under
			// the new name.
			foreach(System.Windows.Forms.Control ControlFont in ControlFontSet.Controls)
				{
					if((ControlFont is Panel)|(ControlFont is UserControl_ColorSet)|(ControlFont is TabControl)|(ControlFont is TabPage))
					{
						System.Windows.Forms.Control ControlChild = ControlFont;
						SetControlFontInfo(ref ControlChild,stringFontName);
					}
					else
					{
						ControlFont.Font = new Font(stringFontName,ControlFont.Font.Size,ControlFont.Font.Style,ControlFont.Font.Unit);
					}
	
				}

		}
		/// <summary>
		/// 使用されているリソースをすべてクリーンアップします。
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
		/// デザイナ サポートに必要なメソッドです。
		///
		/// </summary>
		private void InitializeComponent()
		{
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(PropertyComboBox));
            this.panel_Button = new System.Windows.Forms.Panel();
            this.customButton_OK = new jp.co.braravel.CustomComponent.CustomButton();
            this.customButton_Cancel = new jp.co.braravel.CustomComponent.CustomButton();
            this.tabControl_Setting = new System.Windows.Forms.TabControl();
            this.tabPage_ViewSetting = new System.Windows.Forms.TabPage();
            this.checkBox_EnterNextFocus = new System.Windows.Forms.CheckBox();
            this.customLabel8 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.checkBox_StrikeOut = new System.Windows.Forms.CheckBox();
            this.checkBox_UnderLine = new System.Windows.Forms.CheckBox();
            this.userControl_ColorSet_BackColor = new CyriVioResultDesigner.UserControl_ColorSet();
            this.customTextBox_FontSize = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customComboBox_FontStyle = new jp.co.braravel.CustomComponent.CustomComboBox();
            this.customFontComboBox_FontName = new jp.co.braravel.CustomComponent.CustomFontComboBox();
            this.customComboBox_ValueType = new jp.co.braravel.CustomComponent.CustomComboBox();
            this.customComboBox_ANDOR = new jp.co.braravel.CustomComponent.CustomComboBox();
            this.customLabel6 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customLabel4 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customLabel14 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customLabel3 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.userControl_ColorSet_ForeColor = new CyriVioResultDesigner.UserControl_ColorSet();
            this.customTextBox_RowName = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel11 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customLabel13 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customLabel12 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customTextBox_SizeY = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customTextBox_LocationY = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customTextBox_Text = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel5 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customTextBox_SizeX = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel2 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customTextBox_LocationX = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel1 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.tabPage_DataSetting = new System.Windows.Forms.TabPage();
            this.customTextBox_TableName = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel15 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customButton_Clear = new jp.co.braravel.CustomComponent.CustomButton();
            this.customButton_DBGet = new jp.co.braravel.CustomComponent.CustomButton();
            this.dataGrid_ItemList = new System.Windows.Forms.DataGrid();
            this.customTextBox_ValueMember = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel10 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customTextBox_DisplayMember = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel9 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.customTextBox_DataSourceSQL = new jp.co.braravel.CustomComponent.CustomTextBox();
            this.customLabel7 = new jp.co.braravel.CustomComponent.CustomLabel();
            this.panel_Button.SuspendLayout();
            this.tabControl_Setting.SuspendLayout();
            this.tabPage_ViewSetting.SuspendLayout();
            this.tabPage_DataSetting.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGrid_ItemList)).BeginInit();
            this.SuspendLayout();
            // 
            // panel_Button
            // 
            this.panel_Button.Controls.Add(this.customButton_OK);
            this.panel_Button.Controls.Add(this.customButton_Cancel);
            this.panel_Button.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel_Button.Location = new System.Drawing.Point(0, 519);
            this.panel_Button.Name = "panel_Button";
            this.panel_Button.Size = new System.Drawing.Size(530, 40);
            this.panel_Button.TabIndex = 1;
            // 
            // customButton_OK
            // 
            this.customButton_OK.BackColor = System.Drawing.SystemColors.Control;
            this.customButton_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.customButton_OK.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customButton_OK.ForcusedRectBackColor = System.Drawing.Color.Transparent;
            this.customButton_OK.ForcusedRectColor = System.Drawing.Color.Red;
            this.customButton_OK.Location = new System.Drawing.Point(340, 8);
            this.customButton_OK.MouseHoverOffColor = System.Drawing.SystemColors.Control;
            this.customButton_OK.MouseHoverOnColor = System.Drawing.SystemColors.Control;
            this.customButton_OK.Name = "customButton_OK";
            this.customButton_OK.Size = new System.Drawing.Size(88, 23);
            this.customButton_OK.TabIndex = 0;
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
            this.customButton_Cancel.Location = new System.Drawing.Point(432, 8);
            this.customButton_Cancel.MouseHoverOffColor = System.Drawing.SystemColors.Control;
            this.customButton_Cancel.MouseHoverOnColor = System.Drawing.SystemColors.Control;
            this.customButton_Cancel.Name = "customButton_Cancel";
            this.customButton_Cancel.Size = new System.Drawing.Size(88, 23);
            this.customButton_Cancel.TabIndex = 1;
            this.customButton_Cancel.Text = "キャンセル";
            this.customButton_Cancel.Click += new System.EventHandler(this.customButton_Cancel_Click);
            // 
            // tabControl_Setting
            // 
            this.tabControl_Setting.Controls.Add(this.tabPage_ViewSetting);
            this.tabControl_Setting.Controls.Add(this.tabPage_DataSetting);
            this.tabControl_Setting.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabControl_Setting.Location = new System.Drawing.Point(0, 0);
            this.tabControl_Setting.Name = "tabControl_Setting";
            this.tabControl_Setting.SelectedIndex = 0;
            this.tabControl_Setting.Size = new System.Drawing.Size(530, 519);
            this.tabControl_Setting.TabIndex = 0;
            // 
            // tabPage_ViewSetting
            // 
            this.tabPage_ViewSetting.BackColor = System.Drawing.Color.FromArgb(((byte)(255)), ((byte)(255)), ((byte)(204)));
            this.tabPage_ViewSetting.Controls.Add(this.checkBox_EnterNextFocus);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel8);
            this.tabPage_ViewSetting.Controls.Add(this.checkBox_StrikeOut);
            this.tabPage_ViewSetting.Controls.Add(this.checkBox_UnderLine);
            this.tabPage_ViewSetting.Controls.Add(this.userControl_ColorSet_BackColor);
            this.tabPage_ViewSetting.Controls.Add(this.customTextBox_FontSize);
            this.tabPage_ViewSetting.Controls.Add(this.customComboBox_FontStyle);
            this.tabPage_ViewSetting.Controls.Add(this.customFontComboBox_FontName);
            this.tabPage_ViewSetting.Controls.Add(this.customComboBox_ValueType);
            this.tabPage_ViewSetting.Controls.Add(this.customComboBox_ANDOR);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel6);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel4);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel14);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel3);
            this.tabPage_ViewSetting.Controls.Add(this.userControl_ColorSet_ForeColor);
            this.tabPage_ViewSetting.Controls.Add(this.customTextBox_RowName);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel11);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel13);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel12);
            this.tabPage_ViewSetting.Controls.Add(this.customTextBox_SizeY);
            this.tabPage_ViewSetting.Controls.Add(this.customTextBox_LocationY);
            this.tabPage_ViewSetting.Controls.Add(this.customTextBox_Text);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel5);
            this.tabPage_ViewSetting.Controls.Add(this.customTextBox_SizeX);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel2);
            this.tabPage_ViewSetting.Controls.Add(this.customTextBox_LocationX);
            this.tabPage_ViewSetting.Controls.Add(this.customLabel1);
            this.tabPage_ViewSetting.Location = new System.Drawing.Point(4, 21);
            this.tabPage_ViewSetting.Name = "tabPage_ViewSetting";
            this.tabPage_ViewSetting.Size = new System.Drawing.Size(522, 494);
            this.tabPage_ViewSetting.TabIndex = 0;
            this.tabPage_ViewSetting.Text = "表示設定";
            // 
            // checkBox_EnterNextFocus
            // 
            this.checkBox_EnterNextFocus.Location = new System.Drawing.Point(288, 84);
            this.checkBox_EnterNextFocus.Name = "checkBox_EnterNextFocus";
            this.checkBox_EnterNextFocus.Size = new System.Drawing.Size(212, 24);
            this.checkBox_EnterNextFocus.TabIndex = 6;
            this.checkBox_EnterNextFocus.Text = "Enterキー入力時フォーカスを移動する";
            this.checkBox_EnterNextFocus.Visible = false;
            // 
            // customLabel8
            // 
            this.customLabel8.AutoSize = true;
            this.customLabel8.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel8.ForcusedRect = false;
            this.customLabel8.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel8.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel8.Location = new System.Drawing.Point(280, 200);
            this.customLabel8.Name = "customLabel8";
            this.customLabel8.Size = new System.Drawing.Size(42, 15);
            this.customLabel8.TabIndex = 67;
            this.customLabel8.Text = "背景色";
            // 
            // checkBox_StrikeOut
            // 
            this.checkBox_StrikeOut.Location = new System.Drawing.Point(284, 148);
            this.checkBox_StrikeOut.Name = "checkBox_StrikeOut";
            this.checkBox_StrikeOut.Size = new System.Drawing.Size(68, 24);
            this.checkBox_StrikeOut.TabIndex = 10;
            this.checkBox_StrikeOut.Text = "取消線";
            // 
            // checkBox_UnderLine
            // 
            this.checkBox_UnderLine.Location = new System.Drawing.Point(284, 168);
            this.checkBox_UnderLine.Name = "checkBox_UnderLine";
            this.checkBox_UnderLine.Size = new System.Drawing.Size(48, 24);
            this.checkBox_UnderLine.TabIndex = 12;
            this.checkBox_UnderLine.Text = "下線";
            // 
            // userControl_ColorSet_BackColor
            // 
            this.userControl_ColorSet_BackColor.Location = new System.Drawing.Point(280, 220);
            this.userControl_ColorSet_BackColor.Name = "userControl_ColorSet_BackColor";
            this.userControl_ColorSet_BackColor.SelectedColor = System.Drawing.Color.FromArgb(((byte)(0)), ((byte)(0)), ((byte)(0)));
            this.userControl_ColorSet_BackColor.Size = new System.Drawing.Size(228, 254);
            this.userControl_ColorSet_BackColor.TabIndex = 15;
            this.userControl_ColorSet_BackColor.Load += new System.EventHandler(this.userControl_ColorSet_BackColor_Load);
            // 
            // customTextBox_FontSize
            // 
            this.customTextBox_FontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_FontSize.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
            this.customTextBox_FontSize.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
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
            this.customTextBox_FontSize.Location = new System.Drawing.Point(128, 192);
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
            this.customComboBox_FontStyle.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.UniCode;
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
            this.customComboBox_FontStyle.Location = new System.Drawing.Point(128, 172);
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
            this.customComboBox_FontStyle.TabIndex = 11;
            this.customComboBox_FontStyle.TextLink = false;
            this.customComboBox_FontStyle.UseToolTip = null;
            this.customComboBox_FontStyle.UseToolTipText = "";
            // 
            // customFontComboBox_FontName
            // 
            this.customFontComboBox_FontName.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.UniCode;
            this.customFontComboBox_FontName.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.customFontComboBox_FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.customFontComboBox_FontName.EnabledToVisibled = false;
            this.customFontComboBox_FontName.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customFontComboBox_FontName.ForcusedRect = true;
            this.customFontComboBox_FontName.ForcusedRectColor = System.Drawing.Color.Red;
            this.customFontComboBox_FontName.InputListOnly = false;
            this.customFontComboBox_FontName.ItemHeight = 15;
            this.customFontComboBox_FontName.Location = new System.Drawing.Point(128, 148);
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
            // customComboBox_ValueType
            // 
            this.customComboBox_ValueType.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.UniCode;
            this.customComboBox_ValueType.EnabledToVisibled = false;
            this.customComboBox_ValueType.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customComboBox_ValueType.ForcusedRect = true;
            this.customComboBox_ValueType.ForcusedRectColor = System.Drawing.Color.Red;
            this.customComboBox_ValueType.InputListOnly = false;
            this.customComboBox_ValueType.Items.AddRange(new object[] {
            "数字",
            "文字列"});
            this.customComboBox_ValueType.Location = new System.Drawing.Point(128, 128);
            this.customComboBox_ValueType.Name = "customComboBox_ValueType";
            this.customComboBox_ValueType.NonFocus = false;
            this.customComboBox_ValueType.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customComboBox_ValueType.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customComboBox_ValueType.OnEnterBoldedControl = null;
            this.customComboBox_ValueType.OnVisibledLinkControl = null;
            this.customComboBox_ValueType.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customComboBox_ValueType.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customComboBox_ValueType.RevVisibleControl = null;
            this.customComboBox_ValueType.SelectExact = true;
            this.customComboBox_ValueType.Size = new System.Drawing.Size(121, 20);
            this.customComboBox_ValueType.TabIndex = 8;
            this.customComboBox_ValueType.Text = "customComboBox2";
            this.customComboBox_ValueType.TextLink = false;
            this.customComboBox_ValueType.UseToolTip = null;
            this.customComboBox_ValueType.UseToolTipText = "";
            // 
            // customComboBox_ANDOR
            // 
            this.customComboBox_ANDOR.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.UniCode;
            this.customComboBox_ANDOR.EnabledToVisibled = false;
            this.customComboBox_ANDOR.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customComboBox_ANDOR.ForcusedRect = true;
            this.customComboBox_ANDOR.ForcusedRectColor = System.Drawing.Color.Red;
            this.customComboBox_ANDOR.InputListOnly = false;
            this.customComboBox_ANDOR.Items.AddRange(new object[] {
            "AND",
            "OR"});
            this.customComboBox_ANDOR.Location = new System.Drawing.Point(128, 108);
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
            this.customComboBox_ANDOR.TabIndex = 7;
            this.customComboBox_ANDOR.Text = "customComboBox1";
            this.customComboBox_ANDOR.TextLink = false;
            this.customComboBox_ANDOR.UseToolTip = null;
            this.customComboBox_ANDOR.UseToolTipText = "";
            // 
            // customLabel6
            // 
            this.customLabel6.AutoSize = true;
            this.customLabel6.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel6.ForcusedRect = false;
            this.customLabel6.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel6.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel6.Location = new System.Drawing.Point(16, 128);
            this.customLabel6.Name = "customLabel6";
            this.customLabel6.Size = new System.Drawing.Size(54, 15);
            this.customLabel6.TabIndex = 59;
            this.customLabel6.Text = "検索種別";
            // 
            // customLabel4
            // 
            this.customLabel4.AutoSize = true;
            this.customLabel4.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel4.ForcusedRect = false;
            this.customLabel4.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel4.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel4.Location = new System.Drawing.Point(16, 108);
            this.customLabel4.Name = "customLabel4";
            this.customLabel4.Size = new System.Drawing.Size(42, 15);
            this.customLabel4.TabIndex = 58;
            this.customLabel4.Text = "接続子";
            // 
            // customLabel14
            // 
            this.customLabel14.AutoSize = true;
            this.customLabel14.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel14.ForcusedRect = false;
            this.customLabel14.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel14.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel14.Location = new System.Drawing.Point(16, 196);
            this.customLabel14.Name = "customLabel14";
            this.customLabel14.Size = new System.Drawing.Size(91, 15);
            this.customLabel14.TabIndex = 57;
            this.customLabel14.Text = "フォントサイズ";
            // 
            // customLabel3
            // 
            this.customLabel3.AutoSize = true;
            this.customLabel3.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel3.ForcusedRect = false;
            this.customLabel3.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel3.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel3.Location = new System.Drawing.Point(16, 148);
            this.customLabel3.Name = "customLabel3";
            this.customLabel3.Size = new System.Drawing.Size(54, 15);
            this.customLabel3.TabIndex = 55;
            this.customLabel3.Text = "フォント";
            // 
            // userControl_ColorSet_ForeColor
            // 
            this.userControl_ColorSet_ForeColor.Location = new System.Drawing.Point(48, 220);
            this.userControl_ColorSet_ForeColor.Name = "userControl_ColorSet_ForeColor";
            this.userControl_ColorSet_ForeColor.SelectedColor = System.Drawing.Color.FromArgb(((byte)(0)), ((byte)(0)), ((byte)(0)));
            this.userControl_ColorSet_ForeColor.Size = new System.Drawing.Size(228, 254);
            this.userControl_ColorSet_ForeColor.TabIndex = 14;
            // 
            // customTextBox_RowName
            // 
            this.customTextBox_RowName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_RowName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_RowName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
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
            this.customTextBox_RowName.Location = new System.Drawing.Point(128, 88);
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
            this.customLabel11.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel11.Location = new System.Drawing.Point(16, 88);
            this.customLabel11.Name = "customLabel11";
            this.customLabel11.Size = new System.Drawing.Size(54, 15);
            this.customLabel11.TabIndex = 54;
            this.customLabel11.Text = "検索列名";
            // 
            // customLabel13
            // 
            this.customLabel13.AutoSize = true;
            this.customLabel13.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel13.ForcusedRect = false;
            this.customLabel13.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel13.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel13.Location = new System.Drawing.Point(188, 8);
            this.customLabel13.Name = "customLabel13";
            this.customLabel13.Size = new System.Drawing.Size(35, 15);
            this.customLabel13.TabIndex = 53;
            this.customLabel13.Text = "Y座標";
            // 
            // customLabel12
            // 
            this.customLabel12.AutoSize = true;
            this.customLabel12.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel12.ForcusedRect = false;
            this.customLabel12.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel12.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel12.Location = new System.Drawing.Point(132, 8);
            this.customLabel12.Name = "customLabel12";
            this.customLabel12.Size = new System.Drawing.Size(35, 15);
            this.customLabel12.TabIndex = 52;
            this.customLabel12.Text = "X座標";
            // 
            // customTextBox_SizeY
            // 
            this.customTextBox_SizeY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_SizeY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
            this.customTextBox_SizeY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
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
            this.customTextBox_SizeY.Location = new System.Drawing.Point(184, 48);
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
            // customTextBox_LocationY
            // 
            this.customTextBox_LocationY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_LocationY.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
            this.customTextBox_LocationY.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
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
            this.customTextBox_LocationY.Location = new System.Drawing.Point(184, 28);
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
            // customTextBox_Text
            // 
            this.customTextBox_Text.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_Text.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_Text.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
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
            this.customTextBox_Text.Location = new System.Drawing.Point(128, 68);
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
            this.customLabel5.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel5.Location = new System.Drawing.Point(16, 68);
            this.customLabel5.Name = "customLabel5";
            this.customLabel5.Size = new System.Drawing.Size(42, 15);
            this.customLabel5.TabIndex = 51;
            this.customLabel5.Text = "文字列";
            // 
            // customTextBox_SizeX
            // 
            this.customTextBox_SizeX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_SizeX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
            this.customTextBox_SizeX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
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
            this.customTextBox_SizeX.Location = new System.Drawing.Point(128, 48);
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
            this.customLabel2.Location = new System.Drawing.Point(16, 48);
            this.customLabel2.Name = "customLabel2";
            this.customLabel2.Size = new System.Drawing.Size(42, 15);
            this.customLabel2.TabIndex = 49;
            this.customLabel2.Text = "サイズ";
            // 
            // customTextBox_LocationX
            // 
            this.customTextBox_LocationX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_LocationX.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number;
            this.customTextBox_LocationX.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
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
            this.customTextBox_LocationX.Location = new System.Drawing.Point(128, 28);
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
            // customLabel1
            // 
            this.customLabel1.AutoSize = true;
            this.customLabel1.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel1.ForcusedRect = false;
            this.customLabel1.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel1.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel1.Location = new System.Drawing.Point(16, 28);
            this.customLabel1.Name = "customLabel1";
            this.customLabel1.Size = new System.Drawing.Size(54, 15);
            this.customLabel1.TabIndex = 46;
            this.customLabel1.Text = "表示位置";
            // 
            // tabPage_DataSetting
            // 
            this.tabPage_DataSetting.BackColor = System.Drawing.Color.FromArgb(((byte)(255)), ((byte)(255)), ((byte)(204)));
            this.tabPage_DataSetting.Controls.Add(this.customTextBox_TableName);
            this.tabPage_DataSetting.Controls.Add(this.customLabel15);
            this.tabPage_DataSetting.Controls.Add(this.customButton_Clear);
            this.tabPage_DataSetting.Controls.Add(this.customButton_DBGet);
            this.tabPage_DataSetting.Controls.Add(this.dataGrid_ItemList);
            this.tabPage_DataSetting.Controls.Add(this.customTextBox_ValueMember);
            this.tabPage_DataSetting.Controls.Add(this.customLabel10);
            this.tabPage_DataSetting.Controls.Add(this.customTextBox_DisplayMember);
            this.tabPage_DataSetting.Controls.Add(this.customLabel9);
            this.tabPage_DataSetting.Controls.Add(this.customTextBox_DataSourceSQL);
            this.tabPage_DataSetting.Controls.Add(this.customLabel7);
            this.tabPage_DataSetting.Location = new System.Drawing.Point(4, 21);
            this.tabPage_DataSetting.Name = "tabPage_DataSetting";
            this.tabPage_DataSetting.Size = new System.Drawing.Size(522, 494);
            this.tabPage_DataSetting.TabIndex = 1;
            this.tabPage_DataSetting.Text = "データ設定";
            // 
            // customTextBox_TableName
            // 
            this.customTextBox_TableName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_TableName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_TableName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
            this.customTextBox_TableName.DataSource = null;
            this.customTextBox_TableName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_TableName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
            this.customTextBox_TableName.DisplayMember = "";
            this.customTextBox_TableName.EnabledToVisibled = false;
            this.customTextBox_TableName.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customTextBox_TableName.ForcusedRect = true;
            this.customTextBox_TableName.ForcusedRectColor = System.Drawing.Color.Red;
            this.customTextBox_TableName.Furigana = false;
            this.customTextBox_TableName.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.customTextBox_TableName.InputListOnly = false;
            this.customTextBox_TableName.IsInitial = false;
            this.customTextBox_TableName.Location = new System.Drawing.Point(156, 72);
            this.customTextBox_TableName.MoveMaxLength = false;
            this.customTextBox_TableName.Name = "customTextBox_TableName";
            this.customTextBox_TableName.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customTextBox_TableName.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customTextBox_TableName.NumberFormat = null;
            this.customTextBox_TableName.OnEnterBoldedControl = null;
            this.customTextBox_TableName.OnVisibledLinkControl = null;
            this.customTextBox_TableName.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customTextBox_TableName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customTextBox_TableName.RevVisibleControl = null;
            this.customTextBox_TableName.SelectExact = false;
            this.customTextBox_TableName.Size = new System.Drawing.Size(156, 19);
            this.customTextBox_TableName.TabIndex = 3;
            this.customTextBox_TableName.Text = "";
            this.customTextBox_TableName.TextLink = false;
            this.customTextBox_TableName.UseFloatNumber = false;
            this.customTextBox_TableName.UseToolTip = null;
            this.customTextBox_TableName.UseToolTipText = "";
            this.customTextBox_TableName.ValueMember = "";
            // 
            // customLabel15
            // 
            this.customLabel15.AutoSize = true;
            this.customLabel15.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel15.ForcusedRect = false;
            this.customLabel15.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel15.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel15.Location = new System.Drawing.Point(16, 72);
            this.customLabel15.Name = "customLabel15";
            this.customLabel15.Size = new System.Drawing.Size(66, 15);
            this.customLabel15.TabIndex = 68;
            this.customLabel15.Text = "テーブル名";
            // 
            // customButton_Clear
            // 
            this.customButton_Clear.BackColor = System.Drawing.SystemColors.Control;
            this.customButton_Clear.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.customButton_Clear.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customButton_Clear.ForcusedRectBackColor = System.Drawing.Color.Transparent;
            this.customButton_Clear.ForcusedRectColor = System.Drawing.Color.Red;
            this.customButton_Clear.Location = new System.Drawing.Point(196, 456);
            this.customButton_Clear.MouseHoverOffColor = System.Drawing.SystemColors.Control;
            this.customButton_Clear.MouseHoverOnColor = System.Drawing.SystemColors.Control;
            this.customButton_Clear.Name = "customButton_Clear";
            this.customButton_Clear.Size = new System.Drawing.Size(316, 28);
            this.customButton_Clear.TabIndex = 6;
            this.customButton_Clear.Text = "リストのクリア";
            this.customButton_Clear.Click += new System.EventHandler(this.customButton_Clear_Click);
            // 
            // customButton_DBGet
            // 
            this.customButton_DBGet.BackColor = System.Drawing.SystemColors.Control;
            this.customButton_DBGet.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.customButton_DBGet.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customButton_DBGet.ForcusedRectBackColor = System.Drawing.Color.Transparent;
            this.customButton_DBGet.ForcusedRectColor = System.Drawing.Color.Red;
            this.customButton_DBGet.Location = new System.Drawing.Point(16, 456);
            this.customButton_DBGet.MouseHoverOffColor = System.Drawing.SystemColors.Control;
            this.customButton_DBGet.MouseHoverOnColor = System.Drawing.SystemColors.Control;
            this.customButton_DBGet.Name = "customButton_DBGet";
            this.customButton_DBGet.Size = new System.Drawing.Size(176, 28);
            this.customButton_DBGet.TabIndex = 5;
            this.customButton_DBGet.Text = "データベースより値を取得";
            this.customButton_DBGet.Click += new System.EventHandler(this.customButton_DBGet_Click);
            // 
            // dataGrid_ItemList
            // 
            this.dataGrid_ItemList.CaptionText = "アイテムリスト";
            this.dataGrid_ItemList.DataMember = "";
            this.dataGrid_ItemList.HeaderForeColor = System.Drawing.SystemColors.ControlText;
            this.dataGrid_ItemList.Location = new System.Drawing.Point(16, 100);
            this.dataGrid_ItemList.Name = "dataGrid_ItemList";
            this.dataGrid_ItemList.Size = new System.Drawing.Size(496, 356);
            this.dataGrid_ItemList.TabIndex = 4;
            // 
            // customTextBox_ValueMember
            // 
            this.customTextBox_ValueMember.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_ValueMember.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_ValueMember.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
            this.customTextBox_ValueMember.DataSource = null;
            this.customTextBox_ValueMember.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_ValueMember.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
            this.customTextBox_ValueMember.DisplayMember = "";
            this.customTextBox_ValueMember.EnabledToVisibled = false;
            this.customTextBox_ValueMember.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customTextBox_ValueMember.ForcusedRect = true;
            this.customTextBox_ValueMember.ForcusedRectColor = System.Drawing.Color.Red;
            this.customTextBox_ValueMember.Furigana = false;
            this.customTextBox_ValueMember.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.customTextBox_ValueMember.InputListOnly = false;
            this.customTextBox_ValueMember.IsInitial = false;
            this.customTextBox_ValueMember.Location = new System.Drawing.Point(156, 52);
            this.customTextBox_ValueMember.MoveMaxLength = false;
            this.customTextBox_ValueMember.Name = "customTextBox_ValueMember";
            this.customTextBox_ValueMember.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customTextBox_ValueMember.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customTextBox_ValueMember.NumberFormat = null;
            this.customTextBox_ValueMember.OnEnterBoldedControl = null;
            this.customTextBox_ValueMember.OnVisibledLinkControl = null;
            this.customTextBox_ValueMember.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customTextBox_ValueMember.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customTextBox_ValueMember.RevVisibleControl = null;
            this.customTextBox_ValueMember.SelectExact = false;
            this.customTextBox_ValueMember.Size = new System.Drawing.Size(156, 19);
            this.customTextBox_ValueMember.TabIndex = 2;
            this.customTextBox_ValueMember.Text = "";
            this.customTextBox_ValueMember.TextLink = false;
            this.customTextBox_ValueMember.UseFloatNumber = false;
            this.customTextBox_ValueMember.UseToolTip = null;
            this.customTextBox_ValueMember.UseToolTipText = "";
            this.customTextBox_ValueMember.ValueMember = "";
            // 
            // customLabel10
            // 
            this.customLabel10.AutoSize = true;
            this.customLabel10.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel10.ForcusedRect = false;
            this.customLabel10.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel10.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel10.Location = new System.Drawing.Point(16, 52);
            this.customLabel10.Name = "customLabel10";
            this.customLabel10.Size = new System.Drawing.Size(103, 15);
            this.customLabel10.TabIndex = 62;
            this.customLabel10.Text = "選択時の値の列名";
            // 
            // customTextBox_DisplayMember
            // 
            this.customTextBox_DisplayMember.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_DisplayMember.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_DisplayMember.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
            this.customTextBox_DisplayMember.DataSource = null;
            this.customTextBox_DisplayMember.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_DisplayMember.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
            this.customTextBox_DisplayMember.DisplayMember = "";
            this.customTextBox_DisplayMember.EnabledToVisibled = false;
            this.customTextBox_DisplayMember.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customTextBox_DisplayMember.ForcusedRect = true;
            this.customTextBox_DisplayMember.ForcusedRectColor = System.Drawing.Color.Red;
            this.customTextBox_DisplayMember.Furigana = false;
            this.customTextBox_DisplayMember.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.customTextBox_DisplayMember.InputListOnly = false;
            this.customTextBox_DisplayMember.IsInitial = false;
            this.customTextBox_DisplayMember.Location = new System.Drawing.Point(156, 32);
            this.customTextBox_DisplayMember.MoveMaxLength = false;
            this.customTextBox_DisplayMember.Name = "customTextBox_DisplayMember";
            this.customTextBox_DisplayMember.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customTextBox_DisplayMember.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customTextBox_DisplayMember.NumberFormat = null;
            this.customTextBox_DisplayMember.OnEnterBoldedControl = null;
            this.customTextBox_DisplayMember.OnVisibledLinkControl = null;
            this.customTextBox_DisplayMember.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customTextBox_DisplayMember.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customTextBox_DisplayMember.RevVisibleControl = null;
            this.customTextBox_DisplayMember.SelectExact = false;
            this.customTextBox_DisplayMember.Size = new System.Drawing.Size(156, 19);
            this.customTextBox_DisplayMember.TabIndex = 1;
            this.customTextBox_DisplayMember.Text = "";
            this.customTextBox_DisplayMember.TextLink = false;
            this.customTextBox_DisplayMember.UseFloatNumber = false;
            this.customTextBox_DisplayMember.UseToolTip = null;
            this.customTextBox_DisplayMember.UseToolTipText = "";
            this.customTextBox_DisplayMember.ValueMember = "";
            // 
            // customLabel9
            // 
            this.customLabel9.AutoSize = true;
            this.customLabel9.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel9.ForcusedRect = false;
            this.customLabel9.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel9.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel9.Location = new System.Drawing.Point(16, 32);
            this.customLabel9.Name = "customLabel9";
            this.customLabel9.Size = new System.Drawing.Size(79, 15);
            this.customLabel9.TabIndex = 61;
            this.customLabel9.Text = "表示する列名";
            // 
            // customTextBox_DataSourceSQL
            // 
            this.customTextBox_DataSourceSQL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.customTextBox_DataSourceSQL.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
            this.customTextBox_DataSourceSQL.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.UniCode;
            this.customTextBox_DataSourceSQL.DataSource = null;
            this.customTextBox_DataSourceSQL.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_DataSourceSQL.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
            this.customTextBox_DataSourceSQL.DisplayMember = "";
            this.customTextBox_DataSourceSQL.EnabledToVisibled = false;
            this.customTextBox_DataSourceSQL.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customTextBox_DataSourceSQL.ForcusedRect = true;
            this.customTextBox_DataSourceSQL.ForcusedRectColor = System.Drawing.Color.Red;
            this.customTextBox_DataSourceSQL.Furigana = false;
            this.customTextBox_DataSourceSQL.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.customTextBox_DataSourceSQL.InputListOnly = false;
            this.customTextBox_DataSourceSQL.IsInitial = false;
            this.customTextBox_DataSourceSQL.Location = new System.Drawing.Point(156, 12);
            this.customTextBox_DataSourceSQL.MoveMaxLength = false;
            this.customTextBox_DataSourceSQL.Name = "customTextBox_DataSourceSQL";
            this.customTextBox_DataSourceSQL.NonReadOnlyBackColor = System.Drawing.Color.Empty;
            this.customTextBox_DataSourceSQL.NonReadOnlyForeColor = System.Drawing.Color.Empty;
            this.customTextBox_DataSourceSQL.NumberFormat = null;
            this.customTextBox_DataSourceSQL.OnEnterBoldedControl = null;
            this.customTextBox_DataSourceSQL.OnVisibledLinkControl = null;
            this.customTextBox_DataSourceSQL.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
            this.customTextBox_DataSourceSQL.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
            this.customTextBox_DataSourceSQL.RevVisibleControl = null;
            this.customTextBox_DataSourceSQL.SelectExact = false;
            this.customTextBox_DataSourceSQL.Size = new System.Drawing.Size(356, 19);
            this.customTextBox_DataSourceSQL.TabIndex = 0;
            this.customTextBox_DataSourceSQL.Text = "";
            this.customTextBox_DataSourceSQL.TextLink = false;
            this.customTextBox_DataSourceSQL.UseFloatNumber = false;
            this.customTextBox_DataSourceSQL.UseToolTip = null;
            this.customTextBox_DataSourceSQL.UseToolTipText = "";
            this.customTextBox_DataSourceSQL.ValueMember = "";
            // 
            // customLabel7
            // 
            this.customLabel7.AutoSize = true;
            this.customLabel7.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
            this.customLabel7.ForcusedRect = false;
            this.customLabel7.ForcusedRectColor = System.Drawing.Color.Red;
            this.customLabel7.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
            this.customLabel7.Location = new System.Drawing.Point(16, 12);
            this.customLabel7.Name = "customLabel7";
            this.customLabel7.Size = new System.Drawing.Size(134, 15);
            this.customLabel7.TabIndex = 60;
            this.customLabel7.Text = "リストを生成するSQL文";
            // 
            // PropertyComboBox
            // 
            this.AcceptButton = this.customButton_OK;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
            this.BackColor = System.Drawing.Color.FromArgb(((byte)(255)), ((byte)(255)), ((byte)(204)));
            this.CancelButton = this.customButton_Cancel;
            this.ClientSize = new System.Drawing.Size(530, 559);
            this.Controls.Add(this.tabControl_Setting);
            this.Controls.Add(this.panel_Button);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "PropertyComboBox";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "ComboBoxプロパティ";
            this.Load += new System.EventHandler(this.PropertyText_Load);
            this.panel_Button.ResumeLayout(false);
            this.tabControl_Setting.ResumeLayout(false);
            this.tabPage_ViewSetting.ResumeLayout(false);
            this.tabPage_DataSetting.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dataGrid_ItemList)).EndInit();
            this.ResumeLayout(false);

        }
		#endregion
		

		/// <summary>
		/// プロパティの値情報を読み込む
		/// </summary>
		private bool LoadInputData()
		{
			//共通属性
			customTextBox_LocationX.Text = comboBoxField.X.ToString();
			customTextBox_LocationY.Text = comboBoxField.Y.ToString();
			customTextBox_SizeX.Text = comboBoxField.Width.ToString();
			customTextBox_SizeY.Text = comboBoxField.Height.ToString();
			customTextBox_Text.Text = comboBoxField.Text;
			// An ANDOR or ValueType value matching neither case leaves the combo text set in
			// InitializeComponent.
			switch(comboBoxField.ANDOR)
			{
				case ICustomPaint.enumANDOR.AND:
					customComboBox_ANDOR.Text="AND";
					break;
				case ICustomPaint.enumANDOR.OR:
					customComboBox_ANDOR.Text="OR";
					break;
			}
			switch(comboBoxField.ValueType)
			{
				case CyriVio.ComboBoxField.enumValueType.String:
					customComboBox_ValueType.Text="文字列";
					break;
				case CyriVio.ComboBoxField.enumValueType.Num:
					customComboBox_ValueType.Text="数字";
					break;
			}

			//フォント情報
			customFontComboBox_FontName.Text = comboBoxField.Font.FontFamily.Name;
			// Takes apart the FontStyle flags (Bold 1, Italic 2, Underline 4, Strikeout 8). For
			// example, Bold|Underline = 5 checks the underline box and leaves 1. The checkboxes
			// are only ever checked here, never cleared.
			int fontstyle = (int)(comboBoxField.Font.Style);
			if(fontstyle>=8)
			{
				checkBox_StrikeOut.Checked = true;
				fontstyle-=8;
			}
			if(fontstyle>=4)
			{
				checkBox_UnderLine.Checked = true;
				fontstyle-=4;
			}
			// The remaining 0 to 3 is used directly as the style list index, because the items are
			// ordered regular, bold, italic, bold plus italic, matching Regular, Bold, Italic and
			// Bold|Italic.
			customComboBox_FontStyle.SelectedIndex=fontstyle;
			customTextBox_FontSize.Text = comboBoxField.Font.Size.ToString();
			userControl_ColorSet_ForeColor.SelectedColor = comboBoxField.ForegroundColor;
			userControl_ColorSet_BackColor.SelectedColor = comboBoxField.BackgroundColor;

			customTextBox_DataSourceSQL.Text = comboBoxField.DataSourceSQL;
			customTextBox_DisplayMember.Text = comboBoxField.DisplayColumnName;
			customTextBox_ValueMember.Text = comboBoxField.ValueColumnName;
			// The grid is bound to a copy of the field's ComboSource table, so row edits in the grid and
			// the Clear and DB buttons reach the field only when OK saves them.
			dataGrid_ItemList.DataSource = comboBoxField.ComboSource == null ? null : comboBoxField.ComboSource.Copy();
			customTextBox_TableName.Text = comboBoxField.TableName;
			checkBox_EnterNextFocus.Checked = comboBoxField.EnterNextFocus;
			customTextBox_RowName.Text = comboBoxField.ColumnName;
			return true;
		}

		/// <summary>
		/// プロパティの値情報を保存する
		/// </summary>
		private bool SaveInputData()
		{	
			// Returns true once every value has been written to the field. On any exception it
			// shows a warning and returns false, so the caller keeps the dialog open.
			bool ret;
			try
			{
				// All parsing and the Font construction happen before the first assignment to
				// comboBoxField, so bad numbers or a bad font size leave the field fully
				// unchanged.
				int intX = int.Parse(customTextBox_LocationX.Text);
				int intY = int.Parse(customTextBox_LocationY.Text);
				int intWidth = int.Parse(customTextBox_SizeX.Text);
				int intHeight = int.Parse(customTextBox_SizeY.Text);
				//フォント情報
				FontStyle fontstyle = FontStyle.Regular;
				// Rebuilds the flags in reverse of LoadInputData. For example, index 3 with
				// underline checked gives 3 + 4 = 7, which is Bold|Italic|Underline.
				fontstyle = fontstyle + customComboBox_FontStyle.SelectedIndex;
				if(checkBox_UnderLine.Checked)
					fontstyle = fontstyle + 4;
				if(checkBox_StrikeOut.Checked)
					fontstyle = fontstyle + 8;

				Font font = new Font(customFontComboBox_FontName.Text,float.Parse(customTextBox_FontSize.Text),fontstyle);

				//共通属性
				comboBoxField.X = intX;
				comboBoxField.Y = intY;
				comboBoxField.Width = intWidth;
				comboBoxField.Height = intHeight;
				comboBoxField.Text = customTextBox_Text.Text;
				// OR maps to enumANDOR.OR in both LoadInputData and SaveInputData, so keep the two
				// in step. Text matching neither case leaves ANDOR unchanged.
				switch(customComboBox_ANDOR.Text)
				{
					case "AND":
						comboBoxField.ANDOR=ICustomPaint.enumANDOR.AND;
						break;
					case "OR":
						comboBoxField.ANDOR=ICustomPaint.enumANDOR.OR;
						break;
				}
				switch(customComboBox_ValueType.Text)
				{
					case "数字":
						comboBoxField.ValueType=CyriVio.ComboBoxField.enumValueType.Num;
						break;
					case "文字列":
						comboBoxField.ValueType=CyriVio.ComboBoxField.enumValueType.String;
						break;
				}
				//フォント情報
				comboBoxField.Font = font;
				comboBoxField.ForegroundColor = userControl_ColorSet_ForeColor.SelectedColor;
				comboBoxField.BackgroundColor = userControl_ColorSet_BackColor.SelectedColor;
				comboBoxField.DataSourceSQL = customTextBox_DataSourceSQL.Text;
				comboBoxField.DisplayColumnName = customTextBox_DisplayMember.Text;
				comboBoxField.ValueColumnName = customTextBox_ValueMember.Text;
				// Hands the grid's own table to the field, including any rows edited, cleared or
				// fetched from the database; a null DataSource stores null.
				comboBoxField.ComboSource = (DataTable)dataGrid_ItemList.DataSource;
				comboBoxField.EnterNextFocus  = checkBox_EnterNextFocus.Checked;
				comboBoxField.ColumnName = customTextBox_RowName.Text;
				comboBoxField.TableName = customTextBox_TableName.Text;
				
				ret = true;
			}
			catch(Exception)
			{
				SSMessageBox.Show("入力に誤りがあります。","不正入力検出",MessageBoxButtons.OK,MessageBoxIcon.Warning);
				ret = false;
			}
			return ret;
			
		}

		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			// The Cancel button also carries DialogResult.Cancel and is the form's CancelButton,
			// so Esc reaches the same result. Nothing is written to the field.
			this.DialogResult = DialogResult.Cancel;
			this.Close();
		}

		private void customButton_OK_Click(object sender, System.EventArgs e)
		{
			// OK is also the AcceptButton, so Enter comes here too. When saving fails, the dialog
			// stays open with the user's input intact.
			if(SaveInputData())
			{
				this.DialogResult = DialogResult.OK;
				this.Close();
			}
		}

		private void PropertyText_Load(object sender, System.EventArgs e)
		{
			// Layout is suspended while every control is filled, so it is redone once at the end
			// instead of after each assignment.
			this.SuspendLayout();
			this.LoadInputData();
			this.ResumeLayout();
			

		}

		private void userControl_ColorSet_BackColor_Load(object sender, System.EventArgs e)
		{

		}

		private void customButton_Clear_Click(object sender, System.EventArgs e)
		{
			// This empties the grid's copy of the table. Pressing Cancel afterwards keeps the
			// field's rows.
			((DataTable)dataGrid_ItemList.DataSource).Rows.Clear();
		}

		private void customButton_DBGet_Click(object sender, System.EventArgs e)
		{
			try
			{
				if(string.IsNullOrEmpty(m_stringConnectXMLFilePath))
				{
					SSMessageBox.Show("接続定義がされていないため、データベースとの接続を確立できません。","接続定義未設定",MessageBoxButtons.OK,MessageBoxIcon.Information);
					return;
				}
				// The connection is opened before the column and table checks below.
				DBConnectDefine cn = new DBConnectDefine(m_stringConnectXMLFilePath);
				cn.Open();
				if(customTextBox_DisplayMember.Text=="")
				{
					SSMessageBox.Show("表示する列名が設定されていません。");
					return;
				}
				if(customTextBox_ValueMember.Text=="")
				{
					SSMessageBox.Show("選択時の値の列名が設定されていません。");
					return;
				}
				if(customTextBox_TableName.Text == "")
				{
					SSMessageBox.Show("テーブル名が設定されていません。");
					return;
				}
				// Builds a default query from the three text boxes. For example, Name, Code and
				// Items give "Select Name, Code From Items".
				string sql = "Select "+customTextBox_DisplayMember.Text + ", " + customTextBox_ValueMember.Text + " From " + customTextBox_TableName.Text;
				if(customTextBox_DataSourceSQL.Text != "")
				{
					// If the user chooses the custom SQL, its result is still read by the display
					// and value column names typed above, so that SQL must return columns with
					// those exact names.
					System.Windows.Forms.DialogResult dr = SSMessageBox.Show("リストを生成するSQL文が入力されています。" + System.Environment.NewLine + "入力されたSQL文を使用しますか？","SQL設定",MessageBoxButtons.YesNo,MessageBoxIcon.Information);
					if(dr == DialogResult.Yes)
					{
						sql = customTextBox_DataSourceSQL.Text;
					}
				}
				// Existing rows are cleared only when the query returns at least one row; an empty
				// result keeps the current list. Any exception in this handler, including a failed
				// query or a grid with no table, ends it without a message.
				DataSet ds = cn.RunSQL(sql);
				if(ds.Tables[0].Rows.Count>0)
				{
					((DataTable)dataGrid_ItemList.DataSource).Rows.Clear();
				}
				for(int i=0;ds.Tables[0].Rows.Count>i;i++)
				{
					// Rows are built from the grid's table, so that table must have columns named
					// DisplayMember and ValueMember. Both values are stored as strings, and
					// AcceptChanges afterwards marks all rows unchanged.
					System.Data.DataRow row = ((DataTable)dataGrid_ItemList.DataSource).NewRow();
					row.BeginEdit();
					row["DisplayMember"] = ds.Tables[0].Rows[i][customTextBox_DisplayMember.Text].ToString();
					row["ValueMember"] = ds.Tables[0].Rows[i][customTextBox_ValueMember.Text].ToString();
					row.EndEdit();
					((DataTable)dataGrid_ItemList.DataSource).Rows.Add(row);
					
				}
				((DataTable)dataGrid_ItemList.DataSource).AcceptChanges();
				cn.Dispose();
			}
			catch(System.Exception)
			{
			}
		}
	}
}
