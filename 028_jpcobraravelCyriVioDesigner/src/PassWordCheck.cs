/*
 * Shows a modal dialog that asks for a password and checks it against one given by the caller. The
 * caller passes the expected password to ShowFormLoad, which stores it and blocks in ShowDialog
 * until the dialog closes. The OK handler compares the typed text exactly; on a match it sets the
 * result flag and closes, otherwise it warns and keeps the dialog open. Cancel closes without
 * touching the flag, and the caller reads the outcome afterwards through IsPassCheck. The
 * constructor applies the shared font and colour settings after the designer has built the
 * controls.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Data.SqlClient;
using jp.co.braravel.CustomComponent;
using jp.co.braravel.KibanSystemCommon;
using jp.co.braravel.CyriVio;
using jp.co.braravel.CyriVioResultDesigner;

namespace jp.co.braravel.CyriVioDesigner
{
	/// <summary>
	/// パスワードの確認
	/// </summary>
	public class PassWordCheck : System.Windows.Forms.Form
	{
		private jp.co.braravel.CustomComponent.CustomButton customButton_OK;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Cancel;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel1;
		/// <summary>
		/// Masks input with '*'; its Text is the only value compared against m_stringPassWord.
		/// </summary>
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_PassWord;
		private jp.co.braravel.CustomComponent.CustomLabel customLabel2;
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;
		/// <summary>
		/// Expected password, filled in by ShowFormLoad before the dialog is shown and read by the
		/// OK click handler.
		/// </summary>
		protected string m_stringPassWord = "";
		/// <summary>
		/// Only the OK handler sets this, and only to true on a match; nothing resets it, so a
		/// reused instance keeps a previous success.
		/// </summary>
		protected bool m_isPassCheck = false;

        /*****************************************************************************
         *関数名:PassWordCheck
         *機能  :コンストラクタ
         *返却値:なし
         *注意  :なし
         *****************************************************************************/
        public PassWordCheck()
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			InitializeComponent();
            //フォームフォント情報を適応する
            SetFontInfo();

            //フォーカスカラー情報を取得
            jp.co.braravel.FormColorSettings.FormColorSetting instanceFormColorSetting = new jp.co.braravel.FormColorSettings.FormColorSetting();
            //配色設定を適応する
            this.BackColor = instanceFormColorSetting.GetFormBackColor();
            // Colours are applied here to the form itself and then to each control in the loop
            // below.
            this.ForeColor = instanceFormColorSetting.GetFormForeColor();

            // Only the direct children of the form are visited here; unlike the font pass, nested
            // controls are not recursed into.
            foreach (Control ControlColorSetItem in this.Controls)
            {
                // A foreach variable cannot be passed by ref, so it is copied to a local first.
                Control ControlColorSet = ControlColorSetItem;
                instanceFormColorSetting.SetControlColor(ref ControlColorSet);
            }
        }

        /*****************************************************************************
         *関数名:SetFontInfo
         *機能  :フォーム上のコントロールのフォントをフォント情報に沿って設定する
         *返却値:なし
         *注意  :なし
         *****************************************************************************/
        private void SetFontInfo()
        {
            jp.co.braravel.KibanSystemCommon.KibanFont instanceFont;
            // The font settings come from a shared instance rather than a new object.
            instanceFont = jp.co.braravel.KibanSystemCommon.KibanFont.GetInstance();

            
            // The form is the root, so recursion starts from its child controls; ref requires an
            // assignable local.
            Control ControlFontSet = this;
            SetControlFontInfo(ref ControlFontSet , instanceFont.GetGothicFont());
        }

        /*****************************************************************************
         *関数名:SetControlFontInfo
         *機能  :コントロールのフォントを適応する
         *返却値:なし
         *注意  :なし
         *****************************************************************************/
        private void SetControlFontInfo(ref Control ControlFontSet , string stringFontName )
        {
            //コントロールをループさせる
            foreach (Control ControlItem in ControlFontSet.Controls)
            {
                // Copied to a local so it can be passed by ref in the recursive call.
                Control Control = ControlItem;
                //コントロールがパネルまたはタブコントロールの場合は再帰的に呼出し
                if (Control is System.Windows.Forms.Panel ||
                    Control is UserControl_ColorSet ||
                    Control is System.Windows.Forms.TabControl ||
                    Control is System.Windows.Forms.TabPage
                    )
                {
                    // Containers are walked for their children while their own font stays
                    // unchanged; any other control gets the configured face with its size, style
                    // and unit kept.
                    SetControlFontInfo(ref Control , stringFontName);
                }
                //それ以外のコントロールのフォント情報を変更する
                else
                {
                    //コントロールのフォント情報を指定されているフォント情報に変更する
                    Control.Font = new System.Drawing.Font(stringFontName, Control.Font.Size, Control.Font.Style, Control.Font.Unit);
                }
            }
        }

        /*****************************************************************************
		 *関数名:dispose
		 *機能  :使用されているすべてのリソースをクリーンアップします。
		 *返却値:なし
		 *注意  :なし
		 *****************************************************************************/
        protected override void Dispose( bool disposing )
		{
			// Child components are disposed only on an explicit Dispose call, not from the
			// finalizer path.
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
        /*****************************************************************************
		 *関数名:InitializeComponent
		 *機能  :デザイナ サポートに必要なメソッドです。
                 このメソッドの内容をコード エディタで変更しないでください。
		 *返却値:なし
		 *注意  :なし
		 *****************************************************************************/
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
            this.customTextBox_PassWord.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.Shift_JIS;
            this.customTextBox_PassWord.DataSource = null;
            this.customTextBox_PassWord.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
            this.customTextBox_PassWord.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8;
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

        /*****************************************************************************
         *プロパティ名:IsPassCheck
         *機能        :パスワードチェック結果の公開
		 *返却値      :なし
		 *注意        :なし
		 *****************************************************************************/
        public bool IsPassCheck
        {
            // Read-only, so the result can only change through the OK handler.
            get
            {
                return m_isPassCheck;
            }
        }

        /*****************************************************************************
         *関数名:ShowFormLoad 
         *機能  :確認するパスワードを保持し、フォームを表示する
         *返却値:なし
         *****************************************************************************/
        public void ShowFormLoad(string stringPassWord)
        {
            // Stored before ShowDialog because ShowDialog blocks until the form closes, and the OK
            // handler needs this value while the dialog is open.
            m_stringPassWord = stringPassWord;
            
            //フォーム展開
            this.ShowDialog();
        }

        /*****************************************************************************
         *関数名: Form_LOAD
         *機能  : フォーム起動時の処理
         *返却値: なし
         *注意  : なし
        ******************************************************************************/
    
        private void PassWordCheck_Load(object sender, System.EventArgs e)
        {
        }
        
        /*****************************************************************************
         *イベント名: クリックイベント
         *機能      : クリック時の処理
         *返却値    : なし
         *注意      : なし
         *****************************************************************************/
        private void customButton_OK_Click(object sender, System.EventArgs e)
        {
            // Any exception raised here, for example Equals on a null expected password, is caught
            // and ignored, leaving the dialog open and the flag unchanged.
            try
            {
                //パスワードチェック
                if (m_stringPassWord.Equals(this.customTextBox_PassWord.Text))
                {
                    //パスワード一致
                    m_isPassCheck = true;

                    //フォーム破棄
                    this.Close();
                }
                else
                {
                    //パスワード不一致
                    SSMessageBox.Show("パスワードが異なります。", "不正なパスワード", MessageBoxButtons.OK, MessageBoxIcon.Warning);

                    //パスワード欄をフォーカスする
                    this.customTextBox_PassWord.Focus();
                }
            }
            catch (Exception)
            {
            }
        }

        /*****************************************************************************
         *イベント名: クリックイベント
         *機能      : キャンセルボタン押下時
         *返却値    : なし
         *注意      : なし
         *****************************************************************************/
		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
            // The Esc key also reaches this button, since it is the form's CancelButton; either
            // way IsPassCheck keeps its current value.
            this.Close();
        }
	}
}
