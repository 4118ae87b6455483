/*
 * Hosts the designer window for one search-form definition document (a PelveVan). The document's
 * static objects appear both in the ObjectBrowser tree and on the DesignPane canvas. Edits come
 * from menus, toolbar buttons, drag and drop, keys, the PropertyGrid and a property dialog. Nearly
 * every structural edit builds a new StaticObjects array and assigns it to the document, then
 * calls objectBrowser.SetData and designPane.SetObjects to rebuild both views and selects the
 * affected node by its array index. This works because tree node Index doubles as the array
 * position. Saving writes the document as XML and inserts or renames rows in a menu table through
 * DBControl, then raises OnMenuReMake. m_isEdit records unsaved changes, and the close prompt
 * reads it.
 */
namespace jp.co.braravel.CyriVioDesigner
{
	using System;
	using System.Drawing;
	using System.Collections;
	using System.ComponentModel;
	using System.Windows.Forms;
	using System.IO;
	using System.Data;

	using System.Drawing.Printing;
	using jp.co.braravel.KibanSystemCommon;
	using jp.co.braravel.CyriVio;
	using jp.co.braravel.CyriVioResultDesigner;
	using jp.co.braravel.SSXMLCommon;
	using jp.co.braravel.VBUtil;
	using jp.co.braravel.FormColorSettings;
	using jp.co.braravel.SSErrorDialog;

	/// <summary>
	/// MainFrame の概要の説明です。
	/// </summary>
	public class MainFrame : System.Windows.Forms.Form
	{
		/// <summary>
		/// Set to true by every editing handler and cleared by Open and by successful saves;
		/// MainFrame_Closing reads it to decide whether to ask about saving.
		/// </summary>
		protected	bool								m_isEdit;					//編集フラグ
		/// <summary>
		/// The only document being edited. It is null before NewDocument or OpenDocument runs and
		/// after CloseDocument, and most handlers dereference it without a check, so they assume a
		/// document is loaded.
		/// </summary>
		private		PelveVan							mPelveVanDocument;		//定義ドキュメント
		/// <summary>
		/// Holds designer defaults; row 0, column UseSQLView, decides whether the SQL preview panel
		/// is shown. The constructor makes sure row 0 exists before anything reads it.
		/// </summary>
		private		Dataset_CyriVioDesignerSetting		m_datasetDesignerSetting;	//ディフォルトデータ
		private		string								stringDefXMLFilePath;		//ディフォルト用XMLファイルのパス
		/// <summary>
		/// Chooses what a save does to the menu table: when true, CreateDBMenu inserts new rows;
		/// when false, UpdateDBMenu renames existing ones. NewDoc sets it, and CheckDBMenu clears
		/// it when the user agrees to overwrite an existing name.
		/// </summary>
		private		bool								m_isNewDocument;			//新規保存
		/// <summary>
		/// The setting name the menu rows are currently stored under. UpdateDBMenu uses it as the
		/// old name to find the rows to rename, so every successful save refreshes it to the
		/// current SettingName.
		/// </summary>
		private		string								m_stringLoadedSettingName;	//オープンしたドキュメントの設定名を格納する。

		/// <summary>
		/// Created lazily and reused until the user closes and disposes it.
		/// </summary>
		private		AboutFrame							aboutFrame;
		/// <summary>
		/// Null until OpenDocument or saveAsMenu assigns it; saveMenu falls back to saveAsMenu
		/// while it is null. The delete command also overwrites it with the path derived from the
		/// setting name.
		/// </summary>
		private		string								theFilenameToSave;			//保存すファイル名

		/// <summary>
		/// Internal clipboard of cloned objects. Copy fills it, and paste clones each entry again,
		/// so repeated pastes produce independent objects.
		/// </summary>
		private	ArrayList							CopyObject;					//コピーしたオブジェクト
		
		
		
		private System.Windows.Forms.MainMenu mainMenu;
		private System.Windows.Forms.MenuItem fileMenuItem;
		private System.Windows.Forms.MenuItem exitMenuItem;
		private System.Windows.Forms.StatusBar statusBar1;
		private System.Windows.Forms.StatusBarPanel messagePanel;
		private System.Windows.Forms.PropertyGrid propertyGrid;
		private System.Windows.Forms.Panel rightPanel;
		private System.Windows.Forms.Panel propertyPanel;
		private jp.co.braravel.CustomComponent.CustomLabel propertyLabel;
		private System.Windows.Forms.Splitter splitter2;
		private System.Windows.Forms.Splitter splitter3;
		private System.Windows.Forms.Panel browserPanel;
		private System.Windows.Forms.MenuItem openMenuItem;
		private System.Windows.Forms.MenuItem menuItem2;
		private ObjectBrowser objectBrowser;
		private System.Windows.Forms.ImageList browserImageList;
		private System.Windows.Forms.ContextMenu browserContextMenuStatic;
		private System.Windows.Forms.MenuItem saveAsMenuItem;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.MenuItem saveMenuItem;
		private System.Windows.Forms.StatusBarPanel selectionPanel;
		private System.Windows.Forms.MenuItem addStaticTextFieldMenuItem;
		private System.Windows.Forms.MenuItem addStaticLabelFieldMenuItem;
		private System.Windows.Forms.MenuItem addStaticComboBoxFieldMenuItem;
		private System.Windows.Forms.MenuItem addStaticCheckBoxFieldMenuItem;
		private System.Windows.Forms.MenuItem addRootTextFieldMenuItem;
		private System.Windows.Forms.MenuItem addRootLabelFieldMenuItem;
		private System.Windows.Forms.MenuItem addRootComboBoxFieldMenuItem;
		private System.Windows.Forms.MenuItem addRootCheckBoxFieldMenuItem;
		private System.Windows.Forms.MenuItem menuItem4;
		private System.Windows.Forms.MenuItem deleteStaticObjectMenuItem;
		private System.Windows.Forms.MenuItem newMenuItem;
		private System.Windows.Forms.MenuItem menuItem1;
		private System.Windows.Forms.MenuItem backOneMenuItem;
		private System.Windows.Forms.MenuItem sendToBackStaticMenuItem;
		private System.Windows.Forms.MenuItem forwardOneStaticMenuItem;
		private System.Windows.Forms.MenuItem bringForwardStaticMenuItem;
		private System.Windows.Forms.MenuItem RootbackOneMenuItem;
		private System.Windows.Forms.MenuItem RootsendToBackStaticMenuItem;
		private System.Windows.Forms.MenuItem RootforwardOneStaticMenuItem;
		private System.Windows.Forms.MenuItem RootbringForwardStaticMenuItem;
		private System.Windows.Forms.ContextMenu browserStaticRootContextMenu;
		private System.Windows.Forms.MenuItem menuItem6;
		private System.Windows.Forms.MenuItem menuItem7;
		private System.Windows.Forms.MenuItem menuItem8;
		private System.Windows.Forms.MenuItem closeDocumentMenuItem;
		private System.Windows.Forms.MenuItem menuItem12;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.MenuItem menuItem11;
		private System.Windows.Forms.MenuItem aboutMenuItem;
		private System.Windows.Forms.MenuItem menuItem18;
		private System.Windows.Forms.MenuItem duplicateStaticMenuItem;
		private System.Windows.Forms.MenuItem menuItem17;
		private System.Windows.Forms.PrintPreviewDialog printPreviewDialog;
		private System.Windows.Forms.MenuItem printPreviewMenuItem;
		private System.Windows.Forms.MenuItem menuItem19;
		private System.Windows.Forms.MenuItem menuItem14;
		private System.Windows.Forms.MenuItem menuItemSep8;
		private System.Windows.Forms.MenuItem addRowInfoToTextFieldMenuItem;
		private System.Windows.Forms.MenuItem addRowInfoToComboboxFieldMenuItem;
		private System.Windows.Forms.MenuItem addRowInfoToCheckBoxFieldMenuItem;

		private System.Windows.Forms.MenuItem menuItemCurrentObjectProperty;
		private System.Windows.Forms.TabControl tabPanel;
		private System.Windows.Forms.Panel scrollPanel;
		private DesignPane designPane;
		private System.Windows.
			Forms.TabPage editPage;
		private System.Windows.Forms.ImageList toolBarCommandImageList;
		private System.Windows.Forms.ContextMenu DesignPanelContextMenu;
		private System.Windows.Forms.PrintDialog printSettingDialog;
		private System.Windows.Forms.ContextMenu toolBarContextMenu;
		private System.Windows.Forms.ContextMenu browserRowInfoConTextMenu;
		private jp.co.braravel.CustomComponent.CustomLabel browserLabel;
		private System.Windows.Forms.MenuItem menuItem3;
		private System.Windows.Forms.MenuItem menuItem5;
		private System.Windows.Forms.MenuItem menuItem10;
		private System.Windows.Forms.MenuItem menuItem20;
		private System.Windows.Forms.MenuItem menuItemCurrentObjectDelete;
		private System.Windows.Forms.MenuItem menuItemCurrentObjectCopy;
		private System.Windows.Forms.Panel panel2;
		private jp.co.braravel.CustomComponent.CustomTextBox customTextBox_SQLText;
		private System.Windows.Forms.Splitter splitter1;
		private jp.co.braravel.CustomComponent.CustomLabel SQLlabel;
		private System.Windows.Forms.MenuItem menuItemAddLabel;
		private System.Windows.Forms.MenuItem menuItemAddTextBox;
		private System.Windows.Forms.MenuItem menuItemAddComboBox;
		private System.Windows.Forms.MenuItem menuItemAddCheckBox;
		private System.Windows.Forms.MenuItem menuItem_Paste;
		private System.Windows.Forms.MenuItem menuItem_Copy;
		private System.Windows.Forms.MenuItem menuItem_Setting;
		private System.Windows.Forms.MenuItem menuItem_DefSetting;
		private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_FontFamily;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Save;
		private jp.co.braravel.CustomComponent.CustomButton customButton_TrushBox;
		private System.Windows.Forms.Panel panel_ToolBar;
		private System.Windows.Forms.NumericUpDown numericUpDown_FontSize;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Cut;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Copy;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Paste;
		private System.Windows.Forms.MenuItem menuItem_Cut;
		private System.Windows.Forms.MenuItem menuItem_Pointer;
		private System.Windows.Forms.StatusBarPanel activeToolPanel;

		private System.Windows.Forms.Panel panel4;
		private System.Windows.Forms.RadioButton radioButton_ComboBox;
		private System.Windows.Forms.RadioButton radioButton_Pointer;
		private System.Windows.Forms.RadioButton radioButton_Rect;
		private System.Windows.Forms.RadioButton radioButton_Text;
		private System.Windows.Forms.RadioButton radioButton_Label;
		private System.Windows.Forms.RadioButton radioButton_CheckBox;
		private System.ComponentModel.IContainer components;

		private System.Windows.Forms.MenuItem menuItem9;
		/// <summary>
		/// 再印刷を行う
		/// </summary>
		public event System.EventHandler OnMenuReMake;

		/// <summary>
		/// The order matters here: the fields are set first, then the controls are built, then
		/// Arrange removes the design tab until a document exists, and only then are fonts and
		/// colours applied to the finished control tree.
		/// </summary>
		public MainFrame()
		{
			m_isEdit = false;
			m_datasetDesignerSetting = new Dataset_CyriVioDesignerSetting();
			// The defaults file lives next to the executable, so every user of the same install
			// shares it.
			stringDefXMLFilePath = Application.StartupPath + "\\DEFSETSSMLSEARCH.XML";
			m_isNewDocument = false;
			m_stringLoadedSettingName = "";
			CopyObject = new ArrayList();

			InitializeComponent();
			Arrange();
			SetFontInfo();

			FormColorSetting wFormColorSetting = new FormColorSetting();
			this.BackColor = wFormColorSetting.GetFormBackColor();
			this.ForeColor = wFormColorSetting.GetFormForeColor();
			// Only top-level controls get the colour setting. The toolbar panel is skipped so it
			// keeps the Control background assigned in InitializeComponent.
			foreach (Control wControl in this.Controls)
			{
				if (!wControl.Equals(this.panel_ToolBar))
				{
					Control wColorControl = wControl;
					wFormColorSetting.SetControlColor(ref wColorControl);
				}
			}

			// With no defaults file on disk, one row is created with UseSQLView set to true and
			// accepted, so Rows[0] below always exists. The file itself is written only when the
			// default-settings dialog is used.
			if (!File.Exists(this.stringDefXMLFilePath))
			{
				DataRow wDataRow = this.m_datasetDesignerSetting.Tables[0].NewRow();
				wDataRow.BeginEdit();
				wDataRow["UseSQLView"] = true;
				wDataRow.EndEdit();
				this.m_datasetDesignerSetting.Tables[0].Rows.Add(wDataRow);
				this.m_datasetDesignerSetting.AcceptChanges();
			}
			else
			{
				// The statement after this expects the file to contain at least one row in the
				// first table.
				this.m_datasetDesignerSetting.ReadXml(this.stringDefXMLFilePath);
			}
			// panel2 holds the read-only SQL preview, with its splitter placed above it.
			this.panel2.Visible = (bool)this.m_datasetDesignerSetting.Tables[0].Rows[0]["UseSQLView"];

			// Fills the font combo with every installed family name. The combo is set to accept
			// list entries only, so a selected font always matches one of these names.
			foreach (FontFamily wFontFamily in FontFamily.Families)
			{
				this.customComboBox_FontFamily.Items.Add(wFontFamily.Name);
			}
		}

		/// <summary>
		/// Standard component cleanup. The image lists were created with the components container,
		/// so they are disposed through it.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Builds the control tree and wires every handler. The Root* items in the canvas context
		/// menu reuse the static-browser handlers, so z-order commands from the canvas act on the
		/// browser's selected node. KeyPreview is on, so MainFrame_KeyDown and MainFrame_KeyUp see
		/// keys before the focused control. The canvas starts with a 4x4 grid that each document
		/// overrides.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(MainFrame));
			this.mainMenu = new System.Windows.Forms.MainMenu();
			this.fileMenuItem = new System.Windows.Forms.MenuItem();
			this.newMenuItem = new System.Windows.Forms.MenuItem();
			this.openMenuItem = new System.Windows.Forms.MenuItem();
			this.saveMenuItem = new System.Windows.Forms.MenuItem();
			this.saveAsMenuItem = new System.Windows.Forms.MenuItem();
			this.menuItem19 = new System.Windows.Forms.MenuItem();
			this.printPreviewMenuItem = new System.Windows.Forms.MenuItem();
			this.menuItem12 = new System.Windows.Forms.MenuItem();
			this.closeDocumentMenuItem = new System.Windows.Forms.MenuItem();
			this.menuItem2 = new System.Windows.Forms.MenuItem();
			this.exitMenuItem = new System.Windows.Forms.MenuItem();
			this.menuItem3 = new System.Windows.Forms.MenuItem();
			this.menuItem_Copy = new System.Windows.Forms.MenuItem();
			this.menuItem_Cut = new System.Windows.Forms.MenuItem();
			this.menuItem_Paste = new System.Windows.Forms.MenuItem();
			this.menuItem20 = new System.Windows.Forms.MenuItem();
			this.menuItem10 = new System.Windows.Forms.MenuItem();
			this.menuItem5 = new System.Windows.Forms.MenuItem();
			this.menuItemAddLabel = new System.Windows.Forms.MenuItem();
			this.menuItemAddTextBox = new System.Windows.Forms.MenuItem();
			this.menuItemAddComboBox = new System.Windows.Forms.MenuItem();
			this.menuItemAddCheckBox = new System.Windows.Forms.MenuItem();
			this.menuItem_Pointer = new System.Windows.Forms.MenuItem();
			this.menuItem_Setting = new System.Windows.Forms.MenuItem();
			this.menuItem_DefSetting = new System.Windows.Forms.MenuItem();
			this.menuItem11 = new System.Windows.Forms.MenuItem();
			this.aboutMenuItem = new System.Windows.Forms.MenuItem();
			this.designPane = new DesignPane();
			this.statusBar1 = new System.Windows.Forms.StatusBar();
			this.messagePanel = new System.Windows.Forms.StatusBarPanel();
			this.activeToolPanel = new System.Windows.Forms.StatusBarPanel();
			this.selectionPanel = new System.Windows.Forms.StatusBarPanel();
			this.propertyGrid = new System.Windows.Forms.PropertyGrid();
			this.rightPanel = new System.Windows.Forms.Panel();
			this.browserPanel = new System.Windows.Forms.Panel();
			this.panel3 = new System.Windows.Forms.Panel();
			this.objectBrowser = new ObjectBrowser();
			this.browserImageList = new System.Windows.Forms.ImageList(this.components);
			this.browserLabel = new jp.co.braravel.CustomComponent.CustomLabel();
			this.splitter2 = new System.Windows.Forms.Splitter();
			this.propertyPanel = new System.Windows.Forms.Panel();
			this.panel1 = new System.Windows.Forms.Panel();
			this.propertyLabel = new jp.co.braravel.CustomComponent.CustomLabel();
			this.browserContextMenuStatic = new System.Windows.Forms.ContextMenu();
			this.addStaticLabelFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.addStaticTextFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.addStaticComboBoxFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.addStaticCheckBoxFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.menuItem4 = new System.Windows.Forms.MenuItem();
			this.deleteStaticObjectMenuItem = new System.Windows.Forms.MenuItem();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.backOneMenuItem = new System.Windows.Forms.MenuItem();
			this.sendToBackStaticMenuItem = new System.Windows.Forms.MenuItem();
			this.forwardOneStaticMenuItem = new System.Windows.Forms.MenuItem();
			this.bringForwardStaticMenuItem = new System.Windows.Forms.MenuItem();
			this.menuItem17 = new System.Windows.Forms.MenuItem();
			this.duplicateStaticMenuItem = new System.Windows.Forms.MenuItem();
			this.RootbringForwardStaticMenuItem = new System.Windows.Forms.MenuItem();
			this.RootbackOneMenuItem = new System.Windows.Forms.MenuItem();
			this.RootsendToBackStaticMenuItem = new System.Windows.Forms.MenuItem();
			this.RootforwardOneStaticMenuItem = new System.Windows.Forms.MenuItem();
			this.addRootTextFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.addRootLabelFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.addRootComboBoxFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.addRootCheckBoxFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.splitter3 = new System.Windows.Forms.Splitter();
			this.browserStaticRootContextMenu = new System.Windows.Forms.ContextMenu();
			this.menuItem6 = new System.Windows.Forms.MenuItem();
			this.menuItem7 = new System.Windows.Forms.MenuItem();
			this.menuItem8 = new System.Windows.Forms.MenuItem();
			this.menuItem18 = new System.Windows.Forms.MenuItem();
			this.menuItem14 = new System.Windows.Forms.MenuItem();
			this.menuItemSep8 = new System.Windows.Forms.MenuItem();
			this.menuItem9 = new System.Windows.Forms.MenuItem();
			this.addRowInfoToTextFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.addRowInfoToComboboxFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.addRowInfoToCheckBoxFieldMenuItem = new System.Windows.Forms.MenuItem();
			this.printPreviewDialog = new System.Windows.Forms.PrintPreviewDialog();
			this.menuItemCurrentObjectProperty = new System.Windows.Forms.MenuItem();
			this.tabPanel = new System.Windows.Forms.TabControl();
			this.editPage = new System.Windows.Forms.TabPage();
			this.scrollPanel = new System.Windows.Forms.Panel();
			this.toolBarCommandImageList = new System.Windows.Forms.ImageList(this.components);
			this.DesignPanelContextMenu = new System.Windows.Forms.ContextMenu();
			this.menuItemCurrentObjectCopy = new System.Windows.Forms.MenuItem();
			this.menuItemCurrentObjectDelete = new System.Windows.Forms.MenuItem();
			this.printSettingDialog = new System.Windows.Forms.PrintDialog();
			this.toolBarContextMenu = new System.Windows.Forms.ContextMenu();
			this.browserRowInfoConTextMenu = new System.Windows.Forms.ContextMenu();
			this.panel2 = new System.Windows.Forms.Panel();
			this.customTextBox_SQLText = new jp.co.braravel.CustomComponent.CustomTextBox();
			this.SQLlabel = new jp.co.braravel.CustomComponent.CustomLabel();
			this.splitter1 = new System.Windows.Forms.Splitter();
			this.panel_ToolBar = new System.Windows.Forms.Panel();
			this.panel4 = new System.Windows.Forms.Panel();
			this.radioButton_CheckBox = new System.Windows.Forms.RadioButton();
			this.radioButton_Label = new System.Windows.Forms.RadioButton();
			this.radioButton_ComboBox = new System.Windows.Forms.RadioButton();
			this.radioButton_Pointer = new System.Windows.Forms.RadioButton();
			this.radioButton_Rect = new System.Windows.Forms.RadioButton();
			this.radioButton_Text = new System.Windows.Forms.RadioButton();
			this.customButton_Cut = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_Copy = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_Paste = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_TrushBox = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_Save = new jp.co.braravel.CustomComponent.CustomButton();
			this.numericUpDown_FontSize = new System.Windows.Forms.NumericUpDown();
			this.customComboBox_FontFamily = new jp.co.braravel.CustomComponent.CustomComboBox();
			((System.ComponentModel.ISupportInitialize)(this.messagePanel)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.activeToolPanel)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.selectionPanel)).BeginInit();
			this.rightPanel.SuspendLayout();
			this.browserPanel.SuspendLayout();
			this.panel3.SuspendLayout();
			this.propertyPanel.SuspendLayout();
			this.panel1.SuspendLayout();
			this.tabPanel.SuspendLayout();
			this.editPage.SuspendLayout();
			this.scrollPanel.SuspendLayout();
			this.panel2.SuspendLayout();
			this.panel_ToolBar.SuspendLayout();
			this.panel4.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.numericUpDown_FontSize)).BeginInit();
			this.SuspendLayout();

			this.mainMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.fileMenuItem,
				this.menuItem3,
				this.menuItem_Setting,
				this.menuItem11});

			this.fileMenuItem.Index = 0;
			this.fileMenuItem.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.newMenuItem,
				this.openMenuItem,
				this.saveMenuItem,
				this.saveAsMenuItem,
				this.menuItem19,
				this.printPreviewMenuItem,
				this.menuItem12,
				this.closeDocumentMenuItem,
				this.menuItem2,
				this.exitMenuItem});
			this.fileMenuItem.Text = "ファイル";
			this.fileMenuItem.Visible = false;

			this.newMenuItem.Index = 0;
			this.newMenuItem.Text = "新規作成";
			this.newMenuItem.Visible = false;
			this.newMenuItem.Click += new System.EventHandler(this.newMenuItem_Click);

			this.openMenuItem.Index = 1;
			this.openMenuItem.Text = "開く";
			this.openMenuItem.Visible = false;
			this.openMenuItem.Click += new System.EventHandler(this.openMenuItem_Click);

			this.saveMenuItem.Enabled = false;
			this.saveMenuItem.Index = 2;
			this.saveMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlS;
			this.saveMenuItem.Text = "保存";
			this.saveMenuItem.Click += new System.EventHandler(this.saveMenuItem_Click);

			this.saveAsMenuItem.Enabled = false;
			this.saveAsMenuItem.Index = 3;
			this.saveAsMenuItem.Text = "名前をつけて保存";
			this.saveAsMenuItem.Visible = false;
			this.saveAsMenuItem.Click += new System.EventHandler(this.saveAsMenuItem_Click);

			this.menuItem19.Index = 4;
			this.menuItem19.Text = "-";

			this.printPreviewMenuItem.Enabled = false;
			this.printPreviewMenuItem.Index = 5;
			this.printPreviewMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftP;
			this.printPreviewMenuItem.Text = "プレビュー";
			this.printPreviewMenuItem.Visible = false;
			this.printPreviewMenuItem.Click += new System.EventHandler(this.printPreviewMenuItem_Click);

			this.menuItem12.Index = 6;
			this.menuItem12.Text = "-";
			this.menuItem12.Visible = false;

			this.closeDocumentMenuItem.Enabled = false;
			this.closeDocumentMenuItem.Index = 7;
			this.closeDocumentMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlW;
			this.closeDocumentMenuItem.Text = "閉じる";
			this.closeDocumentMenuItem.Visible = false;
			this.closeDocumentMenuItem.Click += new System.EventHandler(this.closeDocumentMenuItem_Click);

			this.menuItem2.Index = 8;
			this.menuItem2.Text = "-";
			this.menuItem2.Visible = false;

			this.exitMenuItem.Index = 9;
			this.exitMenuItem.Text = "終了";
			this.exitMenuItem.Click += new System.EventHandler(this.exitMenuItem_Click);

			this.menuItem3.Index = 1;
			this.menuItem3.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.menuItem_Copy,
				this.menuItem_Cut,
				this.menuItem_Paste,
				this.menuItem20,
				this.menuItem10,
				this.menuItem5,
				this.menuItem9});
			this.menuItem3.Text = "編集";

			this.menuItem_Copy.Index = 0;
			this.menuItem_Copy.Text = "コピー(&C)";
			this.menuItem_Copy.Click += new System.EventHandler(this.menuItem_Copy_Click);

			this.menuItem_Cut.Index = 1;
			this.menuItem_Cut.Text = "切り取り(&X)";
			this.menuItem_Cut.Click += new System.EventHandler(this.menuItem_Cut_Click);

			this.menuItem_Paste.Index = 2;
			this.menuItem_Paste.Text = "貼り付け(&V)";
			this.menuItem_Paste.Click += new System.EventHandler(this.menuItem_Paste_Click);

			this.menuItem20.Index = 3;
			this.menuItem20.Text = "削除";
			this.menuItem20.Click += new System.EventHandler(this.menuItem20_Click);

			this.menuItem10.Index = 4;
			this.menuItem10.Text = "-";

			this.menuItem5.Index = 5;
			this.menuItem5.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.menuItemAddLabel,
				this.menuItemAddTextBox,
				this.menuItemAddComboBox,
				this.menuItemAddCheckBox,
				this.menuItem_Pointer});
			this.menuItem5.Text = "使用オブジェクト";

			this.menuItemAddLabel.Index = 0;
			this.menuItemAddLabel.Text = "ラベル";
			this.menuItemAddLabel.Click += new System.EventHandler(this.menuItemAddLabel_Click);

			this.menuItemAddTextBox.Index = 1;
			this.menuItemAddTextBox.Text = "テキストボックス";
			this.menuItemAddTextBox.Click += new System.EventHandler(this.menuItemAddTextBox_Click);

			this.menuItemAddComboBox.Index = 2;
			this.menuItemAddComboBox.Text = "コンボボックス";
			this.menuItemAddComboBox.Click += new System.EventHandler(this.menuItemAddComboBox_Click);

			this.menuItemAddCheckBox.Index = 3;
			this.menuItemAddCheckBox.Text = "チェックボックス";
			this.menuItemAddCheckBox.Click += new System.EventHandler(this.menuItemAddCheckBox_Click);

			this.menuItem_Pointer.Index = 4;
			this.menuItem_Pointer.Text = "ポインタ";
			this.menuItem_Pointer.Click += new System.EventHandler(this.menuItem_Pointer_Click);

			this.menuItem_Setting.Index = 2;
			this.menuItem_Setting.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.menuItem_DefSetting});
			this.menuItem_Setting.MergeType = System.Windows.Forms.MenuMerge.MergeItems;
			this.menuItem_Setting.Text = "設定";
			this.menuItem_Setting.Click += new System.EventHandler(this.menuItem9_Click);

			this.menuItem_DefSetting.Index = 0;
			this.menuItem_DefSetting.Text = "デフォルト設定";
			this.menuItem_DefSetting.Click += new System.EventHandler(this.menuItem_DefSetting_Click);

			this.menuItem11.Index = 3;
			this.menuItem11.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.aboutMenuItem});
			this.menuItem11.Text = "ヘルプ";

			this.aboutMenuItem.Index = 0;
			this.aboutMenuItem.Text = "バージョン情報";
			this.aboutMenuItem.Click += new System.EventHandler(this.aboutMenuItem_Click);

			this.designPane.AllowDrop = true;
			this.designPane.BackColor = System.Drawing.SystemColors.Control;
			this.designPane.GridSize = new System.Drawing.Size(4, 4);
			this.designPane.Location = new System.Drawing.Point(0, 0);
			this.designPane.Name = "designPane";
			this.designPane.Size = new System.Drawing.Size(384, 325);
			this.designPane.SQLType = PelveVan.enumSQLType.Easy;
			this.designPane.TabIndex = 0;
			this.designPane.UseGrid = true;
			this.designPane.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.designPane_KeyPress);
			this.designPane.Click += new System.EventHandler(this.designPane_Click);
			this.designPane.OnSelectionChanged += new SelectionChangedHandler(this.designPane_OnSelectionChanged);
			this.designPane.OnMoving += new SelectionChangedHandler(this.designPane_OnMoving);
			this.designPane.DragEnter += new System.Windows.Forms.DragEventHandler(this.designPane_DragEnter);
			this.designPane.KeyUp += new System.Windows.Forms.KeyEventHandler(this.designPane_KeyUp);
			this.designPane.AddObject += new AddObjectHandler(this.designPane_AddObject);
			this.designPane.DragDrop += new System.Windows.Forms.DragEventHandler(this.designPane_DragDrop);
			this.designPane.KeyDown += new System.Windows.Forms.KeyEventHandler(this.designPane_KeyDown);
			this.designPane.OnMoveFinished += new SelectionChangedHandler(this.designPane_OnMoveFinished);
			this.designPane.DoubleClick += new System.EventHandler(this.designPane_DoubleClick);

			this.statusBar1.Location = new System.Drawing.Point(0, 435);
			this.statusBar1.Name = "statusBar1";
			this.statusBar1.Panels.AddRange(new System.Windows.Forms.StatusBarPanel[] {
				this.messagePanel,
				this.activeToolPanel,
				this.selectionPanel});
			this.statusBar1.ShowPanels = true;
			this.statusBar1.Size = new System.Drawing.Size(732, 20);
			this.statusBar1.SizingGrip = false;
			this.statusBar1.TabIndex = 3;
			this.statusBar1.Text = "statusBar1";

			this.messagePanel.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring;
			this.messagePanel.Width = 412;

			this.selectionPanel.Width = 220;

			this.propertyGrid.CommandsBackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.propertyGrid.CommandsVisibleIfAvailable = true;
			this.propertyGrid.Cursor = System.Windows.Forms.Cursors.HSplit;
			this.propertyGrid.Dock = System.Windows.Forms.DockStyle.Fill;
			this.propertyGrid.HelpBackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.propertyGrid.LargeButtons = false;
			this.propertyGrid.LineColor = System.Drawing.SystemColors.ScrollBar;
			this.propertyGrid.Location = new System.Drawing.Point(0, 1);
			this.propertyGrid.Name = "propertyGrid";
			this.propertyGrid.Size = new System.Drawing.Size(228, 242);
			this.propertyGrid.TabIndex = 0;
			this.propertyGrid.Text = "propertyGrid1";
			this.propertyGrid.ViewBackColor = System.Drawing.SystemColors.Window;
			this.propertyGrid.ViewForeColor = System.Drawing.SystemColors.WindowText;
			this.propertyGrid.BackColorChanged += new System.EventHandler(this.propertyGrid_BackColorChanged);
			this.propertyGrid.PropertyValueChanged += new System.Windows.Forms.PropertyValueChangedEventHandler(this.propertyGrid_PropertyValueChanged);

			this.rightPanel.Controls.Add(this.browserPanel);
			this.rightPanel.Controls.Add(this.splitter2);
			this.rightPanel.Controls.Add(this.propertyPanel);
			this.rightPanel.Dock = System.Windows.Forms.DockStyle.Right;
			this.rightPanel.Location = new System.Drawing.Point(500, 32);
			this.rightPanel.Name = "rightPanel";
			this.rightPanel.Size = new System.Drawing.Size(232, 403);
			this.rightPanel.TabIndex = 5;

			this.browserPanel.Controls.Add(this.panel3);
			this.browserPanel.Controls.Add(this.browserLabel);
			this.browserPanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.browserPanel.DockPadding.Left = 1;
			this.browserPanel.DockPadding.Right = 2;
			this.browserPanel.Location = new System.Drawing.Point(0, 0);
			this.browserPanel.Name = "browserPanel";
			this.browserPanel.Size = new System.Drawing.Size(232, 142);
			this.browserPanel.TabIndex = 2;

			this.panel3.Controls.Add(this.objectBrowser);
			this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel3.DockPadding.Top = 1;
			this.panel3.Location = new System.Drawing.Point(1, 15);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(229, 127);
			this.panel3.TabIndex = 3;

			this.objectBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
			this.objectBrowser.HideSelection = false;
			this.objectBrowser.ImageIndex = 4;
			this.objectBrowser.ImageList = this.browserImageList;
			this.objectBrowser.Location = new System.Drawing.Point(0, 1);
			this.objectBrowser.Name = "objectBrowser";
			this.objectBrowser.SelectedImageIndex = 4;
			this.objectBrowser.Size = new System.Drawing.Size(229, 126);
			this.objectBrowser.TabIndex = 2;
			this.objectBrowser.AfterCustomSelect += new AfterCustomSelectHandler(this.objectBrowser_AfterCustomSelect);
			this.objectBrowser.DragOver += new System.Windows.Forms.DragEventHandler(this.objectBrowser_DragOver);
			this.objectBrowser.ItemDrag += new System.Windows.Forms.ItemDragEventHandler(this.objectBrowser_ItemDrag);
			this.objectBrowser.DragEnter += new System.Windows.Forms.DragEventHandler(this.objectBrowser_DragEnter);
			this.objectBrowser.DragLeave += new System.EventHandler(this.objectBrowser_DragLeave);

			this.browserImageList.ImageSize = new System.Drawing.Size(16, 16);
			this.browserImageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("browserImageList.ImageStream")));
			this.browserImageList.TransparentColor = System.Drawing.Color.Transparent;

			this.browserLabel.BackColor = System.Drawing.SystemColors.ActiveCaption;
			this.browserLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.browserLabel.Dock = System.Windows.Forms.DockStyle.Top;
			this.browserLabel.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.browserLabel.ForcusedRect = false;
			this.browserLabel.ForcusedRectColor = System.Drawing.Color.Red;
			this.browserLabel.ForeColor = System.Drawing.SystemColors.Window;
			this.browserLabel.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Caption;
			this.browserLabel.Location = new System.Drawing.Point(1, 0);
			this.browserLabel.Name = "browserLabel";
			this.browserLabel.Size = new System.Drawing.Size(229, 15);
			this.browserLabel.TabIndex = 1;
			this.browserLabel.Text = "設定情報";

			this.splitter2.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.splitter2.Location = new System.Drawing.Point(0, 142);
			this.splitter2.Name = "splitter2";
			this.splitter2.Size = new System.Drawing.Size(232, 2);
			this.splitter2.TabIndex = 1;
			this.splitter2.TabStop = false;

			this.propertyPanel.Controls.Add(this.panel1);
			this.propertyPanel.Controls.Add(this.propertyLabel);
			this.propertyPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.propertyPanel.DockPadding.Left = 2;
			this.propertyPanel.DockPadding.Right = 2;
			this.propertyPanel.Location = new System.Drawing.Point(0, 144);
			this.propertyPanel.Name = "propertyPanel";
			this.propertyPanel.Size = new System.Drawing.Size(232, 259);
			this.propertyPanel.TabIndex = 0;

			this.panel1.Controls.Add(this.propertyGrid);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel1.DockPadding.Bottom = 1;
			this.panel1.DockPadding.Top = 1;
			this.panel1.Location = new System.Drawing.Point(2, 15);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(228, 244);
			this.panel1.TabIndex = 1;

			this.propertyLabel.BackColor = System.Drawing.SystemColors.ActiveCaption;
			this.propertyLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.propertyLabel.Dock = System.Windows.Forms.DockStyle.Top;
			this.propertyLabel.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.propertyLabel.ForcusedRect = false;
			this.propertyLabel.ForcusedRectColor = System.Drawing.Color.Red;
			this.propertyLabel.ForeColor = System.Drawing.SystemColors.Window;
			this.propertyLabel.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Caption;
			this.propertyLabel.Location = new System.Drawing.Point(2, 0);
			this.propertyLabel.Name = "propertyLabel";
			this.propertyLabel.Size = new System.Drawing.Size(228, 15);
			this.propertyLabel.TabIndex = 0;
			this.propertyLabel.Text = "プロパティ";

			this.browserContextMenuStatic.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.addStaticLabelFieldMenuItem,
				this.addStaticTextFieldMenuItem,
				this.addStaticComboBoxFieldMenuItem,
				this.addStaticCheckBoxFieldMenuItem,
				this.menuItem4,
				this.deleteStaticObjectMenuItem,
				this.menuItem1,
				this.backOneMenuItem,
				this.sendToBackStaticMenuItem,
				this.forwardOneStaticMenuItem,
				this.bringForwardStaticMenuItem,
				this.menuItem17,
				this.duplicateStaticMenuItem});

			this.addStaticLabelFieldMenuItem.Index = 0;
			this.addStaticLabelFieldMenuItem.Text = "ラベル追加";
			this.addStaticLabelFieldMenuItem.Click += new System.EventHandler(this.addStaticLabelFieldMenuItem_Click);

			this.addStaticTextFieldMenuItem.Index = 1;
			this.addStaticTextFieldMenuItem.Text = "テキストボックス追加";
			this.addStaticTextFieldMenuItem.Click += new System.EventHandler(this.addStaticTextFieldMenuItem_Click);

			this.addStaticComboBoxFieldMenuItem.Index = 2;
			this.addStaticComboBoxFieldMenuItem.Text = "コンボボックス追加";
			this.addStaticComboBoxFieldMenuItem.Click += new System.EventHandler(this.addStaticComboBoxFieldMenuItem_Click);

			this.addStaticCheckBoxFieldMenuItem.Index = 3;
			this.addStaticCheckBoxFieldMenuItem.Text = "チェックボックス追加";
			this.addStaticCheckBoxFieldMenuItem.Click += new System.EventHandler(this.addStaticCheckBoxFieldMenuItem_Click);

			this.menuItem4.Index = 4;
			this.menuItem4.Text = "-";

			this.deleteStaticObjectMenuItem.Index = 5;
			this.deleteStaticObjectMenuItem.Text = "削除";
			this.deleteStaticObjectMenuItem.Click += new System.EventHandler(this.deleteStaticObjectMenuItem_Click);

			this.menuItem1.Index = 6;
			this.menuItem1.Text = "-";

			this.backOneMenuItem.Index = 7;
			this.backOneMenuItem.Text = "背面へ";
			this.backOneMenuItem.Click += new System.EventHandler(this.backOneStaticMenuItem_Click);

			this.sendToBackStaticMenuItem.Index = 8;
			this.sendToBackStaticMenuItem.Text = "最背面へ";
			this.sendToBackStaticMenuItem.Click += new System.EventHandler(this.sendToBackStaticMenuItem_Click);

			this.forwardOneStaticMenuItem.Index = 9;
			this.forwardOneStaticMenuItem.Text = "前面へ";
			this.forwardOneStaticMenuItem.Click += new System.EventHandler(this.forwardOneStaticMenuItem_Click);

			this.bringForwardStaticMenuItem.Index = 10;
			this.bringForwardStaticMenuItem.Text = "最前面へ";
			this.bringForwardStaticMenuItem.Click += new System.EventHandler(this.bringForwardStaticMenuItem_Click);

			this.menuItem17.Index = 11;
			this.menuItem17.Text = "-";

			this.duplicateStaticMenuItem.Index = 12;
			this.duplicateStaticMenuItem.Text = "複製";
			this.duplicateStaticMenuItem.Click += new System.EventHandler(this.duplicateStaticMenuItem_Click);

			this.RootbringForwardStaticMenuItem.Index = 6;
			this.RootbringForwardStaticMenuItem.Text = "最前面へ";
			this.RootbringForwardStaticMenuItem.Click += new System.EventHandler(this.bringForwardStaticMenuItem_Click);

			this.RootbackOneMenuItem.Index = 3;
			this.RootbackOneMenuItem.Text = "背面へ";
			this.RootbackOneMenuItem.Click += new System.EventHandler(this.backOneStaticMenuItem_Click);

			this.RootsendToBackStaticMenuItem.Index = 4;
			this.RootsendToBackStaticMenuItem.Text = "最背面へ";
			this.RootsendToBackStaticMenuItem.Click += new System.EventHandler(this.sendToBackStaticMenuItem_Click);

			this.RootforwardOneStaticMenuItem.Index = 5;
			this.RootforwardOneStaticMenuItem.Text = "前面へ";
			this.RootforwardOneStaticMenuItem.Click += new System.EventHandler(this.forwardOneStaticMenuItem_Click);

			this.addRootTextFieldMenuItem.Index = 1;
			this.addRootTextFieldMenuItem.Text = "テキストボックス追加";
			this.addRootTextFieldMenuItem.Click += new System.EventHandler(this.addStaticTextFieldMenuItem_Click);

			this.addRootLabelFieldMenuItem.Index = 0;
			this.addRootLabelFieldMenuItem.Text = "ラベル追加";
			this.addRootLabelFieldMenuItem.Click += new System.EventHandler(this.addStaticLabelFieldMenuItem_Click);

			this.addRootComboBoxFieldMenuItem.Index = 2;
			this.addRootComboBoxFieldMenuItem.Text = "コンボボックス追加";
			this.addRootComboBoxFieldMenuItem.Click += new System.EventHandler(this.addStaticComboBoxFieldMenuItem_Click);

			this.addRootCheckBoxFieldMenuItem.Index = 3;
			this.addRootCheckBoxFieldMenuItem.Text = "チェックボックス追加";
			this.addRootCheckBoxFieldMenuItem.Click += new System.EventHandler(this.addStaticCheckBoxFieldMenuItem_Click);

			this.splitter3.Dock = System.Windows.Forms.DockStyle.Right;
			this.splitter3.Location = new System.Drawing.Point(497, 32);
			this.splitter3.Name = "splitter3";
			this.splitter3.Size = new System.Drawing.Size(3, 403);
			this.splitter3.TabIndex = 6;
			this.splitter3.TabStop = false;

			this.browserStaticRootContextMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.addRootLabelFieldMenuItem,
				this.addRootTextFieldMenuItem,
				this.addRootComboBoxFieldMenuItem,
				this.addRootCheckBoxFieldMenuItem});

			this.menuItem6.Index = -1;
			this.menuItem6.Text = "";

			this.menuItem7.Index = -1;
			this.menuItem7.Text = "";

			this.menuItem8.Index = -1;
			this.menuItem8.Text = "";

			this.menuItem18.Index = -1;
			this.menuItem18.Text = "";

			this.menuItem14.Index = 2;
			this.menuItem14.Text = "-";

			this.menuItemSep8.Index = 7;
			this.menuItemSep8.Text = "-";

			this.addRowInfoToTextFieldMenuItem.Index = 0;
			this.addRowInfoToTextFieldMenuItem.Text = "テキストボックスを追加";
			this.addRowInfoToTextFieldMenuItem.Click += new System.EventHandler(this.addRowInfoToTextFieldMenuItem_Click);

			this.addRowInfoToComboboxFieldMenuItem.Index = 1;
			this.addRowInfoToComboboxFieldMenuItem.Text = "コンボボックスを追加";
			this.addRowInfoToComboboxFieldMenuItem.Click += new System.EventHandler(this.addRowInfoToComboboxFieldMenuItem_Click);

			this.addRowInfoToCheckBoxFieldMenuItem.Index = 2;
			this.addRowInfoToCheckBoxFieldMenuItem.Text = "チェックボックスを追加";
			this.addRowInfoToCheckBoxFieldMenuItem.Click += new System.EventHandler(this.addRowInfoToCheckBoxFieldMenuItem_Click);

			this.printPreviewDialog.AutoScrollMargin = new System.Drawing.Size(0, 0);
			this.printPreviewDialog.AutoScrollMinSize = new System.Drawing.Size(0, 0);
			this.printPreviewDialog.ClientSize = new System.Drawing.Size(400, 300);
			this.printPreviewDialog.Enabled = true;
			this.printPreviewDialog.Icon = ((System.Drawing.Icon)(resources.GetObject("printPreviewDialog.Icon")));
			this.printPreviewDialog.Location = new System.Drawing.Point(351, 17);
			this.printPreviewDialog.MinimumSize = new System.Drawing.Size(375, 250);
			this.printPreviewDialog.Name = "printPreviewDialog";
			this.printPreviewDialog.TransparencyKey = System.Drawing.Color.Empty;
			this.printPreviewDialog.Visible = false;

			this.menuItemCurrentObjectProperty.Index = 8;
			this.menuItemCurrentObjectProperty.Text = "プロパティ";
			this.menuItemCurrentObjectProperty.Click += new System.EventHandler(this.menuItemCurrentObjectProperty_Click);

			this.tabPanel.Controls.Add(this.editPage);
			this.tabPanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.tabPanel.Location = new System.Drawing.Point(0, 32);
			this.tabPanel.Name = "tabPanel";
			this.tabPanel.SelectedIndex = 0;
			this.tabPanel.Size = new System.Drawing.Size(497, 312);
			this.tabPanel.TabIndex = 7;

			this.editPage.Controls.Add(this.scrollPanel);
			this.editPage.Location = new System.Drawing.Point(4, 21);
			this.editPage.Name = "editPage";
			this.editPage.Size = new System.Drawing.Size(489, 287);
			this.editPage.TabIndex = 0;
			this.editPage.Text = "Page";

			this.scrollPanel.AutoScroll = true;
			this.scrollPanel.BackColor = System.Drawing.SystemColors.ControlDark;
			this.scrollPanel.Controls.Add(this.designPane);
			this.scrollPanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.scrollPanel.DockPadding.Left = 1;
			this.scrollPanel.Location = new System.Drawing.Point(0, 0);
			this.scrollPanel.Name = "scrollPanel";
			this.scrollPanel.Size = new System.Drawing.Size(489, 287);
			this.scrollPanel.TabIndex = 2;

			this.toolBarCommandImageList.ImageSize = new System.Drawing.Size(16, 16);
			this.toolBarCommandImageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("toolBarCommandImageList.ImageStream")));
			this.toolBarCommandImageList.TransparentColor = System.Drawing.Color.Transparent;

			this.DesignPanelContextMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.menuItemCurrentObjectCopy,
				this.menuItemCurrentObjectDelete,
				this.menuItem14,
				this.RootbackOneMenuItem,
				this.RootsendToBackStaticMenuItem,
				this.RootforwardOneStaticMenuItem,
				this.RootbringForwardStaticMenuItem,
				this.menuItemSep8,
				this.menuItemCurrentObjectProperty});

			this.menuItemCurrentObjectCopy.Index = 0;
			this.menuItemCurrentObjectCopy.Text = "複製";
			this.menuItemCurrentObjectCopy.Click += new System.EventHandler(this.menuItemCurrentObjectCopy_Click);

			this.menuItemCurrentObjectDelete.Index = 1;
			this.menuItemCurrentObjectDelete.Text = "削除";
			this.menuItemCurrentObjectDelete.Click += new System.EventHandler(this.menuItemCurrentObjectDelete_Click);

			this.browserRowInfoConTextMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.addRowInfoToTextFieldMenuItem,
				this.addRowInfoToComboboxFieldMenuItem,
				this.addRowInfoToCheckBoxFieldMenuItem});

			this.panel2.Controls.Add(this.customTextBox_SQLText);
			this.panel2.Controls.Add(this.SQLlabel);
			this.panel2.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel2.Location = new System.Drawing.Point(0, 347);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(497, 88);
			this.panel2.TabIndex = 9;

			this.customTextBox_SQLText.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.customTextBox_SQLText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.customTextBox_SQLText.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None;
			this.customTextBox_SQLText.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None;
			this.customTextBox_SQLText.DataSource = null;
			this.customTextBox_SQLText.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None;
			this.customTextBox_SQLText.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.None;
			this.customTextBox_SQLText.DisplayMember = "";
			this.customTextBox_SQLText.Dock = System.Windows.Forms.DockStyle.Fill;
			this.customTextBox_SQLText.EnabledToVisibled = false;
			this.customTextBox_SQLText.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customTextBox_SQLText.ForcusedRect = true;
			this.customTextBox_SQLText.ForcusedRectColor = System.Drawing.Color.Red;
			this.customTextBox_SQLText.ForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_SQLText.Furigana = false;
			this.customTextBox_SQLText.InputListOnly = false;
			this.customTextBox_SQLText.IsInitial = false;
			this.customTextBox_SQLText.Location = new System.Drawing.Point(0, 15);
			this.customTextBox_SQLText.MoveMaxLength = false;
			this.customTextBox_SQLText.Multiline = true;
			this.customTextBox_SQLText.Name = "customTextBox_SQLText";
			this.customTextBox_SQLText.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customTextBox_SQLText.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customTextBox_SQLText.NumberFormat = null;
			this.customTextBox_SQLText.OnEnterBoldedControl = null;
			this.customTextBox_SQLText.OnVisibledLinkControl = null;
			this.customTextBox_SQLText.ReadOnly = true;
			this.customTextBox_SQLText.ReadOnlyBackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.customTextBox_SQLText.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customTextBox_SQLText.RevVisibleControl = null;
			this.customTextBox_SQLText.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.customTextBox_SQLText.SelectExact = false;
			this.customTextBox_SQLText.Size = new System.Drawing.Size(497, 73);
			this.customTextBox_SQLText.TabIndex = 0;
			this.customTextBox_SQLText.TabStop = false;
			this.customTextBox_SQLText.Text = "";
			this.customTextBox_SQLText.TextLink = false;
			this.customTextBox_SQLText.UseFloatNumber = false;
			this.customTextBox_SQLText.UseToolTip = null;
			this.customTextBox_SQLText.UseToolTipText = "";
			this.customTextBox_SQLText.ValueMember = "";

			this.SQLlabel.BackColor = System.Drawing.SystemColors.ActiveCaption;
			this.SQLlabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.SQLlabel.Dock = System.Windows.Forms.DockStyle.Top;
			this.SQLlabel.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.SQLlabel.ForcusedRect = false;
			this.SQLlabel.ForcusedRectColor = System.Drawing.Color.Red;
			this.SQLlabel.ForeColor = System.Drawing.SystemColors.Window;
			this.SQLlabel.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Caption;
			this.SQLlabel.Location = new System.Drawing.Point(0, 0);
			this.SQLlabel.Name = "SQLlabel";
			this.SQLlabel.Size = new System.Drawing.Size(497, 15);
			this.SQLlabel.TabIndex = 1;
			this.SQLlabel.Text = "SQL";

			this.splitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.splitter1.Location = new System.Drawing.Point(0, 344);
			this.splitter1.Name = "splitter1";
			this.splitter1.Size = new System.Drawing.Size(497, 3);
			this.splitter1.TabIndex = 10;
			this.splitter1.TabStop = false;

			this.panel_ToolBar.BackColor = System.Drawing.SystemColors.Control;
			this.panel_ToolBar.Controls.Add(this.panel4);
			this.panel_ToolBar.Controls.Add(this.customButton_Cut);
			this.panel_ToolBar.Controls.Add(this.customButton_Copy);
			this.panel_ToolBar.Controls.Add(this.customButton_Paste);
			this.panel_ToolBar.Controls.Add(this.customButton_TrushBox);
			this.panel_ToolBar.Controls.Add(this.customButton_Save);
			this.panel_ToolBar.Controls.Add(this.numericUpDown_FontSize);
			this.panel_ToolBar.Controls.Add(this.customComboBox_FontFamily);
			this.panel_ToolBar.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel_ToolBar.Location = new System.Drawing.Point(0, 0);
			this.panel_ToolBar.Name = "panel_ToolBar";
			this.panel_ToolBar.Size = new System.Drawing.Size(732, 32);
			this.panel_ToolBar.TabIndex = 11;

			this.panel4.Controls.Add(this.radioButton_CheckBox);
			this.panel4.Controls.Add(this.radioButton_Label);
			this.panel4.Controls.Add(this.radioButton_ComboBox);
			this.panel4.Controls.Add(this.radioButton_Pointer);
			this.panel4.Controls.Add(this.radioButton_Rect);
			this.panel4.Controls.Add(this.radioButton_Text);
			this.panel4.Location = new System.Drawing.Point(32, 0);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(168, 32);
			this.panel4.TabIndex = 20;

			this.radioButton_CheckBox.Appearance = System.Windows.Forms.Appearance.Button;
			this.radioButton_CheckBox.ImageIndex = 12;
			this.radioButton_CheckBox.ImageList = this.toolBarCommandImageList;
			this.radioButton_CheckBox.Location = new System.Drawing.Point(104, 4);
			this.radioButton_CheckBox.Name = "radioButton_CheckBox";
			this.radioButton_CheckBox.Size = new System.Drawing.Size(23, 23);
			this.radioButton_CheckBox.TabIndex = 52;
			this.radioButton_CheckBox.CheckedChanged += new System.EventHandler(this.radioButton_CheckBox_CheckedChanged);

			this.radioButton_Label.Appearance = System.Windows.Forms.Appearance.Button;
			this.radioButton_Label.ImageIndex = 13;
			this.radioButton_Label.ImageList = this.toolBarCommandImageList;
			this.radioButton_Label.Location = new System.Drawing.Point(32, 4);
			this.radioButton_Label.Name = "radioButton_Label";
			this.radioButton_Label.Size = new System.Drawing.Size(23, 23);
			this.radioButton_Label.TabIndex = 51;
			this.radioButton_Label.CheckedChanged += new System.EventHandler(this.radioButton_Label_CheckedChanged);

			this.radioButton_ComboBox.Appearance = System.Windows.Forms.Appearance.Button;
			this.radioButton_ComboBox.ImageIndex = 11;
			this.radioButton_ComboBox.ImageList = this.toolBarCommandImageList;
			this.radioButton_ComboBox.Location = new System.Drawing.Point(80, 4);
			this.radioButton_ComboBox.Name = "radioButton_ComboBox";
			this.radioButton_ComboBox.Size = new System.Drawing.Size(23, 23);
			this.radioButton_ComboBox.TabIndex = 50;
			this.radioButton_ComboBox.CheckedChanged += new System.EventHandler(this.radioButton_ComboBox_CheckedChanged);

			this.radioButton_Pointer.Appearance = System.Windows.Forms.Appearance.Button;
			this.radioButton_Pointer.Checked = true;
			this.radioButton_Pointer.ImageIndex = 3;
			this.radioButton_Pointer.ImageList = this.toolBarCommandImageList;
			this.radioButton_Pointer.Location = new System.Drawing.Point(4, 4);
			this.radioButton_Pointer.Name = "radioButton_Pointer";
			this.radioButton_Pointer.Size = new System.Drawing.Size(23, 23);
			this.radioButton_Pointer.TabIndex = 46;
			this.radioButton_Pointer.TabStop = true;
			this.radioButton_Pointer.CheckedChanged += new System.EventHandler(this.radioButton_Pointer_CheckedChanged);

			this.radioButton_Rect.Appearance = System.Windows.Forms.Appearance.Button;
			this.radioButton_Rect.ImageIndex = 5;
			this.radioButton_Rect.ImageList = this.toolBarCommandImageList;
			this.radioButton_Rect.Location = new System.Drawing.Point(128, 4);
			this.radioButton_Rect.Name = "radioButton_Rect";
			this.radioButton_Rect.Size = new System.Drawing.Size(23, 23);
			this.radioButton_Rect.TabIndex = 48;
			this.radioButton_Rect.CheckedChanged += new System.EventHandler(this.radioButton_Rect_CheckedChanged);

			this.radioButton_Text.Appearance = System.Windows.Forms.Appearance.Button;
			this.radioButton_Text.ImageIndex = 6;
			this.radioButton_Text.ImageList = this.toolBarCommandImageList;
			this.radioButton_Text.Location = new System.Drawing.Point(56, 4);
			this.radioButton_Text.Name = "radioButton_Text";
			this.radioButton_Text.Size = new System.Drawing.Size(23, 23);
			this.radioButton_Text.TabIndex = 49;
			this.radioButton_Text.CheckedChanged += new System.EventHandler(this.radioButton_Text_CheckedChanged);

			this.customButton_Cut.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_Cut.ForcusedRect = false;
			this.customButton_Cut.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Cut.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_Cut.ImageIndex = 4;
			this.customButton_Cut.Location = new System.Drawing.Point(416, 4);
			this.customButton_Cut.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_Cut.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_Cut.Name = "customButton_Cut";
			this.customButton_Cut.Size = new System.Drawing.Size(36, 23);
			this.customButton_Cut.TabIndex = 18;
			this.customButton_Cut.TabStop = false;
			this.customButton_Cut.Text = "Cut";
			this.customButton_Cut.Click += new System.EventHandler(this.customButton_Cut_Click);

			this.customButton_Copy.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_Copy.ForcusedRect = false;
			this.customButton_Copy.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Copy.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_Copy.ImageIndex = 5;
			this.customButton_Copy.Location = new System.Drawing.Point(456, 4);
			this.customButton_Copy.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_Copy.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_Copy.Name = "customButton_Copy";
			this.customButton_Copy.Size = new System.Drawing.Size(40, 23);
			this.customButton_Copy.TabIndex = 17;
			this.customButton_Copy.TabStop = false;
			this.customButton_Copy.Text = "Copy";
			this.customButton_Copy.Click += new System.EventHandler(this.customButton_Copy_Click);

			this.customButton_Paste.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_Paste.ForcusedRect = false;
			this.customButton_Paste.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Paste.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_Paste.ImageIndex = 6;
			this.customButton_Paste.Location = new System.Drawing.Point(500, 4);
			this.customButton_Paste.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_Paste.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_Paste.Name = "customButton_Paste";
			this.customButton_Paste.Size = new System.Drawing.Size(52, 23);
			this.customButton_Paste.TabIndex = 16;
			this.customButton_Paste.TabStop = false;
			this.customButton_Paste.Text = "Paste";
			this.customButton_Paste.Click += new System.EventHandler(this.customButton_Paste_Click);

			this.customButton_TrushBox.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_TrushBox.ForcusedRect = false;
			this.customButton_TrushBox.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_TrushBox.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_TrushBox.ImageIndex = 9;
			this.customButton_TrushBox.ImageList = this.toolBarCommandImageList;
			this.customButton_TrushBox.Location = new System.Drawing.Point(204, 4);
			this.customButton_TrushBox.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_TrushBox.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_TrushBox.Name = "customButton_TrushBox";
			this.customButton_TrushBox.Size = new System.Drawing.Size(23, 23);
			this.customButton_TrushBox.TabIndex = 9;
			this.customButton_TrushBox.TabStop = false;
			this.customButton_TrushBox.Click += new System.EventHandler(this.customButton_TrushBox_Click);

			this.customButton_Save.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customButton_Save.ForcusedRect = false;
			this.customButton_Save.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Save.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_Save.ImageIndex = 2;
			this.customButton_Save.ImageList = this.toolBarCommandImageList;
			this.customButton_Save.Location = new System.Drawing.Point(4, 4);
			this.customButton_Save.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_Save.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_Save.Name = "customButton_Save";
			this.customButton_Save.Size = new System.Drawing.Size(23, 23);
			this.customButton_Save.TabIndex = 3;
			this.customButton_Save.TabStop = false;
			this.customButton_Save.Click += new System.EventHandler(this.customButton_Save_Click);

			this.numericUpDown_FontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.numericUpDown_FontSize.Location = new System.Drawing.Point(372, 8);
			this.numericUpDown_FontSize.Name = "numericUpDown_FontSize";
			this.numericUpDown_FontSize.Size = new System.Drawing.Size(40, 19);
			this.numericUpDown_FontSize.TabIndex = 2;
			this.numericUpDown_FontSize.TabStop = false;
			this.numericUpDown_FontSize.ValueChanged += new System.EventHandler(this.numericUpDown_FontSize_ValueChanged);

			this.customComboBox_FontFamily.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.None;
			this.customComboBox_FontFamily.EnabledToVisibled = false;
			this.customComboBox_FontFamily.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F);
			this.customComboBox_FontFamily.ForcusedRect = false;
			this.customComboBox_FontFamily.ForcusedRectColor = System.Drawing.Color.Red;
			this.customComboBox_FontFamily.InputListOnly = true;
			this.customComboBox_FontFamily.Location = new System.Drawing.Point(232, 8);
			this.customComboBox_FontFamily.MaxLength = 100;
			this.customComboBox_FontFamily.Name = "customComboBox_FontFamily";
			this.customComboBox_FontFamily.NonFocus = false;
			this.customComboBox_FontFamily.NonReadOnlyBackColor = System.Drawing.Color.Empty;
			this.customComboBox_FontFamily.NonReadOnlyForeColor = System.Drawing.Color.Empty;
			this.customComboBox_FontFamily.OnEnterBoldedControl = null;
			this.customComboBox_FontFamily.OnVisibledLinkControl = null;
			this.customComboBox_FontFamily.ReadOnlyBackColor = System.Drawing.SystemColors.Control;
			this.customComboBox_FontFamily.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText;
			this.customComboBox_FontFamily.RevVisibleControl = null;
			this.customComboBox_FontFamily.SelectExact = true;
			this.customComboBox_FontFamily.Size = new System.Drawing.Size(136, 20);
			this.customComboBox_FontFamily.TabIndex = 1;
			this.customComboBox_FontFamily.TabStop = false;
			this.customComboBox_FontFamily.TextLink = false;
			this.customComboBox_FontFamily.UseToolTip = null;
			this.customComboBox_FontFamily.UseToolTipText = "";
			this.customComboBox_FontFamily.SelectedValueChanged += new System.EventHandler(this.customComboBox_FontFamily_SelectedValueChanged);

			this.menuItem9.Index = 6;
			this.menuItem9.Text = "検索定義削除";
			this.menuItem9.Click += new System.EventHandler(this.menuItem9_Click_1);

			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
			this.ClientSize = new System.Drawing.Size(732, 455);
			this.Controls.Add(this.tabPanel);
			this.Controls.Add(this.splitter1);
			this.Controls.Add(this.panel2);
			this.Controls.Add(this.splitter3);
			this.Controls.Add(this.rightPanel);
			this.Controls.Add(this.statusBar1);
			this.Controls.Add(this.panel_ToolBar);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.KeyPreview = true;
			this.Menu = this.mainMenu;
			this.Name = "MainFrame";
			this.Text = "検索フォーム定義";
			this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
			this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.MainFrame_KeyDown);
			this.Closing += new System.ComponentModel.CancelEventHandler(this.MainFrame_Closing);
			this.Load += new System.EventHandler(this.MainFrame_Load);
			this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.MainFrame_KeyUp);
			((System.ComponentModel.ISupportInitialize)(this.messagePanel)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.activeToolPanel)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.selectionPanel)).EndInit();
			this.rightPanel.ResumeLayout(false);
			this.browserPanel.ResumeLayout(false);
			this.panel3.ResumeLayout(false);
			this.propertyPanel.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.tabPanel.ResumeLayout(false);
			this.editPage.ResumeLayout(false);
			this.scrollPanel.ResumeLayout(false);
			this.panel2.ResumeLayout(false);
			this.panel_ToolBar.ResumeLayout(false);
			this.panel4.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.numericUpDown_FontSize)).EndInit();
			this.ResumeLayout(false);
		}

		/// <summary>
		/// WinForms needs a single-threaded apartment. Any exception that escapes the message loop
		/// is shown as text in a message box, and then Main returns.
		/// </summary>
		[STAThread]
		private static void Main()
		{
			try
			{
				Application.Run(new MainFrame());
			}
			catch (Exception ex)
			{
				SSMessageBox.Show(ex.ToString());
			}
		}
		
		/// <summary>
		/// フォームが開いたときのイベント
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void MainFrame_Load(object sender, System.EventArgs e)
		{
			// Checks the installed printers. When none are listed, or the query itself throws, the
			// New and Open menu items are disabled.
			try 
			{
				//プリンタがインストールされていない場合の対応
				if (System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count == 0)
				{
					this.newMenuItem.Enabled = false;
					this.openMenuItem.Enabled = false;
				}
			}
			catch (Exception)
			{
				//プリンタがインストールされていない場合の対応
				this.newMenuItem.Enabled = false;
				this.openMenuItem.Enabled = false;
			}
		}
		
		/// <summary>
		/// Raised when a drag on the canvas ends. Objects have moved, so the document is marked
		/// edited and the grid is refreshed to show the new X and Y.
		/// </summary>
		private void designPane_OnMoveFinished(ArrayList obj)
		{
			m_isEdit = true;
			this.propertyGrid.Refresh();
		}

		private void designPane_OnMoving(ArrayList obj)
		{
		}

		/// <summary>
		/// Mirrors the canvas selection into the tree, the reverse of
		/// objectBrowser_AfterCustomSelect. Objects are matched by reference against the document
		/// arrays, and the static lookup is tried before the dynamic one.
		/// </summary>
		private void designPane_OnSelectionChanged(ArrayList obj)
		{
			ArrayList staticNodes = new ArrayList();
			ArrayList dynamicNodes = new ArrayList();

			// Clearing first makes sure that nodes left over from an earlier multi-selection do
			// not stay highlighted.
			objectBrowser.ClearSelectedNodes();

			if (obj.Count == 0)
			{
				// An empty canvas selection selects the root node, which stands for the document
				// itself.
				objectBrowser.SelectedNode = objectBrowser.Nodes[0];
				return;
			}
			if (obj.Count == 1)
			{
				int index = FindStaticObject((ICustomPaint) obj[0]);
				if (index != -1)
				{
					objectBrowser.SelectStaticNode(index);
					return;
				}

				index = FindDynamicObject((ICustomPaint) obj[0]);
				if (index != -1)
				{
					objectBrowser.SelectDynamicNode(index);
				}
				return;
			}
			else
			{
				// For example, selecting the objects at array positions 2 and 5 gives staticNodes
				// = [2, 5], which SelectNodes highlights together.
				int index = 0;
				foreach (object objT in obj)
				{
					index = FindStaticObject((ICustomPaint) objT);
					if (index >= 0)
					{
						staticNodes.Add(index);
					}
				}
				foreach (object objT in obj)
				{
					index = FindDynamicObject((ICustomPaint) objT);
					if (index >= 0)
					{
						dynamicNodes.Add(index);
					}
				}

				// If no object was found in either array, the tree selection stays cleared.
				if (staticNodes.Count > 0 || dynamicNodes.Count > 0)
				{
					objectBrowser.SelectNodes(staticNodes, dynamicNodes);
				}
			}
		}
		
		/// <summary>
		/// Turns the tree selection into a list of document objects and pushes it to the property
		/// grid and the canvas. It also picks the browser context menu by node kind; with a mixed
		/// selection, the node visited last decides the menu. The status panel shows the geometry
		/// of the last static node, for example "X: 10  Y: 10  Width: 100  Height: 100".
		/// </summary>
		private void objectBrowser_AfterCustomSelect(TreeViewEventArgs e)
		{
			ArrayList obj = new ArrayList();
			foreach(TreeNode node in objectBrowser.SelectedNodes )
			{
				if (objectBrowser.IsStaticNode(node))
				{
					objectBrowser.ContextMenu = browserContextMenuStatic;
					// node.Index is used directly as the array index. This holds because SetData
					// rebuilds the static branch in array order after every change.
					obj.Add(mPelveVanDocument.StaticObjects[node.Index]);
					selectionPanel.Text = "X: " + mPelveVanDocument.StaticObjects[node.Index].X.ToString() + "  Y: " + mPelveVanDocument.StaticObjects[node.Index].Y.ToString()
						+ "  Width: " + mPelveVanDocument.StaticObjects[node.Index].Width.ToString() + "  Height: " + mPelveVanDocument.StaticObjects[node.Index].Height.ToString();
				}
				else if (objectBrowser.IsRowInfoNo(node))
				{
					objectBrowser.ContextMenu = browserRowInfoConTextMenu;
					propertyGrid.SelectedObject = null;	
					// This intermediate call uses the list gathered so far; the call at the end of
					// the method applies the final selection.
					designPane.SelectObjects(obj);
				}
				else if (node == objectBrowser.Nodes[0])
				{
					propertyGrid.SelectedObject = mPelveVanDocument;			
					designPane.SelectObjects(obj);
					selectionPanel.Text = "";
				}
				else
				{
					// Only the static group node gets the add-object menu; all other nodes get no
					// context menu.
					if (node == objectBrowser.staticContentsNode)
					{
						objectBrowser.ContextMenu = browserStaticRootContextMenu;
					}
					else
					{
						objectBrowser.ContextMenu = null;
					}
					propertyGrid.SelectedObject = null;	
					designPane.SelectObjects(obj);
					selectionPanel.Text = "";
				}
			}

			// Passing an empty array leaves the grid blank. The empty case is then handled below
			// by showing the document.
			propertyGrid.SelectedObjects = obj.ToArray() ;
			// Removing a newly created delegate works because delegates compare equal by target
			// and method. Without this, setting the family text would raise SelectedValueChanged
			// and rebuild the font of every selected object.
			customComboBox_FontFamily.SelectedValueChanged -= new System.EventHandler(this.customComboBox_FontFamily_SelectedValueChanged);
			numericUpDown_FontSize.ValueChanged -= new System.EventHandler(this.numericUpDown_FontSize_ValueChanged);

			// Types are matched by simple class name. With several objects selected, the controls
			// end up showing the font of the last one of these four kinds; other kinds, such as
			// rectangles, leave the controls unchanged.
			for(int i = 0; i < obj.Count; ++i) switch (obj[i].GetType().Name)
			{
				case "TextField":
					TextField wTextField = (TextField)obj[i];
					customComboBox_FontFamily.Text = wTextField.Font.FontFamily.Name;
					// The change handlers are detached while this runs, so setting the size
					// control only shows the value and does not change the selected objects.
					numericUpDown_FontSize.Value = (decimal)wTextField.Font.Size;
					break;

				case "ComboBoxField":
					ComboBoxField wComboBoxField = (ComboBoxField)obj[i];
					customComboBox_FontFamily.Text = wComboBoxField.Font.FontFamily.Name;
					numericUpDown_FontSize.Value = (decimal)wComboBoxField.Font.Size;
					break;
				case "LabelField":
					LabelField wLabelField = (LabelField)obj[i];
					customComboBox_FontFamily.Text = wLabelField.Font.FontFamily.Name;
					numericUpDown_FontSize.Value = (decimal)wLabelField.Font.Size;
					break;
				case "CheckBoxField":
					CheckBoxField wCheckBoxField = (CheckBoxField)obj[i];
					customComboBox_FontFamily.Text = wCheckBoxField.Font.FontFamily.Name;
					numericUpDown_FontSize.Value = (decimal)wCheckBoxField.Font.Size;					
					break;
			}

			// The handlers are attached again so that later user changes to the controls reach the
			// selected objects.
			customComboBox_FontFamily.SelectedValueChanged += new System.EventHandler(this.customComboBox_FontFamily_SelectedValueChanged);
			numericUpDown_FontSize.ValueChanged += new System.EventHandler(this.numericUpDown_FontSize_ValueChanged);

			// When only the root, group or row-info nodes are selected, the grid shows the
			// document's own properties instead.
			if (obj.Count == 0)
			{
				propertyGrid.SelectedObject = mPelveVanDocument;			
			}
			designPane.SelectObjects(obj);
		}
		
		/// <summary>
		/// Also called directly by OpenDocument with a null sender, which forces the document
		/// branch. For a static node it only refreshes the node label. For the root node, or a null
		/// sender, it pushes page size, button style, detail SQL, SQL type and grid settings into
		/// the canvas, rebuilds the tree and reselects the root. It always regenerates the SQL
		/// preview and marks the document edited.
		/// </summary>
		private void propertyGrid_PropertyValueChanged(object s, PropertyValueChangedEventArgs e)
		{
			TreeNode node = objectBrowser.SelectedNode;
			if (objectBrowser.IsStaticNode(node))
			{
				objectBrowser.SetNodeText(mPelveVanDocument.StaticObjects[node.Index], node );
			}
			else if (objectBrowser.IsRootNode(node) || s == null )
			{
				designPane.SetSize(mPelveVanDocument.DefaultPageSettings);
				// A button dock of Bottom maps to SetButtonStyle(true); any other dock value maps
				// to false.
				if(this.mPelveVanDocument.mButtonStyle == DockStyle.Bottom)
					designPane.SetButtonStyle(true);
				else
					designPane.SetButtonStyle(false);
				designPane.mDetailsSQL = this.mPelveVanDocument.DetailsSQL;
				designPane.SQLType = this.mPelveVanDocument.SQLType;
				designPane.UseGrid = this.mPelveVanDocument.UseGrid;
				designPane.GridSize = this.mPelveVanDocument.GridSize;
				objectBrowser.SetData(mPelveVanDocument.Parameters,
					mPelveVanDocument.StaticObjects,
					mPelveVanDocument.DynamicObjects,
					mPelveVanDocument.RowInfo);	
				objectBrowser.SelectedNode = objectBrowser.Nodes[0];
			}
			this.SetSQLText();
			m_isEdit = true;
			designPane.Refresh();
		}

		/// <summary>
		/// Because KeyPreview is on, this runs before the focused control sees the key. Only Ctrl
		/// plus an arrow, with no other modifier, goes to the canvas; such keys are marked handled
		/// so the focused control does not also act on them.
		/// </summary>
		private void MainFrame_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			if (e.Modifiers == Keys.Control)
			{
				if (e.KeyCode == Keys.Down || e.KeyCode == Keys.Up || e.KeyCode == Keys.Right || e.KeyCode == Keys.Left)
				{
					designPane.DesignPane_KeyDown(this, e);
					e.Handled = true;
					return;
				}
			}
			e.Handled = false;
		}

		/// <summary>
		/// Every key release is forwarded to the canvas, whichever control has focus. The canvas's
		/// own KeyUp subscription below handles arrow nudging separately.
		/// </summary>
		private void MainFrame_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			designPane.DesignPane_KeyUp(this, e);
		}

		/// <summary>
		/// Subscribed to the document's parameter collection in NewDocument and OpenDocument, so
		/// any change to the parameters rebuilds the tree.
		/// </summary>
		private void ParametersModified_EventHandler(object sender, ParameterModifiedEventArgs e)
		{
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
		}

		/// <summary>
		/// Public entry for a new definition. It marks the document as new so that its first save
		/// inserts menu rows instead of renaming existing ones.
		/// </summary>
		public void NewDoc()
		{
			this.NewDocument();
			this.saveAsMenuItem.Enabled = true;
			this.saveMenuItem.Enabled = true;
			this.closeDocumentMenuItem.Enabled = true;
			this.m_isNewDocument = true;
		}

		/// <summary>
		/// Returns false when loading throws, when the password is refused, or on any other
		/// exception. On success it records the loaded setting name for later renames. It clears
		/// the edit flag after OpenDocument has set it through its simulated property change.
		/// </summary>
		public bool Open(string stringFileName)
		{
			try
			{
				if (!OpenDocument(stringFileName))
					return false;				
				this.saveAsMenuItem.Enabled = true;
				this.saveMenuItem.Enabled = true;
				this.closeDocumentMenuItem.Enabled = true;
				this.printPreviewMenuItem.Enabled = true;

				this.m_isNewDocument = false;
				this.m_stringLoadedSettingName = this.mPelveVanDocument.SettingName;

				m_isEdit = false;
				return true;
			}
			catch(Exception )
			{
				return false;
			}
		}

		/// <summary>
		/// 新規作成
		/// </summary>
		private void NewDocument()
		{
			// The document starts with empty arrays rather than nulls, so every Length-based
			// routine works with zero objects. Margin and page-layout changes are routed to
			// RepeatAlignments.
			mPelveVanDocument = new PelveVan(true);
			mPelveVanDocument.Parameters = new Parameters();
			mPelveVanDocument.StaticObjects = new ICustomPaint[0];
			mPelveVanDocument.DynamicObjects = new ICustomPaint[0];
			mPelveVanDocument.OnMarginsChanged += new MarginsChangedHandler( RepeatAlignments );
			mPelveVanDocument.OnPageLayoutChanged += new PageLayoutChangedHandler( RepeatAlignments );
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetSize(mPelveVanDocument.DefaultPageSettings);
			if(this.mPelveVanDocument.mButtonStyle == DockStyle.Bottom)
				designPane.SetButtonStyle(true);
			else
				designPane.SetButtonStyle(false);
			designPane.mDetailsSQL = this.mPelveVanDocument.DetailsSQL;
			designPane.mDetailsSQL = this.mPelveVanDocument.DetailsSQL;
			designPane.SQLType = this.mPelveVanDocument.SQLType;
			designPane.UseGrid = this.mPelveVanDocument.UseGrid;
			designPane.GridSize = this.mPelveVanDocument.GridSize;

			// The canvas receives the same array references the document holds. Each later edit
			// replaces those arrays, so SetObjects is called again after every change.
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);

			editPage.Text = "[新規フォーム]";
			// Arrange and CloseDocument remove the tab. This check re-adds it without adding it
			// twice when a new document replaces an open one.
			if (!tabPanel.TabPages.Contains(editPage))
			{
				tabPanel.TabPages.Add(editPage);
			}
			// The subscription is made on this document's own Parameters object, so it keeps the
			// tree in step for the current document.
			mPelveVanDocument.Parameters.CollectionModified += new ParametersModified_EventHandler(ParametersModified_EventHandler);

			mPelveVanDocument.CreateDate = System.DateTime.Now;
			mPelveVanDocument.EditDate = System.DateTime.Now;
			
			// The canvas context menu is attached only once a document exists, because its
			// commands dereference the document.
			designPane.ContextMenu = DesignPanelContextMenu;
		}


		/// <summary>
		/// ファイルオープン
		/// </summary>
		/// <param name="filename"></param>
		/// <returns></returns>
		public bool OpenDocument(string filename)
		{
			// Reads the definition from the XML file. At the password check the field already
			// refers to the newly loaded document while the views still show the previous one; the
			// views are rebuilt only after the check passes.
			try
			{
				mPelveVanDocument = new PelveVan(true);
				mPelveVanDocument.setXML(filename);

				if (mPelveVanDocument.PassWord != "")
				{
					// A non-empty stored password must be confirmed in the dialog; if IsPassCheck
					// stays false the load stops and returns false.
					PassWordCheck frmPassCheck = new PassWordCheck();
					frmPassCheck.ShowFormLoad(mPelveVanDocument.PassWord);
					 if (!frmPassCheck.IsPassCheck)
						return false; 
				}
				objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
				designPane.SetSize(mPelveVanDocument.DefaultPageSettings);
				if(this.mPelveVanDocument.mButtonStyle == DockStyle.Bottom)
					designPane.SetButtonStyle(true);
				else
					designPane.SetButtonStyle(false);
				designPane.mDetailsSQL = this.mPelveVanDocument.DetailsSQL;
				designPane.mDetailsSQL = this.mPelveVanDocument.DetailsSQL;
				designPane.SQLType = this.mPelveVanDocument.SQLType;
				designPane.UseGrid = this.mPelveVanDocument.UseGrid;
				designPane.GridSize = this.mPelveVanDocument.GridSize;

				designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);

				// Selecting the root is not essential. A failure here is only written to the
				// console so the load can continue.
				try
				{
					ArrayList n = new ArrayList();
					n.Add(objectBrowser.Nodes[0]);
					objectBrowser.SelectedNodes = n;
				}
				catch(Exception ex)
				{
					System.Console.Write(ex.Message);
				}

				if (!tabPanel.TabPages.Contains(editPage))
				{
					tabPanel.TabPages.Add(editPage);
				}
				// The tab caption shows the full file name in brackets.
				editPage.Text = "[" + filename + "]";
				// Remembering the opened path makes a plain save write back to the same file, even
				// if SettingName changes later.
				theFilenameToSave = filename;
				designPane.Focus();
				mPelveVanDocument.Parameters.CollectionModified += new ParametersModified_EventHandler(ParametersModified_EventHandler);
				this.designPane.ContextMenu = this.DesignPanelContextMenu;
				// Simulates a property change with a null sender. This routes through the document
				// branch of the handler, which applies the settings, rebuilds the tree, selects
				// the root and fills the SQL preview.
				propertyGrid_PropertyValueChanged(null, new PropertyValueChangedEventArgs(null, null));
				
				
				return true;
			}
			catch(Exception)
			{
				// Any failure leaves the method with false. Open passes that on;
				// openMenuItem_Click ignores it.
				return false;
			}
		}

		/// <summary>
		/// Assigns each object's alignment properties their current values so the setters run
		/// again. It is hooked to margin and page-layout changes of the document.
		/// </summary>
		public void RepeatAlignments(object sender)
		{
			for( int i = 0; i < mPelveVanDocument.StaticObjects.Length; i++)
			{
				mPelveVanDocument.StaticObjects[ i ].HorizontalAlignment = mPelveVanDocument.StaticObjects[ i ].HorizontalAlignment;
				mPelveVanDocument.StaticObjects[ i ].VerticalAlignment = mPelveVanDocument.StaticObjects[ i ].VerticalAlignment;
			}
			for( int i = 0; i < mPelveVanDocument.DynamicObjects.Length; i++)
			{
				mPelveVanDocument.DynamicObjects[ i ].HorizontalAlignment = mPelveVanDocument.DynamicObjects[ i ].HorizontalAlignment;
				mPelveVanDocument.DynamicObjects[ i ].VerticalAlignment = mPelveVanDocument.DynamicObjects[ i ].VerticalAlignment;
			}
		}

		public void WriteMessage(string theMessage)
		{
			messagePanel.Text = theMessage;
		}
		
		//SQL文を取得してコントロールにメッセージを入れる
		private void SetSQLText()
		{
			// In Easy mode the preview is built from the table name plus the canvas condition
			// text. For example, a table "T" and condition "a = 1" give "SELECT * FROM T WHERE (a
			// = 1)", and an empty condition gives just "SELECT * FROM T". In any other mode the
			// canvas text is shown as it is.
			string stringSQLText = "SELECT * FROM " + mPelveVanDocument.DataTable;
			if(mPelveVanDocument.SQLType.ToString() == "Easy")
			{
				string stringDynamicSQL = designPane.GetDynamicSQLText();
				
				if(stringDynamicSQL != "")
				{
					stringSQLText += " WHERE (" + stringDynamicSQL + ")" ;
				}
			}
			else
			{
				stringSQLText = designPane.GetDynamicSQLText();
			}
			this.customTextBox_SQLText.Text = stringSQLText;
		}
		/// <summary>
		/// Removing the only tab page hides the canvas until NewDocument or OpenDocument adds it
		/// back.
		/// </summary>
		private void Arrange()
		{
			tabPanel.TabPages.Clear();
		}

		private void closeDocumentMenuItem_Click(object sender, System.EventArgs e)
		{
			CloseDocument();
		}
		
		/// <summary>
		/// Drops the document and clears the tree, the grid, the canvas selection and the tab, then
		/// disables the document menu items. Handlers that dereference the document must not run
		/// after this until a new one is loaded.
		/// </summary>
		private void CloseDocument()
		{
			mPelveVanDocument = null;
			propertyGrid.SelectedObject = null;
			objectBrowser.Nodes.Clear();
			
			designPane.ClearSelections();

			tabPanel.TabPages.Clear();

			this.saveAsMenuItem.Enabled = false;
			this.saveMenuItem.Enabled = false;
			this.closeDocumentMenuItem.Enabled = false;
			this.printPreviewMenuItem.Enabled = false;
			
			WriteMessage("Document closed.");
		}
		
		//クラスを削除する
		private void DeleteNode()
		{
			// Deletes every selected static object in one pass. Indexes are gathered from nodes
			// whose parent is the static group, and a shorter array is built that skips them. For
			// example, with 5 objects and indexes 1 and 3 selected, count is 2 and the new array
			// holds the original objects 0, 2 and 4.
			if (objectBrowser.SelectedNode == null) return;
			
			// The selection is cloned because rebuilding the tree below changes the browser's
			// selected-node list.
			ArrayList waitDeletNodes = (ArrayList) objectBrowser.SelectedNodes.Clone() ;
			int count = 0;
			ArrayList delArrayList = new ArrayList();
			
			foreach (TreeNode node in waitDeletNodes)
			{
				if (objectBrowser.IsStaticNode(node.Parent.Text))
				{
					count++;
					delArrayList.Add(node.Index);
				}
			}
			
			{
				int length = mPelveVanDocument.StaticObjects.Length;
				// The new array is exactly count shorter, so each gathered index must be a
				// distinct, valid array position.
				ICustomPaint[] newCollection = new ICustomPaint[length - count];
				foreach (TreeNode node in waitDeletNodes)
				{
					if (objectBrowser.IsStaticNode(node.Parent.Text))
					{
						int sicks = 0 ;
						for(int index = 0; index <length; ++index)
						{
							if (delArrayList.Contains(index) == false)
							{
								newCollection[sicks++] = mPelveVanDocument.StaticObjects[index];
							}
						}
					}
				}
				mPelveVanDocument.StaticObjects = (ICustomPaint[])newCollection;

				objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
				designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);

				// The removed objects may still be selected on the canvas, so the canvas selection
				// is cleared.
				designPane.SelectObjects(null);
				m_isEdit = true;
			}
		}

		private void exitMenuItem_Click(object sender, System.EventArgs e)
		{
			DoClose();			
		}
		
		/// <summary>
		/// Close raises MainFrame_Closing, which may ask about unsaved changes; Application.Exit
		/// then ends the message loop.
		/// </summary>
		private void DoClose()
		{
			Close();
			Application.Exit();			
		}

		/// <summary>
		/// Finds the selected node among the static group's children; -1, meaning the selection is
		/// not a static object, aborts the call. The clone goes to the end of the array, the
		/// front-most position in the z-order commands. It is shifted by X+10 and Y-10, so an
		/// object at (20, 30) is copied to (30, 20). The new node at index length is then selected.
		/// </summary>
		private void duplicateStaticObject()
		{
			int length = mPelveVanDocument.StaticObjects.Length;
			int index = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
			if (index < 0) return;

			ICustomPaint[] newCollection = new ICustomPaint[length + 1];
			ICustomPaint duplicateObject = mPelveVanDocument.StaticObjects[index].Clone() as ICustomPaint;
			duplicateObject.X += 10;
			duplicateObject.Y -= 10;
			newCollection[length] = duplicateObject;
			Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)newCollection, 0, length);
			mPelveVanDocument.StaticObjects = newCollection;

			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(length);
			m_isEdit = true;
		}

		private void duplicateDynamicObject()
		{
			int length = mPelveVanDocument.DynamicObjects.Length;
			int index = objectBrowser.dynamicContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
			if (index < 0) return;

			ICustomPaint[] newCollection = new ICustomPaint[length + 1];
			ICustomPaint duplicateObject = mPelveVanDocument.DynamicObjects[index].Clone() as ICustomPaint;
			duplicateObject.X += 10;
			duplicateObject.Y -= 10;
			newCollection[length] = duplicateObject;
			Array.Copy((Array)mPelveVanDocument.DynamicObjects, 0, (Array)newCollection, 0, length);
			mPelveVanDocument.DynamicObjects = newCollection;

			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectDynamicNode(length);
			m_isEdit = true;
		}

		/// <summary>
		/// Swaps the two entries in place. The array reference does not change, but callers still
		/// rebuild both views because order is shown in both.
		/// </summary>
		private void SwitchObjects(ICustomPaint[] theObjects, int firstIndex, int secondIndex)
		{
			ICustomPaint temp = theObjects[secondIndex];
			theObjects[secondIndex] = theObjects[firstIndex];
			theObjects[firstIndex] = temp;
		}

		private void ResizeDesignPane(object sender)
		{
			designPane.SetSize(mPelveVanDocument.DefaultPageSettings);
			if(this.mPelveVanDocument.mButtonStyle == DockStyle.Bottom)
				designPane.SetButtonStyle(true);
			else
				designPane.SetButtonStyle(false);
			designPane.mDetailsSQL = this.mPelveVanDocument.DetailsSQL;
			RepeatAlignments(mPelveVanDocument);
		}

		private int FindDynamicObject(ICustomPaint t)
		{
			return -1;
		}

		/// <summary>
		/// Linear search by reference. It returns the array position of the object, or -1 when it
		/// is not a static object of this document.
		/// </summary>
		private int FindStaticObject(ICustomPaint t)
		{
			for (int i = 0; i < mPelveVanDocument.StaticObjects.Length; i++)
			{
				if (mPelveVanDocument.StaticObjects[i] == t)
					return i;
			}
			return -1;
		}

		/// <summary>
		/// Applies the gothic font name supplied by the KibanFont singleton to the whole form.
		/// </summary>
		private void SetFontInfo()
		{
			KibanFont wKibanFont = KibanFont.GetInstance();
			Control wControl = this;
			SetControlFontInfo(ref wControl, wKibanFont.GetGothicFont());
		}

		/// <summary>
		/// Containers are recursed into rather than given a font, and only leaf controls are
		/// changed. Each leaf keeps its size, style and unit and changes family only; for example a
		/// 9pt bold label stays 9pt bold in the new family.
		/// </summary>
		private void SetControlFontInfo(ref Control ControlFontSet, string stringFontName)
		{
			foreach (Control wControl in ControlFontSet.Controls)
			{
				if (wControl is Panel || wControl is UserControl_ColorSet || wControl is TabControl || wControl is TabPage)
				{
					Control wChildControl = wControl;
					SetControlFontInfo(ref wChildControl, stringFontName);
				}
				else
				{
					wControl.Font = new Font(stringFontName, wControl.Font.Size, wControl.Font.Style, wControl.Font.Unit);
				}
			}
		}

		/// <summary>
		/// Unlike NewDoc, this handler does not set m_isNewDocument; NewDoc is the entry that marks
		/// a document as new.
		/// </summary>
		private void newMenuItem_Click(object sender, System.EventArgs e)
		{
			NewDocument();

			this.saveAsMenuItem.Enabled = true;
			this.saveMenuItem.Enabled = true;
			this.closeDocumentMenuItem.Enabled = true;
		}

		/// <summary>
		/// Shows an XML file dialog and loads the chosen file through OpenDocument, then enables
		/// the document menu items.
		/// </summary>
		private void openMenuItem_Click(object sender, System.EventArgs e)
		{
			OpenFileDialog openFileDialog1 = new OpenFileDialog();
			
			openFileDialog1.Filter = "xml files (*.xml)|*.xml|All files (*.*)|*.*";
			openFileDialog1.FilterIndex = 0 ;
			
			if (DialogResult.OK == openFileDialog1.ShowDialog(this))
			{
				OpenDocument(openFileDialog1.FileName);
				
				this.saveAsMenuItem.Enabled = true;
				this.saveMenuItem.Enabled = true;
				this.closeDocumentMenuItem.Enabled = true;		
				this.printPreviewMenuItem.Enabled = true;
			}
		}
		///プレビュー処理
		private void printPreviewMenuItem_Click(object sender, System.EventArgs e)
		{			
			// The document itself is the print source: PrintPreviewDialog.Document accepts a
			// PrintDocument, so PelveVan must derive from one.
			printPreviewDialog.Document = mPelveVanDocument;
			printPreviewDialog.WindowState = FormWindowState.Maximized;
			printPreviewDialog.ShowDialog(this);
		}

		private void saveAsMenuItem_Click(object sender, System.EventArgs e)
		{
			saveAsMenu();
		}


		/// <summary>
		/// Saves under a path built from the setting name, so an empty name is refused first. For
		/// example, a setting name "Orders" is saved as Orders.KFD in the search-form definition
		/// folder under the startup path. Renaming the setting therefore changes where Save As
		/// writes.
		/// </summary>
		private bool saveAsMenu()
		{
			try
			{
				if (mPelveVanDocument.SettingName.Length == 0)
				{
					SSMessageBox.Show("フォーム設定より設定名を入力してから保存してください。","設定名未設定",MessageBoxButtons.OK,MessageBoxIcon.Warning);
					return false;
				}

				theFilenameToSave = Application.StartupPath + "\\DATA\\けんさくくん\\検索フォーム定義\\" + mPelveVanDocument.SettingName + ".KFD";


				// The duplicate-name check runs before anything is written, so cancelling the
				// overwrite prompt leaves both the file and the menu table untouched.
				if (!this.CheckDBMenu(mPelveVanDocument.SettingName))
				{
					return false;
				}
				mPelveVanDocument.EditDate = System.DateTime.Now;
				// EditDate is stamped just before writing so the saved file records the save time.
				if (mPelveVanDocument.SaveXMLDocument(theFilenameToSave))
				{
					// CheckDBMenu may have just cleared m_isNewDocument when the user chose to
					// overwrite. In that case the existing rows are renamed instead of new ones
					// being inserted.
					if(this.m_isNewDocument)
					{
						this.CreateDBMenu(mPelveVanDocument.SettingName);
						this.m_isNewDocument = false;
						//リメイク処理
						if (this.OnMenuReMake != null)
							this.OnMenuReMake(null,new MenuReMakeEventArgs());
						this.m_stringLoadedSettingName = mPelveVanDocument.SettingName;

					}
					else
					{
						// Passes the loaded name as the old name. A definition loaded as "A" and
						// renamed to "B" therefore has its menu rows changed from "A" to "B". The
						// file has already been written at this point, so a database failure here
						// leaves the new file in place.
						this.UpdateDBMenu(mPelveVanDocument.SettingName,this.m_stringLoadedSettingName);
						//リメイク処理
						if (this.OnMenuReMake != null)
							this.OnMenuReMake(null,new MenuReMakeEventArgs());
					}
					WriteMessage("保存完了");

				}
				else
				{
					return false;
				}
				// From here on, later renames are measured against the name just saved.
				this.m_stringLoadedSettingName = mPelveVanDocument.SettingName;
				m_isEdit = false;

				return true;
			}
			catch(Exception ex)
			{
				// Any exception from the file write or the database calls ends here, showing the
				// fixed error code dialog with the exception attached and returning false.
				Form_ErrorCodeDialog wError_ErrorCodeDialog = new Form_ErrorCodeDialog("ZCFM002-00001",this.Icon,ex);
				wError_ErrorCodeDialog.ShowDialog();

				return false;
			}
		}

		/// <summary>
		/// Without a remembered path it behaves as Save As. With one, it writes back to that path.
		/// After Open this is the opened file, so a changed SettingName still renames the menu rows
		/// but does not move the file.
		/// </summary>
		private bool saveMenu()
		{
			try
			{
				if (theFilenameToSave == null )
				{
					if(this.saveAsMenu())
					{
						this.m_stringLoadedSettingName = mPelveVanDocument.SettingName;
						m_isEdit = false;
						return true;
					}
					else
					{
						return false;
					}
				}
				else
				{
					if (!this.CheckDBMenu(mPelveVanDocument.SettingName))
					{
						return false;
					}
					mPelveVanDocument.EditDate = System.DateTime.Now;
					if (mPelveVanDocument.SaveXMLDocument(theFilenameToSave))
					{
						if(this.m_isNewDocument)
						{
							this.CreateDBMenu(mPelveVanDocument.SettingName);
							this.m_isNewDocument = false;
							//リメイク処理
							if (this.OnMenuReMake != null)
								this.OnMenuReMake(null,new MenuReMakeEventArgs());
							this.m_stringLoadedSettingName = mPelveVanDocument.SettingName;
						}
						else
						{
							this.UpdateDBMenu(mPelveVanDocument.SettingName,this.m_stringLoadedSettingName);
							//リメイク処理
							if (this.OnMenuReMake != null)
								this.OnMenuReMake(null,new MenuReMakeEventArgs());
						}
						WriteMessage("保存完了");

					}
					else
					{
						return false;
					}
					this.m_stringLoadedSettingName = mPelveVanDocument.SettingName;
					m_isEdit = false;
				}
				return true;
			}
			catch(Exception ex)
			{
				Form_ErrorCodeDialog wError_ErrorCodeDialog = new Form_ErrorCodeDialog("ZCFM002-00001",this.Icon,ex);
				wError_ErrorCodeDialog.ShowDialog();

				return false;
			}

		}

		/// <summary>
		/// The result is ignored here; only MainFrame_Closing uses the return value of saveMenu.
		/// </summary>
		private void saveMenuItem_Click(object sender, System.EventArgs e)
		{
			saveMenu();
		}

		/// <summary>
		/// データベースに設定をチェックする。
		/// </summary>
		/// <returns></returns>
		private bool CheckDBMenu(string stringMenuName)
		{
			
			// Looks up menu rows with the fixed preview process ID and the given name. When any
			// exist, the user chooses to overwrite, which marks the document as not new and
			// returns true, or to cancel, which returns false. When none exist it returns true.
			// The shared DBControl connection is opened on demand and left open.
			try
			{
				DBControl wDBControl = DBControl.GetInstance();
				if(!wDBControl.IsConnected)
					wDBControl.Open();
				string wStringPrcID = "ZBFM001";
				
				DBFields selectFields = new DBFields(1);

				DBFields whereFields = new DBFields(2);//検索条件レコード　1:処理ID　2:メニュー名称
				whereFields.AddField(new DBField("処理ID",wStringPrcID));
				whereFields.AddField(new DBField("メニュー名称",stringMenuName));
		
				selectFields.AddField(new DBField("メニュー番号",null,true));
				
				// Only the row count is used here; the descending order does not matter for this
				// check.
				DataSet wDataset = wDBControl.SelectTable("AAmst業務メニュー",selectFields,whereFields,"メニュー番号 DESC");
		
				if(wDataset.Tables[0].Rows.Count > 0)
				{
					if( SSMessageBox.Show("既に同一名の設定が存在します。" + System.Environment.NewLine + "更新しますか？", "更新確認" ,MessageBoxButtons.OKCancel,MessageBoxIcon.Information ) == DialogResult.OK)
					{
						this.m_isNewDocument = false;
						return true;
					}
					else
					{
						return false;
					}
				}
				return true;
			}
			catch(Exception ex)
			{
				// Exceptions are rethrown so the calling save method can show its error dialog.
				throw ex;
			}
			
		}

		/// <summary>
		/// 業務メニューへの登録処理(更新)
		/// </summary>
		private void UpdateDBMenu(string stringNewMenuName,string stringOldMenuName)
		{
			
			// Renames rows whose process ID starts with "ZBFM" (a prefix match) and whose name
			// equals the old name. Both rows inserted by CreateDBMenu match that prefix. A failed
			// update throws and reaches the save method's catch.
			DBControl wDBControl = DBControl.GetInstance();
			if(!wDBControl.IsConnected)
				wDBControl.Open();
			try
			{
				
	
				DBFields fields = new DBFields(1);
				
				DBFields whereFields = new DBFields(2);//検索条件レコード　1:処理ID　2:メニュー名称
				whereFields.AddField(new DBField("処理ID","ZBFM%",DBField.ListEqualType.Start));
				whereFields.AddField(new DBField("メニュー名称",stringOldMenuName));

				fields.AddField(new DBField("メニュー名称",stringNewMenuName,true));

				if(!wDBControl.UpdateQuery("AAmst業務メニュー",fields,whereFields))
					throw new Exception("AAmst業務メニューの更新に失敗しました。" );
				
			}
			catch(Exception ex)
			{
				throw ex;
			}
		}
		
		/// <summary>
		/// 業務メニューへの登録処理(新規)
		/// </summary>
		private void CreateDBMenu(string stringMenuName)
		{
			// Inserts two menu rows, one for each of two process IDs. Each row gets the next menu
			// number for its own process ID: the highest existing number plus one, or a fixed
			// starting number when the ID has no rows yet.
			DBControl wDBControl = DBControl.GetInstance();
			if(!wDBControl.IsConnected)
				wDBControl.Open();
			
			try
			{
				// The relative folder and the file pattern are stored in both rows alongside the
				// name.
				string wStringFoldar = @".\DATA\けんさくくん\検索フォーム定義\";
				string wStringType = @"*.KFD";

				//プレビュー
				string wStringPrcID = "ZBFM001";
				
				DBFields selectFields = new DBFields(1);

				DBFields whereFields = new DBFields(1);//検索条件レコード　1:処理ID
				whereFields.AddField(new DBField("処理ID",wStringPrcID));
		
				selectFields.AddField(new DBField("メニュー番号",null,true));
				
				DataSet wDataset = wDBControl.SelectTable("AAmst業務メニュー",selectFields,whereFields,"メニュー番号 DESC");
				string wStringMenuID = "";
				if(wDataset.Tables[0].Rows.Count == 0)
				{
					wStringMenuID = "40130001";
				}
				else
				{
					// Row 0 holds the highest number because the query sorts descending. If it is
					// 40130005, for example, the new number is 40130006.
					wStringMenuID = wDataset.Tables[0].Rows[0][0].ToString();
					// The stored number must parse as a 32-bit integer, or Convert.ToInt32 throws
					// and the save reports an error.
					wStringMenuID = (Convert.ToInt32(wStringMenuID) + 1).ToString();
				}

				DBFields fields = new DBFields(7);
				fields.AddField(new DBField("メニュー番号",wStringMenuID,true));
				fields.AddField(new DBField("処理ID",wStringPrcID,true));
				fields.AddField(new DBField("階層ラベル","2",true));
				fields.AddField(new DBField("メニュー名称",stringMenuName,true));
				fields.AddField(new DBField("処理フラグ","2",true));
				fields.AddField(new DBField("フォルダパス",wStringFoldar,true));
				fields.AddField(new DBField("ファイルタイプ",wStringType,true));

				// The two inserts run one after the other; if the second one fails, the first row
				// has already been inserted when the exception propagates.
				if(!wDBControl.InsertQuery("AAmst業務メニュー",fields))
					throw new Exception("AAmst業務メニューの更新に失敗しました。" );
				
				//デザイン
				wStringPrcID = "ZBFM002";
				
				// selectFields is reused because it still asks only for the menu number.
				whereFields = new DBFields(1);
				whereFields.AddField(new DBField("処理ID",wStringPrcID));
		
				wDataset = wDBControl.SelectTable("AAmst業務メニュー",selectFields,whereFields,"メニュー番号 DESC");
				wStringMenuID = "";
				if(wDataset.Tables[0].Rows.Count == 0)
				{
					wStringMenuID = "40140001";
				}
				else
				{
					wStringMenuID = wDataset.Tables[0].Rows[0][0].ToString();
					wStringMenuID = (Convert.ToInt32(wStringMenuID) + 1).ToString();
				}

				fields = new DBFields(7);
				fields.AddField(new DBField("メニュー番号",wStringMenuID,true));
				fields.AddField(new DBField("処理ID",wStringPrcID,true));
				fields.AddField(new DBField("階層ラベル","2",true));
				fields.AddField(new DBField("メニュー名称",stringMenuName,true));
				fields.AddField(new DBField("処理フラグ","2",true));
				fields.AddField(new DBField("フォルダパス",wStringFoldar,true));
				fields.AddField(new DBField("ファイルタイプ",wStringType,true));

				if(!wDBControl.InsertQuery("AAmst業務メニュー",fields))
					throw new Exception("AAmst業務メニューの更新に失敗しました。" );
				
			}
			catch(Exception ex)
			{
				throw ex;
			}
		}

		private void aboutMenuItem_Click(object sender, System.EventArgs e)
		{
			if (aboutFrame == null || aboutFrame.IsDisposed == true) 
			{
				aboutFrame = new AboutFrame();
			}
			
			aboutFrame.ShowDialog(this);
		}

		private void addStaticTextFieldMenuItem_Click(object sender, System.EventArgs e)
		{
			// Menu commands create the object with a fixed default rectangle at (10, 10) of size
			// 100 x 100; canvas drawing passes the drawn rectangle instead.
			addStaticTextField(10, 10, 100, 100);
		}

		/// <summary>
		/// Grows the array by one: the old entries are copied and the new object is appended, which
		/// puts it at the front of the z-order. It takes the document's grid settings so it snaps
		/// like the rest. Both views are rebuilt, the new node at index length is selected, and the
		/// SQL preview is refreshed.
		/// </summary>
		private void addStaticTextField(int startX, int startY, int width, int height)
		{
			int length = mPelveVanDocument.StaticObjects.Length;
			ICustomPaint[] textFields = new ICustomPaint[length + 1];

			//旧配置体を複製
			Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)textFields, 0, length) ;
			
			//新規体を生成配置
			TextField t = new TextField(startX, startY, width, height, mPelveVanDocument);
			t.Text = "TextBox";
			t.BorderWidth = 1;
			t.UseGrid = this.mPelveVanDocument.UseGrid;
			t.GridSize = this.mPelveVanDocument.GridSize;
			textFields[length] = t;

			mPelveVanDocument.StaticObjects = (ICustomPaint[]) textFields;
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(length);
			m_isEdit = true;
			SetSQLText();
			
		}
		
		private void addStaticLabelFieldMenuItem_Click(object sender, System.EventArgs e)
		{
			addStaticLabelField(10,10,100, 100);

		}
		
		/// <summary>
		/// ラベル追加
		/// </summary>
		/// <param name="startX"></param>
		/// <param name="startY"></param>
		/// <param name="width"></param>
		/// <param name="height"></param>
		private void addStaticLabelField(int startX, int startY, int width, int height)
		{
			// Same append pattern as the text field, but labels start with no border.
			int length = mPelveVanDocument.StaticObjects.Length;
			ICustomPaint[] labelFields = new ICustomPaint[length + 1];

			//旧配置体を複製
			Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)labelFields, 0, length) ;
			
			//新規体を生成配置
			LabelField t = new LabelField(startX, startY, width, height, mPelveVanDocument);
			t.Text = "Label";
			t.BorderWidth = 0;
			t.UseGrid = this.mPelveVanDocument.UseGrid;
			t.GridSize = this.mPelveVanDocument.GridSize;
			labelFields[length] = t;

			mPelveVanDocument.StaticObjects = (ICustomPaint[]) labelFields;
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(length);
			m_isEdit = true;
			SetSQLText();

	}
		
		private void addStaticComboBoxFieldMenuItem_Click(object sender, System.EventArgs e)
		{
			addStaticComboBoxField(10, 10, 100, 100);
		}
		
		/// <summary>
		/// コンボボックスフィールドの追加
		/// </summary>
		/// <param name="startX"></param>
		/// <param name="startY"></param>
		/// <param name="width"></param>
		/// <param name="height"></param>
		private void addStaticComboBoxField(int startX, int startY, int width, int height)
		{
			// Same append pattern; the new combo box starts with a 1-pixel border and the text
			// "ComboBox".
			int length = mPelveVanDocument.StaticObjects.Length;
			ICustomPaint[] comboBoxFields = new ICustomPaint[length + 1];

			//旧配置体を複製
			Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)comboBoxFields, 0, length) ;
			
			//新規体を生成配置
			ComboBoxField t = new ComboBoxField(startX, startY, width, height, mPelveVanDocument);
			t.Text = "ComboBox";
			t.BorderWidth = 1;
			t.UseGrid = this.mPelveVanDocument.UseGrid;
			t.GridSize = this.mPelveVanDocument.GridSize;
			comboBoxFields[length] = t;

			mPelveVanDocument.StaticObjects = (ICustomPaint[]) comboBoxFields;
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(length);
			m_isEdit = true;
			SetSQLText();

		}

		private void addStaticCheckBoxFieldMenuItem_Click(object sender, System.EventArgs e)
		{
			addStaticCheckBoxField(10, 10, 100, 100);
		}
		
		/// <summary>
		/// チェックボックスの追加
		/// </summary>
		/// <param name="startX"></param>
		/// <param name="startY"></param>
		/// <param name="width"></param>
		/// <param name="height"></param>
		private void addStaticCheckBoxField(int startX, int startY, int width, int height)
		{
			// Same append pattern; the new check box starts with a 1-pixel border and the text
			// "CheckBox".
			int length = mPelveVanDocument.StaticObjects.Length;
			ICustomPaint[] checkBoxFields = new ICustomPaint[length + 1];

			//旧配置体を複製
			Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)checkBoxFields, 0, length) ;
			
			//新規体を生成配置
			CheckBoxField t = new CheckBoxField(startX, startY, width, height, mPelveVanDocument);
			t.Text = "CheckBox";
			t.BorderWidth = 1;
			t.UseGrid = this.mPelveVanDocument.UseGrid;
			t.GridSize = this.mPelveVanDocument.GridSize;
			checkBoxFields[length] = t;

			mPelveVanDocument.StaticObjects = (ICustomPaint[]) checkBoxFields;
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(length);
			m_isEdit = true;
			SetSQLText();

		}

		private void addStaticLineFieldMenuItem_Click(object sender, System.EventArgs e)
		{
						int length = mPelveVanDocument.StaticObjects.Length;
						ICustomPaint[] rectFields = new ICustomPaint[length + 1];
			
						//旧配置体を複製
						Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)rectFields, 0, length) ;
			
						//新規体を生成配置
						Line t = new Line(10, 10, 100, 100, mPelveVanDocument);
						t.BorderWidth = 1;
						t.UseGrid = this.mPelveVanDocument.UseGrid;
						t.GridSize = this.mPelveVanDocument.GridSize;
						rectFields[length] = t;
			
						mPelveVanDocument.StaticObjects = (ICustomPaint[]) rectFields;
						objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
						designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
						objectBrowser.SelectStaticNode(length);
						m_isEdit = true;
		}
		
		private void addStaticRectFieldMenuItem_Click(object sender, System.EventArgs e)
		{
			addStaticRectField(10, 10, 100, 100);
		}
		
		/// <summary>
		/// 矩形フィールドの追加
		/// </summary>
		/// <param name="startX"></param>
		/// <param name="startY"></param>
		/// <param name="width"></param>
		/// <param name="height"></param>
		private void addStaticRectField(int startX, int startY, int width, int height)
		{
			// Same append pattern as the field adders, but a rectangle has no text, and this
			// method does not refresh the SQL preview.
			int length = mPelveVanDocument.StaticObjects.Length;
			ICustomPaint[] rectFields = new ICustomPaint[length + 1];

			//旧配置体を複製
			Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)rectFields, 0, length) ;
			
			//新規体を生成配置
			Rect t = new Rect(startX, startY, width, height, mPelveVanDocument);
			t.BorderWidth = 1;
			t.UseGrid = this.mPelveVanDocument.UseGrid;
			t.GridSize = this.mPelveVanDocument.GridSize;
			rectFields[length] = t;

			mPelveVanDocument.StaticObjects = (ICustomPaint[]) rectFields;
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(length);
			m_isEdit = true;

		}

		/// <summary>
		/// Moves the selected object one step back by swapping it with the previous entry. Index 0,
		/// or a selection that is not static (-1), is rejected by the check. For example, index 3
		/// is swapped with index 2 and node 2 is then selected.
		/// </summary>
		private void backOneStaticMenuItem_Click(object sender, System.EventArgs e)
		{
			int index = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
			if (index < 1) return;
			SwitchObjects(mPelveVanDocument.StaticObjects, index, index - 1);
			
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(index-1);
			m_isEdit = true;
		}

		/// <summary>
		/// Moves the selected object to the last array position, shifting the later ones down by
		/// one. For example, [A, B, C, D] with index 1 becomes [A, C, D, B] and node 3 is selected.
		/// A selection that is already last, or not static, is ignored.
		/// </summary>
		private void bringForwardStaticMenuItem_Click(object sender, System.EventArgs e)
		{
			int objectLength = mPelveVanDocument.StaticObjects.Length;
			int index = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
			if (index < 0 || index >= objectBrowser.staticContentsNode.Nodes.Count - 1) return;
			
			ICustomPaint[] newCollection = new ICustomPaint[objectLength];
			newCollection[objectLength - 1] = mPelveVanDocument.StaticObjects[index];
			Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)newCollection, 0, index) ;
			Array.Copy((Array)mPelveVanDocument.StaticObjects, index+1, (Array)newCollection, index, objectLength-index-1);
			mPelveVanDocument.StaticObjects = newCollection;

			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(objectLength-1);
			m_isEdit = true;
		}

		private void deleteStaticObjectMenuItem_Click(object sender, System.EventArgs e)
		{
			DeleteNode();
		}

		private void duplicateStaticMenuItem_Click(object sender, System.EventArgs e)
		{
			duplicateStaticObject();
		}

		/// <summary>
		/// Swaps the selected object with the next one. The last entry, or a selection that is not
		/// static, is ignored.
		/// </summary>
		private void forwardOneStaticMenuItem_Click(object sender, System.EventArgs e)
		{
			int index = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
			if (index < 0 || index >= objectBrowser.staticContentsNode.Nodes.Count-1) return;
			
			SwitchObjects(mPelveVanDocument.StaticObjects, index, index+1);
			
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(index+1);
			m_isEdit = true;
		}

		/// <summary>
		/// Moves the selected object to position 0 and shifts the earlier ones up by one. For
		/// example, [A, B, C, D] with index 2 becomes [C, A, B, D], and node 0 is selected.
		/// </summary>
		private void sendToBackStaticMenuItem_Click(object sender, System.EventArgs e)
		{
			int objectLength = mPelveVanDocument.StaticObjects.Length;
			int index = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
			if (index <= 0) return;
			
			ICustomPaint[] newCollection = new ICustomPaint[objectLength];
			newCollection[0] = mPelveVanDocument.StaticObjects[index];
			Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)newCollection, 1, index) ;
			Array.Copy((Array)mPelveVanDocument.StaticObjects, index+1, (Array)newCollection, index+1, objectLength-index-1);
			mPelveVanDocument.StaticObjects = newCollection;

			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(0);
			m_isEdit = true;
		}
	    	
		/// <summary>
		/// 選択オブジェクトのプロパティ表示
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void menuItemCurrentObjectProperty_Click(object sender, System.EventArgs e)
		{
			// Opens the property dialog for the current browser selection, the same as
			// double-clicking the canvas.
			OpenProperty();
		}

		/// <summary>
		/// Adds one text field for each selected node, which is normally a row-info column. The
		/// column name and the text are the node text with "$P{" and "}" removed, so "$P{NAME}"
		/// becomes "NAME". Fields are staggered at (20, 20), (40, 40) and so on. The array grows by
		/// one per node, and length ends as the index of the last field, which is then selected.
		/// </summary>
		private void addRowInfoToTextFieldMenuItem_Click(object sender, System.EventArgs e)
		{
						ArrayList arrNodes = this.objectBrowser.SelectedNodes;
						int length = 0;
						for(int i = 0; i < arrNodes.Count; i++)
						{
							TreeNode node = (TreeNode)arrNodes[i];
							
							length = mPelveVanDocument.StaticObjects.Length;
							ICustomPaint[] mstaticCollection = new ICustomPaint[length + 1];						
							Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)mstaticCollection, 0, length) ;
							TextField newField = new TextField(20*(i+1), 20*(i+1), 200, 100, this.mPelveVanDocument);
							
							string stringKomoku = node.Text;
							//パラメーターの「$P{」「}」を除く
							stringKomoku = stringKomoku.Replace("$P{","");
							stringKomoku = stringKomoku.Replace("}","");


															newField.ColumnName = stringKomoku;
														newField.Text = stringKomoku;
							newField.BorderWidth = 1;
							newField.UseGrid = this.mPelveVanDocument.UseGrid;
							newField.GridSize = this.mPelveVanDocument.GridSize;
							mstaticCollection[length] = newField;
							
							mPelveVanDocument.StaticObjects = (ICustomPaint[]) mstaticCollection;
						}
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
		objectBrowser.SelectStaticNode(length);
			m_isEdit = true;
			this.SetSQLText();
		}

		/// <summary>
		/// Same as the text-field version, but creates combo boxes bound to the selected column
		/// names.
		/// </summary>
		private void addRowInfoToComboboxFieldMenuItem_Click(object sender, System.EventArgs e)
		{
						ArrayList arrNodes = this.objectBrowser.SelectedNodes;
						int length = 0;
						for(int i = 0; i < arrNodes.Count; i++)
						{
							TreeNode node = (TreeNode)arrNodes[i];
								
							length = mPelveVanDocument.StaticObjects.Length;
							ICustomPaint[] comboBoxFields = new ICustomPaint[length + 1];
			
							//旧配置体を複製
							Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)comboBoxFields, 0, length) ;
									
							//新規体を生成配置
							ComboBoxField t = new ComboBoxField(20*(i+1), 20*(i+1), 200, 100, this.mPelveVanDocument);
							string stringKomoku = node.Text;
							//パラメーターの「$P{」「}」を除く
							stringKomoku = stringKomoku.Replace("$P{","");
							stringKomoku = stringKomoku.Replace("}","");
							t.ColumnName = stringKomoku;
							t.Text = stringKomoku;
							t.BorderWidth = 1;
							t.UseGrid = this.mPelveVanDocument.UseGrid;
							t.GridSize = this.mPelveVanDocument.GridSize;
							comboBoxFields[length] = t;
						
							mPelveVanDocument.StaticObjects = (ICustomPaint[]) comboBoxFields;
						}
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
						objectBrowser.SelectStaticNode(length);
			m_isEdit = true;
			this.SetSQLText();
		}

		/// <summary>
		/// Same as the text-field version, but creates check boxes bound to the selected column
		/// names.
		/// </summary>
		private void addRowInfoToCheckBoxFieldMenuItem_Click(object sender, System.EventArgs e)
		{
			ArrayList arrNodes = this.objectBrowser.SelectedNodes;

			int length = 0;

			for(int i = 0; i < arrNodes.Count; i++)
			{
				TreeNode node = (TreeNode)arrNodes[i];
				
						length = mPelveVanDocument.StaticObjects.Length;
						ICustomPaint[] checkBoxFields = new ICustomPaint[length + 1];
			
						//旧配置体を複製
						Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)checkBoxFields, 0, length) ;
			
						//新規体を生成配置
						CheckBoxField t = new CheckBoxField(20*(i+1), 20*(i+1), 200, 100, this.mPelveVanDocument);
						string stringKomoku = node.Text;
						//パラメーターの「$P{」「}」を除く
						stringKomoku = stringKomoku.Replace("$P{","");
						stringKomoku = stringKomoku.Replace("}","");

						t.ColumnName = stringKomoku;
						t.Text = stringKomoku;
						t.BorderWidth = 1;
						t.UseGrid = this.mPelveVanDocument.UseGrid;
						t.GridSize = this.mPelveVanDocument.GridSize;
						checkBoxFields[length] = t;
						
						mPelveVanDocument.StaticObjects = (ICustomPaint[]) checkBoxFields;
			}
			objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
			designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
			objectBrowser.SelectStaticNode(length);
			m_isEdit = true;
			this.SetSQLText();
		}

		/// <summary>
		/// Runs the duplicate command once for each selected static node. duplicateStaticObject
		/// itself works from objectBrowser.SelectedNode.
		/// </summary>
		private void menuItemCurrentObjectCopy_Click(object sender, System.EventArgs e)
		{
			ArrayList arrNodes = this.objectBrowser.SelectedNodes;
			for(int i = 0; i < arrNodes.Count; i++)
			{
				TreeNode node = (TreeNode)arrNodes[i];
				if (objectBrowser.IsStaticNode(node))
				{
				duplicateStaticMenuItem_Click(null,new EventArgs());
				}
			}
		}

		/// <summary>
		/// Runs the delete command once for each selected static node. DeleteNode itself removes
		/// the whole static selection.
		/// </summary>
		private void menuItemCurrentObjectDelete_Click(object sender, System.EventArgs e)
		{
			ArrayList arrNodes = this.objectBrowser.SelectedNodes;
			for(int i = 0; i < arrNodes.Count; i++)
			{
				TreeNode node = (TreeNode)arrNodes[i];
				if (objectBrowser.IsStaticNode(node))
				{
					deleteStaticObjectMenuItem_Click(null,new EventArgs());
				}
			}
		}
		
		private void menuItem28_Click(object sender, System.EventArgs e)
		{
			ArrayList arrNodes = this.objectBrowser.SelectedNodes;
			for(int i = 0; i < arrNodes.Count; i++)
			{
				TreeNode node = (TreeNode)arrNodes[i];
				if (objectBrowser.IsStaticNode(node))
				{
					duplicateStaticMenuItem_Click(null,new EventArgs());
				}
			}
		}
		
		/// <summary>
		/// Edit &gt; Delete. The Delete key on the canvas and the Cut command also come here.
		/// </summary>
		private void menuItem20_Click(object sender, System.EventArgs e)
		{
			ArrayList arrNodes = this.objectBrowser.SelectedNodes;
			for(int i = 0; i < arrNodes.Count; i++)
			{
				TreeNode node = (TreeNode)arrNodes[i];
				if (objectBrowser.IsStaticNode(node))
				{
					deleteStaticObjectMenuItem_Click(null,new EventArgs());
				}
			}
		}

		/// <summary>
		/// The Edit menu tool entries only switch the canvas tool; the object is created when the
		/// user draws it and the canvas raises AddObject.
		/// </summary>
		private void menuItemAddLabel_Click(object sender, System.EventArgs e)
		{
			designPane.ActiveTool = DesignPane.DesignToolType.Label;
		}

		private void menuItemAddTextBox_Click(object sender, System.EventArgs e)
		{
			designPane.ActiveTool = DesignPane.DesignToolType.TextField;
		}

		private void menuItemAddComboBox_Click(object sender, System.EventArgs e)
		{
			designPane.ActiveTool = DesignPane.DesignToolType.ComboBoxField;
		}

		private void menuItemAddCheckBox_Click(object sender, System.EventArgs e)
		{
			designPane.ActiveTool = DesignPane.DesignToolType.CheckBoxField;
		}

		/// <summary>
		/// Gives the canvas focus so that its key handlers receive arrows, Delete and the Ctrl
		/// shortcuts.
		/// </summary>
		private void designPane_Click(object sender, System.EventArgs e)
		{
			designPane.Focus();
		}

		/// <summary>
		/// ドラッグ開始
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void objectBrowser_ItemDrag(object sender, System.Windows.Forms.ItemDragEventArgs e)
		{
			// Only row-info nodes start a drag. The TreeNode itself is the drag data, and
			// designPane_DragEnter and designPane_DragDrop test for that type.
			if(this.objectBrowser.IsRowInfoNo((System.Windows.Forms.TreeNode)e.Item)) 
				objectBrowser.DoDragDrop((TreeNode)e.Item, DragDropEffects.Copy | DragDropEffects.Move);
		}
		
		/// <summary>
		/// ドラッグ中
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void objectBrowser_DragEnter(object sender, System.Windows.Forms.DragEventArgs e)
		{
		
			// KeyState bit 4 is Shift, 8 is Ctrl and 1 is the left mouse button. Shift gives Move;
			// the left button alone, or Ctrl, gives Copy; any other combination leaves the effect
			// unchanged.
			if (e.Data.GetDataPresent(typeof(TreeNode))) 
			{
				if ((e.KeyState & 4) > 0)//SHIFT
				{             
					e.Effect = DragDropEffects.Move;
				} 
				else if (e.KeyState == 1 | (e.KeyState & 8) > 0)
				{                 
					e.Effect = DragDropEffects.Copy;
				}
			}
		}
		
		/// <summary>
		/// ドラッグ中(子ウィンドウからドラッグしたデータが離れたとき)
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void objectBrowser_DragLeave(object sender, System.EventArgs e)
		{

		}
		
		/// <summary>
		/// ドラッグ中(子ウィンドウから出て、このウィンドウに入ってきたとき)
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void objectBrowser_DragOver(object sender, System.Windows.Forms.DragEventArgs e)
		{
			//ドラッグされているデータがTreeNodeか調べる
			if(e.Data.GetDataPresent(typeof(TreeNode))) 
			{
                // Drag coordinates are in screen space, so they are converted to tree client
                // space. The node under the pointer is then expanded.
                Point wPoint = this.objectBrowser.PointToClient(new Point(e.X,e.Y));
                TreeNode hitTest = (TreeNode)this.objectBrowser.GetNodeAt(wPoint.X,wPoint.Y);
                if (hitTest != null)
                    hitTest.Expand();
			}
		}

		/// <summary>
		/// ドロップ中
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void designPane_DragEnter(object sender, System.Windows.Forms.DragEventArgs e)
		{
			//ドラッグされているデータがTreeNodeか調べる
			if(e.Data.GetDataPresent(typeof(TreeNode))) 
				//TreeNodeならばDropを許可する
				e.Effect = DragDropEffects.Move;
			else
				e.Effect = DragDropEffects.None;
		}

		/// <summary>
		/// ドロップ
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void designPane_DragDrop(object sender, System.Windows.Forms.DragEventArgs e)
		{
			// Creates a text field for each selected row-info node, not only the dragged one. The
			// fields are placed at the drop point converted to canvas coordinates and offset 10
			// pixels per node. For example, a drop at canvas (50, 80) with three nodes gives (50,
			// 80), (60, 90) and (70, 100).
			if (e.Data.GetDataPresent(typeof(TreeNode))) 
			{
				TreeNode treeNode = (TreeNode) e.Data.GetData(typeof(TreeNode));
				
				ArrayList arrNodes = this.objectBrowser.SelectedNodes;
				int length = 0;
				for(int i = 0; i < arrNodes.Count; i++)
				{
					TreeNode node = (TreeNode)arrNodes[i];

					if (objectBrowser.IsRowInfoNo(node))
					{				
						length = mPelveVanDocument.StaticObjects.Length;
						ICustomPaint[] mstaticCollection = new ICustomPaint[length + 1];						
						Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)mstaticCollection, 0, length) ;
						TextField newField = new TextField(20*(i+1), 20*(i+1), 200, 100, this.mPelveVanDocument);
						string stringKomoku = node.Text;
						//パラメーターの「$P{」「}」を除く
						stringKomoku = stringKomoku.Replace("$P{","");
						stringKomoku = stringKomoku.Replace("}","");

						newField.ColumnName = stringKomoku;
						newField.Text = stringKomoku;

						Point dropPoint = designPane.PointToClient(new Point(e.X, e.Y));
						// These assignments replace the staggered position given to the
						// constructor.
						newField.X = dropPoint.X + i*10; 
						newField.Y = dropPoint.Y +  i*10;
						newField.BorderWidth = 1;
						newField.UseGrid = this.mPelveVanDocument.UseGrid;
						newField.GridSize = this.mPelveVanDocument.GridSize;
						mstaticCollection[length] = newField;
							
						mPelveVanDocument.StaticObjects = (ICustomPaint[]) mstaticCollection;
					}
				}

				objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
				designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
				objectBrowser.SelectStaticNode(length);
			}
			// The edit flag and the repaint are applied even when the dropped data is not a
			// TreeNode.
			m_isEdit = true;
			designPane.Refresh();
		}
		/// <summary>
		/// Replaces the clipboard with clones of the selected static and dynamic objects. Cloning
		/// at copy time means later edits to the originals do not change what is pasted.
		/// </summary>
		private void menuItem_Copy_Click(object sender, System.EventArgs e)
		{
			ArrayList arrNodes = this.objectBrowser.SelectedNodes;
			this.CopyObject.Clear();
			for(int i = 0; i < arrNodes.Count; i++)
			{
				TreeNode node = (TreeNode)arrNodes[i];
				if (objectBrowser.IsStaticNode(node))
				{
					this.CopyObject.Add(mPelveVanDocument.StaticObjects[node.Index].Clone() );
				}
					
				if (objectBrowser.IsDynamicNode(node))
				{
					this.CopyObject.Add(mPelveVanDocument.DynamicObjects[node.Index].Clone() );
				}
			}
		}
		private bool StaticContain(object target)
		{
			for(int i = 0; i < mPelveVanDocument.StaticObjects.Length; i++)
			{
				if (mPelveVanDocument.StaticObjects[i].Equals(target))
					return true;
			}
			return false;
		}
		private bool DynamicContain(object target)
		{
			return false;
		}

		/// <summary>
		/// Each clipboard entry is cloned again, shifted by X+10 and Y-10, and appended to the
		/// static array, including entries copied from dynamic objects. The views are rebuilt after
		/// every entry, and the last pasted object ends up selected.
		/// </summary>
		private void menuItem_Paste_Click(object sender, System.EventArgs e)
		{
			if (this.CopyObject != null)
			{
				int length;
				for(int index = 0; index < this.CopyObject.Count; ++index)
				{
					length = mPelveVanDocument.StaticObjects.Length;
					ICustomPaint[] mstaticCollection = new ICustomPaint[length + 1];
					ICustomPaint duplicateObject =  ((ICustomPaint)this.CopyObject[index]).Clone() as ICustomPaint ;
					duplicateObject.X += 10;
					duplicateObject.Y -= 10;
					mstaticCollection[length]  = duplicateObject;
					Array.Copy((Array)mPelveVanDocument.StaticObjects, 0, (Array)mstaticCollection, 0, length) ;
					mPelveVanDocument.StaticObjects = (ICustomPaint[]) mstaticCollection;
					
					objectBrowser.SetData(mPelveVanDocument.Parameters, mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.RowInfo);
					designPane.SetObjects(mPelveVanDocument.StaticObjects, mPelveVanDocument.DynamicObjects, mPelveVanDocument.DefaultPageSettings);
				
					objectBrowser.SelectStaticNode(length);
				}
				m_isEdit = true;

			}
		}
		/// <summary>
		/// Ctrl+C, Ctrl+V and Ctrl+X on the canvas go to the Edit menu handlers. Delete goes to the
		/// Edit &gt; Delete handler and then resets the cursor.
		/// </summary>
		private void designPane_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			if(e.Control == true)
			{
				if (e.KeyCode == Keys.C)
				{
					this.menuItem_Copy_Click(null,new EventArgs());
				}
				else if (e.KeyCode == Keys.V)
				{
				   this.menuItem_Paste_Click(null,new EventArgs());
				}
				else if (e.KeyCode == Keys.X)
				{
					this.menuItem_Cut_Click(null,new EventArgs());
				}
			}
			else
			{
				if (e.KeyCode == Keys.Delete)
				{
					this.menuItem20_Click(null,new EventArgs());
					designPane.Cursor = Cursors.Default;
				}
			}
		}

		private void designPane_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{

		}

		/// <summary>
		/// Nudges every selected object once per arrow-key release. The step is the document grid
		/// size when the grid is on, and 1 pixel otherwise; for example, with a 4x4 grid, Left
		/// moves X by -4.
		/// </summary>
		private void designPane_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			if( e.KeyCode == Keys.Down || e.KeyCode == Keys.Up || e.KeyCode == Keys.Left || e.KeyCode == Keys.Right)
			{
				int moveX = 0;
				int moveY = 0;
				int moveGridX = 0;
				int moveGridY = 0;

				if(this.mPelveVanDocument.UseGrid)
				{
					moveGridX = this.mPelveVanDocument.GridSize.Width;
					moveGridY = this.mPelveVanDocument.GridSize.Height;
				}
				else
				{
					moveGridX = 1;
					moveGridY = 1;
				}
				
				if(e.KeyCode == Keys.Down)
				{
					moveX = 0;
					moveY = moveY + moveGridY;
				}
				else if(e.KeyCode == Keys.Up)
				{
					moveX = 0;
					moveY = moveY - moveGridY;
				}
				else if(e.KeyCode == Keys.Left)
				{
					moveX = moveX - moveGridX;
					moveY = 0;
				}
				else if(e.KeyCode == Keys.Right)
				{
					moveX = moveX + moveGridX;
					moveY = 0;
				}

				ArrayList arrNodes = this.objectBrowser.SelectedNodes;
				for(int i = 0; i < arrNodes.Count; i++)
				{
					TreeNode node = (TreeNode)arrNodes[i];
					if (objectBrowser.IsStaticNode(node))
					{
						mPelveVanDocument.StaticObjects[node.Index].X += moveX;
						mPelveVanDocument.StaticObjects[node.Index].Y += moveY;
						m_isEdit = true;
					}
					
					if (objectBrowser.IsDynamicNode(node))
					{
						mPelveVanDocument.DynamicObjects[node.Index].X += moveX;
						mPelveVanDocument.DynamicObjects[node.Index].Y += moveY;
						m_isEdit = true;
					}
				}
				designPane.Refresh();
			}

		}
		
		//プロパティ表示
		private void OpenProperty()
		{
			// Edits either the selected static object or, for any other node, the whole document
			// in a PropertyObject dialog. Static objects also get the connection definition path.
			// On OK the edited object is written back, and the views are refreshed the same way
			// propertyGrid_PropertyValueChanged does.
			TreeNode node = objectBrowser.SelectedNode;
			PropertyObject prop = new PropertyObject();
			if (objectBrowser.IsStaticNode(node))
			{
				prop.CurrentObject = mPelveVanDocument.StaticObjects[node.Index];
				// Static objects are edited with the connection definition named by DBConnectName.
				// For example, "Main" resolves to StartupPath\DATA\けんさくくん\接続定義\Main.KCD.
				prop.ConnectXMLFilePath = Application.StartupPath + "\\DATA\\けんさくくん\\接続定義\\" + mPelveVanDocument.DBConnectName + ".KCD";
			}
			else
			{
				prop.CurrentObject = mPelveVanDocument;
			}
			prop.FormOpen();
			DialogResult ret = prop.Result;
			if (ret == DialogResult.OK)
			{
				if (objectBrowser.IsStaticNode(node))
				{
					mPelveVanDocument.StaticObjects[node.Index] = (ICustomPaint) prop.CurrentObject;
				}
				else
				{
					// The returned object replaces the document reference, so all later handlers
					// work on it.
					mPelveVanDocument = (PelveVan) prop.CurrentObject ;
				}
				if (objectBrowser.IsStaticNode(node))
				{
					objectBrowser.SetNodeText(mPelveVanDocument.StaticObjects[node.Index], node );
				}
				else if (objectBrowser.IsRootNode(node) )
				{
					designPane.SetSize(mPelveVanDocument.DefaultPageSettings);
					if(this.mPelveVanDocument.mButtonStyle == DockStyle.Bottom)
						designPane.SetButtonStyle(true);
					else
						designPane.SetButtonStyle(false);
					designPane.mDetailsSQL = this.mPelveVanDocument.DetailsSQL;
					designPane.mDetailsSQL = this.mPelveVanDocument.DetailsSQL;
					designPane.SQLType = this.mPelveVanDocument.SQLType;
					designPane.UseGrid = this.mPelveVanDocument.UseGrid;
					designPane.GridSize = this.mPelveVanDocument.GridSize;
					objectBrowser.SetData(mPelveVanDocument.Parameters,
						mPelveVanDocument.StaticObjects,
						mPelveVanDocument.DynamicObjects,
						mPelveVanDocument.RowInfo);	
					objectBrowser.SelectedNode = objectBrowser.Nodes[0];
				}
				m_isEdit = true;
				designPane.Refresh();
			}


		}
		/// <summary>
		/// Double-clicking the canvas opens the same property dialog as the context-menu command.
		/// </summary>
		private void designPane_DoubleClick(object sender, System.EventArgs e)
		{
			OpenProperty();
		}

		private void menuItem9_Click(object sender, System.EventArgs e)
		{
		}

		/// <summary>
		/// Loads the current defaults into the dialog and takes back its DefaultSet after it
		/// closes, however it was closed. It then reapplies the SQL panel visibility and writes the
		/// file, creating it on first use.
		/// </summary>
		private void menuItem_DefSetting_Click(object sender, System.EventArgs e)
		{

			PropertyDefault wPropertyDefault = new PropertyDefault();
			wPropertyDefault.LoadDefaultDataSet(this.m_datasetDesignerSetting);

			 wPropertyDefault.ShowDialog();
			this.m_datasetDesignerSetting = wPropertyDefault.DefaultSet;
			this.panel2.Visible = (bool)this.m_datasetDesignerSetting.Tables[0].Rows[0]["UseSQLView"];

			this.m_datasetDesignerSetting.WriteXml(this.stringDefXMLFilePath);

		}

		/// <summary>
		/// The toolbar save button performs a plain save.
		/// </summary>
		private void customButton_Save_Click(object sender, System.EventArgs e)
		{
			this.saveMenuItem_Click(null,new EventArgs());
		}

		private void customButton_Label_Click(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.Label;
			this.activeToolPanel.Text = "Label";
		}

		private void customButton_TextBox_Click(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.TextField;
			this.activeToolPanel.Text = "TextBox";
		}

		private void customButton_ComboBox_Click(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.ComboBoxField;
			this.activeToolPanel.Text = "ComboBox";
		}

		private void customButton_CheckBox_Click(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.CheckBoxField;
			this.activeToolPanel.Text = "CheckBox";
		}

		/// <summary>
		/// The trash button behaves like Edit &gt; Delete for the static objects in the selection.
		/// </summary>
		private void customButton_TrushBox_Click(object sender, System.EventArgs e)
		{
			ArrayList arrNodes = this.objectBrowser.SelectedNodes;
			for(int i = 0; i < arrNodes.Count; i++)
			{
				TreeNode node = (TreeNode)arrNodes[i];
				if (objectBrowser.IsStaticNode(node))
				{
					deleteStaticObjectMenuItem_Click(null,new EventArgs());
				}
			}		
		}

		/// <summary>
		/// Applies the chosen family to each selected static text, combo, label or check-box field
		/// and keeps its size. new Font(name, size) yields the Regular style, so bold or italic
		/// settings are not carried over. Other object kinds are skipped.
		/// </summary>
		private void customComboBox_FontFamily_SelectedValueChanged(object sender, System.EventArgs e)
		{
			ArrayList arrNodes = this.objectBrowser.SelectedNodes;
			for(int i = 0; i < arrNodes.Count; i++)
			{
				TreeNode node = (TreeNode)arrNodes[i];
				if (objectBrowser.IsStaticNode(node))
				{
					switch (mPelveVanDocument.StaticObjects[node.Index].GetType().Name)
					{
						case "TextField":
							TextField wTextField = (TextField)mPelveVanDocument.StaticObjects[node.Index];
							wTextField.Font = new Font(this.customComboBox_FontFamily.Text,wTextField.Font.Size);
							break;
						case "ComboBoxField":
							ComboBoxField wComboBoxField = (ComboBoxField)mPelveVanDocument.StaticObjects[node.Index];
							wComboBoxField.Font = new Font(this.customComboBox_FontFamily.Text,wComboBoxField.Font.Size);
							break;
						case "LabelField":
							LabelField wLabelField = (LabelField)mPelveVanDocument.StaticObjects[node.Index];
							wLabelField.Font = new Font(this.customComboBox_FontFamily.Text,wLabelField.Font.Size);
							break;
						case "CheckBoxField":
							CheckBoxField wCheckBoxField = (CheckBoxField)mPelveVanDocument.StaticObjects[node.Index];
							wCheckBoxField.Font = new Font(this.customComboBox_FontFamily.Text,wCheckBoxField.Font.Size);
							break;
					}
					m_isEdit = true;

				}
			}
			designPane.Refresh();

		}

		/// <summary>
		/// A value of 0 is raised to 1. Setting Value raises this event again, so the inner call
		/// applies size 1 and the outer call then applies the same value. NumericUpDown defaults to
		/// a range of 0 to 100, which limits sizes to 1 to 100.
		/// </summary>
		private void numericUpDown_FontSize_ValueChanged(object sender, System.EventArgs e)
		{
			if((decimal)this.numericUpDown_FontSize.Value == 0)
				this.numericUpDown_FontSize.Value = 1;

			ArrayList arrNodes = this.objectBrowser.SelectedNodes;
			for(int i = 0; i < arrNodes.Count; i++)
			{
				TreeNode node = (TreeNode)arrNodes[i];
				if (objectBrowser.IsStaticNode(node))
				{
					switch (mPelveVanDocument.StaticObjects[node.Index].GetType().Name)
					{
						case "TextField":
							TextField wTextField = (TextField)mPelveVanDocument.StaticObjects[node.Index];
							wTextField.Font = new Font(wTextField.Font.FontFamily,(float)this.numericUpDown_FontSize.Value);
							break;
						case "ComboBoxField":
							ComboBoxField wComboBoxField = (ComboBoxField)mPelveVanDocument.StaticObjects[node.Index];
							wComboBoxField.Font = new Font(wComboBoxField.Font.FontFamily,(float)this.numericUpDown_FontSize.Value);
							break;
						case "LabelField":
							LabelField wLabelField = (LabelField)mPelveVanDocument.StaticObjects[node.Index];
							wLabelField.Font = new Font(wLabelField.Font.FontFamily,(float)this.numericUpDown_FontSize.Value);
							break;
						case "CheckBoxField":
							CheckBoxField wCheckBoxField = (CheckBoxField)mPelveVanDocument.StaticObjects[node.Index];
							wCheckBoxField.Font = new Font(wCheckBoxField.Font.FontFamily,(float)this.numericUpDown_FontSize.Value);
							break;
					}
					m_isEdit = true;
					
				}
			}
			designPane.Refresh();

		}

		private void customButton_Line_Click(object sender, System.EventArgs e)
		{
			this.addStaticLineFieldMenuItem_Click(null,new EventArgs());
		}

		private void customButton_Rect_Click(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.Rectangle;
			this.activeToolPanel.Text = "Rectangle";
		}

		/// <summary>
		/// The Cut, Copy and Paste buttons only delegate to the matching Edit menu handlers.
		/// </summary>
		private void customButton_Cut_Click(object sender, System.EventArgs e)
		{
			this.menuItem_Cut_Click(null,new EventArgs());
		}
		private void customButton_Copy_Click(object sender, System.EventArgs e)
		{
			this.menuItem_Copy_Click(null,new EventArgs());
		}
		private void customButton_Paste_Click(object sender, System.EventArgs e)
		{
			this.menuItem_Paste_Click(null,new EventArgs());
		}


		/// <summary>
		/// Cut is a copy into the internal clipboard followed by the delete command.
		/// </summary>
		private void menuItem_Cut_Click(object sender, System.EventArgs e)
		{
			this.menuItem_Copy_Click(null,new EventArgs());
			this.menuItem20_Click(null,new EventArgs());
		}

		private void menuItem_Pointer_Click(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.Pointer;
		}

		private void customButton_Pointer_Click(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.Pointer;
			this.activeToolPanel.Text = "";
		}

		/// <summary>
		/// Raised by the canvas when the user draws a rectangle with a creation tool. The rectangle
		/// becomes the new object's position and size; any other tool value, including Pointer,
		/// adds nothing.
		/// </summary>
		private void designPane_AddObject(DesignPane.DesignToolType toolType,Rectangle rect)
		{
			switch (toolType)
			{
				case DesignPane.DesignToolType.Label:
					this.addStaticLabelField(rect.X,rect.Y,rect.Width,rect.Height);
					break;
				case DesignPane.DesignToolType.Rectangle:
					this.addStaticRectField(rect.X,rect.Y,rect.Width,rect.Height);
					break;
				case DesignPane.DesignToolType.TextField:
					this.addStaticTextField(rect.X,rect.Y,rect.Width,rect.Height);
					break;
				case DesignPane.DesignToolType.CheckBoxField:
					this.addStaticCheckBoxField(rect.X,rect.Y,rect.Width,rect.Height);
					break;
				case DesignPane.DesignToolType.ComboBoxField:
					this.addStaticComboBoxField(rect.X,rect.Y,rect.Width,rect.Height);
					break;
			}
		}

		/// <summary>
		/// CheckedChanged fires both when a radio button is checked and when it is unchecked, and
		/// these handlers do not test Checked.
		/// </summary>
		private void radioButton_Pointer_CheckedChanged(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.Pointer;
			this.activeToolPanel.Text = "";
		}

		private void radioButton_Label_CheckedChanged(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.Label;
			this.activeToolPanel.Text = "Label";
		}

		private void radioButton_Text_CheckedChanged(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.TextField;
			this.activeToolPanel.Text = "Text";
		}

		private void radioButton_ComboBox_CheckedChanged(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.ComboBoxField;
			this.activeToolPanel.Text = "ComboBox";
		}

		private void radioButton_CheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.CheckBoxField;
			this.activeToolPanel.Text = "CheckBox";
		}

		private void radioButton_Rect_CheckedChanged(object sender, System.EventArgs e)
		{
			this.designPane.ActiveTool = DesignPane.DesignToolType.Rectangle;
			this.activeToolPanel.Text = "Rectangle";
		}
		
		/// <summary>
		/// Keeps the help and command areas of the grid the same colour as its background whenever
		/// the background changes.
		/// </summary>
		private void propertyGrid_BackColorChanged(object sender, System.EventArgs e)
		{
			this.propertyGrid.HelpBackColor = propertyGrid.BackColor;
			this.propertyGrid.CommandsBackColor = propertyGrid.BackColor;
		}

		/// <summary>
		/// Prompts only when there are unsaved edits. No closes without saving; Yes saves and
		/// cancels the close if the save fails; Cancel or any other result keeps the window open.
		/// </summary>
		private void MainFrame_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			if (m_isEdit)
			{
				DialogResult wOtehrDialogResult = SSMessageBox.Show( "内容が編集されています。" + System.Environment.NewLine + "保存しますか？","確認",MessageBoxButtons.YesNoCancel,MessageBoxIcon.Information );
				switch(wOtehrDialogResult)
				{
					case DialogResult.No:
						break;
					case DialogResult.Yes:
						if(!this.saveMenu())
						{
							e.Cancel = true;
						}
						break;
					case DialogResult.Cancel:
						e.Cancel = true;
						break;
					default:
						e.Cancel = true;
						break;
				}
			}
		}

		/// <summary>
		/// After confirmation it removes both menu rows, deletes the definition file at the path
		/// derived from the current SettingName if it exists, and closes the window. This handler
		/// has no catch, so a database failure propagates out of it.
		/// </summary>
		private void menuItem9_Click_1(object sender, System.EventArgs e)
		{
			if( SSMessageBox.Show("検索定義を削除しますか？", "削除確認" ,MessageBoxButtons.OKCancel,MessageBoxIcon.Information ) != DialogResult.OK)
				return;

			this.DeleteDBMenu(mPelveVanDocument.SettingName);

			theFilenameToSave = Application.StartupPath + "\\DATA\\けんさくくん\\検索フォーム定義\\" + mPelveVanDocument.SettingName + ".KFD";
			FileInfo wfileInfo = new System.IO.FileInfo(theFilenameToSave);
			if(wfileInfo.Exists)
				wfileInfo.Delete();

			SSMessageBox.Show("削除されたので、フォームを閉じます。","削除完了",MessageBoxButtons.OK,MessageBoxIcon.Information);

				this.Close();

		}
		/// <summary>
		/// 業務メニューへの削除処理(更新)
		/// </summary>
		private void DeleteDBMenu(string stringMenuName)
		{
			
			// Deletes the rows for both process IDs under the given name. If either delete fails
			// it throws before OnMenuReMake is raised, so listeners hear about the change only
			// when both deletes succeed.
			DBControl wDBControl = DBControl.GetInstance();
			if(!wDBControl.IsConnected)
				wDBControl.Open();
			try
			{
				string wStringPrcID = "ZBFM001";

				DBFields whereFields = new DBFields(2);//検索条件レコード　1:処理ID　2:メニュー名称
				whereFields.AddField(new DBField("処理ID",wStringPrcID));
				whereFields.AddField(new DBField("メニュー名称",stringMenuName));
		
				if(!wDBControl.DeleteQuery("AAmst業務メニュー", whereFields))
					throw new Exception("AAmst業務メニューの更新に失敗しました。" );
				
				wStringPrcID = "ZBFM002";

				whereFields = new DBFields(2);//検索条件レコード　1:処理ID　2:メニュー名称
				whereFields.AddField(new DBField("処理ID",wStringPrcID));
				whereFields.AddField(new DBField("メニュー名称",stringMenuName));
		
				if(!wDBControl.DeleteQuery("AAmst業務メニュー", whereFields))
					throw new Exception("AAmst業務メニューの更新に失敗しました。" );
				
				//再印刷を行う
				if (this.OnMenuReMake != null)
					this.OnMenuReMake(null,new MenuReMakeEventArgs());

			}
			catch(Exception ex)
			{
				throw ex;
			}
		}
    }
}
