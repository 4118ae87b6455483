/*
 * Shows a modal message dialog whose Show overloads take the same arguments as MessageBox.Show. It
 * uses a fixed form with one label and up to three buttons. Each overload fills in defaults and
 * forwards to ShowCore. ShowCore builds a new form, sets the label height from the number of
 * newline-separated lines, then runs setWindowSize, setLabelLocation, setButtonInfo,
 * setButtonLocation and setFormAccept before ShowDialog. Order matters: the label and button X
 * positions come from the form width that setWindowSize leaves, and every button row follows
 * button1's Y after the height shift. The value returned is the DialogResult carried by the button
 * that closes the form.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace jp.co.braravel
{
	/// <summary>
	/// フォームクラスの概要説明。
	/// </summary>
	public class SSMessageBox : System.Windows.Forms.Form
	{
        /// <summary>
        /// Holds the message. ShowCore replaces the designer placeholder text and fixes the height
        /// at 14 pixels per line.
        /// </summary>
        private System.Windows.Forms.Label label1;
        /// <summary>
        /// Third button, shown only for YesNoCancel and AbortRetryIgnore, where it is placed 81
        /// pixels right of button2.
        /// </summary>
        private System.Windows.Forms.Button button3;
        /// <summary>
        /// Second button, shown for every two- and three-button layout; the designer starts it
        /// hidden.
        /// </summary>
        private System.Windows.Forms.Button button2;
        /// <summary>
        /// Leftmost button and the only one visible from the designer; every layout uses it, and
        /// its Y coordinate is the row the other buttons are placed on.
        /// </summary>
        private System.Windows.Forms.Button button1;
		/// <summary>
		/// InitializeComponent adds nothing to this container, so it stays null and Dispose skips
		/// it.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// Private, so instances come only from ShowCore, which configures a fresh form for each
		/// call.
		/// </summary>
		private SSMessageBox()
		{
			//
			// WinForms デザイナ サポートに必要です。
			//
			InitializeComponent();
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Managed components are released only on an explicit Dispose, not from the finalizer
			// path.
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				} 
			}
			base.Dispose( disposing );
		}
    
		/// <summary>
		/// Designer layout: the label starts at (8,16) and is 236 wide, every button sits at Y 48,
		/// and the client area is 250x79. setWindowSize treats 15 and 236 as the label's base
		/// height and width when it grows the form.
		/// </summary>
		private void InitializeComponent()
		{
            this.label1 = new System.Windows.Forms.Label();
            this.button3 = new System.Windows.Forms.Button();
            this.button2 = new System.Windows.Forms.Button();
            this.button1 = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(8, 16);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(236, 15);
            this.label1.TabIndex = 3;
            this.label1.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // button3
            // 
            this.button3.Location = new System.Drawing.Point(8, 48);
            this.button3.Name = "button3";
            this.button3.TabIndex = 1;
            this.button3.Text = "はい(&Y)";
            this.button3.Visible = false;
            // 
            // button2
            // 
            this.button2.Location = new System.Drawing.Point(168, 48);
            this.button2.Name = "button2";
            this.button2.TabIndex = 2;
            this.button2.Text = "はい(&Y)";
            this.button2.Visible = false;
            // 
            // button1
            // 
            this.button1.Location = new System.Drawing.Point(88, 48);
            this.button1.Name = "button1";
            this.button1.TabIndex = 0;
            this.button1.Text = "button4";
            // 
            // SSMessageBox
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
            this.ClientSize = new System.Drawing.Size(250, 79);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.button2);
            this.Controls.Add(this.button3);
            this.Controls.Add(this.label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "SSMessageBox";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "入力エラー";
            this.ResumeLayout(false);

		}
		
		#region プロパティ設定メソッド(setter)
        /// <summary>
        /// MessageBoxの表示
        /// </summary>
        /// <param name="text"></param>
        /// <returns></returns>
        public static DialogResult Show(String text)
        {
            // Passes an empty caption, so the designer title is replaced by an empty title bar,
            // and shows a single focused OK button.
            return ShowCore(text, "", MessageBoxButtons.OK, MessageBoxIcon.None, 
                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly);
        }

        /// <summary>
        /// MessageBoxの表示処理
        /// </summary>
        /// <param name="text"></param>
        /// <param name="caption"></param>
        /// <returns></returns>
        public static DialogResult Show(String text, String caption)
        {
            // Same defaults as the one-argument overload except the caption, which becomes the
            // form title.
            return ShowCore(text, caption, MessageBoxButtons.OK, MessageBoxIcon.None,
                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly);
        }

        /// <summary>
        /// MessageBoxの表示処理
        /// </summary>
        /// <param name="text"></param>
        /// <param name="caption"></param>
        /// <param name="buttons"></param>
        /// <returns></returns>
        public static DialogResult Show(String text, String caption, MessageBoxButtons buttons)
        {
            return ShowCore(text, caption, buttons, MessageBoxIcon.None,
                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly);
        }

        /// <summary>
        /// MessageBoxの表示処理
        /// </summary>
        /// <param name="text"></param>
        /// <param name="caption"></param>
        /// <param name="buttons"></param>
        /// <param name="icon"></param>
        /// <returns></returns>
        public static DialogResult Show(String text, String caption, MessageBoxButtons buttons, MessageBoxIcon icon)
        {
            return ShowCore(text, caption, buttons, icon,
                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly);
        }

        /// <summary>
        /// MessageBoxの表示処理
        /// </summary>
        /// <param name="text"></param>
        /// <param name="caption"></param>
        /// <param name="buttons"></param>
        /// <param name="icon"></param>
        /// <param name="defaultButton"></param>
        /// <returns></returns>
        public static DialogResult Show(String text, String caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton)
        {
            return ShowCore(text, caption, buttons, icon, defaultButton, MessageBoxOptions.DefaultDesktopOnly);
        }

        /// <summary>
        /// MessageBoxの表示処理
        /// </summary>
        /// <param name="text"></param>
        /// <param name="caption"></param>
        /// <param name="buttons"></param>
        /// <param name="icon"></param>
        /// <param name="defaultButton"></param>
        /// <param name="options"></param>
        /// <returns></returns>
        public static DialogResult Show(String text, String caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton, MessageBoxOptions options)
        {
            return ShowCore(text, caption, buttons, icon, defaultButton, options);
        }

        /// <summary>
        /// 実処理
        /// </summary>
        /// <param name="text"></param>
        /// <param name="caption"></param>
        /// <param name="buttons"></param>
        /// <param name="icon"></param>
        /// <param name="defaultButton"></param>
        /// <param name="options"></param>
        /// <returns></returns>
        private static DialogResult ShowCore(String text, String caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton, MessageBoxOptions options)
        {
            // One new form per call. Rows are counted by splitting on '\n' only: "a\nb\nc" gives 3
            // rows and a label height of 42, a trailing newline adds an empty row, and null text
            // throws at the split.
            SSMessageBox sSMessageBox = new SSMessageBox();

            //表示するメッセージのセット
            sSMessageBox.label1.Text = text;

            //文字列の改行数を調べる
            int intRowNumber = text.Split('\n').Length;

            //元のサイズを取得
            int intLabel1_width = sSMessageBox.label1.Width;
            // AutoSize is turned off before the explicit size is set, so the label keeps the
            // row-based height instead of resizing to fit its text.
            sSMessageBox.label1.AutoSize = false;
            //ラベルのサイズをセット
            sSMessageBox.label1.Size = new Size(intLabel1_width, intRowNumber * 14);

            //タイトルをセット
            sSMessageBox.Text = caption;

            //フォームサイズの設定
            sSMessageBox.setWindowSize();
            //文言のロケーションを設定
            sSMessageBox.setLabelLocation();
            //ボタンの数、文言を設定
            sSMessageBox.setButtonInfo(buttons);
            //ボタンの数からボタンのロケーションを設定
            sSMessageBox.setButtonLocation(buttons);
            //ボタンのフォーカス設定
            sSMessageBox.setFormAccept(defaultButton);

            //表示＆結果の返り値の設定
            return sSMessageBox.ShowDialog();
        }


        #region メッセージボタンの数による表示位置の調整

        /// <summary>
        /// ボタンの数によってボタンのロケーション設定(分かりやすい用に分ける)
        /// </summary>
        /// <param name="buttons"></param>
        protected void setButtonLocation(MessageBoxButtons buttons)
        {
            // Maps the enum to a button count: OK is 1; OKCancel, RetryCancel and YesNo are 2;
            // YesNoCancel and AbortRetryIgnore are 3. Any other value is handled as OK.
            switch(buttons)
            { 
            case MessageBoxButtons.OK :
                    setButtonLocation(1) ;
                    break;
            case MessageBoxButtons.OKCancel :
                    setButtonLocation(2);
                    break;
            case MessageBoxButtons.RetryCancel :
                    setButtonLocation(2);
                    break;
            case MessageBoxButtons.YesNo :
                    setButtonLocation(2);
                    break;
            case MessageBoxButtons.YesNoCancel :
                    setButtonLocation(3);
                    break;
            case MessageBoxButtons.AbortRetryIgnore :
                    setButtonLocation(3);
                    break;
            default :
                    setButtonLocation(MessageBoxButtons.OK);
                    break;
            }
        }

        /// <summary>
        /// ボタンの数によってボタンのロケーション設定
        /// </summary>
        /// <param name="intButtonNum"></param>
        private void setButtonLocation(int intButtonNum)
        {

            // The centre is half the outer form width, read after setWindowSize may have widened
            // it. The offsets assume the default 75-pixel button width.
            int intClient_X_width = this.Size.Width / 2;

            switch (intButtonNum)
            { 
                case 1:
                    // 37 is about half of 75, which centres the single button.
                    button1.Location = new Point(intClient_X_width - 37, button1.Location.Y);
                    break;
                case 2:
                    // button1 ends at centre minus 3 and button2 starts at centre plus 3, leaving
                    // a 6-pixel gap across the centre. Both take button1's Y, so they share one
                    // row.
                    button2.Location = new Point(intClient_X_width + 3, button1.Location.Y);
                    button1.Location = new Point(intClient_X_width - 78, button1.Location.Y);
                    break;
                case 3:
                    // button2 sits just left of centre and the others are 81 pixels (75 width plus
                    // a 6-pixel gap) to each side. For example, a centre of 127 gives X values of
                    // 5, 86 and 167.
                    button2.Location = new Point(intClient_X_width - 41, button1.Location.Y);
                    button1.Location = new Point(button2.Location.X - 81, button1.Location.Y);
                    button3.Location = new Point(button2.Location.X + 81, button1.Location.Y);
                    break;
                default:
                    // Reached only for counts outside 1 to 3, which fall back to the single-button
                    // layout.
                    setButtonLocation(1);
                    break;
            }
        }

        /// <summary>
        /// MessageBoxのButtonの数により出力するボタンの制御、ボタンの結果の設定
        /// </summary>
        /// <param name="buttons"></param>
        private void setButtonInfo(MessageBoxButtons buttons)
        {

            // Each case shows the buttons it needs and assigns their DialogResult, so clicking one
            // closes the modal form and ShowDialog returns that value.
            switch(buttons)
            {
                //Buttonの数：1
                case MessageBoxButtons.OK :
                    button1.Visible = true;
                    button1.DialogResult = DialogResult.OK;
                    button1.Text = "OK(&Y)";
                    break;

                //Buttonの数：2
                case MessageBoxButtons.OKCancel :
                    button1.Visible = true;
                    button2.Visible = true;
                    button1.DialogResult = DialogResult.OK;
                    button2.DialogResult = DialogResult.Cancel;
                    //Buttonのテキストのセット
                    button1.Text = "OK(&Y)";
                    button2.Text = "キャンセル";
                    break;
                case MessageBoxButtons.RetryCancel :
                    button1.Visible = true;
                    button2.Visible = true;
                    button1.DialogResult = DialogResult.Retry;
                    button2.DialogResult = DialogResult.Cancel;
                    //Buttonのテキストのセット
                    button1.Text = "再試行";
                    button2.Text = "キャンセル";
                    break;
                case MessageBoxButtons.YesNo :
                    button1.Visible = true;
                    button2.Visible = true;
                    button1.DialogResult = DialogResult.Yes;
                    button2.DialogResult = DialogResult.No;
                    //Buttonのテキストのセット
                    button1.Text = "はい(&Y)";
                    button2.Text = "いいえ(&N)";
                    break;

                //Buttonの数：3
                case MessageBoxButtons.YesNoCancel :
                    button1.Visible = true;
                    button2.Visible = true;
                    button3.Visible = true;
                    button1.DialogResult = DialogResult.Yes;
                    button2.DialogResult = DialogResult.No;
                    button3.DialogResult = DialogResult.Cancel;
                    //Buttonのテキストのセット
                    button1.Text = "はい(&Y)";
                    button2.Text = "いいえ(&N)";
                    button3.Text = "キャンセル";
                    break;

                case MessageBoxButtons.AbortRetryIgnore :
                    button1.Visible = true;
                    button2.Visible = true;
                    button3.Visible = true;
                    // Abort, Retry and Ignore map to the buttons from left to right.
                    button1.DialogResult = DialogResult.Abort;
                    button2.DialogResult = DialogResult.Retry;
                    button3.DialogResult = DialogResult.Ignore;
                    //Buttonのテキストのセット
                    button1.Text = "中止";
                    button2.Text = "再試行";
                    button3.Text = "無視";
                    break;

                default :
                    // Unlisted enum values recurse once into the OK case.
                    setButtonInfo(MessageBoxButtons.OK);
                    break;
            }
        }

        /// <param name="defaultButton"></param>
        private void setFormAccept(MessageBoxDefaultButton defaultButton)
        {
            // Gives the chosen button initial focus through ActiveControl, so pressing Enter
            // activates it. Unrecognised values focus button1.
            switch (defaultButton)
	        {
                case MessageBoxDefaultButton.Button1 :
                    this.ActiveControl = button1;
                    break;
                case MessageBoxDefaultButton.Button2 :
                    this.ActiveControl = button2;
                    break;
                case MessageBoxDefaultButton.Button3 :
                    this.ActiveControl = button3;
                    break;
                default:
                    this.ActiveControl = button1;
                    break;
	        }
        }
        #endregion

        /// <summary>
        /// MessageBoxのサイズを設定(ラベルの文言が多いときは文言に合わせて大きくする)
        /// </summary>
        private void setWindowSize()
        {
            //大きくする文言の高さを求める
            int intLow = this.label1.Size.Height;
            // One line is 14 pixels, so growth starts at two lines. For example, 3 lines give a
            // height of 42, and the buttons and form move down by 42 - 15 = 27.
            if (intLow > 15)
            {
                //文言を大きくする量を求める
                int intWindowHigh = intLow - 15;
                //ボタンの位置をずらす
                button1.Location = new Point(
                    button1.Location.X, button1.Location.Y + intWindowHigh);
                button2.Location = new Point(
                    button2.Location.X, button2.Location.Y + intWindowHigh);
                button2.Location = new Point(
                    button2.Location.X, button2.Location.Y + intWindowHigh);
                //フォームのサイズを高さだけずらす
                this.Size = new Size(
                    this.Size.Width, this.Size.Height + intWindowHigh);
            }

            //大きくする文言の横幅を求める
            int intHorizontal = this.label1.Size.Width;
            // Only a label wider than the designer's 236 widens the form, and it widens by the
            // excess. ShowCore keeps the measured width, so this depends on what the label
            // reported before AutoSize was switched off.
            if (intHorizontal > 236)
            {
                //文言を大きくする量を求める
                int intWindowHorizontal = intHorizontal - 236;
                //フォームのサイズを横幅の分だけずらす
                this.Size = new Size(
                    this.Size.Width + intWindowHorizontal, this.Size.Height);
            }
        }

        /// <summary>
        /// lableの座標を指定して表示（センタリング）
        /// </summary>
        private void setLabelLocation()
        {
            // Uses the outer form width, as setButtonLocation does, so the label and buttons share
            // one centre. The designer Y of 16 is kept.
            int intWindowSize = this.Size.Width;
            Point location = new Point(
                intWindowSize / 2 - this.label1.Size.Width / 2, this.label1.Location.Y);
            this.label1.Location = location;
        }
        #endregion
        
    }
}
