/*
 * Designer window that edits one report definition at a time. It creates or opens definitions,
 * asking for the password when one is set, and places objects through DesignPane. It edits them in
 * a property dialog and previews the report. It saves the report as a .TRD file named after its
 * setting name in the definition folder under the startup folder. Each save also keeps the menu
 * rows of table AAmst業務メニュー for IDs ZCFM001 and ZCFM002 in step with the file. theFilenameToSave,
 * m_isNewDocument and m_stringLoadedSettingName decide the file name and whether rows are inserted
 * or renamed, and CheckDBMenu can change the last two just before SaveDocument reads them.
 */
namespace jp.co.braravel.WeltaVioDesigner
{
	using System;
	using System.Collections;
	using System.Data;
	using System.Drawing;
	using System.Drawing.Printing;
	using System.Windows.Forms;

	using jp.co.braravel.KibanSystemCommon;
	using jp.co.braravel.VBUtil;
	using jp.co.braravel.WeltaVio;
	using jp.co.braravel.FormColorSettings;
	using jp.co.braravel.SSErrorDialog;

	/// <summary>
	/// 帳票定義（.TRD）のデザイナ画面。DesignPane で帳票のオブジェクトを配置し、
	/// 帳票定義フォルダに保存して、業務メニューに表示・編集の行を登録する。
	/// </summary>
	public class MainFrame : System.Windows.Forms.Form
	{
		/// <summary>帳票定義フォルダ（起動フォルダから）</summary>
		private const string DefinitionFolder = "\\DATA\\ちょうひょうくん\\帳票定義\\";

		private SSXMLPrintDocument mDocument;			//定義ドキュメント
		private string theFilenameToSave;				//保存するファイル名（未保存の新規は null）
		private bool m_isNewDocument;					//新規保存（保存時にメニューを登録する）
		private string m_stringLoadedSettingName = "";	//オープンしたドキュメントの設定名

		private System.Windows.Forms.MainMenu mainMenu;
		private System.Windows.Forms.MenuItem saveMenuItem;
		private System.Windows.Forms.MenuItem saveAsMenuItem;
		private System.Windows.Forms.MenuItem printPreviewMenuItem;
		private System.Windows.Forms.MenuItem paperMenuItem;
		private System.Windows.Forms.MenuItem insertMenuItem;
		private System.Windows.Forms.MenuItem editMenuItem;
		private System.Windows.Forms.Panel scrollPanel;
		private DesignPane designPane;

		/// <summary>
		/// メニューの再作成（業務メニューの行を登録・更新した後）
		/// </summary>
		public event System.EventHandler OnMenuReMake;

		public MainFrame()
		{
			InitializeComponent();

			FormColorSetting wFormColorSetting = new FormColorSetting();
			this.BackColor = wFormColorSetting.GetFormBackColor();
			this.ForeColor = wFormColorSetting.GetFormForeColor();
		}

		private void InitializeComponent()
		{
			this.mainMenu = new System.Windows.Forms.MainMenu();
			this.scrollPanel = new System.Windows.Forms.Panel();
			this.designPane = new DesignPane();

			MenuItem fileMenuItem = new MenuItem("ファイル(&F)");
			fileMenuItem.MenuItems.Add(new MenuItem("新規作成(&N)", new EventHandler(this.newMenuItem_Click)));
			fileMenuItem.MenuItems.Add(new MenuItem("開く(&O)...", new EventHandler(this.openMenuItem_Click)));
			this.saveMenuItem = fileMenuItem.MenuItems.Add("上書き保存(&S)", new EventHandler(this.saveMenuItem_Click));
			this.saveMenuItem.Shortcut = Shortcut.CtrlS;
			this.saveAsMenuItem = fileMenuItem.MenuItems.Add("名前を付けて保存(&A)", new EventHandler(this.saveAsMenuItem_Click));
			fileMenuItem.MenuItems.Add("-");
			this.paperMenuItem = fileMenuItem.MenuItems.Add("用紙設定(&U)...", new EventHandler(this.paperMenuItem_Click));
			this.printPreviewMenuItem = fileMenuItem.MenuItems.Add("印刷プレビュー(&V)", new EventHandler(this.printPreviewMenuItem_Click));
			fileMenuItem.MenuItems.Add("-");
			fileMenuItem.MenuItems.Add(new MenuItem("閉じる(&C)", new EventHandler(this.closeMenuItem_Click)));

			// 挿入: ツールを選び、デザイン面で範囲を描くとオブジェクトが追加される
			this.insertMenuItem = new MenuItem("挿入(&I)");
			string[] toolNames = { "ポインタ", "文字列", "DB文字列", "罫線", "DB罫線", "矩形", "DB矩形", "画像" };
			for (int i = 0; i < toolNames.Length; i++)
				this.insertMenuItem.MenuItems.Add(toolNames[i], new EventHandler(this.toolMenuItem_Click));

			this.editMenuItem = new MenuItem("編集(&E)");
			this.editMenuItem.MenuItems.Add("プロパティ(&P)...", new EventHandler(this.propertyMenuItem_Click));
			MenuItem deleteMenuItem = this.editMenuItem.MenuItems.Add("削除(&D)", new EventHandler(this.deleteMenuItem_Click));
			deleteMenuItem.Shortcut = Shortcut.Del;

			this.mainMenu.MenuItems.AddRange(new MenuItem[] { fileMenuItem, this.insertMenuItem, this.editMenuItem });

			this.designPane.Location = new System.Drawing.Point(0, 0);
			this.designPane.Name = "designPane";
			this.designPane.AddObject += new AddObjectHandler(this.designPane_AddObject);
			this.designPane.OnMoveFinished += new SelectionChangedHandler(this.designPane_OnMoveFinished);
			this.designPane.DoubleClick += new System.EventHandler(this.designPane_DoubleClick);

			this.scrollPanel.AutoScroll = true;
			this.scrollPanel.BackColor = System.Drawing.SystemColors.AppWorkspace;
			this.scrollPanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.scrollPanel.Name = "scrollPanel";
			this.scrollPanel.Controls.Add(this.designPane);
			this.scrollPanel.Visible = false;

			this.ClientSize = new System.Drawing.Size(800, 600);
			this.Controls.Add(this.scrollPanel);
			this.Menu = this.mainMenu;
			this.Name = "MainFrame";
			this.Text = "帳票デザイナ";
			this.Load += new System.EventHandler(this.MainFrame_Load);
			// メニューは有効のまま表示する（Mono の MDI 子では、親のメニューは表示した時のメニューの写しで、後から有効にしても届かない）
		}

		private void MainFrame_Load(object sender, System.EventArgs e)
		{
			//プリンタがインストールされていない場合は、プレビューできない
			try
			{
				// InstalledPrinters can throw where no print system is available; either failure
				// disables preview.
				if (PrinterSettings.InstalledPrinters.Count == 0)
					this.printPreviewMenuItem.Enabled = false;
			}
			catch (Exception)
			{
				this.printPreviewMenuItem.Enabled = false;
			}
		}

		private void EnableDocumentMenus(bool isEnabled)
		{
			this.saveMenuItem.Enabled = isEnabled;
			this.saveAsMenuItem.Enabled = isEnabled;
			this.paperMenuItem.Enabled = isEnabled;
			this.printPreviewMenuItem.Enabled = isEnabled;
			this.insertMenuItem.Enabled = isEnabled;
			this.editMenuItem.Enabled = isEnabled;
			// The design area is shown only while a document is loaded.
			this.scrollPanel.Visible = isEnabled;
		}

		/// <summary>
		/// 新規作成（A4縦、余白は既定）。最初の保存で業務メニューに登録する。
		/// </summary>
		public void NewDoc()
		{
			mDocument = new SSXMLPrintDocument();
			// Paper size comes from SSXMLCommon's A4 entry; Layout keeps its Portrait default and
			// margins keep the PrintDocument defaults.
			mDocument.PaperWidth = SSXMLCommon.PaperSettingData.GetPaperSettingDataWidth(SSXMLCommon.PaperSettingData.PaperSettingDataCatalog.A4, SSXMLCommon.PaperSettingData.SizeUnit.pixcel, 100);
			mDocument.PaperHeight = SSXMLCommon.PaperSettingData.GetPaperSettingDataHeight(SSXMLCommon.PaperSettingData.PaperSettingDataCatalog.A4, SSXMLCommon.PaperSettingData.SizeUnit.pixcel, 100);
			theFilenameToSave = null;
			m_isNewDocument = true;
			m_stringLoadedSettingName = "";
			this.Text = "[新規帳票]";
			ShowDocument();
		}

		/// <summary>
		/// 帳票定義を開く。パスワードのある定義は確認が通った場合だけ開く。
		/// </summary>
		public bool Open(string stringFileName)
		{
			try
			{
				SSXMLPrintDocument document = new SSXMLPrintDocument();
				// setXML throws on a missing key file or an unreadable definition; the catch below
				// turns that into false with no message.
				document.setXML(stringFileName);
				if (document.PassWord != "")
				{
					PassWordCheck frmPassCheck = new PassWordCheck();
					frmPassCheck.ShowFormLoad(document.PassWord);
					// A failed check returns before mDocument is replaced, so the document already
					// open stays.
					if (!frmPassCheck.IsPassCheck)
						return false;
				}
				mDocument = document;
				theFilenameToSave = stringFileName;
				m_isNewDocument = false;
				// 開いた時の設定名で、保存時に名前を変えるメニューの行を探す
				m_stringLoadedSettingName = mDocument.SettingName;
				this.Text = "[" + stringFileName + "]";
				ShowDocument();
				return true;
			}
			catch (Exception)
			{
				return false;
			}
		}

		private void ShowDocument()
		{
			designPane.SelectObjects(null);
			designPane.SetObjects(mDocument);
			EnableDocumentMenus(true);
			// Reruns the printer check, since EnableDocumentMenus has just re-enabled preview.
			MainFrame_Load(this, EventArgs.Empty);
			designPane.Focus();
		}

		#region メニュー

		private void newMenuItem_Click(object sender, System.EventArgs e)
		{
			NewDoc();
		}

		private void openMenuItem_Click(object sender, System.EventArgs e)
		{
			OpenFileDialog openFileDialog = new OpenFileDialog();
			openFileDialog.InitialDirectory = Application.StartupPath + DefinitionFolder;
			openFileDialog.Filter = "ちょうひょうくん帳票定義ファイル (*.TRD)|*.TRD";
			if (openFileDialog.ShowDialog(this) == DialogResult.OK)
				Open(openFileDialog.FileName);
		}

		private void closeMenuItem_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void saveMenuItem_Click(object sender, System.EventArgs e)
		{
			saveMenu();
		}

		private void saveAsMenuItem_Click(object sender, System.EventArgs e)
		{
			// 別名の保存は新しい帳票: 元の帳票とメニューの行は残し、行を追加する
			m_isNewDocument = true;
			saveAsMenu();
		}

		private void paperMenuItem_Click(object sender, System.EventArgs e)
		{
			OpenProperty(mDocument);
		}

		///プレビュー処理（010 の帳票表示と同じ用紙の設定）
		private void printPreviewMenuItem_Click(object sender, System.EventArgs e)
		{
			// For Landscape the flag is set and the stored portrait sizes are passed swapped: 800
			// by 1100 becomes a PaperSize of 1100 by 800.
			mDocument.DefaultPageSettings.Landscape = mDocument.Layout == SSXMLPrintDocument.LayoutType.Landscape;
			if (mDocument.Layout == SSXMLPrintDocument.LayoutType.Portrait)
				mDocument.DefaultPageSettings.PaperSize = new PaperSize("Custom", (int)mDocument.PaperWidth, (int)mDocument.PaperHeight);
			else
				mDocument.DefaultPageSettings.PaperSize = new PaperSize("Custom", (int)mDocument.PaperHeight, (int)mDocument.PaperWidth);
			PrintPreviewDialog printPreviewDialog = new PrintPreviewDialog();
			// AddData is never called here, so DB fields get no rows and the preview is a single
			// page.
			printPreviewDialog.Document = mDocument;
			printPreviewDialog.WindowState = FormWindowState.Maximized;
			printPreviewDialog.ShowDialog(this);
		}

		/// <summary>
		/// The clicked item's index is cast to DesignToolType, so toolNames in InitializeComponent
		/// must list the tools in enum order, Pointer to PictureBox.
		/// </summary>
		private void toolMenuItem_Click(object sender, System.EventArgs e)
		{
			// メニューの並びはツールの並びと同じ
			designPane.ActiveTool = (DesignPane.DesignToolType)((MenuItem)sender).Index;
		}

		private void propertyMenuItem_Click(object sender, System.EventArgs e)
		{
			designPane_DoubleClick(sender, e);
		}

		private void deleteMenuItem_Click(object sender, System.EventArgs e)
		{
			// SelectedObjects is a copy, so removing from the document inside the loop is allowed;
			// SetObjects then drops the removed objects from the selection.
			foreach (ICustomPaint obj in designPane.SelectedObjects)
				mDocument.Objects.Remove(obj);
			designPane.SetObjects(mDocument);
		}

		#endregion

		#region デザイン面

		/// <summary>
		/// ツールで描いた範囲にオブジェクトを追加して選択する。
		/// </summary>
		private void designPane_AddObject(DesignPane.DesignToolType toolType, Rectangle rect)
		{
			ICustomPaint obj;
			switch (toolType)
			{
				case DesignPane.DesignToolType.TextField: obj = new TextField(); break;
				case DesignPane.DesignToolType.DBTextField: obj = new DBTextField(); break;
				// 罫線・DB矩形は矩形と同じ既定値（幅1、黒の線、透明の背景、選択できる。DBは1ページ1行）で始める
				case DesignPane.DesignToolType.Line: obj = new Line { BorderWidth = 1, BorderColor = Color.Black, BackgroundColor = Color.Transparent, Selectable = true }; break;
				case DesignPane.DesignToolType.DBLine: obj = new DBLine { RowNumberOfPage = 1, BorderWidth = 1, BorderColor = Color.Black, BackgroundColor = Color.Transparent, Selectable = true }; break;
				case DesignPane.DesignToolType.Rect: obj = new Rect(); break;
				case DesignPane.DesignToolType.DBRect: obj = new DBRect { RowNumberOfPage = 1, BorderWidth = 1, BorderColor = Color.Black, BackgroundColor = Color.Transparent }; break;
				case DesignPane.DesignToolType.PictureBox: obj = new WeltaVio.PictureBox(); break;
				default: return;
			}
			// InsertObject sets the object's document before its position and size are assigned.
			mDocument.InsertObject(mDocument.Objects.Count, obj);
			obj.X = rect.X;
			obj.Y = rect.Y;
			obj.Width = rect.Width;
			obj.Height = rect.Height;
			designPane.SetObjects(mDocument);
			// The new object is selected, ready for property editing or moving.
			designPane.SelectObjects(new ArrayList(new object[] { obj }));
		}

		private void designPane_OnMoveFinished(ArrayList obj)
		{
			// Refresh repaints at once instead of waiting for a queued invalidate.
			designPane.Refresh();
		}

		/// <summary>
		/// 選択が一つならそのオブジェクトの、無ければ用紙のプロパティを開く。
		/// </summary>
		private void designPane_DoubleClick(object sender, System.EventArgs e)
		{
			ArrayList selected = designPane.SelectedObjects;
			// With two or more objects selected, nothing opens.
			if (selected.Count == 1)
				OpenProperty(selected[0]);
			else if (selected.Count == 0)
				OpenProperty(mDocument);
		}

		private void OpenProperty(object currentObject)
		{
			// The dialog can return a different instance in CurrentObject, so the result must be
			// written back.
			PropertyObject prop = new PropertyObject(currentObject);
			prop.FormOpen();
			if (prop.Result != DialogResult.OK)
				return;
			if (currentObject == mDocument)
			{
				// SetObjects below rebinds DesignPane to the returned document object.
				mDocument = (SSXMLPrintDocument)prop.CurrentObject;
			}
			else
			{
				// ダイアログが返したオブジェクトで置き換える
				int index = mDocument.Objects.IndexOf(currentObject);
				// Replaced at the same index so paint order is unchanged, and InsertObject sets
				// the new instance's document.
				mDocument.Objects.RemoveAt(index);
				mDocument.InsertObject(index, (ICustomPaint)prop.CurrentObject);
				designPane.SelectObjects(new ArrayList(new object[] { prop.CurrentObject }));
			}
			designPane.SetObjects(mDocument);
		}

		#endregion

		#region 保存

		/// <summary>
		/// 設定名のファイル（帳票定義フォルダの 設定名.TRD）に保存する。
		/// </summary>
		private bool saveAsMenu()
		{
			// 設定名はファイル名とメニュー名になるので、保存の前に必要
			if (mDocument.SettingName.Length == 0)
			{
				SSMessageBox.Show("用紙設定より設定名を入力してから保存してください。", "設定名未設定", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return false;
			}
			// Example: setting name Sales saves to the startup folder plus DefinitionFolder plus
			// Sales.TRD.
			return SaveDocument(Application.StartupPath + DefinitionFolder + mDocument.SettingName + ".TRD");
		}

		private bool saveMenu()
		{
			// 未保存の新規と設定名を変えた帳票は、設定名からファイル名を決める
			if (theFilenameToSave == null || mDocument.SettingName != m_stringLoadedSettingName)
				return saveAsMenu();
			// A saved file whose name is unchanged is overwritten in place.
			return SaveDocument(theFilenameToSave);
		}

		private bool SaveDocument(string stringFileName)
		{
			try
			{
				// Runs before writing, so a cancel leaves the file and menu rows untouched.
				if (!this.CheckDBMenu(mDocument.SettingName))
					return false;
				// Any exception here, such as a missing key file, falls to the error dialog below.
				mDocument.SaveXML(stringFileName);
				theFilenameToSave = stringFileName;
				this.Text = "[" + stringFileName + "]";
				// CheckDBMenu may already have cleared this when the name existed in the menu
				// table.
				if (m_isNewDocument)
				{
					this.CreateDBMenu(mDocument.SettingName);
					m_isNewDocument = false;
				}
				else
				{
					// Renames the rows under the loaded name; with the name unchanged the update
					// writes the same value.
					this.UpdateDBMenu(mDocument.SettingName, m_stringLoadedSettingName);
					// 名前を変えた帳票は、元の名前のファイルを消す（メニューの行と同じ名前のファイルだけが残る）
					if (mDocument.SettingName != m_stringLoadedSettingName)
						System.IO.File.Delete(Application.StartupPath + DefinitionFolder + m_stringLoadedSettingName + ".TRD");
				}
				// The next save compares against the name just saved.
				m_stringLoadedSettingName = mDocument.SettingName;
				//リメイク処理
				if (this.OnMenuReMake != null)
					this.OnMenuReMake(null, new MenuReMakeEventArgs());
				return true;
			}
			catch (Exception ex)
			{
				// Shows the error with a fixed code and the exception, then reports failure.
				Form_ErrorCodeDialog wError_ErrorCodeDialog = new Form_ErrorCodeDialog("ZCFM002-00001", this.Icon, ex);
				wError_ErrorCodeDialog.ShowDialog();
				return false;
			}
		}

		private static DBControl OpenDBControl()
		{
			// One shared DBControl instance, opened on first use.
			DBControl wDBControl = DBControl.GetInstance();
			if (!wDBControl.IsConnected)
				wDBControl.Open();
			return wDBControl;
		}

		/// <summary>
		/// 同じ名前の帳票が業務メニューにあれば、更新してよいかを確かめる。
		/// </summary>
		private bool CheckDBMenu(string stringMenuName)
		{
			DBFields selectFields = new DBFields(1);
			selectFields.AddField(new DBField("メニュー番号", null, true));
			DBFields whereFields = new DBFields(2);//検索条件レコード　1:処理ID　2:メニュー名称
			whereFields.AddField(new DBField("処理ID", "ZCFM001"));
			whereFields.AddField(new DBField("メニュー名称", stringMenuName));
			// Finds display rows (ZCFM001) carrying the new name, highest menu number first.
			DataSet wDataset = OpenDBControl().SelectTable("AAmst業務メニュー", selectFields, whereFields, "メニュー番号 DESC");
			// 新規で、同じ名前がある場合だけ確かめる（開いた帳票の上書きは自分の行）
			if (wDataset.Tables[0].Rows.Count > 0 && (m_isNewDocument || stringMenuName != m_stringLoadedSettingName))
			{
				if (SSMessageBox.Show("既に同一名の設定が存在します。" + System.Environment.NewLine + "更新しますか？", "更新確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) != DialogResult.OK)
					return false;
				// 既存の行を使うので、行は追加しない
				m_isNewDocument = false;
				// Adopting the existing name makes SaveDocument update rows under that name
				// instead of inserting them, and skip deleting any old file.
				m_stringLoadedSettingName = stringMenuName;
			}
			return true;
		}

		/// <summary>
		/// 業務メニューへの登録処理(更新): 表示（ZCFM001）と編集（ZCFM002）の行の名前を変える。
		/// </summary>
		private void UpdateDBMenu(string stringNewMenuName, string stringOldMenuName)
		{
			DBFields fields = new DBFields(1);
			fields.AddField(new DBField("メニュー名称", stringNewMenuName, true));
			DBFields whereFields = new DBFields(2);//検索条件レコード　1:処理ID　2:メニュー名称
			// A prefix match on ZCFM covers both the display and the edit rows.
			whereFields.AddField(new DBField("処理ID", "ZCFM%", DBField.ListEqualType.Start));
			whereFields.AddField(new DBField("メニュー名称", stringOldMenuName));
			// A false result throws, which SaveDocument reports through its error dialog.
			if (!OpenDBControl().UpdateQuery("AAmst業務メニュー", fields, whereFields))
				throw new Exception("AAmst業務メニューの更新に失敗しました。");
		}

		/// <summary>
		/// 業務メニューへの登録処理(新規): 表示（ZCFM001）と編集（ZCFM002）の行を、
		/// それぞれの処理IDの最後のメニュー番号の次の番号で追加する（020 の取り込みと同じ番号）。
		/// </summary>
		private void CreateDBMenu(string stringMenuName)
		{
			DBControl wDBControl = OpenDBControl();
			// First menu number for each ID when the table has no row for it yet.
			string[,] menus = { { "ZCFM001", "40090001" }, { "ZCFM002", "40100001" } };
			for (int i = 0; i < menus.GetLength(0); i++)
			{
				DBFields selectFields = new DBFields(1);
				selectFields.AddField(new DBField("メニュー番号", null, true));
				DBFields whereFields = new DBFields(1);//検索条件レコード　1:処理ID
				whereFields.AddField(new DBField("処理ID", menus[i, 0]));
				DataSet wDataset = wDBControl.SelectTable("AAmst業務メニュー", selectFields, whereFields, "メニュー番号 DESC");
				string wStringMenuID = menus[i, 1];
				// Otherwise the highest existing number plus one is used: 40090005 gives 40090006.
				if (wDataset.Tables[0].Rows.Count > 0)
					wStringMenuID = (Int64.Parse(wDataset.Tables[0].Rows[0][0].ToString()) + 1).ToString();

				DBFields fields = new DBFields(7);
				fields.AddField(new DBField("メニュー番号", wStringMenuID, true));
				fields.AddField(new DBField("処理ID", menus[i, 0], true));
				fields.AddField(new DBField("階層ラベル", "2", true));
				fields.AddField(new DBField("メニュー名称", stringMenuName, true));
				fields.AddField(new DBField("処理フラグ", "2", true));
				// Relative form of DefinitionFolder, where this class saves files.
				fields.AddField(new DBField("フォルダパス", @".\DATA\ちょうひょうくん\帳票定義\", true));
				fields.AddField(new DBField("ファイルタイプ", "*.TRD", true));
				// Each ID is inserted separately, so a failure on the second leaves the first row
				// inserted.
				if (!wDBControl.InsertQuery("AAmst業務メニュー", fields))
					throw new Exception("AAmst業務メニューの更新に失敗しました。");
			}
		}

		#endregion
	}
}
