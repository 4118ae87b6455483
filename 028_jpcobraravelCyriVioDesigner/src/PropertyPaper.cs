/*
 * A modal dialog for editing a PelveVan settings object. The caller assigns CurrentObject, which
 * copies the object's values into the controls. OK checks that width and height parse as floats,
 * writes every field back into that same object and closes with DialogResult.OK, while Cancel
 * closes without writing anything. The column-info button opens the named connection definition
 * and fills the column box with the table's column names. The controls are stacked by AddRow,
 * which shares the `top` counter with the constructor's button placement.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

using jp.co.braravel.CyriVio;
using jp.co.braravel.SSXMLCommon;

namespace jp.co.braravel.CyriVioDesigner
{
	/// <summary>
	/// フォーム設定：プロパティグリッドに出ない設定（詳細SQL、パスワード、列情報など）を含めて編集する。
	/// OK のときだけ CurrentObject に書き戻す。
	/// </summary>
	public class PropertyPaper : Form
	{
		private PelveVan pelveVan;
		private TextBox textBox_SettingName = new TextBox();
		private TextBox textBox_Width = new TextBox();
		private TextBox textBox_Height = new TextBox();
		private TextBox textBox_DBConnectName = new TextBox();
		private TextBox textBox_DataTable = new TextBox();
		private ComboBox comboBox_SQLType = new ComboBox();
		private TextBox textBox_DetailsSQL = new TextBox();
		private TextBox textBox_PassWord = new TextBox();
		private TextBox textBox_RowInfo = new TextBox();
		private Button button_GetRowInfo = new Button();
		private Button button_OK = new Button();
		private Button button_Cancel = new Button();
		/// <summary>
		/// Y position for the next row. AddRow advances it, and the buttons are placed from its
		/// final value.
		/// </summary>
		private int top = 8;

		public PropertyPaper()
		{
			this.Text = "フォーム設定";
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.StartPosition = FormStartPosition.CenterParent;
			this.ClientSize = new Size(420, 470);
			comboBox_SQLType.DropDownStyle = ComboBoxStyle.DropDownList;
			comboBox_SQLType.Items.AddRange(Enum.GetNames(typeof(PelveVan.enumSQLType)));
			textBox_DetailsSQL.Multiline = textBox_RowInfo.Multiline = true;
			textBox_DetailsSQL.ScrollBars = textBox_RowInfo.ScrollBars = ScrollBars.Vertical;
			textBox_PassWord.PasswordChar = '*';
			// Layout trace: the six 22-pixel rows take top from 8 to 176, then 80 takes it to 262,
			// 22 to 290 and 100 to 396, so the buttons sit at 396 and 428, inside the 470-pixel
			// client area.
			AddRow("設定名", textBox_SettingName, 22);
			AddRow("フォームの幅", textBox_Width, 22);
			AddRow("フォームの高さ", textBox_Height, 22);
			AddRow("接続定義名", textBox_DBConnectName, 22);
			AddRow("テーブル名", textBox_DataTable, 22);
			AddRow("SQL種別", comboBox_SQLType, 22);
			AddRow("詳細SQL", textBox_DetailsSQL, 80);
			AddRow("パスワード", textBox_PassWord, 22);
			AddRow("列情報", textBox_RowInfo, 100);
			button_GetRowInfo.Text = "列情報取得";
			button_GetRowInfo.SetBounds(110, top, 100, 24);
			button_GetRowInfo.Click += new EventHandler(this.button_GetRowInfo_Click);
			button_OK.Text = "OK";
			button_OK.SetBounds(230, top + 32, 80, 24);
			button_OK.Click += new EventHandler(this.button_OK_Click);
			button_Cancel.Text = "キャンセル";
			button_Cancel.SetBounds(320, top + 32, 80, 24);
			// OK has no DialogResult of its own, so its handler can reject input and keep the
			// dialog open.
			button_Cancel.DialogResult = DialogResult.Cancel;
			this.Controls.AddRange(new Control[] { button_GetRowInfo, button_OK, button_Cancel });
			this.AcceptButton = button_OK;
			this.CancelButton = button_Cancel;
		}

		/// <summary>
		/// The label is offset 3 pixels down to line up with the control's text, and each row adds
		/// a 6-pixel gap below it.
		/// </summary>
		private void AddRow(string caption, Control control, int height)
		{
			Label label = new Label();
			label.Text = caption;
			label.SetBounds(8, top + 3, 100, 18);
			control.SetBounds(110, top, 290, height);
			this.Controls.Add(label);
			this.Controls.Add(control);
			top += height + 6;
		}

		public PelveVan CurrentObject
		{
			get { return pelveVan; }
			// Every property of the value is read here, so it must not be null, and it must be set
			// before OK is clicked.
			set
			{
				pelveVan = value;
				textBox_SettingName.Text = pelveVan.SettingName;
				textBox_Width.Text = pelveVan.FormWidth.ToString();
				textBox_Height.Text = pelveVan.FormHeight.ToString();
				textBox_DBConnectName.Text = pelveVan.DBConnectName;
				textBox_DataTable.Text = pelveVan.DataTable;
				comboBox_SQLType.Text = pelveVan.SQLType.ToString();
				textBox_DetailsSQL.Text = pelveVan.DetailsSQL;
				textBox_PassWord.Text = pelveVan.PassWord;
				// Each RowInfo entry becomes one line.
				textBox_RowInfo.Lines = (string[])pelveVan.RowInfo.ToArray(typeof(string));
			}
		}

		/// <summary>
		/// 接続定義（DATA\けんさくくん\接続定義\接続定義名.KCD）でテーブルを開き、その列名を列情報にする
		/// </summary>
		private void button_GetRowInfo_Click(object sender, EventArgs e)
		{
			// Uses the names currently typed in the boxes, so unsaved edits take effect here.
			string path = Application.StartupPath + "\\DATA\\けんさくくん\\接続定義\\" + textBox_DBConnectName.Text + ".KCD";
			try
			{
				using (DBConnectDefine cn = new DBConnectDefine(path))
				{
					// A failed open becomes an exception whose message is the path, so the warning
					// shows which file was tried.
					if (!cn.Open())
						throw new Exception(path);
					// WHERE 1 = 0 matches no rows, so the result carries only the column schema.
					DataTable table = cn.RunSQL("SELECT * FROM " + textBox_DataTable.Text + " WHERE 1 = 0").Tables[0];
					string[] columns = new string[table.Columns.Count];
					for (int i = 0; i < columns.Length; i++)
						columns[i] = table.Columns[i].ColumnName;
					textBox_RowInfo.Lines = columns;
				}
			}
			catch (Exception ex)
			{
				// Any failure ends here and leaves the column box unchanged.
				SSMessageBox.Show("列情報を取得できません。" + Environment.NewLine + ex.Message, "列情報取得", MessageBoxButtons.OK, MessageBoxIcon.Warning);
			}
		}

		private void button_OK_Click(object sender, EventArgs e)
		{
			float width, height;
			// Validation runs before any write-back, so bad input leaves the object untouched.
			if (!float.TryParse(textBox_Width.Text, out width) || !float.TryParse(textBox_Height.Text, out height))
			{
				SSMessageBox.Show("フォームの幅と高さは数値で入力してください。", "入力確認", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return;
			}
			pelveVan.SettingName = textBox_SettingName.Text;
			pelveVan.FormWidth = width;
			pelveVan.FormHeight = height;
			pelveVan.DBConnectName = textBox_DBConnectName.Text;
			pelveVan.DataTable = textBox_DataTable.Text;
			// The combo holds the enum's own names, so its text parses back to a member.
			pelveVan.SQLType = (PelveVan.enumSQLType)Enum.Parse(typeof(PelveVan.enumSQLType), comboBox_SQLType.Text);
			pelveVan.DetailsSQL = textBox_DetailsSQL.Text;
			pelveVan.PassWord = textBox_PassWord.Text;
			// The list is rebuilt, with blank lines dropped and the others trimmed: "  ID ", "",
			// "NAME" becomes ID, NAME.
			pelveVan.RowInfo.Clear();
			foreach (string line in textBox_RowInfo.Lines)
				if (line.Trim() != "")
					pelveVan.RowInfo.Add(line.Trim());
			this.DialogResult = DialogResult.OK;
		}
	}
}
