/*
 * A modal dialog edits one TextField that the caller passes in through CurrentObject before
 * showing it. The constructor builds the controls, swaps every control's font family for the
 * shared Gothic font, and applies the form colour scheme. The Load handler copies the field's
 * position, size, text, font, colours, input rules and IME mode into the controls. OK parses them
 * back into the same TextField object and closes with DialogResult.OK. If a parse fails, a warning
 * is shown and the dialog stays open.
 */
using System;
using System.Drawing;
using System.Collections;
using System.Windows.Forms;
using jp.co.braravel.CyriVio;
using jp.co.braravel.CustomComponent;
using jp.co.braravel.FormColorSettings;
using jp.co.braravel.KibanSystemCommon;

namespace jp.co.braravel.CyriVioResultDesigner
{
	public class PropertyText : System.Windows.Forms.Form
	{
		/// <summary>
		/// The object being edited, not a copy: SaveInputData writes straight into it. It must be
		/// set through CurrentObject before the form loads, because LoadInputData dereferences it.
		/// </summary>
		private TextField textField;
		public TextField CurrentObject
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
		private CustomButton customButton_Cancel;
		private CustomButton customButton_OK;
		private CustomLabel customLabel1;
		private CustomLabel customLabel2;
		private CustomLabel customLabel3;
		private CustomLabel customLabel5;
		private CustomLabel customLabel8;
		private CustomLabel customLabel12;
		private CustomLabel customLabel13;
		private UserControl_ColorSet userControl_ColorSet_BackColor;
		private UserControl_ColorSet userControl_ColorSet_ForeColor;
		private CustomLabel customLabel14;
		private CustomTextBox customTextBox_LocationX;
		private CustomFontComboBox customFontComboBox_FontName;
		private CustomTextBox customTextBox_SizeX;
		private CustomTextBox customTextBox_Text;
		private CustomTextBox customTextBox_LocationY;
		private CustomTextBox customTextBox_SizeY;
		private CustomTextBox customTextBox_FontSize;
		private CustomComboBox customComboBox_FontStyle;
		private System.Windows.Forms.CheckBox checkBox_UnderLine;
		private System.Windows.Forms.CheckBox checkBox_StrikeOut;
		private CustomTextBox customTextBox_RowName;
		private CustomLabel customLabel11;
		private CustomLabel customLabel4;
		private CustomLabel customLabel6;
		private CustomLabel customLabel7;
		private CustomComboBox customComboBox_InputType;
		private CustomTextBox customTextBox_MaxLength;
		private CustomLabel customLabel9;
		private System.Windows.Forms.CheckBox checkBox_MaxLengthFocus;
		private System.Windows.Forms.CheckBox checkBox_EnterNextFocus;
		private CustomLabel customLabel10;
		private CustomComboBox customComboBox_FEP;
		private CustomTextBox customTextBox_InputFormat;
		private CustomLabel customLabel15;
		private CustomComboBox customComboBox_ANDOR;
		private CustomComboBox customComboBox_ValueType;


		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PropertyText()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();
			this.DialogResult = DialogResult.Cancel;

			// フォント情報をセット
			SetFontInfo();
			//カラー情報(コントロールを作成した後に行うこと)
			FormColorSetting formColorSetting = new FormColorSetting();	//カラー情報クラス作成
			this.BackColor = formColorSetting.GetFormBackColor();	//フォームのカラーを設定
			this.ForeColor = formColorSetting.GetFormForeColor();	//フォームのカラーを設定

			// Only the form's direct children are coloured here, unlike the recursive font walk.
			// Children of the colour pickers keep whatever SetControlColor does not reach.
			IEnumerator ie = null;
			try
			{
				ie = this.Controls.GetEnumerator();
				while (ie.MoveNext())
				{
					Control control =(Control)ie.Current;
					// A local copy of the reference is passed by ref, so any control
					// SetControlColor assigns back goes into this local and does not replace the
					// entry in Controls.
					formColorSetting.SetControlColor(ref control);
				}
			}
			finally
			{
				// The finally releases the enumerator even if a colour call throws; the check is
				// needed because a plain IEnumerator need not be IDisposable.
				if(ie is IDisposable) ((IDisposable)ie).Dispose();
			}
		}
		
		/// <summary>
		/// フォント情報を設定
		/// </summary>
		private void SetFontInfo()
		{
			KibanFont kibanFont = KibanFont.GetInstance();
			Control control = (Control)this;
			// The form itself is the root of the recursion, so every nested panel and colour
			// picker is reached from here.
			SetControlFontInfo(ref control, kibanFont.GetGothicFont());
		}

		/// <summary>
		/// フォントコントロール情報を再帰処理で設定する
		/// </summary>
		/// <param name="ControlFontSet"></param>
		/// <param name="stringFontName"></param>
		private void SetControlFontInfo(ref Control ControlFontSet, string stringFontName)
		{
			//再帰処理でフォント情報を設定する
			IEnumerator ie = null;
			try
			{
				ie = ControlFontSet.Controls.GetEnumerator();
				while (ie.MoveNext())
				{
					Control control = (Control)ie.Current;
					// Only these container types are descended into, and they keep their own font.
					// Any other control gets a new Font with the same size, style and unit but the
					// Gothic family; its own children are not walked.
					if ((control is Panel) || (control is UserControl_ColorSet) || (control is TabControl) || (control is TabPage))
					{
						//パネル、TabControl、TabPage部分の場合は、再帰処理する
						SetControlFontInfo(ref control, stringFontName);
					}
					else
					{
						//コントロールにフォント情報を設定する
						control.Font = new Font(stringFontName, control.Font.Size, control.Font.Style, control.Font.Unit);
					}
				}			
			}
			finally
			{
				if(ie is IDisposable) ((IDisposable)ie).Dispose();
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
			this.customComboBox_ValueType = new jp.co.braravel.CustomComponent.CustomComboBox();
			this.customLabel4 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel6 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customLabel7 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customComboBox_InputType = new jp.co.braravel.CustomComponent.CustomComboBox();
			this.customTextBox_MaxLength = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel9 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.checkBox_MaxLengthFocus = new System.Windows.Forms.CheckBox();
			this.checkBox_EnterNextFocus = new System.Windows.Forms.CheckBox();
			this.customLabel10 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customComboBox_FEP = new jp.co.braravel.CustomComponent.CustomComboBox();
			this.customTextBox_InputFormat = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel15 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.SuspendLayout();
			// 
			// customButton_Cancel
			// 
			this.customButton_Cancel.BackColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_Cancel.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_Cancel.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Cancel.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_Cancel.Location = new System.Drawing.Point(472, 400);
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
			this.customButton_OK.Location = new System.Drawing.Point(380, 400);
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
			this.customFontComboBox_FontName.Location = new System.Drawing.Point(124, 68);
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
			this.customLabel3.Location = new System.Drawing.Point(12, 68);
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
			this.customTextBox_Text.Location = new System.Drawing.Point(144, 532);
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
			this.customTextBox_Text.Visible = false;
			// 
			// customLabel5
			// 
			this.customLabel5.AutoSize = true;
			this.customLabel5.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel5.ForcusedRect = false;
			this.customLabel5.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel5.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel5.Location = new System.Drawing.Point(32, 536);
			this.customLabel5.Name = "customLabel5";
			this.customLabel5.Size = new System.Drawing.Size(42, 15);
			this.customLabel5.TabIndex = 11;
			this.customLabel5.Text = "文字列";
			this.customLabel5.Visible = false;
			// 
			// customLabel8
			// 
			this.customLabel8.AutoSize = true;
			this.customLabel8.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel8.ForcusedRect = false;
			this.customLabel8.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel8.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel8.Location = new System.Drawing.Point(276, 144);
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
			this.userControl_ColorSet_BackColor.Location = new System.Drawing.Point(324, 140);
			this.userControl_ColorSet_BackColor.Name = "userControl_ColorSet_BackColor";
			this.userControl_ColorSet_BackColor.SelectedColor = System.Drawing.Color.FromArgb(((System.Byte)(0)), ((System.Byte)(0)), ((System.Byte)(0)));
			this.userControl_ColorSet_BackColor.Size = new System.Drawing.Size(228, 254);
			this.userControl_ColorSet_BackColor.TabIndex = 18;
			// 
			// userControl_ColorSet_ForeColor
			// 
			this.userControl_ColorSet_ForeColor.Location = new System.Drawing.Point(44, 140);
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
			this.customLabel14.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel14.Location = new System.Drawing.Point(12, 116);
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
			this.customTextBox_FontSize.Location = new System.Drawing.Point(124, 116);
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
			this.customComboBox_FontStyle.Location = new System.Drawing.Point(124, 92);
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
			this.checkBox_UnderLine.Location = new System.Drawing.Point(320, 92);
			this.checkBox_UnderLine.Name = "checkBox_UnderLine";
			this.checkBox_UnderLine.Size = new System.Drawing.Size(48, 24);
			this.checkBox_UnderLine.TabIndex = 11;
			this.checkBox_UnderLine.Text = "下線";
			// 
			// checkBox_StrikeOut
			// 
			this.checkBox_StrikeOut.Location = new System.Drawing.Point(252, 92);
			this.checkBox_StrikeOut.Name = "checkBox_StrikeOut";
			this.checkBox_StrikeOut.Size = new System.Drawing.Size(68, 24);
			this.checkBox_StrikeOut.TabIndex = 10;
			this.checkBox_StrikeOut.Text = "取消線";
			// 
			// customTextBox_RowName
			// 
			this.customTextBox_RowName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_RowName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_RowName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_RowName.DataSource = null;
			this.customTextBox_RowName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_RowName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_RowName.DisplayMember = "";
			this.customTextBox_RowName.EnabledToVisibled = false;
			this.customTextBox_RowName.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_RowName.ForcusedRect = true;
			this.customTextBox_RowName.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_RowName.Furigana = false;
			this.customTextBox_RowName.InputListOnly = false;
			this.customTextBox_RowName.IsInitial = false;
			this.customTextBox_RowName.Location = new System.Drawing.Point(144, 556);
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
			this.customTextBox_RowName.Visible = false;
			// 
			// customLabel11
			// 
			this.customLabel11.AutoSize = true;
			this.customLabel11.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel11.ForcusedRect = false;
			this.customLabel11.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel11.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel11.Location = new System.Drawing.Point(32, 556);
			this.customLabel11.Name = "customLabel11";
			this.customLabel11.Size = new System.Drawing.Size(54, 15);
			this.customLabel11.TabIndex = 42;
			this.customLabel11.Text = "検索列名";
			this.customLabel11.Visible = false;
			// 
			// customComboBox_ANDOR
			// 
			this.customComboBox_ANDOR.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.Shift_JIS;
			this.customComboBox_ANDOR.EnabledToVisibled = false;
			this.customComboBox_ANDOR.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_ANDOR.ForcusedRect = true;
			this.customComboBox_ANDOR.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_ANDOR.InputListOnly = false;
			this.customComboBox_ANDOR.Items.AddRange(new object[] {
																	  "AND",
																	  "OR"});
			this.customComboBox_ANDOR.Location = new System.Drawing.Point(216, 532);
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
			this.customComboBox_ANDOR.Text = "customComboBox1";
			this.customComboBox_ANDOR.TextLink = false;
			this.customComboBox_ANDOR.UseToolTip = null;
			this.customComboBox_ANDOR.UseToolTipText = "";
			this.customComboBox_ANDOR.Visible = false;
			// 
			// customComboBox_ValueType
			// 
			this.customComboBox_ValueType.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.Shift_JIS;
			this.customComboBox_ValueType.EnabledToVisibled = false;
			this.customComboBox_ValueType.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_ValueType.ForcusedRect = true;
			this.customComboBox_ValueType.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_ValueType.InputListOnly = false;
			this.customComboBox_ValueType.Items.AddRange(new object[] {
																		  "数字",
																		  "文字列"});
			this.customComboBox_ValueType.Location = new System.Drawing.Point(216, 556);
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
			this.customComboBox_ValueType.TabIndex = 7;
			this.customComboBox_ValueType.Text = "customComboBox2";
			this.customComboBox_ValueType.TextLink = false;
			this.customComboBox_ValueType.UseToolTip = null;
			this.customComboBox_ValueType.UseToolTipText = "";
			this.customComboBox_ValueType.Visible = false;
			// 
			// customLabel4
			// 
			this.customLabel4.AutoSize = true;
			this.customLabel4.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel4.ForcusedRect = false;
			this.customLabel4.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel4.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel4.Location = new System.Drawing.Point(104, 536);
			this.customLabel4.Name = "customLabel4";
			this.customLabel4.Size = new System.Drawing.Size(42, 15);
			this.customLabel4.TabIndex = 46;
			this.customLabel4.Text = "接続子";
			this.customLabel4.Visible = false;
			// 
			// customLabel6
			// 
			this.customLabel6.AutoSize = true;
			this.customLabel6.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel6.ForcusedRect = false;
			this.customLabel6.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel6.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel6.Location = new System.Drawing.Point(104, 556);
			this.customLabel6.Name = "customLabel6";
			this.customLabel6.Size = new System.Drawing.Size(54, 15);
			this.customLabel6.TabIndex = 47;
			this.customLabel6.Text = "検索種別";
			this.customLabel6.Visible = false;
			// 
			// customLabel7
			// 
			this.customLabel7.AutoSize = true;
			this.customLabel7.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel7.ForcusedRect = false;
			this.customLabel7.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel7.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel7.Location = new System.Drawing.Point(64, 452);
			this.customLabel7.Name = "customLabel7";
			this.customLabel7.Size = new System.Drawing.Size(54, 15);
			this.customLabel7.TabIndex = 49;
			this.customLabel7.Text = "入力種別";
			this.customLabel7.Visible = false;
			// 
			// customComboBox_InputType
			// 
			this.customComboBox_InputType.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.Shift_JIS;
			this.customComboBox_InputType.EnabledToVisibled = false;
			this.customComboBox_InputType.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_InputType.ForcusedRect = true;
			this.customComboBox_InputType.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_InputType.InputListOnly = false;
			this.customComboBox_InputType.Items.AddRange(new object[] {
																		  "指定無し",
																		  "数字",
																		  "英字",
																		  "日付",
																		  "半角文字",
																		  "全角文字"});
			this.customComboBox_InputType.Location = new System.Drawing.Point(176, 452);
			this.customComboBox_InputType.Name = "customComboBox_InputType";
			this.customComboBox_InputType.NonFocus = false;
			this.customComboBox_InputType.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customComboBox_InputType.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customComboBox_InputType.OnEnterBoldedControl = null;
			this.customComboBox_InputType.OnVisibledLinkControl = null;
			this.customComboBox_InputType.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customComboBox_InputType.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customComboBox_InputType.RevVisibleControl = null;
			this.customComboBox_InputType.SelectExact = true;
			this.customComboBox_InputType.Size = new System.Drawing.Size(121, 20);
			this.customComboBox_InputType.TabIndex = 15;
			this.customComboBox_InputType.Text = "customComboBox3";
			this.customComboBox_InputType.TextLink = false;
			this.customComboBox_InputType.UseToolTip = null;
			this.customComboBox_InputType.UseToolTipText = "";
			this.customComboBox_InputType.Visible = false;
			this.customComboBox_InputType.SelectedIndexChanged += new System.EventHandler(this.customComboBox_InputType_SelectedIndexChanged);
			// 
			// customTextBox_MaxLength
			// 
			this.customTextBox_MaxLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_MaxLength.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_MaxLength.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_MaxLength.DataSource = null;
			this.customTextBox_MaxLength.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_MaxLength.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_MaxLength.DisplayMember = "";
			this.customTextBox_MaxLength.EnabledToVisibled = false;
			this.customTextBox_MaxLength.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_MaxLength.ForcusedRect = true;
			this.customTextBox_MaxLength.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_MaxLength.Furigana = false;
			this.customTextBox_MaxLength.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.customTextBox_MaxLength.InputListOnly = false;
			this.customTextBox_MaxLength.IsInitial = false;
			this.customTextBox_MaxLength.Location = new System.Drawing.Point(176, 472);
			this.customTextBox_MaxLength.MaxLength = 4;
			this.customTextBox_MaxLength.MoveMaxLength = false;
			this.customTextBox_MaxLength.Name = "customTextBox_MaxLength";
			this.customTextBox_MaxLength.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_MaxLength.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_MaxLength.NumberFormat = null;
			this.customTextBox_MaxLength.OnEnterBoldedControl = null;
			this.customTextBox_MaxLength.OnVisibledLinkControl = null;
			this.customTextBox_MaxLength.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_MaxLength.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_MaxLength.RevVisibleControl = null;
			this.customTextBox_MaxLength.SelectExact = false;
			this.customTextBox_MaxLength.TabIndex = 16;
			this.customTextBox_MaxLength.Text = "";
			this.customTextBox_MaxLength.TextLink = false;
			this.customTextBox_MaxLength.UseFloatNumber = false;
			this.customTextBox_MaxLength.UseToolTip = null;
			this.customTextBox_MaxLength.UseToolTipText = "";
			this.customTextBox_MaxLength.ValueMember = "";
			this.customTextBox_MaxLength.Visible = false;
			// 
			// customLabel9
			// 
			this.customLabel9.AutoSize = true;
			this.customLabel9.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel9.ForcusedRect = false;
			this.customLabel9.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel9.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel9.Location = new System.Drawing.Point(64, 476);
			this.customLabel9.Name = "customLabel9";
			this.customLabel9.Size = new System.Drawing.Size(54, 15);
			this.customLabel9.TabIndex = 50;
			this.customLabel9.Text = "入力桁数";
			this.customLabel9.Visible = false;
			// 
			// checkBox_MaxLengthFocus
			// 
			this.checkBox_MaxLengthFocus.Location = new System.Drawing.Point(64, 540);
			this.checkBox_MaxLengthFocus.Name = "checkBox_MaxLengthFocus";
			this.checkBox_MaxLengthFocus.Size = new System.Drawing.Size(196, 24);
			this.checkBox_MaxLengthFocus.TabIndex = 52;
			this.checkBox_MaxLengthFocus.Text = "最大桁入力時フォーカスを移動する";
			this.checkBox_MaxLengthFocus.Visible = false;
			// 
			// checkBox_EnterNextFocus
			// 
			this.checkBox_EnterNextFocus.Location = new System.Drawing.Point(64, 568);
			this.checkBox_EnterNextFocus.Name = "checkBox_EnterNextFocus";
			this.checkBox_EnterNextFocus.Size = new System.Drawing.Size(212, 24);
			this.checkBox_EnterNextFocus.TabIndex = 53;
			this.checkBox_EnterNextFocus.Text = "Enterキー入力時フォーカスを移動する";
			this.checkBox_EnterNextFocus.Visible = false;
			// 
			// customLabel10
			// 
			this.customLabel10.AutoSize = true;
			this.customLabel10.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel10.ForcusedRect = false;
			this.customLabel10.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel10.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel10.Location = new System.Drawing.Point(64, 496);
			this.customLabel10.Name = "customLabel10";
			this.customLabel10.Size = new System.Drawing.Size(48, 15);
			this.customLabel10.TabIndex = 55;
			this.customLabel10.Text = "IME設定";
			this.customLabel10.Visible = false;
			// 
			// customComboBox_FEP
			// 
			this.customComboBox_FEP.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.Shift_JIS;
			this.customComboBox_FEP.EnabledToVisibled = false;
			this.customComboBox_FEP.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_FEP.ForcusedRect = true;
			this.customComboBox_FEP.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_FEP.InputListOnly = false;
			this.customComboBox_FEP.Items.AddRange(new object[] {
																	"指定無し",
																	"半角",
																	"半角ｶﾅ",
																	"ひらがな",
																	"無効"});
			this.customComboBox_FEP.Location = new System.Drawing.Point(176, 496);
			this.customComboBox_FEP.Name = "customComboBox_FEP";
			this.customComboBox_FEP.NonFocus = false;
			this.customComboBox_FEP.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customComboBox_FEP.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customComboBox_FEP.OnEnterBoldedControl = null;
			this.customComboBox_FEP.OnVisibledLinkControl = null;
			this.customComboBox_FEP.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customComboBox_FEP.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customComboBox_FEP.RevVisibleControl = null;
			this.customComboBox_FEP.SelectExact = true;
			this.customComboBox_FEP.Size = new System.Drawing.Size(121, 20);
			this.customComboBox_FEP.TabIndex = 17;
			this.customComboBox_FEP.Text = "customComboBox4";
			this.customComboBox_FEP.TextLink = false;
			this.customComboBox_FEP.UseToolTip = null;
			this.customComboBox_FEP.UseToolTipText = "";
			this.customComboBox_FEP.Visible = false;
			// 
			// customTextBox_InputFormat
			// 
			this.customTextBox_InputFormat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_InputFormat.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_InputFormat.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
			this.customTextBox_InputFormat.DataSource = null;
			this.customTextBox_InputFormat.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_InputFormat.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_InputFormat.DisplayMember = "";
			this.customTextBox_InputFormat.EnabledToVisibled = false;
			this.customTextBox_InputFormat.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_InputFormat.ForcusedRect = true;
			this.customTextBox_InputFormat.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_InputFormat.Furigana = false;
			this.customTextBox_InputFormat.InputListOnly = false;
			this.customTextBox_InputFormat.IsInitial = false;
			this.customTextBox_InputFormat.Location = new System.Drawing.Point(464, 536);
			this.customTextBox_InputFormat.MoveMaxLength = false;
			this.customTextBox_InputFormat.Name = "customTextBox_InputFormat";
			this.customTextBox_InputFormat.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_InputFormat.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_InputFormat.NumberFormat = null;
			this.customTextBox_InputFormat.OnEnterBoldedControl = null;
			this.customTextBox_InputFormat.OnVisibledLinkControl = null;
			this.customTextBox_InputFormat.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_InputFormat.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_InputFormat.RevVisibleControl = null;
			this.customTextBox_InputFormat.SelectExact = false;
			this.customTextBox_InputFormat.TabIndex = 56;
			this.customTextBox_InputFormat.Text = "";
			this.customTextBox_InputFormat.TextLink = false;
			this.customTextBox_InputFormat.UseFloatNumber = false;
			this.customTextBox_InputFormat.UseToolTip = null;
			this.customTextBox_InputFormat.UseToolTipText = "";
			this.customTextBox_InputFormat.ValueMember = "";
			this.customTextBox_InputFormat.Visible = false;
			// 
			// customLabel15
			// 
			this.customLabel15.AutoSize = true;
			this.customLabel15.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel15.ForcusedRect = false;
			this.customLabel15.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel15.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.None;
			this.customLabel15.Location = new System.Drawing.Point(352, 540);
			this.customLabel15.Name = "customLabel15";
			this.customLabel15.Size = new System.Drawing.Size(103, 15);
			this.customLabel15.TabIndex = 57;
			this.customLabel15.Text = "入力フォーマット";
			this.customLabel15.Visible = false;
			// 
			// PropertyText
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.ClientSize = new System.Drawing.Size(574, 431);
			this.ControlBox = false;
			this.Controls.Add(this.customTextBox_InputFormat);
			this.Controls.Add(this.customLabel15);
			this.Controls.Add(this.customLabel10);
			this.Controls.Add(this.customTextBox_MaxLength);
			this.Controls.Add(this.customLabel9);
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
			this.Controls.Add(this.customComboBox_FEP);
			this.Controls.Add(this.checkBox_EnterNextFocus);
			this.Controls.Add(this.checkBox_MaxLengthFocus);
			this.Controls.Add(this.customComboBox_InputType);
			this.Controls.Add(this.customComboBox_ValueType);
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
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "PropertyText";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Textプロパティ";
			this.Load += new System.EventHandler(this.PropertyText_Load);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// 設定情報を編集コントロールに表示する
		/// </summary>
		/// <returns></returns>
		private bool LoadInputData()
		{
			//座標
			this.customTextBox_LocationX.Text = this.textField.X.ToString();
			this.customTextBox_LocationY.Text = this.textField.Y.ToString();
			//サイズ
			this.customTextBox_SizeX.Text = this.textField.Width.ToString();
			this.customTextBox_SizeY.Text = this.textField.Height.ToString();

			//文字列
			this.customTextBox_Text.Text = this.textField.Text;

			// A value not handled by this switch leaves the designer placeholder text in the
			// combo; the same holds for the later enum switches.
			switch (this.textField.ANDOR)
			{
				case ICustomPaint.enumANDOR.AND  :
					this.customComboBox_ANDOR.Text = "AND";
					break;
				case ICustomPaint.enumANDOR.OR:
					this.customComboBox_ANDOR.Text = "OR";
					break;
			}

			switch (this.textField.ValueType)
			{
				case TextField.enumValueType.String  :
					this.customComboBox_ValueType.Text = "文字列";
					break;
				case TextField.enumValueType.Num  :
					this.customComboBox_ValueType.Text = "数字";
					break;
			}

			//フォント
			this.customFontComboBox_FontName.Text = this.textField.Font.FontFamily.Name;
			// FontStyle is a bit set: Bold 1, Italic 2, Underline 4, Strikeout 8. Subtracting the
			// two flag bits leaves 0–3, which is the item order of the style combo. Example:
			// Bold|Italic|Underline = 7 is not ≥ 8 but is ≥ 4, so Underline is checked and 3 is
			// left, selecting 太字＋斜体.
			int intFontStyle = (int)this.textField.Font.Style;
			if(intFontStyle >= 8)
			{
				//取消線
				this.checkBox_StrikeOut.Checked = true;
				intFontStyle -= 8;
			}
			if(intFontStyle >= 4)
			{
				//下線
				this.checkBox_UnderLine.Checked = true;
				intFontStyle -= 4;
			}				
			// If this index is later changed to another value, SaveInputData rebuilds the style
			// wrongly, since it adds the index straight back as the low bits.
			this.customComboBox_FontStyle.SelectedIndex = intFontStyle;
			this.customTextBox_FontSize.Text = this.textField.Font.Size.ToString();
			
			//前景色
			this.userControl_ColorSet_ForeColor.SelectedColor = this.textField.ForegroundColor;

			//通常時の背景色
			this.userControl_ColorSet_BackColor.SelectedColor = this.textField.BackgroundColor;

			//入力チェック
			switch (this.textField.InputType)
			{
				// Setting this text can raise the input-type change handler, which may change the
				// IME combo. The IME combo is filled after this, so the stored mode is what is
				// shown.
				case TextField.enumInputType.None:
					this.customComboBox_InputType.Text = "指定無し";
					break;
				case TextField.enumInputType.Number  :
					this.customComboBox_InputType.Text = "数字";
					break;
				case TextField.enumInputType.Alpha  :
					this.customComboBox_InputType.Text = "英字";
					break;
				case TextField.enumInputType.DateOnly:
					this.customComboBox_InputType.Text = "日付";
					break;
				case TextField.enumInputType.Hankaku:
					this.customComboBox_InputType.Text = "半角文字";
					break;
				case TextField.enumInputType.Zenkaku:
					this.customComboBox_InputType.Text = "全角文字";
					break;
			}

			//入力フォーマット
			this.customTextBox_InputFormat.Text = this.textField.InputFormat;

			//最大文字数
			this.customTextBox_MaxLength.Text = this.textField.MaxLength.ToString();

			//入力見種別
			switch (this.textField.IMEMode)
			{
				// Mapping is by text, so the order of items in the IME combo does not have to
				// match these cases.
				case TextField.enumIMEMode.NoControl  :
					this.customComboBox_FEP.Text = "指定無し";
					break;
				case TextField.enumIMEMode.Disable  :
					this.customComboBox_FEP.Text = "無効";
					break;
				case TextField.enumIMEMode.Off  :
					this.customComboBox_FEP.Text = "半角";
					break;
				case TextField.enumIMEMode.KatakanaHalf  :
					this.customComboBox_FEP.Text = "半角ｶﾅ";
					break;
				case TextField.enumIMEMode.Hiragana  :
					this.customComboBox_FEP.Text = "ひらがな";
					break;
			}
			//最大桁入力時フォーカスを移動
			this.checkBox_MaxLengthFocus.Checked = this.textField.InputMaxLengthNextFocus;
			//Enter時フォーカスを移動
			this.checkBox_EnterNextFocus.Checked = this.textField.EnterNextFocus;

			// Always true; the Load handler discards the result.
			return true;
		}

		/// <summary>
		/// 編集コントロールの設定情報を保存する
		/// </summary>
		/// <returns></returns>
		private bool SaveInputData()
		{
			// Any failed parse jumps to the warning and returns false. Every entry that can fail
			// is parsed before the first value is written to textField.
			try
			{
				int intX = int.Parse(this.customTextBox_LocationX.Text);
				int intY = int.Parse(this.customTextBox_LocationY.Text);
				int intWidth = int.Parse(this.customTextBox_SizeX.Text);
				int intHeight = int.Parse(this.customTextBox_SizeY.Text);
				// The hidden max-length box is parsed too, so an empty or non-numeric value there
				// makes OK fail even though the user cannot see it.
				int intMaxLength = int.Parse(this.customTextBox_MaxLength.Text);

				//フォント
				FontStyle intFontStyle = 0;
				// The style is rebuilt as combo index plus flag bits. Example: 太字 (index 1) with
				// underline and strikeout gives 1 + 4 + 8 = 13, which is Bold|Underline|Strikeout.
				intFontStyle = (FontStyle)intFontStyle + this.customComboBox_FontStyle.SelectedIndex;
				if(this.checkBox_UnderLine.Checked)
				{
					intFontStyle = (FontStyle)intFontStyle + 4;
				}
				if(this.checkBox_StrikeOut.Checked)
				{
					intFontStyle = (FontStyle)intFontStyle + 8;
				}
				// float.Parse on the size is one of the steps that can throw. Building the Font
				// here, ahead of any write, means a bad size leaves the TextField unchanged.
				Font font = new Font(this.customFontComboBox_FontName.Text, float.Parse(this.customTextBox_FontSize.Text), intFontStyle);

				//座標
				this.textField.X = intX;
				this.textField.Y = intY;
				//サイズ
				this.textField.Width = intWidth;
				this.textField.Height = intHeight;

				//文字列
				this.textField.Text = this.customTextBox_Text.Text;

				// Combo text that matches no case leaves the existing property value as it was;
				// the same applies to the value-type, input-type and IME switches below.
				switch (this.customComboBox_ANDOR.Text)
				{
					case "AND" :
						this.textField.ANDOR = ICustomPaint.enumANDOR.AND;
						break;
					case "OR"  :
						this.textField.ANDOR = ICustomPaint.enumANDOR.OR;
						break;
				}

				switch (this.customComboBox_ValueType.Text)
				{
					case "文字列" :
						this.textField.ValueType = TextField.enumValueType.String;
						break;
					case "数字"  :
						this.textField.ValueType = TextField.enumValueType.Num;
						break;
				}

				//フォント
				this.textField.Font = font;
			
				//前景色
				this.textField.ForegroundColor = this.userControl_ColorSet_ForeColor.SelectedColor;

				//通常時の背景色
				this.textField.BackgroundColor = this.userControl_ColorSet_BackColor.SelectedColor;

				//入力チェック
				switch (this.customComboBox_InputType.Text)
				{
					case "指定無し" :
						this.textField.InputType = TextField.enumInputType.None;
						break;
					case "数字"  :
						this.textField.InputType = TextField.enumInputType.Number;
						break;
					case "英字"  :
						this.textField.InputType = TextField.enumInputType.Alpha;
						break;
					case "日付"  :
						this.textField.InputType = TextField.enumInputType.DateOnly;
						break;
					case "半角文字"  :
						this.textField.InputType = TextField.enumInputType.Hankaku;
						break;
					case "全角文字"  :
						this.textField.InputType = TextField.enumInputType.Zenkaku;
						break;
				}
				//入力フォーマット
				this.textField.InputFormat = this.customTextBox_InputFormat.Text;

				//最大文字数
				this.textField.MaxLength = intMaxLength;

				//入力見種別
				switch (this.customComboBox_FEP.Text)
				{
					case "指定無し" :
						this.textField.IMEMode = TextField.enumIMEMode.NoControl;
						break;
					case "無効" :
						this.textField.IMEMode = TextField.enumIMEMode.Disable;
						break;
					case "半角"  :
						this.textField.IMEMode = TextField.enumIMEMode.Off;
						break;
					case "半角ｶﾅ"  :
						this.textField.IMEMode = TextField.enumIMEMode.KatakanaHalf;
						break;
					case "ひらがな"  :
						this.textField.IMEMode = TextField.enumIMEMode.Hiragana;
						break;
				}

				//最大桁入力時フォーカスを移動
				this.textField.InputMaxLengthNextFocus = this.checkBox_MaxLengthFocus.Checked;
				//Enter時フォーカスを移動
				this.textField.EnterNextFocus = this.checkBox_EnterNextFocus.Checked;
				return true;
			}
			catch(Exception)
			{
				// Any exception in the try, including one from a property setter after some fields
				// were already written, ends here with the same warning.
				SSMessageBox.Show("入力に誤りがあります。", "不正入力検出", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return false;
			}
		}

		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			this.DialogResult = DialogResult.Cancel;
			this.Close();
		}

		private void customButton_OK_Click(object sender, System.EventArgs e)
		{
			// On failure the dialog stays open with its DialogResult untouched, so the user can
			// correct the entry and press OK again.
			if(SaveInputData())
			{
				this.DialogResult = DialogResult.OK;
				this.Close();
			}
		}


		/// <summary>
		/// Loading runs here rather than in the constructor, because the constructor takes no
		/// TextField and CurrentObject is only assigned after construction.
		/// </summary>
		private void PropertyText_Load(object sender, System.EventArgs e)
		{
			// コントロール再描画抑制開始
			this.SuspendLayout();

			//設定情報を編集コントロールに表示する
			this.LoadInputData();

			// コントロール再描画許可
			this.ResumeLayout();	
		}

		/// <summary>
		/// Number, alpha and date input force the IME to 無効 and lock it; half-width forces 半角 and
		/// locks it; none and full-width unlock the combo but keep its current value. Switching
		/// from a locked type to 全角文字 therefore leaves the forced value selected until the user
		/// changes it.
		/// </summary>
		private void customComboBox_InputType_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			switch (this.customComboBox_InputType.Text)
			{
				case "指定無し" :
					this.customComboBox_FEP.ReadOnly = false;
					break;
				case "数字"  :
					this.customComboBox_FEP.Text = "無効";
					this.customComboBox_FEP.ReadOnly = true;
					break;
				case "英字"  :
					this.customComboBox_FEP.Text = "無効";
					this.customComboBox_FEP.ReadOnly = true;
					break;
				case "日付"  :
					this.customComboBox_FEP.Text = "無効";
					this.customComboBox_FEP.ReadOnly = true;
					break;
				case "半角文字"  :
					this.customComboBox_FEP.Text = "半角";
					this.customComboBox_FEP.ReadOnly = true;
					break;
				case "全角文字"  :
					this.customComboBox_FEP.ReadOnly = false;
					break;
			}
	
		}
	}
}
