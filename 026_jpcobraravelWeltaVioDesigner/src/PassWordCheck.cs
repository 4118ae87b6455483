/*
 * Shows a modal password prompt and records whether the typed text matched an expected password.
 * The caller passes the expected password to ShowFormLoad, which stores it and blocks in
 * ShowDialog until the form closes. OK compares the typed text with the stored value: on a match
 * it sets the flag and closes, otherwise it warns and refocuses the text box. Cancel closes
 * without setting the flag. On load, fonts are swapped recursively and colours are applied before
 * the user types.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

using jp.co.braravel.KibanSystemCommon;
using jp.co.braravel.CustomComponent;

namespace jp.co.braravel.WeltaVioDesigner
{
	/// <summary>
	/// PassWordCheck の概要の説明です。
	/// </summary>
	public class PassWordCheck : System.Windows.Forms.Form
	{
		private CustomComponent.CustomButton customButton_OK;
		private CustomComponent.CustomButton customButton_Cancel;
		private CustomComponent.CustomLabel customLabel1;
		private CustomComponent.CustomTextBox customTextBox_PassWord;
		private CustomComponent.CustomLabel customLabel2;

		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// Expected password, filled by ShowFormLoad before the dialog opens; compared against the
		/// text box on OK.
		/// </summary>
		protected string m_stringPassWord = "";
		/// <summary>
		/// Set to true only by a matching OK click, so Cancel or any other close leaves it false.
		/// </summary>
		protected bool m_isPassCheck = false;

		public PassWordCheck()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();
		}

		/// <summary>
		/// 使用されているすべてのリソースをクリーンアップします。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if(disposing)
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
			this.customButton_OK = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_Cancel = new jp.co.braravel.CustomComponent.CustomButton();
			this.customLabel1 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.customTextBox_PassWord = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.customLabel2 = new jp.co.braravel.CustomComponent.CustomLabel();
			this.SuspendLayout();
			// 
			// customButton_OK
			// 
			this.customButton_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_OK.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_OK.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_OK.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_OK.Location = new System.Drawing.Point(204, 72);
			this.customButton_OK.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.Name = "customButton_OK";
			this.customButton_OK.Size = new System.Drawing.Size(92, 23);
			this.customButton_OK.TabIndex = 3;
			this.customButton_OK.Text = "ＯＫ";
			this.customButton_OK.Click += new System.EventHandler(this.customButton_OK_Click);
			// 
			// customButton_Cancel
			// 
			this.customButton_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.customButton_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_Cancel.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_Cancel.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Cancel.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_Cancel.Location = new System.Drawing.Point(300, 72);
			this.customButton_Cancel.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.Name = "customButton_Cancel";
			this.customButton_Cancel.Size = new System.Drawing.Size(92, 23);
			this.customButton_Cancel.TabIndex = 4;
			this.customButton_Cancel.Text = "キャンセル";
			this.customButton_Cancel.Click += new System.EventHandler(this.customButton_Cancel_Click);
			// 
			// customLabel1
			// 
			this.customLabel1.AutoSize = true;
			this.customLabel1.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel1.ForcusedRect = false;
			this.customLabel1.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel1.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel1.Location = new System.Drawing.Point(8, 8);
			this.customLabel1.Name = "customLabel1";
			this.customLabel1.Size = new System.Drawing.Size(375, 15);
			this.customLabel1.TabIndex = 0;
			this.customLabel1.Text = "この定義ファイルにはパスワードによる制限がかけられています。";
			// 
			// customTextBox_PassWord
			// 
			this.customTextBox_PassWord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_PassWord.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_PassWord.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_PassWord.DataSource = null;
			this.customTextBox_PassWord.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_PassWord.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code7;
			this.customTextBox_PassWord.DisplayMember = "";
			this.customTextBox_PassWord.EnabledToVisibled = false;
			this.customTextBox_PassWord.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_PassWord.ForcusedRect = true;
			this.customTextBox_PassWord.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_PassWord.Furigana = false;
			this.customTextBox_PassWord.InputListOnly = false;
			this.customTextBox_PassWord.IsInitial = false;
			this.customTextBox_PassWord.Location = new System.Drawing.Point(101, 48);
			this.customTextBox_PassWord.MoveMaxLength = false;
			this.customTextBox_PassWord.Name = "customTextBox_PassWord";
			this.customTextBox_PassWord.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_PassWord.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_PassWord.NumberFormat = "";
			this.customTextBox_PassWord.OnEnterBoldedControl = null;
			this.customTextBox_PassWord.OnVisibledLinkControl = null;
			this.customTextBox_PassWord.PasswordChar = '*';
			this.customTextBox_PassWord.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customTextBox_PassWord.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_PassWord.RevVisibleControl = null;
			this.customTextBox_PassWord.SelectExact = false;
			this.customTextBox_PassWord.Size = new System.Drawing.Size(196, 19);
			this.customTextBox_PassWord.TabIndex = 2;
			this.customTextBox_PassWord.Text = "";
			this.customTextBox_PassWord.TextLink = false;
			this.customTextBox_PassWord.UseFloatNumber = false;
			this.customTextBox_PassWord.UseToolTip = null;
			this.customTextBox_PassWord.UseToolTipText = "";
			this.customTextBox_PassWord.ValueMember = "";
			// 
			// customLabel2
			// 
			this.customLabel2.AutoSize = true;
			this.customLabel2.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customLabel2.ForcusedRect = false;
			this.customLabel2.ForcusedRectColor = System.Drawing.Color.Red;
			this.customLabel2.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label;
			this.customLabel2.Location = new System.Drawing.Point(8, 24);
			this.customLabel2.Name = "customLabel2";
			this.customLabel2.Size = new System.Drawing.Size(190, 15);
			this.customLabel2.TabIndex = 1;
			this.customLabel2.Text = "パスワードを入力してください。";
			// 
			// PassWordCheck
			// 
			this.AcceptButton = this.customButton_OK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.CancelButton = this.customButton_Cancel;
			this.ClientSize = new System.Drawing.Size(398, 103);
			this.ControlBox = false;
			this.Controls.Add(this.customLabel2);
			this.Controls.Add(this.customTextBox_PassWord);
			this.Controls.Add(this.customLabel1);
			this.Controls.Add(this.customButton_Cancel);
			this.Controls.Add(this.customButton_OK);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Name = "PassWordCheck";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "パスワードによる制限がかかっています。";
			this.Load += new System.EventHandler(this.PassWordCheck_Load);
			this.ResumeLayout(false);

		}
		#endregion

		public bool IsPassCheck
		{
			get
			{
				return m_isPassCheck;
			}
		}

		/// <summary>
		/// Returns only after the dialog closes, so IsPassCheck can be read right after this call.
		/// </summary>
		public void ShowFormLoad(string stringPassWord)
		{
			m_stringPassWord = stringPassWord;
			this.ShowDialog();
		}

		#region フォントの設定
		/// <summary>
		/// フォントの設定
		/// </summary>
		private void SetFontInfo()
		{
			KibanFont oKibanFont = KibanFont.GetInstance();

			// Copied into a local because a ref argument needs a variable, not the this keyword.
			System.Windows.Forms.Control oCnt = this;
			SetControlFontInfo(ref oCnt , oKibanFont.GetGothicFont());
		}

		/// <summary>
		/// フォント情報の設定（再帰処理）
		/// </summary>
		/// <param name="ControlFontSet">変更元のコントロール</param>
		/// <param name="stringFontName">変更後のフォント名</param>
		private void SetControlFontInfo(ref System.Windows.Forms.Control ControlFontSet , string stringFontName)
		{
			// Container types are recursed into and keep their own font, while every other control
			// gets the new font name with its old size, style and unit.
			foreach(System.Windows.Forms.Control oCnt in ControlFontSet.Controls)
			{
				if(oCnt is System.Windows.Forms.Panel || oCnt is UserControl_ColorSet || oCnt is TabControl || oCnt is TabPage)//もし、親がパネルだったら
				{
					System.Windows.Forms.Control oChild = oCnt;
					SetControlFontInfo(ref oChild , stringFontName);
				}
				else
				{
					oCnt.Font = new System.Drawing.Font(stringFontName, oCnt.Font.Size, oCnt.Font.Style, oCnt.Font.Unit);
				}
			}
		}
		#endregion

		private void PassWordCheck_Load(object sender, System.EventArgs e)
		{
			#region 各コントロール配置処理
			SetFontInfo();//フォントの設定

			FormColorSettings.FormColorSetting oFormColor = new FormColorSettings.FormColorSetting();
			//フォームの背景色
			this.BackColor = oFormColor.GetFormBackColor();
			//フォームの前景色
			this.ForeColor = oFormColor.GetFormForeColor();
			//フォームの配下のコントロール色
			foreach(System.Windows.Forms.Control oControl in this.Controls)
			{
				// The foreach variable cannot be passed by ref, hence the local copy.
				System.Windows.Forms.Control oTarget = oControl;
				oFormColor.SetControlColor(ref oTarget);
			}

			#endregion
		}

		private void customButton_OK_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Plain string Equals is ordinal and case-sensitive, so an expected "Abc" against
				// typed "abc" takes the warning branch.
				if (m_stringPassWord.Equals(customTextBox_PassWord.Text) == true)
				{
					m_isPassCheck = true;
					this.Close();
				}
				else
				{
					SSMessageBox.Show("パスワードが異なります。", "不正なパスワード", MessageBoxButtons.OK, MessageBoxIcon.Warning);
					customTextBox_PassWord.Focus();
				}
			} 
			catch (System.Exception)
			{
			}
		}

		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}
	}
}
