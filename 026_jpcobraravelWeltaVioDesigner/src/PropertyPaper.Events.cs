/*
 * Shows the report's paper, orientation, password, editor, connection and margin settings in this
 * dialog and writes them back to printDocument only when OK is pressed. Load fills the lists
 * first, calls commandLoad, and then copies printDocument's values into the controls. While the
 * dialog is open, the radio buttons keep the orientation in layoutType. The connection list keeps
 * the same order as dbConnectDefineArray, and the printer list supplies the printer margins
 * through printerMargin. OK calls commandSave, parses every number, and only then assigns to
 * printDocument, so bad input changes nothing on it.
 */
namespace jp.co.braravel.WeltaVioDesigner
{
	using System;
	using System.Data;
	using System.Drawing.Printing;
	using System.Windows.Forms;

	using jp.co.braravel.WeltaVio;
	using jp.co.braravel.SSXMLCommon;

	/// <summary>
	/// PropertyPaper のイベント処理: 帳票（用紙・向き・パスワード・接続定義・余白）を表示し、ＯＫで書き戻す。
	/// 大きさと余白はピクセル（解像度 100 DPI = 1/100インチ、帳票の単位）で表示する。
	/// </summary>
	public partial class PropertyPaper
	{
		/// <summary>接続定義フォルダ（起動フォルダから）</summary>
		private const string ConnectFolder = "\\DATA\\ちょうひょうくん\\接続定義\\";

		/// <summary>
		/// Orientation picked with the radio buttons, kept apart from printDocument.Layout so that
		/// Cancel leaves the document as it was; OK copies it over.
		/// </summary>
		private SSXMLPrintDocument.LayoutType layoutType;

		private void PropertyPaper_Load(object sender, System.EventArgs e)
		{
			FormColorSettings.FormColorSetting oFormColor = new FormColorSettings.FormColorSetting();
			this.BackColor = oFormColor.GetFormBackColor();
			this.ForeColor = oFormColor.GetFormForeColor();

			// The unit items come from Enum.GetNames, so each list index is meant to match an enum
			// value; this line and SetPaperSize both cast between the two.
			this.customComboBox_ReportSettingUnit.Items.AddRange(Enum.GetNames(typeof(PaperSettingData.SizeUnit)));
			this.customComboBox_ReportSettingUnit.SelectedIndex = (int)PaperSettingData.SizeUnit.pixcel;
			this.customTextBox_ReportSettingDPI.Text = "100";
			this.customComboBox_ReportSettingPaperName.Items.AddRange(Enum.GetNames(typeof(PaperSettingData.PaperSettingDataCatalog)));
			foreach (string stringPrinter in PrinterSettings.InstalledPrinters)
				this.customComboBox_Printers.Items.Add(stringPrinter);

			// commandLoad runs before any control reads printDocument, so the fields below show
			// what it loaded.
			commandLoad(this.SettingName);
			this.customTextBox_SettingName.Text = this.SettingName;
			this.customTextBox_ReportSetitngWidth.Text = ((int)printDocument.PaperWidth).ToString();
			this.customTextBox_ReportSettingHeight.Text = ((int)printDocument.PaperHeight).ToString();
			// Starts at Custom and then scans every catalog name; the last name whose pixel size
			// at 100 DPI matches the truncated width and height wins, otherwise Custom stays.
			this.customComboBox_ReportSettingPaperName.Text = PaperSettingData.PaperSettingDataCatalog.Custom.ToString();
			foreach (string stringPaper in this.customComboBox_ReportSettingPaperName.Items)
			{
				// 大きさの合う用紙の名前を表示する
				if ((int)PaperSettingData.GetPaperSettingDataWidth(stringPaper, PaperSettingData.SizeUnit.pixcel, 100) == (int)printDocument.PaperWidth
					&& (int)PaperSettingData.GetPaperSettingDataHeight(stringPaper, PaperSettingData.SizeUnit.pixcel, 100) == (int)printDocument.PaperHeight)
					this.customComboBox_ReportSettingPaperName.Text = stringPaper;
			}
			// A layout that is neither Portrait nor Landscape leaves both buttons unchecked, but
			// layoutType still keeps it.
			this.radioButton_Vertical.Checked = printDocument.Layout == SSXMLPrintDocument.LayoutType.Portrait;
			this.radioButton_Hrizontal.Checked = printDocument.Layout == SSXMLPrintDocument.LayoutType.Landscape;
			this.layoutType = printDocument.Layout;
			this.customTextBox_PassWord.Text = printDocument.PassWord;
			this.customTextBox_Editor.Text = printDocument.Editor;
			this.customTextBox_MerginLeft.Text = printDocument.Margins.Left.ToString();
			this.customTextBox_MerginRight.Text = printDocument.Margins.Right.ToString();
			this.customTextBox_MerginTop.Text = printDocument.Margins.Top.ToString();
			this.customTextBox_MerginBottom.Text = printDocument.Margins.Bottom.ToString();

			// The connection list is read only when commandLoadData reports success; the chosen
			// names below are shown either way.
			if (commandLoadData())
				LoadConnectList();
			this.customTextBox_SelectedConnectName.Text = printDocument.DBConnectName;
			this.customTextBox_SelectedSQLName.Text = printDocument.SQLName;
		}

		/// <summary>
		/// Activated fires each time the dialog regains focus, so the thumbnail is redrawn after
		/// other windows have covered it.
		/// </summary>
		private void PropertyPaper_Activated(object sender, System.EventArgs e)
		{
			// 背景画像の縮小表示は表示された後に描く
			if (this.checkBox_UseBackImage.Checked)
				commandViewThumbnail(this.customTextBox_BackImageFilePath.Text);
		}

		private void customButton_OK_Click(object sender, System.EventArgs e)
		{
			// A false result from commandSave stops OK before any value is parsed or written.
			if (!commandSave(this.customTextBox_SettingName.Text))
				return;
			try
			{
				// All five numbers are parsed before the first assignment, so a FormatException
				// leaves printDocument unchanged.
				float floatPaperWidth = float.Parse(this.customTextBox_ReportSetitngWidth.Text);
				float floatPaperHeight = float.Parse(this.customTextBox_ReportSettingHeight.Text);
				// System.Drawing.Printing.Margins takes left, right, top, bottom in that order.
				Margins margins = new Margins(int.Parse(this.customTextBox_MerginLeft.Text), int.Parse(this.customTextBox_MerginRight.Text),
					int.Parse(this.customTextBox_MerginTop.Text), int.Parse(this.customTextBox_MerginBottom.Text));
				printDocument.SettingName = this.customTextBox_SettingName.Text;
				printDocument.PaperWidth = floatPaperWidth;
				printDocument.PaperHeight = floatPaperHeight;
				printDocument.Layout = this.layoutType;
				printDocument.PassWord = this.customTextBox_PassWord.Text;
				printDocument.Editor = this.customTextBox_Editor.Text;
				printDocument.Margins = margins;
				printDocument.DBConnectName = this.customTextBox_SelectedConnectName.Text;
				printDocument.SQLName = this.customTextBox_SelectedSQLName.Text;
			}
			catch (FormatException)
			{
				SSMessageBox.Show("大きさと余白は数値で入力してください。", "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return;
			}
			// commandSaveData receives SettingName, the name held when the dialog opened, not the
			// edited text box value.
			commandSaveData(this.SettingName);
			this.DialogResult = DialogResult.OK;
			this.Close();
		}

		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			this.DialogResult = DialogResult.Cancel;
			this.Close();
		}

		#region 背景画像

		/// <summary>
		/// The background image controls stay disabled while the check box is off.
		/// </summary>
		private void checkBox_UseBackImage_CheckedChanged(object sender, System.EventArgs e)
		{
			this.panel_BackImageSetting.Enabled = this.checkBox_UseBackImage.Checked;
		}

		private void customButton_FilePath_Click(object sender, System.EventArgs e)
		{
			// An empty path means nothing was chosen, so the current path and thumbnail are kept.
			string stringPath = commandGetBackImageFilePath();
			if (stringPath.Length > 0)
			{
				this.customTextBox_BackImageFilePath.Text = stringPath;
				commandViewThumbnail(stringPath);
			}
		}

		private void customTextBox_BackImageFilePath_Validating(object sender, System.ComponentModel.CancelEventArgs e)
		{
			commandViewThumbnail(this.customTextBox_BackImageFilePath.Text);
		}

		private void customComboBox_BackImageRotate_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			commandViewThumbnail(this.customTextBox_BackImageFilePath.Text);
		}

		#endregion

		#region 用紙

		/// <summary>
		/// CheckedChanged fires on both buttons when one is picked; only the button that became
		/// checked sets layoutType.
		/// </summary>
		private void radioButton_Vertical_CheckedChanged(object sender, System.EventArgs e)
		{
			if (this.radioButton_Vertical.Checked)
				this.layoutType = SSXMLPrintDocument.LayoutType.Portrait;
		}

		private void radioButton_Hrizontal_CheckedChanged(object sender, System.EventArgs e)
		{
			if (this.radioButton_Hrizontal.Checked)
				this.layoutType = SSXMLPrintDocument.LayoutType.Landscape;
		}

		/// <summary>
		/// A paper name, unit or DPI change all go through SetPaperSize, so the size shown always
		/// uses the current three values.
		/// </summary>
		private void customComboBox_ReportSettingPaperName_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			SetPaperSize();
		}

		private void customComboBox_ReportSettingUnit_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			SetPaperSize();
		}

		private void customTextBox_ReportSettingDPI_TextChanged(object sender, System.EventArgs e)
		{
			SetPaperSize();
		}

		/// <summary>
		/// 選んだ用紙の大きさ（縦向き）を単位と解像度で表示する。Custom（0 が返る）は入力のまま。
		/// </summary>
		private void SetPaperSize()
		{
			int intDPI;
			// Returns while no unit is selected or the DPI text is not an integer, for example
			// empty or "1a" while typing, leaving the sizes unchanged.
			if (this.customComboBox_ReportSettingUnit.SelectedIndex < 0 || !int.TryParse(this.customTextBox_ReportSettingDPI.Text, out intDPI))
				return;
			PaperSettingData.SizeUnit sizeUnit = (PaperSettingData.SizeUnit)this.customComboBox_ReportSettingUnit.SelectedIndex;
			float width = PaperSettingData.GetPaperSettingDataWidth(this.customComboBox_ReportSettingPaperName.Text, sizeUnit, intDPI);
			float height = PaperSettingData.GetPaperSettingDataHeight(this.customComboBox_ReportSettingPaperName.Text, sizeUnit, intDPI);
			// Only positive sizes are shown, so for Custom the typed width and height are left
			// alone; values are truncated to whole numbers.
			if (width > 0 && height > 0)
			{
				this.customTextBox_ReportSetitngWidth.Text = ((int)width).ToString();
				this.customTextBox_ReportSettingHeight.Text = ((int)height).ToString();
			}
		}

		#endregion

		#region 接続設定

		/// <summary>
		/// 接続定義フォルダの接続定義（.TCD）を読み、一覧に表示する。
		/// </summary>
		private void LoadConnectList()
		{
			// A fresh array is built on every call, so definitions deleted or added on disk are
			// reflected.
			this.dbConnectDefineArray = new DBConnectDefineArray();
			string stringFolder = Application.StartupPath + ConnectFolder;
			// A missing folder skips reading, and the list then shows only what GetConnectInfo
			// returns for an empty array.
			if (System.IO.Directory.Exists(stringFolder))
				this.dbConnectDefineArray.SetAllDBConnectDefine(stringFolder, "*.TCD");
			this.DataSet_DBConnectInfo = this.dbConnectDefineArray.GetConnectInfo();
			this.listView_ConnectInfo.Items.Clear();
			// Rows are added in table order; listView_ConnectInfo_SelectedIndexChanged looks up
			// dbConnectDefineArray by list index, so the two orders must match.
			foreach (DataRow row in this.DataSet_DBConnectInfo.Tables["接続定義"].Rows)
				this.listView_ConnectInfo.Items.Add(new ListViewItem(new string[] { row["接続定義名"].ToString(), row["接続種別"].ToString() }));
		}

		private void listView_ConnectInfo_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Clearing first means losing the selection also leaves the query list empty.
			this.listView_SQL.Items.Clear();
			if (this.listView_ConnectInfo.SelectedIndices.Count == 0)
				return;
			DBConnectDefine define = (DBConnectDefine)this.dbConnectDefineArray[this.listView_ConnectInfo.SelectedIndices[0]];
			this.stringConnectType = define.ConnectType;
			this.customTextBox_SelectedConnectName.Text = define.ConnectName;
			// The earlier query belonged to another connection, so its name is cleared until one
			// is picked from the new list.
			this.customTextBox_SelectedSQLName.Text = "";
			foreach (DataRow row in define.ConnectInfo.Tables["検索定義"].Rows)
				this.listView_SQL.Items.Add(new ListViewItem(new string[] { row["検索定義名"].ToString(), row["SQL"].ToString() }));
		}

		private void listView_SQL_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Deselecting a query keeps the last chosen name.
			if (this.listView_SQL.SelectedItems.Count > 0)
				this.customTextBox_SelectedSQLName.Text = this.listView_SQL.SelectedItems[0].Text;
		}

		private void customButton_DBConnectNew_Click(object sender, System.EventArgs e)
		{
			// An empty name opens the definition screen for a new definition.
			OpenConnectDefine("");
		}

		private void customButton_DBConnectEdit_Click(object sender, System.EventArgs e)
		{
			if (this.listView_ConnectInfo.SelectedItems.Count > 0)
				OpenConnectDefine(this.listView_ConnectInfo.SelectedItems[0].Text);
		}

		/// <summary>
		/// 接続定義の新規作成（名前なし）・編集を 012 の接続定義画面で行い、一覧を読み直す。
		/// </summary>
		private void OpenConnectDefine(string stringConnectName)
		{
			WeltaVioDBConnect.Form_New form = WeltaVioDBConnect.Form_New.GetInstance();
			form.EditType = WeltaVioDBConnect.Form_New.enumEditType.TyouhyouKun;
			if (stringConnectName.Length > 0)
				form.OpenDefine(stringConnectName);
			form.ShowDialog(this);
			form.Dispose();
			// After the screen closes, the list is reloaded and the query list cleared, because
			// the old selection and index order may no longer hold.
			this.listView_SQL.Items.Clear();
			LoadConnectList();
		}

		private void customButton_DBConnectDelete_Click(object sender, System.EventArgs e)
		{
			if (this.listView_ConnectInfo.SelectedItems.Count == 0)
				return;
			string stringName = this.listView_ConnectInfo.SelectedItems[0].Text;
			if (SSMessageBox.Show("接続定義「" + stringName + "」を削除しますか？", "削除確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) != DialogResult.OK)
				return;
			// The file name is the list text plus .TCD in the definition folder.
			System.IO.File.Delete(Application.StartupPath + ConnectFolder + stringName + ".TCD");
			// If the deleted definition was the chosen one, both names are cleared so OK does not
			// store a deleted connection.
			if (this.customTextBox_SelectedConnectName.Text == stringName)
			{
				this.customTextBox_SelectedConnectName.Text = "";
				this.customTextBox_SelectedSQLName.Text = "";
			}
			this.listView_SQL.Items.Clear();
			LoadConnectList();
		}

		#endregion

		#region マージン設定

		private void customComboBox_Printers_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			PrinterSettings printerSettings = new PrinterSettings();
			printerSettings.PrinterName = this.customComboBox_Printers.Text;
			// An invalid printer name shows empty info instead of a paper size.
			this.customTextBox_PrinterInfo.Text = printerSettings.IsValid ? printerSettings.DefaultPageSettings.PaperSize.ToString() : "";
			try
			{
				// プリンタの印刷できない余白（mm）を取る
				this.printerMargin = new PrinterMargin(printerSettings.CreateMeasurementGraphics());
				this.customButton_GetMargin.Enabled = true;
			}
			catch (Exception)
			{
				// Any failure to measure the printer leaves printerMargin null and disables the
				// button, and customButton_GetMargin_Click checks for null as well.
				this.printerMargin = null;
				this.customButton_GetMargin.Enabled = false;
			}
		}

		private void customButton_GetMargin_Click(object sender, System.EventArgs e)
		{
			if (this.printerMargin != null)
				SetPrinterMargin();
		}

		#endregion
	}
}
