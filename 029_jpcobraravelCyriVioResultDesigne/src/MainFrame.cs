/*
 * Runs a Windows Forms designer window for one layout document held in a PelveVan object: static
 * and dynamic paint objects placed on a page, plus parameters and row information. That document
 * is the state the handlers share. Each editing handler builds a new StaticObjects or
 * DynamicObjects array, or mutates one in place, then pushes the arrays into objectBrowser through
 * SetData and into designPane through SetObjects, selects a node and sets m_isEdit. Selection
 * flows both ways: pane selections are mapped to tree indices, and tree selections are mapped back
 * to objects for the property grid, the font controls and the pane. NewDocument or OpenDocument
 * must run before any editing handler, because they create the document and wire its events.
 * Saving writes XML and clears m_isEdit, which the closing handler checks before prompting.
 */
using System;
using System.Drawing;
using System.Collections;
using System.EnterpriseServices;
using System.Windows.Forms;
using System.Drawing.Printing;
using System.Resources;
using System.Data.SqlClient;

using jp.co.braravel.CyriVio;
using jp.co.braravel.CyriVioDesigner;

namespace jp.co.braravel.CyriVioResultDesigner
{
    /// <summary>
    /// Summary description for MainFrame.
    /// </summary>
    public class MainFrame : Form
    {
        /// <summary>
        /// Set to true by the editing handlers. Cleared by a successful save and as the last step
        /// of OpenDocument. MainFrame_Closing asks whether to save only while it is true.
        /// </summary>
        protected bool m_isEdit = false;				//編集したかどうか

        /// <summary>
        /// The document being edited. It is null until NewDocument or OpenDocument runs, and null
        /// again after CloseDocument. Most handlers below dereference it directly.
        /// </summary>
        private PelveVan mPelveVanResultsDocument; //PelveVan
        /// <summary>
        /// Created on first use and kept, then created again only once the previous instance has
        /// been disposed.
        /// </summary>
        private AboutFrame aboutFrame;				//バージョン情報
        /// <summary>
        /// Null until OpenDocument or saveAsMenu assigns it. saveMenu uses null to decide whether
        /// to build a path from SettingName or reuse this one.
        /// </summary>
        private string theFilenameToSave;
        private MainMenu mainMenu;
        private MenuItem fileMenuItem;
        private MenuItem exitMenuItem;
        private StatusBar statusBar1;
        private StatusBarPanel messagePanel;
        private PropertyGrid propertyGrid;
        private Panel rightPanel;
        private Panel propertyPanel;
        private System.Windows.Forms.Label propertyLabel;
        private System.Windows.Forms.Splitter splitter2;
        private System.Windows.Forms.Splitter splitter3;
        private System.Windows.Forms.Panel browserPanel;
        private MenuItem openMenuItem;
        private MenuItem menuItem2;
        /// <summary>
        /// Tree view of the document. The Index of a node under the static or dynamic parent is
        /// used throughout as the index into the matching object array, so the node order must
        /// track the array order.
        /// </summary>
        private ObjectBrowser objectBrowser;
        private System.Windows.Forms.ImageList browserImageList;
        private MenuItem saveAsMenuItem;
        private System.Windows.Forms.Panel panel1;
        private MenuItem saveMenuItem;
        private StatusBarPanel selectionPanel;
        private MenuItem menuItem4;
        private MenuItem deleteStaticObjectMenuItem;
        private MenuItem newMenuItem;
        private MenuItem menuItem1;
        private MenuItem backOneMenuItem;
        private MenuItem sendToBackStaticMenuItem;
        private MenuItem forwardOneStaticMenuItem;
        private MenuItem bringForwardStaticMenuItem;
        private MenuItem RootbackOneMenuItem;
        private MenuItem RootsendToBackStaticMenuItem;
        private MenuItem RootforwardOneStaticMenuItem;
        private MenuItem RootbringForwardStaticMenuItem;
        private MenuItem menuItem6;
        private MenuItem menuItem7;
        private MenuItem menuItem8;
        private MenuItem closeDocumentMenuItem;
        private MenuItem menuItem12;
        private System.Windows.Forms.Panel panel3;
        private MenuItem menuItem11;
        private MenuItem aboutMenuItem;
        private MenuItem menuItem18;
        private MenuItem duplicateStaticMenuItem;

        private MenuItem menuItem17;
        private PrintPreviewDialog printPreviewDialog;
        private MenuItem printPreviewMenuItem;
        private MenuItem menuItem19;
        private MenuItem menuItem14;
        private MenuItem menuItemSep8;
        private MenuItem addRowInfoToTextFieldMenuItem;
        private MenuItem menuItemCurrentObjectProperty;
        private System.Windows.Forms.TabControl tabPanel;
        private System.Windows.Forms.Panel scrollPanel;
        /// <summary>
        /// Canvas that draws and selects the objects. Its selection changes and finished moves come
        /// back through the designPane_On* handlers.
        /// </summary>
        private DesignPane designPane;
        private System.Windows.Forms.TabPage editPage;
        private System.Windows.Forms.ImageList toolBarCommandImageList;
        private System.Windows.Forms.ToolBar toolBar_Command;
        private System.Windows.Forms.ToolBarButton toolBarButton_New;
        private System.Windows.Forms.ToolBarButton toolBarButton_Open;
        private System.Windows.Forms.ToolBarButton toolBarButton_Save;
        private System.Windows.Forms.ToolBarButton toolBarButton_Sep1;
        private System.Windows.Forms.ToolBarButton toolBarButton_Pointer;
        private System.Windows.Forms.ToolBarButton toolBarButton_Text;
        private System.Windows.Forms.ToolBarButton toolBarButton_Sep2;
        private System.Windows.Forms.ToolBarButton toolBarButton_Delete;
        /// <summary>
        /// Attached to designPane only by NewDocument and OpenDocument, so the pane has no context
        /// menu before a document exists.
        /// </summary>
        private System.Windows.Forms.ContextMenu DesignPanelContextMenu;
        private System.Windows.Forms.PrintDialog printSettingDialog;
        private System.Windows.Forms.ToolBarButton toolBarButton_Sep4;
        private System.Windows.Forms.Label browserLabel;
        private MenuItem menuItem3;
        private MenuItem menuItem5;
        private MenuItem menuItem10;
        private MenuItem menuItem20;
        private MenuItem menuItem28;
        private MenuItem menuItemCurrentObjectDelete;
        private MenuItem menuItemCurrentObjectCopy;
        private MenuItem menuItemAddLabel;
        private MenuItem menuItemAddTextBox;
        /// <summary>
        /// Attached to objectBrowser only while a row-info node is part of the tree selection.
        /// objectBrowser_AfterCustomSelect resets it on every selection.
        /// </summary>
        private System.Windows.Forms.ContextMenu browserRowInfoConTextMenu;
        private System.Windows.Forms.ToolBarButton toolBarButton_Sep5;
        private System.Windows.Forms.ToolBarButton toolBarButton_About;
        private System.Windows.Forms.ToolBarButton toolBarButton_Label;
        private System.Windows.Forms.ToolBarButton toolBarButton_Combobox;
        private System.Windows.Forms.ToolBarButton toolBarButton_CheckBox;
        private System.Windows.Forms.Panel panel_ToolBar;
        private jp.co.braravel.CustomComponent.CustomButton customButton_Save;
        /// <summary>
        /// Shows the size of the last selected text or label field, and writes a new size to every
        /// selected field.
        /// </summary>
        private System.Windows.Forms.NumericUpDown numericUpDown_FontSize;
        /// <summary>
        /// Filled with every installed font family name in the constructor. Choosing an entry
        /// applies that family to the selected text and label fields.
        /// </summary>
        private jp.co.braravel.CustomComponent.CustomComboBox customComboBox_FontFamily;

        private System.ComponentModel.Container components = null;

        #region Load
        /// <summary>
        /// Order matters: the designer-built controls must exist before Arrange clears the tabs and
        /// before the font list, the fonts and the colours are applied to them.
        /// </summary>
        public MainFrame()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
            // Removes the edit tab, so no design surface is shown until a document is created or
            // opened.
            Arrange();

            // Every installed family name is listed, so the text that
            // customComboBox_FontFamily_SelectedValueChanged later passes to the Font constructor
            // comes from a family present on this machine.
            foreach (System.Drawing.FontFamily f in System.Drawing.FontFamily.Families)
            {
                this.customComboBox_FontFamily.Items.Add( f.Name );
            }

            // 部品ごとのフォントを設定する
            this.SetFontInfo();

            // 初期表示
            FormColorSettings.FormColorSetting colorSetting = new FormColorSettings.FormColorSetting();
            // The colours come from a FormColorSetting instance, and the same instance also
            // colours the child controls below.
            this.BackColor = colorSetting.GetFormBackColor();	// フォーム背景色
            this.ForeColor = colorSetting.GetFormForeColor();	// フォーム前景色

            #region 部品色設定
            {
                // Only the top-level controls are visited here. panel_ToolBar is skipped, so it
                // and its children keep the colours set in InitializeComponent.
                foreach ( Control control in this.Controls )
                {
                    if ( !( control.Equals( this.panel_ToolBar ) ) )
                    {
                        // A copy is needed because a foreach iteration variable cannot be passed
                        // by ref.
                        Control target = control;
                        colorSetting.SetControlColor( ref target );
                    }                                        
                }
            }
            #endregion
        }

        /// <summary>
        /// Reads one font name from the KibanFont singleton and applies it, with each control's own
        /// size and style, to the whole control tree of the form.
        /// </summary>
        private void SetFontInfo()
        {
            KibanSystemCommon.KibanFont kibanFont = KibanSystemCommon.KibanFont.GetInstance();
            // SetControlFontInfo takes its argument by ref, and `this` cannot be passed that way,
            // so a local holds it.
            Control target = this;
            SetControlFontInfo(ref target, kibanFont.GetGothicFont());
        }

        /// <summary>
        /// Recurses into Panel, UserControl_ColorSet, TabControl and TabPage children, and leaves
        /// those containers' own Font unchanged. Every other child gets a new Font with the given
        /// family name and its old size, style and unit. The children of any other kind of control
        /// are not visited.
        /// </summary>
        private void SetControlFontInfo(ref Control ControlFontSet, string stringFontName)
        {
            foreach (Control control in ControlFontSet.Controls)
            {
                Control target = control;
                if (target is Panel || target is UserControl_ColorSet || target is TabControl || target is TabPage)
                {
                    // Nested containers are handled the same way. For example objectBrowser is
                    // reached through rightPanel, then browserPanel, then panel3, and gets the new
                    // family.
                    SetControlFontInfo(ref target, stringFontName);
                }
                else
                {
                    target.Font = new System.Drawing.Font(stringFontName, target.Font.Size, target.Font.Style, target.Font.Unit);
                }
            }
        }

        /// <summary>
        /// Maximizes the window. It also disables New and Open when no printer is installed or when
        /// reading the printer list throws.
        /// </summary>
        private void MainFrame_Load(object sender, System.EventArgs e)
        {
            try
            {
                this.WindowState = FormWindowState.Maximized;
                // Only the menu items are disabled here. The toolbar handler calls
                // newMenuItem_Click and openMenuItem_Click directly and does not read Enabled.
                if (PrinterSettings.InstalledPrinters.Count == 0)
                {
                    newMenuItem.Enabled = false;
                    openMenuItem.Enabled = false;
                }
            }
            catch (Exception e2)
            {
                // Both branches disable the same two items, so any exception here ends the same
                // way as an empty printer list.
                if (e2.Message == "The RPC server is unavailable")
                {
                    newMenuItem.Enabled = false;
                    openMenuItem.Enabled = false;
                }
                else
                {
                    newMenuItem.Enabled = false;
                    openMenuItem.Enabled = false;
                }
            }
        }
        #endregion

        #region ObjectBrowser/DesignPane Events

        /// <summary>
        /// Fired once a drag ends. The property grid is refreshed so it shows the new X and Y of
        /// the moved objects.
        /// </summary>
        private void designPane_OnMoveFinished(System.Collections.ArrayList obj)
        {
            m_isEdit = true;
            this.propertyGrid.Refresh();
        }
        private void designPane_OnMoving(System.Collections.ArrayList obj)
        {
            //do not refresh objectBrowser or you will get some weird behaviour while moving objects
        }

        /// <summary>
        /// Mirrors the pane's selection in the tree. An empty selection selects the root node. One
        /// object is looked up among the static objects first and then among the dynamic ones.
        /// Several objects are sorted into two index lists, one per array. For example, selecting
        /// the static object at index 2 and the dynamic object at index 0 gives indexNode [2] and
        /// dIndexNode [0].
        /// </summary>
        private void designPane_OnSelectionChanged(System.Collections.ArrayList obj)
        {
            ArrayList indexNode = new ArrayList();
            ArrayList dIndexNode = new ArrayList();
                // Clearing first keeps nodes from an earlier selection from staying selected when
                // the new one maps to fewer nodes.
                objectBrowser.ClearSelectedNodes();

                if (obj.Count == 0)
                {
                    // Nodes[0] is taken as the document root, so the tree must already be
                    // populated by SetData.
                    objectBrowser.SelectedNode = objectBrowser.Nodes[0];
                } 
                else if (obj.Count == 1)
                {
                    int index;

                    // The pane is expected to report ICustomPaint items only, because a different
                    // type would throw on this cast.
                    index = FindStaticObject((ICustomPaint) obj[0]);
                    if (index != -1)
                    {
                        objectBrowser.SelectStaticNode(index);
                        // The return keeps an object found among the static objects from being
                        // looked up among the dynamic ones too.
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
                    int index = 0;
                    foreach (ICustomPaint t in obj)
                    {
                        index = FindStaticObject(t);
                        if (index >= 0)
                        {
                            indexNode.Add(index);
                        }
                    }
                    foreach (ICustomPaint t in obj)
                    {
                        index = FindDynamicObject(t);
                        if (index >= 0)
                        {
                            dIndexNode.Add(index);
                        }
                    }

                    // When none of the selected objects is found in either array, the tree is left
                    // with nothing selected.
                    if (indexNode.Count > 0 || dIndexNode.Count > 0)
                    {
                        objectBrowser.SelectNodes(indexNode, dIndexNode);
                    }
                }
        }

        /// <summary>
        /// Maps the tree selection back to objects. Only static nodes add an object, using
        /// node.Index into StaticObjects. Other node kinds pick the grid content and the context
        /// menu. After the loop the grid gets the collected objects. When none were collected,
        /// whether the selection held the root, row-info nodes or dynamic nodes, the grid falls
        /// back to the whole document at the end.
        /// </summary>
        private void objectBrowser_AfterCustomSelect(TreeViewEventArgs e)
        {
            ArrayList selectedObjects = new ArrayList();
            // Reset on every selection, so the row-info context menu is present only while a
            // row-info node is selected.
            objectBrowser.ContextMenu = null;

            foreach (TreeNode t in objectBrowser.SelectedNodes)
            {
                if (objectBrowser.IsStaticNode(t))
                {
                    selectedObjects.Add(mPelveVanResultsDocument.StaticObjects[t.Index]);
                }
                else
                {
                    if (objectBrowser.IsRowInfoNo(t))
                    {
                        objectBrowser.ContextMenu = browserRowInfoConTextMenu;
                        propertyGrid.SelectedObject = null;
                        // The pane gets the objects collected so far. The call after the loop
                        // gives it the full list.
                        designPane.SelectObjects(selectedObjects);
                    }
                    else
                    {
                        if (t == objectBrowser.Nodes[0])
                        {
                            propertyGrid.SelectedObject = mPelveVanResultsDocument;
                            designPane.SelectObjects(selectedObjects);
                        } 
                        else
                        {
                            propertyGrid.SelectedObject = null;
                            designPane.SelectObjects(selectedObjects);
                        }
                    }
                }

            }

            // This replaces the single SelectedObject set inside the loop. With an empty list the
            // grid shows nothing until the check further down puts the document back.
            propertyGrid.SelectedObjects = selectedObjects.ToArray();
            this.propertyGrid.SelectedObjects = selectedObjects.ToArray();
            #region フォントの部品を表示する
            {
                // With several fields selected, the font controls end up showing the last one.
                // The change handlers are detached while the controls are loaded, so showing a
                // field's font does not apply it to the current tree selection.
                this.numericUpDown_FontSize.ValueChanged -= new System.EventHandler(this.numericUpDown_FontSize_ValueChanged);
                this.customComboBox_FontFamily.SelectedValueChanged -= new System.EventHandler(this.customComboBox_FontFamily_SelectedValueChanged);
                // Each TextField or LabelField overwrites the control values, so the font shown
                // belongs to the last such field in selection order.
                for (int i = 0; selectedObjects.Count > i; i++)
                {            
                    // The match is on the exact type name, so a type with any other name,
                    // including a subclass, goes to default and leaves the controls unchanged.
                    switch (selectedObjects[i].GetType().Name)
                    {
                        case "TextField":
                        //テキスト
                            TextField txt = (TextField)(selectedObjects[i]);
                            this.customComboBox_FontFamily.Text = txt.Font.FontFamily.Name;
                            // NumericUpDown accepts only values between Minimum and Maximum.
                            // InitializeComponent sets neither, so the default range of 0 to 100
                            // applies.
                            this.numericUpDown_FontSize.Value = (decimal)txt.Font.Size;
                            break;

                        case "LabelField":
                        //ラベル
                            LabelField lbl = (LabelField)(selectedObjects[i]);
                            this.customComboBox_FontFamily.Text = lbl.Font.FontFamily.Name;
                            this.numericUpDown_FontSize.Value = (decimal)lbl.Font.Size;
                            break;

                        default:
                            break;
                    }
                }

                // Reattached only after the controls are loaded, so user edits from now on reach
                // the selected fields again.
                this.numericUpDown_FontSize.ValueChanged += new System.EventHandler(this.numericUpDown_FontSize_ValueChanged);
                this.customComboBox_FontFamily.SelectedValueChanged += new System.EventHandler(this.customComboBox_FontFamily_SelectedValueChanged);

                if (selectedObjects.Count == 0)
                {
                    propertyGrid.SelectedObject = mPelveVanResultsDocument;
                }

                designPane.SelectObjects(selectedObjects);
            }
            #endregion
        }

        /// <summary>
        /// Keeps the tree and the pane in line with grid edits. A static node gets its tree text
        /// rebuilt from the edited object. The root node, or a null sender as passed by
        /// OpenDocument, copies page size, SQL and grid settings from the document into the pane
        /// and rebuilds the tree. The pane is then redrawn in every case.
        /// </summary>
        private void propertyGrid_PropertyValueChanged(Object s, System.Windows.Forms.PropertyValueChangedEventArgs e)
        {
            m_isEdit = true;
            // Only the single SelectedNode is looked at. With several nodes selected, the node
            // text is updated for that node only.
            TreeNode node = objectBrowser.SelectedNode;
            if (objectBrowser.IsStaticNode(node))
            {
                objectBrowser.SetNodeText(mPelveVanResultsDocument.StaticObjects[node.Index], node);
            } 
            else if (objectBrowser.IsRootNode(node) || s == null)
            {
                designPane.SetSize(mPelveVanResultsDocument.DefaultPageSettings);
                designPane.mDetailsSQL = mPelveVanResultsDocument.DetailsSQL;
                designPane.SQLType = mPelveVanResultsDocument.SQLType;
                designPane.UseGrid = mPelveVanResultsDocument.UseGrid;
                designPane.GridSize = mPelveVanResultsDocument.GridSize;

                // Rebuilding the tree discards its selection, so the root is selected again right
                // after.
                objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                    mPelveVanResultsDocument.StaticObjects,
                    mPelveVanResultsDocument.DynamicObjects,
                    mPelveVanResultsDocument.RowInfo);
                objectBrowser.SelectedNode = objectBrowser.Nodes[0];
            }
            designPane.Refresh();

            
        }

        #endregion

        #region MainFrame-Events

        /// <summary>
        /// The form has KeyPreview set, so it sees keys before the focused control. Ctrl with an
        /// arrow key goes straight to the pane's KeyDown handler and is marked handled. Every other
        /// key is marked unhandled so it reaches its normal target.
        /// </summary>
        private void MainFrame_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            if (e.Modifiers == Keys.Control)
            {
                if ((e.KeyCode == Keys.Down)
                    || (e.KeyCode == Keys.Up)
                    || (e.KeyCode == Keys.Right)
                    || (e.KeyCode == Keys.Left))
                {
                    designPane.DesignPane_KeyDown(this, e);
                    e.Handled = true;
                    return;
                }
            }
            e.Handled = false;
        }
        /// <summary>
        /// Every key release is forwarded to the pane. The arrow-key movement itself is done in
        /// designPane_KeyUp, which the pane raises on its own.
        /// </summary>
        private void MainFrame_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            designPane.DesignPane_KeyUp(this, e);
        }
        /// <summary>
        /// Subscribed to the document's Parameters collection in NewDocument and OpenDocument. Any
        /// change to the parameter list rebuilds the whole tree from the document.
        /// </summary>
        private void ParametersModified_EventHandler(Object sender, ParameterModifiedEventArgs e)
        {
            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                mPelveVanResultsDocument.StaticObjects,
                mPelveVanResultsDocument.DynamicObjects,
                mPelveVanResultsDocument.RowInfo);
        }

        private void closeDocumentMenuItem_Click(object sender, System.EventArgs e)
        {
            // The document reference and the tree are cleared, but m_isEdit and theFilenameToSave
            // keep their values.
            CloseDocument();
        }

        private void exitMenuItem_Click(object sender, System.EventArgs e)
        {
            // Close runs MainFrame_Closing first, which may ask to save before the form goes away.
            DoClose();
        }

        /// <summary>
        /// Enables the save items and Close. Print preview keeps its current Enabled state, unlike
        /// after opening a file.
        /// </summary>
        private void newMenuItem_Click(object sender, System.EventArgs e)
        {
            this.NewDocument();

            saveAsMenuItem.Enabled = true;
            saveMenuItem.Enabled = true;
            closeDocumentMenuItem.Enabled = true;
        }

        private void openMenuItem_Click(object sender, System.EventArgs e)
        {
            OpenFileDialog openDialog = new OpenFileDialog();

            // The second filter entry lets files with any extension be chosen, which matters
            // because saveAsMenu writes with a .KRD extension.
            openDialog.Filter = "xml files (*.xml)|*.xml|All files (*.*)|*.*";
            openDialog.FilterIndex = 0;

            // Nothing changes when the dialog is cancelled. The current document and its state
            // stay as they were.
            if (DialogResult.OK == openDialog.ShowDialog(this))
            {
                OpenDocument(openDialog.FileName);
                saveAsMenuItem.Enabled = true;
                saveMenuItem.Enabled = true;
                closeDocumentMenuItem.Enabled = true;
                printPreviewMenuItem.Enabled = true;
            }
        }
        private void printPreviewMenuItem_Click(object sender, System.EventArgs e)
        {
            // The Document property takes a PrintDocument, so the preview renders pages from the
            // PelveVan itself.
            printPreviewDialog.Document = mPelveVanResultsDocument;
            printPreviewDialog.WindowState = FormWindowState.Maximized;
            printPreviewDialog.ShowDialog(this);
        }

        /// <summary>
        /// Requires a non-empty SettingName. The file always goes to DATA\けんさくくん\単票表示定義 under the
        /// startup folder, named after the setting; for example, SettingName "A" is written there
        /// as "A.KRD". Returns false when the name is empty or the file cannot be written.
        /// </summary>
        private bool saveAsMenu()
        {
            if (mPelveVanResultsDocument.SettingName.Length == 0)
            {
                SSMessageBox.Show("用紙設定より設定名を入力してから保存してください。", "設定名未設定", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }
            
            // The path is assigned before the write, so after a failed write saveMenu reuses this
            // same path instead of building it again.
            theFilenameToSave = System.Windows.Forms.Application.StartupPath + @"\DATA\けんさくくん\単票表示定義\" + mPelveVanResultsDocument.SettingName +".KRD" ;

            // SaveXMLDocument reports failure through its return value. Only the status bar shows
            // the result.
            if (!mPelveVanResultsDocument.SaveXMLDocument(theFilenameToSave))
            {
                WriteMessage("保存失敗");
                return false;
            }
            WriteMessage("保存完了");

            //編集は保存された。
            this.m_isEdit = false;
            return true;
        }
        private void saveAsMenuItem_Click(object sender, System.EventArgs e)
        {
            this.saveAsMenu ();
        }

        /// <summary>
        /// With no remembered path, this falls through to saveAsMenu. With one, it saves there and
        /// offers to close the designer and return to the search results. It returns false when
        /// saveAsMenu refuses or the file cannot be written, and MainFrame_Closing uses that to
        /// cancel closing.
        /// </summary>
        private bool saveMenu()
        {
            // With no path yet, saving falls back to saveAsMenu and returns without asking about
            // the search results.
            if (theFilenameToSave == null)
            {
                if (!this.saveAsMenu ()) { return false; }
            }
            else
            {
                if (!mPelveVanResultsDocument.SaveXMLDocument(theFilenameToSave))
                {
                    WriteMessage("保存失敗");
                    return false;
                }
                WriteMessage("保存完了");

                // Asked only after a successful write to a path that was already remembered.
                // Cancel keeps the designer open.
                DialogResult mResult = SSMessageBox.Show("検索結果に戻りますか？", "終了確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information);

                if (mResult == DialogResult.OK)
                {
                    // Cleared before Close so that MainFrame_Closing does not ask to save a
                    // document that was just saved.
                    this.m_isEdit = false;
                    this.Close();
                }                
            }

            //編集は保存された。
            this.m_isEdit = false;
            return true;
        }

        private void saveMenuItem_Click(object sender, System.EventArgs e)
        {
            this.saveMenu();
        }

        private void aboutMenuItem_Click(object sender, System.EventArgs e)
        {
        
            // A dialog closed by the user is disposed, so the cached instance is checked and
            // rebuilt before it is shown again.
            if ((this.aboutFrame == null) ||
                this.aboutFrame.IsDisposed)
            {
                aboutFrame = new AboutFrame();
            }

            aboutFrame.ShowDialog(this);
        }


        /// <summary>
        /// Appends a new TextField to the static objects. A copy of the array one element longer is
        /// built, the field is placed in the last slot, and the tree and the pane are reloaded. For
        /// example, with 3 objects the new array has 4, the field sits at index 3, and node 3 is
        /// selected.
        /// </summary>
        private void addStaticTextFieldMenuItem_Click(object sender, System.EventArgs e)
        {

            int length = mPelveVanResultsDocument.StaticObjects.Length;
            ICustomPaint[] temp = new ICustomPaint[length + 1];
            Array.Copy(mPelveVanResultsDocument.StaticObjects, 0, temp, 0, length);
            // Created with the constructor arguments 10, 10, 100, 100 and linked to the current
            // document.
            TextField newTextField = new TextField(10, 10, 100, 100, mPelveVanResultsDocument);
            newTextField.Text = "TextBox";
            newTextField.BorderWidth = 1;
            // Copied from the document so the new field uses the same grid setting and grid size
            // as the page.
            newTextField.UseGrid = mPelveVanResultsDocument.UseGrid;
            newTextField.GridSize = mPelveVanResultsDocument.GridSize;
            temp[length] = newTextField;

            mPelveVanResultsDocument.StaticObjects = temp;
            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects, 
                                  mPelveVanResultsDocument.DefaultPageSettings);
            // length is now the index of the appended object, because the old objects occupy 0 to
            // length-1.
            objectBrowser.SelectStaticNode(length);
            this.m_isEdit = true;
        }

        /// <summary>
        /// Appends a LabelField in the same way as addStaticTextFieldMenuItem_Click, but with the
        /// label text and a border width of 0.
        /// </summary>
        private void addStaticLabelFieldMenuItem_Click(object sender, System.EventArgs e)
        {

            int length = mPelveVanResultsDocument.StaticObjects.Length;
            ICustomPaint[] temp = new ICustomPaint[length + 1];
            Array.Copy(mPelveVanResultsDocument.StaticObjects, 0, temp, 0, length);
            LabelField newLabelField = new LabelField(10, 10, 100, 100, mPelveVanResultsDocument);
            newLabelField.Text = "Label";
            newLabelField.BorderWidth = 0;
            newLabelField.UseGrid = mPelveVanResultsDocument.UseGrid;
            newLabelField.GridSize = mPelveVanResultsDocument.GridSize;
            temp[length] = newLabelField;

            mPelveVanResultsDocument.StaticObjects = temp;
            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects, 
                                  mPelveVanResultsDocument.DefaultPageSettings);
            objectBrowser.SelectStaticNode(length);
            this.m_isEdit = true;
        }
        /// <summary>
        /// Swaps the selected static object with the one before it. An index of 0 (already first)
        /// or -1 (the node is not a static node) stops here. For example, index 2 is swapped with 1
        /// and node 1 is then selected.
        /// </summary>
        private void backOneStaticMenuItem_Click(object sender, System.EventArgs e)
        {
            int index = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
            if (index <= 0)
                return;
            // SwitchObjects swaps in place in the array it is given. StaticObjects is not assigned
            // again afterwards.
            SwitchObjects(mPelveVanResultsDocument.StaticObjects, index, index - 1);

            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects, 
                                  mPelveVanResultsDocument.DefaultPageSettings);
            objectBrowser.SelectStaticNode(index - 1);
            this.m_isEdit = true;
        }

        /// <summary>
        /// Moves the selected static object to the last array slot and shifts the objects after it
        /// one slot down. For example, with length 4 and index 1, [a,b,c,d] becomes [a,c,d,b] and
        /// node 3 is selected. The last index or -1 stops here.
        /// </summary>
        private void bringForwardStaticMenuItem_Click(object sender, System.EventArgs e)
        {
            int length = mPelveVanResultsDocument.StaticObjects.Length;
            int index = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
            if (index < 0 || index >= objectBrowser.staticContentsNode.Nodes.Count - 1)
                return;
            ICustomPaint[] temp = new ICustomPaint[length];

            // The moved object goes into the last slot first. The two copies below then fill the
            // slots before it.
            temp[length - 1] = mPelveVanResultsDocument.StaticObjects[index];
            Array.Copy(mPelveVanResultsDocument.StaticObjects, 0, temp, 0, index);
            // Copies the objects after index into slots index to length-2, closing the gap left by
            // the moved object.
            Array.Copy(mPelveVanResultsDocument.StaticObjects, index + 1, temp, index, length - index - 1);

            mPelveVanResultsDocument.StaticObjects = temp;
            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects, 
                                  mPelveVanResultsDocument.DefaultPageSettings);
            objectBrowser.SelectStaticNode(length - 1);
            this.m_isEdit = true;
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
        /// Swaps the selected static object with the one after it. The last node, or a node that is
        /// not static, stops here. For example, index 1 is swapped with 2 and node 2 is selected.
        /// </summary>
        private void forwardOneStaticMenuItem_Click(object sender, System.EventArgs e)
        {
            int index = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
            if (index < 0 || index >= objectBrowser.staticContentsNode.Nodes.Count - 1)
                return;
            SwitchObjects(mPelveVanResultsDocument.StaticObjects, index, index + 1);

            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.DefaultPageSettings);
            objectBrowser.SelectStaticNode(index + 1);
            this.m_isEdit = true;
        }

        /// <summary>
        /// Moves the selected static object to slot 0 and shifts the objects before it one slot up.
        /// For example, with length 5 and index 2, [a,b,c,d,e] becomes [c,a,b,d,e]. Index 0 or -1
        /// stops here.
        /// </summary>
        private void sendToBackStaticMenuItem_Click(object sender, System.EventArgs e)
        {
            int length = mPelveVanResultsDocument.StaticObjects.Length;
            int index = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
            if (index <= 0)
                return;
            ICustomPaint[] temp = new ICustomPaint[length];

            temp[0] = mPelveVanResultsDocument.StaticObjects[index];
            // Copies the index objects before the moved one into slots 1 to index.
            Array.Copy(mPelveVanResultsDocument.StaticObjects, 0, temp, 1, index);
            // Copies the objects after the moved one to the same positions they had, since the
            // shift only affects slots 0 to index.
            Array.Copy(mPelveVanResultsDocument.StaticObjects, index+1, temp, index+1, length - index - 1);

            mPelveVanResultsDocument.StaticObjects = temp;
            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects, 
                                  mPelveVanResultsDocument.DefaultPageSettings);
            objectBrowser.SelectStaticNode(0);
            this.m_isEdit = true;
        }

        private void menuItemCurrentObjectProperty_Click(object sender, System.EventArgs e)
        {
            OpenProperty();
        }
        #endregion

        #region PelveVan Work Routines

        /// <summary>
        /// Public entry point for starting a blank document. It does the same as the New menu item.
        /// </summary>
        public void NewDoc()
        {
            NewDocument();

            saveAsMenuItem.Enabled = true;
            saveMenuItem.Enabled = true;
            closeDocumentMenuItem.Enabled = true;

        }
        /// <summary>
        /// Public entry point for opening a file. It also enables print preview, since a loaded
        /// document can be previewed.
        /// </summary>
        public void Open(string stringFileName)
        {
            this.OpenDocument(stringFileName);
            saveAsMenuItem.Enabled = true;
            saveMenuItem.Enabled = true;
            closeDocumentMenuItem.Enabled = true;
            printPreviewMenuItem.Enabled = true;
        }
        
        /// <summary>
        /// Creates a blank document with empty object arrays and a new Parameters collection. It
        /// hooks the document's margin and page-layout events, loads the tree and the pane, shows
        /// the edit tab and attaches the pane's context menu. It does not clear m_isEdit or
        /// theFilenameToSave.
        /// </summary>
        private void NewDocument()
        {
            mPelveVanResultsDocument = new PelveVan(true);
            mPelveVanResultsDocument.Parameters = new Parameters();
            mPelveVanResultsDocument.StaticObjects = new ICustomPaint[0];
            mPelveVanResultsDocument.DynamicObjects = new ICustomPaint[0];

            // A margin change reruns the alignment setters of all objects. A page-layout change
            // resizes the pane through ResizeDesignPane.
            mPelveVanResultsDocument.OnMarginsChanged += new MarginsChangedHandler(RepeatAlignments);
            mPelveVanResultsDocument.OnPageLayoutChanged += new PageLayoutChangedHandler(ResizeDesignPane);
            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);
            // The pane gets its size from the page settings before the objects are handed to it.
            designPane.SetSize(mPelveVanResultsDocument.DefaultPageSettings);
            designPane.mDetailsSQL = mPelveVanResultsDocument.DetailsSQL;
            designPane.mDetailsSQL = mPelveVanResultsDocument.DetailsSQL;
            designPane.SQLType = mPelveVanResultsDocument.SQLType;
            designPane.UseGrid = mPelveVanResultsDocument.UseGrid;
            designPane.GridSize = mPelveVanResultsDocument.GridSize;
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects, 
                                  mPelveVanResultsDocument.DefaultPageSettings);

            editPage.Text = "[新規フォーム]";
            // Arrange and CloseDocument remove the edit tab. The Contains check adds it back
            // without adding it a second time.
            if (!tabPanel.TabPages.Contains(editPage))
            {
                tabPanel.TabPages.Add(editPage);
            }
            mPelveVanResultsDocument.Parameters.CollectionModified +=
                new ParametersModified_EventHandler(ParametersModified_EventHandler);
            // Attached only now, because the context menu handlers all read
            // mPelveVanResultsDocument.
            designPane.ContextMenu = DesignPanelContextMenu;            
        }
        /// <summary>
        /// Loads the document from the file and wires it like NewDocument. It also selects the root
        /// node, remembers the file path for Save, and runs the grid change handler with a null
        /// sender to sync the pane and the tree. Finally it marks the document unedited.
        /// </summary>
        public void OpenDocument(string filename)
        {
            mPelveVanResultsDocument = new PelveVan(true);
            mPelveVanResultsDocument.setXML(filename);
            mPelveVanResultsDocument.OnMarginsChanged += new MarginsChangedHandler(RepeatAlignments);
            // Here a page-layout change reruns the alignments directly and through
            // ResizeDesignPane, since that handler also calls RepeatAlignments.
            mPelveVanResultsDocument.OnPageLayoutChanged += new PageLayoutChangedHandler(RepeatAlignments);
            mPelveVanResultsDocument.OnPageLayoutChanged += new PageLayoutChangedHandler(ResizeDesignPane);

            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);

            designPane.SetSize(mPelveVanResultsDocument.DefaultPageSettings);
            designPane.mDetailsSQL = mPelveVanResultsDocument.DetailsSQL;
            designPane.mDetailsSQL = mPelveVanResultsDocument.DetailsSQL;
            designPane.SQLType = mPelveVanResultsDocument.SQLType;
            designPane.UseGrid = mPelveVanResultsDocument.UseGrid;
            designPane.GridSize = mPelveVanResultsDocument.GridSize;
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects, 
                                  mPelveVanResultsDocument.DefaultPageSettings);
            // Nodes[0] throws if SetData produced no nodes. That is caught and written to the
            // console, and loading goes on.
            try
            {
                ArrayList temp = new ArrayList();
                temp.Add(objectBrowser.Nodes[0]);
                objectBrowser.SelectedNodes = temp;
            }
            catch (Exception e)
            {
                Console.Write(e.Message);
            }

            if (!tabPanel.TabPages.Contains(editPage))
            {
                tabPanel.TabPages.Add(editPage);
            }

            editPage.Text = "[" + filename + "]";
            // Save writes back to the path that was opened, not to a path built from SettingName.
            theFilenameToSave = filename;
            designPane.Focus();
            mPelveVanResultsDocument.Parameters.CollectionModified +=
                new ParametersModified_EventHandler(ParametersModified_EventHandler);
            designPane.ContextMenu = DesignPanelContextMenu;
            // The null sender selects the branch that copies the page and grid settings into the
            // pane and rebuilds the tree from the loaded document.
            this.propertyGrid_PropertyValueChanged(null, new PropertyValueChangedEventArgs(null, null));
            // Must come last, because the call above sets m_isEdit to true.
            this.m_isEdit = false;
        }
        /// <summary>
        /// Assigns each static and dynamic object's HorizontalAlignment and VerticalAlignment their
        /// own current values. The values stay the same, but whatever their setters do runs again
        /// after a margin or layout change. The sender is not used.
        /// </summary>
        public void RepeatAlignments(object sender)
        {
            for (int i = 0; i < mPelveVanResultsDocument.StaticObjects.Length; i++)
            {
                mPelveVanResultsDocument.StaticObjects[i].HorizontalAlignment = mPelveVanResultsDocument.StaticObjects[i].HorizontalAlignment;
                mPelveVanResultsDocument.StaticObjects[i].VerticalAlignment = mPelveVanResultsDocument.StaticObjects[i].VerticalAlignment;
            }
            for (int i = 0; i < mPelveVanResultsDocument.DynamicObjects.Length; i++)
            {
                mPelveVanResultsDocument.DynamicObjects[i].HorizontalAlignment = mPelveVanResultsDocument.DynamicObjects[i].HorizontalAlignment;
                mPelveVanResultsDocument.DynamicObjects[i].VerticalAlignment = mPelveVanResultsDocument.DynamicObjects[i].VerticalAlignment;
            }
        }
        #endregion

        /// <summary>
        /// Shows text in the left status bar panel, which is set to spring and take up the free
        /// width.
        /// </summary>
        public void WriteMessage(string theMessage)
        {
            messagePanel.Text = theMessage;
        }
        
        #region Routines

        /// <summary>
        /// Runs once from the constructor, so the form starts with no tabs.
        /// </summary>
        private void Arrange()
        {
            tabPanel.TabPages.Clear();
            
        }

        /// <summary>
        /// Drops the document and clears the grid, the tree, the pane selection and the tabs. It
        /// also disables the document-dependent File items.
        /// </summary>
        private void CloseDocument()
        {
            mPelveVanResultsDocument = null;
            propertyGrid.SelectedObject = null;
            this.objectBrowser.Nodes.Clear();
            designPane.ClearSelections();
            tabPanel.TabPages.Clear();

            saveAsMenuItem.Enabled = false;
            saveMenuItem.Enabled = false;
            closeDocumentMenuItem.Enabled = false;
            printPreviewMenuItem.Enabled = false;

            WriteMessage("Document closed.");
        }

        /// <summary>
        /// Removes the object of the single SelectedNode from its array. A copy one element shorter
        /// is built, and only the entry at the position of the selected node among its siblings is
        /// skipped. For example, with 3 static objects and node 1 selected, the new array holds
        /// objects 0 and 2. The number of sibling nodes must equal the array length.
        /// </summary>
        private void DeleteNode()
        {

            if (objectBrowser.SelectedNode == null)
                return;
            if (objectBrowser.IsStaticNode(objectBrowser.SelectedNode))
            {
                int length = mPelveVanResultsDocument.StaticObjects.Length;
                ICustomPaint[] temp = new ICustomPaint[length - 1];
                int position = 0;
                for (int i = 0; i < mPelveVanResultsDocument.StaticObjects.Length; i++)
                {
                    // Nodes are compared by reference, position by position, so tree position i
                    // must correspond to array index i.
                    if (objectBrowser.SelectedNode.Parent.Nodes[i] != objectBrowser.SelectedNode)
                    {
                        temp[position++] = mPelveVanResultsDocument.StaticObjects[i];
                    }
                }
                mPelveVanResultsDocument.StaticObjects = temp;
                objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                      mPelveVanResultsDocument.StaticObjects,
                                      mPelveVanResultsDocument.DynamicObjects,
                                      mPelveVanResultsDocument.RowInfo);
                designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                      mPelveVanResultsDocument.DynamicObjects, 
                                      mPelveVanResultsDocument.DefaultPageSettings);
                // Clears the pane selection, since the deleted object may have been selected
                // there.
                designPane.SelectObjects( null );
            }
            else if (objectBrowser.IsDynamicNode(objectBrowser.SelectedNode))
            {
                int length = mPelveVanResultsDocument.DynamicObjects.Length;
                ICustomPaint[] temp = new ICustomPaint[length - 1];
                int position = 0;
                for (int i = 0; i < mPelveVanResultsDocument.DynamicObjects.Length; i++)
                {
                    if (objectBrowser.SelectedNode.Parent.Nodes[i] != objectBrowser.SelectedNode)
                    {
                        temp[position++] = mPelveVanResultsDocument.DynamicObjects[i];
                    }
                }
                mPelveVanResultsDocument.DynamicObjects = temp;
                objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                      mPelveVanResultsDocument.StaticObjects,
                                      mPelveVanResultsDocument.DynamicObjects,
                                      mPelveVanResultsDocument.RowInfo);
                designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                      mPelveVanResultsDocument.DynamicObjects,
                                      mPelveVanResultsDocument.DefaultPageSettings);
                designPane.SelectObjects( null );
            }
            this.m_isEdit = true;
        }

        /// <summary>
        /// Close first runs the closing handler, which may ask to save. Exit then ends the message
        /// loop.
        /// </summary>
        private void DoClose()
        {
            this.Close();
            Application.Exit();
        }

        /// <summary>
        /// Clones the selected static object, moves the copy 10 right and 10 up, and appends it at
        /// the end. For example, an original at (50,40) gives a copy at (60,30) in the last slot,
        /// and that node is selected. A selection outside the static nodes returns without change.
        /// </summary>
        private void duplicateStaticObject()
        {
            int length = mPelveVanResultsDocument.StaticObjects.Length;
            int orgPosition = objectBrowser.staticContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
            if (orgPosition < 0) return;
            ICustomPaint[] temp = new ICustomPaint[length + 1];
            // Clone returns object. The `as` cast gives null for a type that is not ICustomPaint.
            ICustomPaint newObject = mPelveVanResultsDocument.StaticObjects[orgPosition].Clone() as ICustomPaint;
            newObject.X += 10;
            newObject.Y -= 10;
            temp[length] = newObject;
            // The old objects fill slots 0 to length-1, after the copy was already placed in slot
            // length.
            Array.Copy(mPelveVanResultsDocument.StaticObjects, 0, temp, 0, length);
            mPelveVanResultsDocument.StaticObjects = temp;
            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects, 
                                  mPelveVanResultsDocument.DefaultPageSettings);
            objectBrowser.SelectStaticNode(length);
            this.m_isEdit = true;
        }       

        /// <summary>
        /// Does the same as duplicateStaticObject for the dynamic objects, using the dynamic node
        /// list and SelectDynamicNode.
        /// </summary>
        private void duplicateDynamicObject()
        {
            int length = mPelveVanResultsDocument.DynamicObjects.Length;
            int orgPosition = objectBrowser.dynamicContentsNode.Nodes.IndexOf(objectBrowser.SelectedNode);
            if (orgPosition < 0) return;
            ICustomPaint[] temp = new ICustomPaint[length + 1];
            ICustomPaint newObject = mPelveVanResultsDocument.DynamicObjects[orgPosition].Clone() as ICustomPaint;
            newObject.X += 10;
            newObject.Y -= 10;
            temp[length] = newObject;
            
            Array.Copy(mPelveVanResultsDocument.DynamicObjects, 0, temp, 0, length);
            mPelveVanResultsDocument.DynamicObjects = temp;
            objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                                  mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects,
                                  mPelveVanResultsDocument.RowInfo);
            designPane.SetObjects(mPelveVanResultsDocument.StaticObjects,
                                  mPelveVanResultsDocument.DynamicObjects, 
                                  mPelveVanResultsDocument.DefaultPageSettings);
            objectBrowser.SelectDynamicNode(length);
            this.m_isEdit = true;
        }

        /// <summary>
        /// Swaps two entries of the array it is given, in place. Both indices must be within the
        /// array.
        /// </summary>
        private void SwitchObjects(ICustomPaint[] theObjects, int firstIndex, int secondIndex)
        {
            ICustomPaint tempObject = theObjects[secondIndex];
            theObjects[secondIndex] = theObjects[firstIndex];
            theObjects[firstIndex] = tempObject;
        }

        /// <summary>
        /// Handler for the document's page-layout event. It resizes the pane to the new page
        /// settings, refreshes the pane's details SQL and reruns the alignment setters.
        /// </summary>
        private void ResizeDesignPane(object sender)
        {

            designPane.SetSize(mPelveVanResultsDocument.DefaultPageSettings);
            designPane.mDetailsSQL = mPelveVanResultsDocument.DetailsSQL;
            RepeatAlignments(mPelveVanResultsDocument);
        }

        /// <summary>
        /// Returns the index of the first dynamic object that is the same reference as t, or -1.
        /// Any exception, for example from a null document, also gives -1.
        /// </summary>
        private int FindDynamicObject(ICustomPaint t)
        {
            try
            {
                for (int i = 0; i < mPelveVanResultsDocument.DynamicObjects.Length; i++)
                {
                    // With the interface type on both sides, == compares references, so an equal
                    // but separate object is not matched.
                    if (mPelveVanResultsDocument.DynamicObjects[i] == t)
                    {
                        return i;
                    }
                }
            }
            catch
            {
                return -1;
            }
            return -1;
        }

        /// <summary>
        /// Does the same lookup as FindDynamicObject over StaticObjects. Static objects are the
        /// ones shown in the grid and changed by the edit handlers.
        /// </summary>
        private int FindStaticObject(ICustomPaint t)
        {
            try
            {
                for (int i = 0; i < mPelveVanResultsDocument.StaticObjects.Length; i++)
                {
                    if (mPelveVanResultsDocument.StaticObjects[i] == t)
                    {
                        return i;
                    }
                }
            }
            catch
            {
                return -1;
            }
            return -1;
        }

        #endregion Routines

        #region Windows Form Designer generated code
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Only the components container is disposed here. The controls are disposed by the
            // base Form.
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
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
            this.menuItem28 = new System.Windows.Forms.MenuItem();
            this.menuItem20 = new System.Windows.Forms.MenuItem();
            this.menuItem10 = new System.Windows.Forms.MenuItem();
            this.menuItem5 = new System.Windows.Forms.MenuItem();
            this.menuItemAddLabel = new System.Windows.Forms.MenuItem();
            this.menuItemAddTextBox = new System.Windows.Forms.MenuItem();
            this.browserRowInfoConTextMenu = new System.Windows.Forms.ContextMenu();
            this.menuItem11 = new System.Windows.Forms.MenuItem();
            this.aboutMenuItem = new System.Windows.Forms.MenuItem();
            this.designPane = new jp.co.braravel.CyriVio.DesignPane();
            this.statusBar1 = new System.Windows.Forms.StatusBar();
            this.messagePanel = new System.Windows.Forms.StatusBarPanel();
            this.selectionPanel = new System.Windows.Forms.StatusBarPanel();
            this.propertyGrid = new System.Windows.Forms.PropertyGrid();
            this.rightPanel = new System.Windows.Forms.Panel();
            this.browserPanel = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.objectBrowser = new jp.co.braravel.CyriVioDesigner.ObjectBrowser();
            this.browserImageList = new System.Windows.Forms.ImageList(this.components);
            this.browserLabel = new System.Windows.Forms.Label();
            this.splitter2 = new System.Windows.Forms.Splitter();
            this.propertyPanel = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.propertyLabel = new System.Windows.Forms.Label();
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
            this.splitter3 = new System.Windows.Forms.Splitter();
            this.menuItem6 = new System.Windows.Forms.MenuItem();
            this.menuItem7 = new System.Windows.Forms.MenuItem();
            this.menuItem8 = new System.Windows.Forms.MenuItem();
            this.menuItem18 = new System.Windows.Forms.MenuItem();
            this.menuItem14 = new System.Windows.Forms.MenuItem();
            this.menuItemSep8 = new System.Windows.Forms.MenuItem();
            this.addRowInfoToTextFieldMenuItem = new System.Windows.Forms.MenuItem();
            this.printPreviewDialog = new System.Windows.Forms.PrintPreviewDialog();
            this.menuItemCurrentObjectProperty = new System.Windows.Forms.MenuItem();
            this.tabPanel = new System.Windows.Forms.TabControl();
            this.editPage = new System.Windows.Forms.TabPage();
            this.scrollPanel = new System.Windows.Forms.Panel();
            this.toolBarCommandImageList = new System.Windows.Forms.ImageList(this.components);
            this.toolBar_Command = new System.Windows.Forms.ToolBar();
            this.toolBarButton_New = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Open = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Save = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Sep1 = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Pointer = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Sep2 = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Label = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Text = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Combobox = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_CheckBox = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Sep4 = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Delete = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_Sep5 = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton_About = new System.Windows.Forms.ToolBarButton();
            this.DesignPanelContextMenu = new System.Windows.Forms.ContextMenu();
            this.menuItemCurrentObjectCopy = new System.Windows.Forms.MenuItem();
            this.menuItemCurrentObjectDelete = new System.Windows.Forms.MenuItem();
            this.printSettingDialog = new System.Windows.Forms.PrintDialog();
            this.panel_ToolBar = new System.Windows.Forms.Panel();
            this.customButton_Save = new jp.co.braravel.CustomComponent.CustomButton();
            this.numericUpDown_FontSize = new System.Windows.Forms.NumericUpDown();
            this.customComboBox_FontFamily = new jp.co.braravel.CustomComponent.CustomComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.messagePanel)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.selectionPanel)).BeginInit();
            this.rightPanel.SuspendLayout();
            this.browserPanel.SuspendLayout();
            this.panel3.SuspendLayout();
            this.propertyPanel.SuspendLayout();
            this.panel1.SuspendLayout();
            this.tabPanel.SuspendLayout();
            this.editPage.SuspendLayout();
            this.scrollPanel.SuspendLayout();
            this.panel_ToolBar.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDown_FontSize)).BeginInit();
            this.SuspendLayout();
            // 
            // mainMenu
            // 
            this.mainMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.fileMenuItem,
            this.menuItem3,
            this.menuItem11});
            // 
            // fileMenuItem
            // 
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
            // 
            // newMenuItem
            // 
            this.newMenuItem.Index = 0;
            this.newMenuItem.Text = "新規作成";
            this.newMenuItem.Visible = false;
            this.newMenuItem.Click += new System.EventHandler(this.newMenuItem_Click);
            // 
            // openMenuItem
            // 
            this.openMenuItem.Index = 1;
            this.openMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlO;
            this.openMenuItem.Text = "開く";
            this.openMenuItem.Visible = false;
            this.openMenuItem.Click += new System.EventHandler(this.openMenuItem_Click);
            // 
            // saveMenuItem
            // 
            this.saveMenuItem.Enabled = false;
            this.saveMenuItem.Index = 2;
            this.saveMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlS;
            this.saveMenuItem.Text = "保存";
            this.saveMenuItem.Click += new System.EventHandler(this.saveMenuItem_Click);
            // 
            // saveAsMenuItem
            // 
            this.saveAsMenuItem.Enabled = false;
            this.saveAsMenuItem.Index = 3;
            this.saveAsMenuItem.Text = "名前をつけて保存";
            this.saveAsMenuItem.Visible = false;
            this.saveAsMenuItem.Click += new System.EventHandler(this.saveAsMenuItem_Click);
            // 
            // menuItem19
            // 
            this.menuItem19.Index = 4;
            this.menuItem19.Text = "-";
            // 
            // printPreviewMenuItem
            // 
            this.printPreviewMenuItem.Enabled = false;
            this.printPreviewMenuItem.Index = 5;
            this.printPreviewMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftP;
            this.printPreviewMenuItem.Text = "プレビュー";
            this.printPreviewMenuItem.Visible = false;
            this.printPreviewMenuItem.Click += new System.EventHandler(this.printPreviewMenuItem_Click);
            // 
            // menuItem12
            // 
            this.menuItem12.Index = 6;
            this.menuItem12.Text = "-";
            this.menuItem12.Visible = false;
            // 
            // closeDocumentMenuItem
            // 
            this.closeDocumentMenuItem.Enabled = false;
            this.closeDocumentMenuItem.Index = 7;
            this.closeDocumentMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlW;
            this.closeDocumentMenuItem.Text = "閉じる";
            this.closeDocumentMenuItem.Visible = false;
            this.closeDocumentMenuItem.Click += new System.EventHandler(this.closeDocumentMenuItem_Click);
            // 
            // menuItem2
            // 
            this.menuItem2.Index = 8;
            this.menuItem2.Text = "-";
            this.menuItem2.Visible = false;
            // 
            // exitMenuItem
            // 
            this.exitMenuItem.Index = 9;
            this.exitMenuItem.Text = "終了";
            this.exitMenuItem.Click += new System.EventHandler(this.exitMenuItem_Click);
            // 
            // menuItem3
            // 
            this.menuItem3.Index = 1;
            this.menuItem3.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.menuItem28,
            this.menuItem20,
            this.menuItem10,
            this.menuItem5});
            this.menuItem3.Text = "編集";
            this.menuItem3.Visible = false;
            // 
            // menuItem28
            // 
            this.menuItem28.Index = 0;
            this.menuItem28.Text = "オブジェクトを複製";
            this.menuItem28.Click += new System.EventHandler(this.menuItem28_Click);
            // 
            // menuItem20
            // 
            this.menuItem20.Index = 1;
            this.menuItem20.Text = "削除";
            this.menuItem20.Click += new System.EventHandler(this.menuItem20_Click);
            // 
            // menuItem10
            // 
            this.menuItem10.Index = 2;
            this.menuItem10.Text = "-";
            // 
            // menuItem5
            // 
            this.menuItem5.Index = 3;
            this.menuItem5.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.menuItemAddLabel,
            this.menuItemAddTextBox});
            this.menuItem5.Text = "オブジェクト追加";
            this.menuItemAddLabel.Index = 0;
            this.menuItemAddLabel.Text = "ラベル";
            this.menuItemAddLabel.Click += new System.EventHandler(this.menuItemAddLabel_Click);
            this.menuItemAddTextBox.Index = 1;
            this.menuItemAddTextBox.Text = "テキストボックス";
            this.menuItemAddTextBox.Click += new System.EventHandler(this.menuItemAddTextBox_Click);
            // 
            // menuItem11
            // 
            this.menuItem11.Index = 2;
            this.menuItem11.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.aboutMenuItem});
            this.menuItem11.Text = "ヘルプ";
            this.menuItem11.Visible = false;
            // 
            // aboutMenuItem
            // 
            this.aboutMenuItem.Index = 0;
            this.aboutMenuItem.Text = "バージョン情報";
            this.aboutMenuItem.Click += new System.EventHandler(this.aboutMenuItem_Click);
            // 
            // designPane
            // 
            this.designPane.BackColor = System.Drawing.SystemColors.Control;
            this.designPane.GridSize = new System.Drawing.Size(4, 4);
            this.designPane.Location = new System.Drawing.Point(0, 0);
            this.designPane.Name = "designPane";
            this.designPane.Size = new System.Drawing.Size(384, 325);
            this.designPane.SQLType = jp.co.braravel.CyriVio.PelveVan.enumSQLType.Easy;
            this.designPane.TabIndex = 0;
            this.designPane.UseGrid = true;
            this.designPane.Click += new System.EventHandler(this.designPane_Click);
            this.designPane.OnSelectionChanged += new jp.co.braravel.CyriVio.SelectionChangedHandler(this.designPane_OnSelectionChanged);
            this.designPane.OnMoving += new jp.co.braravel.CyriVio.SelectionChangedHandler(this.designPane_OnMoving);
            this.designPane.KeyUp += new System.Windows.Forms.KeyEventHandler(this.designPane_KeyUp);
            this.designPane.OnMoveFinished += new jp.co.braravel.CyriVio.SelectionChangedHandler(this.designPane_OnMoveFinished);
            this.designPane.DoubleClick += new System.EventHandler(this.designPane_DoubleClick);
            // 
            // statusBar1
            // 
            this.statusBar1.Location = new System.Drawing.Point(0, 435);
            this.statusBar1.Name = "statusBar1";
            this.statusBar1.Panels.AddRange(new System.Windows.Forms.StatusBarPanel[] {
            this.messagePanel,
            this.selectionPanel});
            this.statusBar1.ShowPanels = true;
            this.statusBar1.Size = new System.Drawing.Size(732, 20);
            this.statusBar1.SizingGrip = false;
            this.statusBar1.TabIndex = 3;
            this.statusBar1.Text = "statusBar1";
            // 
            // messagePanel
            // 
            this.messagePanel.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring;
            this.messagePanel.Width = 512;
            // 
            // selectionPanel
            // 
            this.selectionPanel.Width = 220;
            // 
            // propertyGrid
            // 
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
            this.propertyGrid.PropertyValueChanged += new System.Windows.Forms.PropertyValueChangedEventHandler(this.propertyGrid_PropertyValueChanged);
            // 
            // rightPanel
            // 
            this.rightPanel.Controls.Add(this.browserPanel);
            this.rightPanel.Controls.Add(this.splitter2);
            this.rightPanel.Controls.Add(this.propertyPanel);
            this.rightPanel.Dock = System.Windows.Forms.DockStyle.Right;
            this.rightPanel.Location = new System.Drawing.Point(500, 60);
            this.rightPanel.Name = "rightPanel";
            this.rightPanel.Size = new System.Drawing.Size(232, 375);
            this.rightPanel.TabIndex = 5;
            // 
            // browserPanel
            // 
            this.browserPanel.Controls.Add(this.panel3);
            this.browserPanel.Controls.Add(this.browserLabel);
            this.browserPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.browserPanel.DockPadding.Left = 1;
            this.browserPanel.DockPadding.Right = 2;
            this.browserPanel.Location = new System.Drawing.Point(0, 0);
            this.browserPanel.Name = "browserPanel";
            this.browserPanel.Size = new System.Drawing.Size(232, 114);
            this.browserPanel.TabIndex = 2;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.objectBrowser);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.DockPadding.Top = 1;
            this.panel3.Location = new System.Drawing.Point(1, 15);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(229, 99);
            this.panel3.TabIndex = 3;
            // 
            // objectBrowser
            // 
            this.objectBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.objectBrowser.HideSelection = false;
            this.objectBrowser.ImageIndex = 4;
            this.objectBrowser.ImageList = this.browserImageList;
            this.objectBrowser.Location = new System.Drawing.Point(0, 1);
            this.objectBrowser.Name = "objectBrowser";
            this.objectBrowser.SelectedImageIndex = 4;
            this.objectBrowser.Size = new System.Drawing.Size(229, 98);
            this.objectBrowser.TabIndex = 2;
            this.objectBrowser.AfterCustomSelect += new jp.co.braravel.CyriVio.AfterCustomSelectHandler(this.objectBrowser_AfterCustomSelect);
            // 
            // browserImageList
            // 
            this.browserImageList.ImageSize = new System.Drawing.Size(16, 16);
            this.browserImageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("browserImageList.ImageStream")));
            this.browserImageList.TransparentColor = System.Drawing.Color.Transparent;
            // 
            // browserLabel
            // 
            this.browserLabel.BackColor = System.Drawing.SystemColors.ActiveCaption;
            this.browserLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.browserLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.browserLabel.ForeColor = System.Drawing.SystemColors.Window;
            this.browserLabel.Location = new System.Drawing.Point(1, 0);
            this.browserLabel.Name = "browserLabel";
            this.browserLabel.Size = new System.Drawing.Size(229, 15);
            this.browserLabel.TabIndex = 1;
            this.browserLabel.Text = "設定情報";
            // 
            // splitter2
            // 
            this.splitter2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.splitter2.Location = new System.Drawing.Point(0, 114);
            this.splitter2.Name = "splitter2";
            this.splitter2.Size = new System.Drawing.Size(232, 2);
            this.splitter2.TabIndex = 1;
            this.splitter2.TabStop = false;
            // 
            // propertyPanel
            // 
            this.propertyPanel.Controls.Add(this.panel1);
            this.propertyPanel.Controls.Add(this.propertyLabel);
            this.propertyPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.propertyPanel.DockPadding.Left = 2;
            this.propertyPanel.DockPadding.Right = 2;
            this.propertyPanel.Location = new System.Drawing.Point(0, 116);
            this.propertyPanel.Name = "propertyPanel";
            this.propertyPanel.Size = new System.Drawing.Size(232, 259);
            this.propertyPanel.TabIndex = 0;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.propertyGrid);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.DockPadding.Bottom = 1;
            this.panel1.DockPadding.Top = 1;
            this.panel1.Location = new System.Drawing.Point(2, 15);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(228, 244);
            this.panel1.TabIndex = 1;
            // 
            // propertyLabel
            // 
            this.propertyLabel.BackColor = System.Drawing.SystemColors.ActiveCaption;
            this.propertyLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.propertyLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.propertyLabel.ForeColor = System.Drawing.SystemColors.Window;
            this.propertyLabel.Location = new System.Drawing.Point(2, 0);
            this.propertyLabel.Name = "propertyLabel";
            this.propertyLabel.Size = new System.Drawing.Size(228, 15);
            this.propertyLabel.TabIndex = 0;
            this.propertyLabel.Text = "プロパティ";
            // 
            // menuItem4
            // 
            this.menuItem4.Index = -1;
            this.menuItem4.Text = "";
            // 
            // deleteStaticObjectMenuItem
            // 
            this.deleteStaticObjectMenuItem.Index = -1;
            this.deleteStaticObjectMenuItem.Text = "";
            // 
            // menuItem1
            // 
            this.menuItem1.Index = -1;
            this.menuItem1.Text = "";
            // 
            // backOneMenuItem
            // 
            this.backOneMenuItem.Index = -1;
            this.backOneMenuItem.Text = "";
            // 
            // sendToBackStaticMenuItem
            // 
            this.sendToBackStaticMenuItem.Index = -1;
            this.sendToBackStaticMenuItem.Text = "";
            // 
            // forwardOneStaticMenuItem
            // 
            this.forwardOneStaticMenuItem.Index = -1;
            this.forwardOneStaticMenuItem.Text = "";
            // 
            // bringForwardStaticMenuItem
            // 
            this.bringForwardStaticMenuItem.Index = -1;
            this.bringForwardStaticMenuItem.Text = "";
            // 
            // menuItem17
            // 
            this.menuItem17.Index = -1;
            this.menuItem17.Text = "";
            // 
            // duplicateStaticMenuItem
            // 
            this.duplicateStaticMenuItem.Index = -1;
            this.duplicateStaticMenuItem.Text = "";
            // 
            // RootbringForwardStaticMenuItem
            // 
            this.RootbringForwardStaticMenuItem.Index = 6;
            this.RootbringForwardStaticMenuItem.Text = "最前面へ";
            this.RootbringForwardStaticMenuItem.Click += new System.EventHandler(this.bringForwardStaticMenuItem_Click);
            // 
            // RootbackOneMenuItem
            // 
            this.RootbackOneMenuItem.Index = 3;
            this.RootbackOneMenuItem.Text = "背面へ";
            this.RootbackOneMenuItem.Click += new System.EventHandler(this.backOneStaticMenuItem_Click);
            // 
            // RootsendToBackStaticMenuItem
            // 
            this.RootsendToBackStaticMenuItem.Index = 4;
            this.RootsendToBackStaticMenuItem.Text = "最背面へ";
            this.RootsendToBackStaticMenuItem.Click += new System.EventHandler(this.sendToBackStaticMenuItem_Click);
            // 
            // RootforwardOneStaticMenuItem
            // 
            this.RootforwardOneStaticMenuItem.Index = 5;
            this.RootforwardOneStaticMenuItem.Text = "前面へ";
            this.RootforwardOneStaticMenuItem.Click += new System.EventHandler(this.forwardOneStaticMenuItem_Click);
            // 
            // splitter3
            // 
            this.splitter3.Location = new System.Drawing.Point(0, 60);
            this.splitter3.Name = "splitter3";
            this.splitter3.Size = new System.Drawing.Size(3, 375);
            this.splitter3.TabIndex = 11;
            this.splitter3.TabStop = false;
            // 
            // menuItem6
            // 
            this.menuItem6.Index = -1;
            this.menuItem6.Text = "";
            // 
            // menuItem7
            // 
            this.menuItem7.Index = -1;
            this.menuItem7.Text = "";
            // 
            // menuItem8
            // 
            this.menuItem8.Index = -1;
            this.menuItem8.Text = "";
            // 
            // menuItem18
            // 
            this.menuItem18.Index = -1;
            this.menuItem18.Text = "";
            // 
            // menuItem14
            // 
            this.menuItem14.Index = 2;
            this.menuItem14.Text = "-";
            // 
            // menuItemSep8
            // 
            this.menuItemSep8.Index = 7;
            this.menuItemSep8.Text = "-";
            // 
            // addRowInfoToTextFieldMenuItem
            // 
            this.addRowInfoToTextFieldMenuItem.Index = 0;
            this.addRowInfoToTextFieldMenuItem.Text = "テキストボックスを追加";
            this.addRowInfoToTextFieldMenuItem.Click += new System.EventHandler(this.addRowInfoToTextFieldMenuItem_Click);
            this.browserRowInfoConTextMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.addRowInfoToTextFieldMenuItem});
            // 
            // printPreviewDialog
            // 
            this.printPreviewDialog.AutoScrollMargin = new System.Drawing.Size(0, 0);
            this.printPreviewDialog.AutoScrollMinSize = new System.Drawing.Size(0, 0);
            this.printPreviewDialog.ClientSize = new System.Drawing.Size(400, 300);
            this.printPreviewDialog.Enabled = true;
            this.printPreviewDialog.Icon = ((System.Drawing.Icon)(resources.GetObject("printPreviewDialog.Icon")));
            this.printPreviewDialog.Location = new System.Drawing.Point(778, 17);
            this.printPreviewDialog.MinimumSize = new System.Drawing.Size(375, 250);
            this.printPreviewDialog.Name = "printPreviewDialog";
            this.printPreviewDialog.TransparencyKey = System.Drawing.Color.Empty;
            this.printPreviewDialog.Visible = false;
            // 
            // menuItemCurrentObjectProperty
            // 
            this.menuItemCurrentObjectProperty.Index = 8;
            this.menuItemCurrentObjectProperty.Text = "プロパティ";
            this.menuItemCurrentObjectProperty.Click += new System.EventHandler(this.menuItemCurrentObjectProperty_Click);
            // 
            // tabPanel
            // 
            this.tabPanel.Controls.Add(this.editPage);
            this.tabPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabPanel.Location = new System.Drawing.Point(3, 60);
            this.tabPanel.Name = "tabPanel";
            this.tabPanel.SelectedIndex = 0;
            this.tabPanel.Size = new System.Drawing.Size(497, 375);
            this.tabPanel.TabIndex = 7;
            // 
            // editPage
            // 
            this.editPage.Controls.Add(this.scrollPanel);
            this.editPage.Location = new System.Drawing.Point(4, 21);
            this.editPage.Name = "editPage";
            this.editPage.Size = new System.Drawing.Size(489, 350);
            this.editPage.TabIndex = 0;
            this.editPage.Text = "Page";
            // 
            // scrollPanel
            // 
            this.scrollPanel.AutoScroll = true;
            this.scrollPanel.BackColor = System.Drawing.SystemColors.ControlDark;
            this.scrollPanel.Controls.Add(this.designPane);
            this.scrollPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.scrollPanel.DockPadding.Left = 1;
            this.scrollPanel.Location = new System.Drawing.Point(0, 0);
            this.scrollPanel.Name = "scrollPanel";
            this.scrollPanel.Size = new System.Drawing.Size(489, 350);
            this.scrollPanel.TabIndex = 2;
            // 
            // toolBarCommandImageList
            // 
            this.toolBarCommandImageList.ImageSize = new System.Drawing.Size(16, 16);
            this.toolBarCommandImageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("toolBarCommandImageList.ImageStream")));
            this.toolBarCommandImageList.TransparentColor = System.Drawing.Color.Transparent;
            // 
            // toolBar_Command
            // 
            this.toolBar_Command.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
            this.toolBarButton_New,
            this.toolBarButton_Open,
            this.toolBarButton_Save,
            this.toolBarButton_Sep1,
            this.toolBarButton_Pointer,
            this.toolBarButton_Sep2,
            this.toolBarButton_Label,
            this.toolBarButton_Text,
            this.toolBarButton_Combobox,
            this.toolBarButton_CheckBox,
            this.toolBarButton_Sep4,
            this.toolBarButton_Delete,
            this.toolBarButton_Sep5,
            this.toolBarButton_About});
            this.toolBar_Command.DropDownArrows = true;
            this.toolBar_Command.ImageList = this.toolBarCommandImageList;
            this.toolBar_Command.Location = new System.Drawing.Point(0, 32);
            this.toolBar_Command.Name = "toolBar_Command";
            this.toolBar_Command.ShowToolTips = true;
            this.toolBar_Command.Size = new System.Drawing.Size(732, 28);
            this.toolBar_Command.TabIndex = 8;
            this.toolBar_Command.Visible = false;
            this.toolBar_Command.ButtonClick += new System.Windows.Forms.ToolBarButtonClickEventHandler(this.toolBar_Command_ButtonClick);
            // 
            // toolBarButton_New
            // 
            this.toolBarButton_New.ImageIndex = 0;
            this.toolBarButton_New.Visible = false;
            // 
            // toolBarButton_Open
            // 
            this.toolBarButton_Open.ImageIndex = 1;
            this.toolBarButton_Open.Visible = false;
            // 
            // toolBarButton_Save
            // 
            this.toolBarButton_Save.ImageIndex = 2;
            this.toolBarButton_Save.ToolTipText = "編集されている単票表示定義を保存します";
            // 
            // toolBarButton_Sep1
            // 
            this.toolBarButton_Sep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            this.toolBarButton_Sep1.Visible = false;
            // 
            // toolBarButton_Pointer
            // 
            this.toolBarButton_Pointer.ImageIndex = 3;
            this.toolBarButton_Pointer.Visible = false;
            // 
            // toolBarButton_Sep2
            // 
            this.toolBarButton_Sep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            this.toolBarButton_Sep2.Visible = false;
            // 
            // toolBarButton_Label
            // 
            this.toolBarButton_Label.ImageIndex = 13;
            this.toolBarButton_Label.Visible = false;
            // 
            // toolBarButton_Text
            // 
            this.toolBarButton_Text.ImageIndex = 6;
            this.toolBarButton_Text.Visible = false;
            // 
            // toolBarButton_Combobox
            // 
            this.toolBarButton_Combobox.ImageIndex = 11;
            this.toolBarButton_Combobox.Visible = false;
            // 
            // toolBarButton_CheckBox
            // 
            this.toolBarButton_CheckBox.ImageIndex = 12;
            this.toolBarButton_CheckBox.Visible = false;
            // 
            // toolBarButton_Sep4
            // 
            this.toolBarButton_Sep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            this.toolBarButton_Sep4.Visible = false;
            // 
            // toolBarButton_Delete
            // 
            this.toolBarButton_Delete.ImageIndex = 9;
            this.toolBarButton_Delete.Visible = false;
            // 
            // toolBarButton_Sep5
            // 
            this.toolBarButton_Sep5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // toolBarButton_About
            // 
            this.toolBarButton_About.Visible = false;
            // 
            // DesignPanelContextMenu
            // 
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
            // 
            // menuItemCurrentObjectCopy
            // 
            this.menuItemCurrentObjectCopy.Index = 0;
            this.menuItemCurrentObjectCopy.Text = "複製";
            this.menuItemCurrentObjectCopy.Click += new System.EventHandler(this.menuItemCurrentObjectCopy_Click);
            // 
            // menuItemCurrentObjectDelete
            // 
            this.menuItemCurrentObjectDelete.Index = 1;
            this.menuItemCurrentObjectDelete.Text = "削除";
            this.menuItemCurrentObjectDelete.Click += new System.EventHandler(this.menuItemCurrentObjectDelete_Click);
            // 
            // panel_ToolBar
            // 
            this.panel_ToolBar.BackColor = System.Drawing.SystemColors.Control;
            this.panel_ToolBar.Controls.Add(this.customButton_Save);
            this.panel_ToolBar.Controls.Add(this.numericUpDown_FontSize);
            this.panel_ToolBar.Controls.Add(this.customComboBox_FontFamily);
            this.panel_ToolBar.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel_ToolBar.Location = new System.Drawing.Point(0, 0);
            this.panel_ToolBar.Name = "panel_ToolBar";
            this.panel_ToolBar.Size = new System.Drawing.Size(732, 32);
            this.panel_ToolBar.TabIndex = 12;
            // 
            // customButton_Save
            // 
            this.customButton_Save.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F, System.Drawing.FontStyle.Regular);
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
            // 
            // numericUpDown_FontSize
            // 
            this.numericUpDown_FontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.numericUpDown_FontSize.Location = new System.Drawing.Point(172, 8);
            this.numericUpDown_FontSize.Name = "numericUpDown_FontSize";
            this.numericUpDown_FontSize.Size = new System.Drawing.Size(40, 19);
            this.numericUpDown_FontSize.TabIndex = 2;
            this.numericUpDown_FontSize.TabStop = false;
            this.numericUpDown_FontSize.ValueChanged += new System.EventHandler(this.numericUpDown_FontSize_ValueChanged);
            // 
            // customComboBox_FontFamily
            // 
            this.customComboBox_FontFamily.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.None;
            this.customComboBox_FontFamily.EnabledToVisibled = false;
            this.customComboBox_FontFamily.Font = new System.Drawing.Font("ＦＡ ゴシック", 9F, System.Drawing.FontStyle.Regular);
            this.customComboBox_FontFamily.ForcusedRect = false;
            this.customComboBox_FontFamily.ForcusedRectColor = System.Drawing.Color.Red;
            this.customComboBox_FontFamily.InputListOnly = true;
            this.customComboBox_FontFamily.Location = new System.Drawing.Point(32, 8);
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
            // 
            // MainFrame
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
            this.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(204)));
            this.ClientSize = new System.Drawing.Size(732, 455);
            this.Controls.Add(this.tabPanel);
            this.Controls.Add(this.splitter3);
            this.Controls.Add(this.rightPanel);
            this.Controls.Add(this.statusBar1);
            this.Controls.Add(this.toolBar_Command);
            this.Controls.Add(this.panel_ToolBar);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.KeyPreview = true;
            this.Menu = this.mainMenu;
            this.Name = "MainFrame";
            this.Text = "単票表示定義";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.MainFrame_KeyDown);
            this.Closing += new System.ComponentModel.CancelEventHandler(this.MainFrame_Closing);
            this.Load += new System.EventHandler(this.MainFrame_Load);
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.MainFrame_KeyUp);
            ((System.ComponentModel.ISupportInitialize)(this.messagePanel)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.selectionPanel)).EndInit();
            this.rightPanel.ResumeLayout(false);
            this.browserPanel.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.propertyPanel.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.tabPanel.ResumeLayout(false);
            this.editPage.ResumeLayout(false);
            this.scrollPanel.ResumeLayout(false);
            this.panel_ToolBar.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDown_FontSize)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion Windows Form Designer generated code

        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            // Any exception that escapes the message loop is shown with its full text in a message
            // box, and the program then ends.
            try
            {
                Application.Run(new MainFrame());
            }
            catch (Exception e)
            {
                SSMessageBox.Show(e.ToString());
            }
        }

        #region ツールバーイベント

        private void toolBar_Command_ButtonClick(object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
        {

            // Buttons are told apart by their position in the Buttons collection. These numbers
            // follow the AddRange order in InitializeComponent, so inserting a button shifts them.
            // Separators and the pointer, combo box, check box and about buttons reach default and
            // do nothing.
            switch (this.toolBar_Command.Buttons.IndexOf(e.Button))
            {
                case 0:
                this.newMenuItem_Click(null, new System.EventArgs());
                break;

                case 1:
                this.openMenuItem_Click(null, new System.EventArgs());
                break;

                case 2:
                this.saveMenuItem_Click(null, new System.EventArgs());
                break;

                case 6:
                this.addStaticLabelFieldMenuItem_Click(null, new System.EventArgs());
                break;

                case 7:
                this.addStaticTextFieldMenuItem_Click(null, new System.EventArgs());
                break;

                // Position 11 is toolBarButton_Delete.
                case 11:
                //編集中である選択中のノードを削除する

                    ArrayList al = objectBrowser.SelectedNodes;

                    // The delete handler runs once for each static node in the selection list.
                    // Each run removes the object of objectBrowser.SelectedNode at that moment.
                    for (int i = 0; i < al.Count; i++)
                    {
                        TreeNode node = (TreeNode)al[i];
                        if (objectBrowser.IsStaticNode(node))
                        {
                            deleteStaticObjectMenuItem_Click(null, new System.EventArgs());
                        }
                    }
                break;

                default:
                break;
            }        
        }

        /// <summary>
        /// Adds one bound TextField per selected row-info node. The field's column name and text
        /// are the node text with "$P{" and "}" removed, so "$P{NAME}" becomes "NAME". Fields are
        /// placed diagonally at 20*(i+1): the first at (20,20), the second at (40,40).
        /// </summary>
        private void addRowInfoToTextFieldMenuItem_Click(object sender, System.EventArgs e)
        {

            ArrayList temp = objectBrowser.SelectedNodes;

            int length = 0;

            for (int i = 0; i < temp.Count; i++)
            {
                TreeNode temp2 = (TreeNode)temp[i];

                // Read again on each pass, because the array grows by one per selected node.
                length = mPelveVanResultsDocument.StaticObjects.Length;

                ICustomPaint[] temp1 = new ICustomPaint[length + 1];
                Array.Copy(mPelveVanResultsDocument.StaticObjects, 0, temp1, 0, length);

                TextField newTextField = new TextField(20 * (i+1), 20 * (i+1), 200, 100, mPelveVanResultsDocument);

                string wellString = temp2.Text;

                wellString = wellString.Replace("$P{", "");
                wellString = wellString.Replace("}", "");

                newTextField.ColumnName = wellString;
                newTextField.Text = wellString;

                newTextField.BorderWidth = 1;
                newTextField.UseGrid = mPelveVanResultsDocument.UseGrid;
                newTextField.GridSize = mPelveVanResultsDocument.GridSize;

                temp1[length] = newTextField;
                // Assigned inside the loop so the next pass copies the array that already holds
                // this field.
                mPelveVanResultsDocument.StaticObjects = temp1;
            }
            objectBrowser.SetData( mPelveVanResultsDocument.Parameters,
                                        mPelveVanResultsDocument.StaticObjects,
                                        mPelveVanResultsDocument.DynamicObjects,
                                        mPelveVanResultsDocument.RowInfo);

            designPane.SetObjects( mPelveVanResultsDocument.StaticObjects,
                                        mPelveVanResultsDocument.DynamicObjects, 
                                        mPelveVanResultsDocument.DefaultPageSettings);

            // length holds the array size before the last append, which is the index of the last
            // field added. For example, with 3 existing objects and 2 selected nodes it is 4. With
            // an empty selection it stays 0.
            objectBrowser.SelectStaticNode(length);

            this.m_isEdit = true;
        }

        #region 編集メニュー
        /// <summary>
        /// Context menu copy. It runs the static duplicate once for each static node in the
        /// selection and the dynamic duplicate once for each dynamic node. Both duplicate routines
        /// take their source from objectBrowser.SelectedNode.
        /// </summary>
        private void menuItemCurrentObjectCopy_Click(object sender, System.EventArgs e)
        {
            ArrayList al = objectBrowser.SelectedNodes;

            for (int i = 0; i < al.Count; i++)
            {
                TreeNode node = (TreeNode)al[i];
                if (objectBrowser.IsStaticNode(node))
                {
                    duplicateStaticMenuItem_Click(null, new System.EventArgs());
                }
                else if (objectBrowser.IsDynamicNode(node))
                {
                    duplicateDynamicObject();
                }
            }
        }

        /// <summary>
        /// Context menu delete. It runs the delete handler once for each static node in the
        /// selection. Dynamic nodes are passed over here.
        /// </summary>
        private void menuItemCurrentObjectDelete_Click(object sender, System.EventArgs e)
        {
            ArrayList al = objectBrowser.SelectedNodes;

            for (int i = 0; i < al.Count; i++)
            {
                TreeNode node = (TreeNode)al[i];
                if (objectBrowser.IsStaticNode(node))
                {
                    deleteStaticObjectMenuItem_Click(null, new System.EventArgs());
                }
            }
        }

        /// <summary>
        /// Edit menu duplicate. It handles static nodes only, unlike
        /// menuItemCurrentObjectCopy_Click.
        /// </summary>
        private void menuItem28_Click(object sender, System.EventArgs e)
        {
            ArrayList al = objectBrowser.SelectedNodes;

            for (int i = 0; i < al.Count; i++)
            {
                TreeNode node = (TreeNode)al[i];
                if (objectBrowser.IsStaticNode(node))
                {
                    duplicateStaticMenuItem_Click(null, new System.EventArgs());
                }
            }
        }

        /// <summary>
        /// Edit menu delete. It handles static nodes only, in the same way as
        /// menuItemCurrentObjectDelete_Click.
        /// </summary>
        private void menuItem20_Click(object sender, System.EventArgs e)
        {
            ArrayList al = objectBrowser.SelectedNodes;

            for (int i = 0; i < al.Count; i++)
            {
                TreeNode node = (TreeNode)al[i];
                if (objectBrowser.IsStaticNode(node))
                {
                    deleteStaticObjectMenuItem_Click(null, new System.EventArgs());
                }
            }
        }

        private void menuItemAddLabel_Click(object sender, System.EventArgs e)
        {
            this.addStaticLabelFieldMenuItem_Click(sender, e);
        }

        private void menuItemAddTextBox_Click(object sender, System.EventArgs e)
        {
            this.addStaticTextFieldMenuItem_Click(sender, e);
        }

        #endregion


        private void designPane_Click(object sender, System.EventArgs e)
        {
            // Focus is given on click so the pane receives the arrow-key events that
            // designPane_KeyUp uses to move objects.
            designPane.Focus();
        }

        private void designPane_DoubleClick(object sender, System.EventArgs e)
        {
            this.OpenProperty();
        }

        /// <summary>
        /// Opens the PropertyObject dialog for the selected static object, or for the document when
        /// another node is selected. On OK the edited object is written back to its array slot or
        /// to mPelveVanResultsDocument, the node text or the root view is updated, and the pane is
        /// redrawn.
        /// </summary>
        private void OpenProperty()
        {
            System.Windows.Forms.DialogResult mResult;

            TreeNode node = objectBrowser.SelectedNode;

            PropertyObject mPropertyObject = new PropertyObject();

            if (objectBrowser.IsStaticNode(node))
            {
                mPropertyObject.CurrentObject = mPelveVanResultsDocument.StaticObjects[node.Index];
            }
            else
            {
                mPropertyObject.CurrentObject = mPelveVanResultsDocument;
            }

            // FormOpen is followed by a read of Result, so the dialog is expected to be closed by
            // the time FormOpen returns.
            mPropertyObject.FormOpen();

            mResult = mPropertyObject.Result;

            if (mResult == System.Windows.Forms.DialogResult.OK)
            {
                if (objectBrowser.IsStaticNode(node))
                {
                    mPelveVanResultsDocument.StaticObjects[node.Index] = (ICustomPaint)mPropertyObject.CurrentObject;
                }
                else
                {
                    // The document field is set to the dialog's object, so everything after this
                    // reads that object.
                    mPelveVanResultsDocument = (PelveVan)mPropertyObject.CurrentObject;
                }

                if (objectBrowser.IsStaticNode(node))
                {
                    objectBrowser.SetNodeText(mPelveVanResultsDocument.StaticObjects[node.Index], node);
                } 
                else if (objectBrowser.IsRootNode(node))
                {
                    // Same sync as the root branch of propertyGrid_PropertyValueChanged: page
                    // size, SQL and grid go to the pane, and the tree is rebuilt.
                    designPane.SetSize(mPelveVanResultsDocument.DefaultPageSettings);
                    designPane.mDetailsSQL = mPelveVanResultsDocument.DetailsSQL;
                    designPane.mDetailsSQL = mPelveVanResultsDocument.DetailsSQL;
                    designPane.SQLType = mPelveVanResultsDocument.SQLType;
                    designPane.UseGrid = mPelveVanResultsDocument.UseGrid;
                    designPane.GridSize = mPelveVanResultsDocument.GridSize;
                    objectBrowser.SetData(mPelveVanResultsDocument.Parameters,
                        mPelveVanResultsDocument.StaticObjects,
                        mPelveVanResultsDocument.DynamicObjects,
                        mPelveVanResultsDocument.RowInfo);
                    objectBrowser.SelectedNode = objectBrowser.Nodes[0];
                }
                designPane.Refresh();
                this.m_isEdit = true;
            }
        }

        /// <summary>
        /// On release of an arrow key, every selected static and dynamic object is moved by one
        /// step. With the grid on, the step is the grid size; otherwise it is 1 pixel. For example,
        /// with a 4x4 grid, Left moves each object by x=-4, y=0, and Down without a grid moves it
        /// by x=0, y=+1.
        /// </summary>
        private void designPane_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            if ((e.KeyCode == Keys.Down)
                || (e.KeyCode == Keys.Up)
                || (e.KeyCode == Keys.Left)
                || (e.KeyCode == Keys.Right))
            {

                // Both offsets start at 0, so each key changes only one axis.
                int x = 0;
                int y = 0;
                int modX = 0;
                int modY = 0;

                if (mPelveVanResultsDocument.UseGrid)
                {
                    modX = mPelveVanResultsDocument.GridSize.Width;
                    modY = mPelveVanResultsDocument.GridSize.Height;
                } 
                else
                {
                    modX = 1;
                    modY = 1;
                }

                if (e.KeyCode == Keys.Down)
                {
                    x = 0;
                    y += modY;
                }
                else if (e.KeyCode == Keys.Up)
                {
                    x = 0;
                    y -= modY;
                }
                else if (e.KeyCode == Keys.Left)
                {
                    x -= modX;
                    y = 0;
                }
                else if (e.KeyCode == Keys.Right)
                {
                    x += modX;
                    y = 0;
                }

                ArrayList al = objectBrowser.SelectedNodes;

                for (int i = 0; i < al.Count; i++)
                {
                    TreeNode node = (TreeNode)al[i];
                    if (objectBrowser.IsStaticNode(node))
                    {
                        // node.Index is used as the array index, so this relies on the tree order
                        // matching StaticObjects.
                        mPelveVanResultsDocument.StaticObjects[node.Index].X += x;
                        mPelveVanResultsDocument.StaticObjects[node.Index].Y += y;
                        this.m_isEdit = true;
                    }
                    if (objectBrowser.IsDynamicNode(node))
                    {
                        mPelveVanResultsDocument.DynamicObjects[node.Index].X += x;
                        mPelveVanResultsDocument.DynamicObjects[node.Index].Y += y;
                        this.m_isEdit = true;
                    }
                }
                designPane.Refresh();
            }
        }

        /// <summary>
        /// Applies the family text from the combo box to every selected static TextField and
        /// LabelField and keeps each field's own size. Other node kinds and other object types are
        /// skipped. The pane is then redrawn once.
        /// </summary>
        private void customComboBox_FontFamily_SelectedValueChanged(object sender, System.EventArgs e)
        {
            //デザインペインからオブジェクトのコレクションを取得
            ArrayList al = objectBrowser.SelectedNodes;

            //取得したオブジェクトの分だけループ
            for (int i = 0; i < al.Count; i++)
            {
                TreeNode node = (TreeNode)al[i];

                if (objectBrowser.IsStaticNode(node))
                {
                    switch (mPelveVanResultsDocument.StaticObjects[node.Index].GetType().Name)
                    {
                        case "TextField":
                            //テキスト
                            TextField txt = (TextField)mPelveVanResultsDocument.StaticObjects[node.Index];
                            txt.Font = new System.Drawing.Font(this.customComboBox_FontFamily.Text, txt.Font.Size);
                            this.m_isEdit = true;
                            break;

                        case "LabelField":
                            //ラベル
                            LabelField lbl = (LabelField)mPelveVanResultsDocument.StaticObjects[node.Index];
                            lbl.Font = new System.Drawing.Font(this.customComboBox_FontFamily.Text, lbl.Font.Size);
                            this.m_isEdit = true;
                            break;

                        default:
                            break;
                    }
                }
            }
            designPane.Refresh();


        }

        /// <summary>
        /// Applies the chosen size to every selected static TextField and LabelField and keeps each
        /// field's font family.
        /// </summary>
        private void numericUpDown_FontSize_ValueChanged(object sender, System.EventArgs e)
        {
            // A font size must be above zero for the Font constructor, so 0 is raised to 1. That
            // assignment raises ValueChanged again. The nested call applies size 1 first, and then
            // this call goes on and applies 1 too.
            if ( this.numericUpDown_FontSize.Value == 0 )
            {
                this.numericUpDown_FontSize.Value = 1;
            }

            //デザインペインからオブジェクトのコレクションを取得
            ArrayList al = objectBrowser.SelectedNodes;

            //取得したオブジェクトの分だけループ
            for (int i = 0; i < al.Count; i++)
            {
                TreeNode node = (TreeNode)al[i];

                if (objectBrowser.IsStaticNode(node))
                {
                    switch (mPelveVanResultsDocument.StaticObjects[node.Index].GetType().Name)
                    {
                        case "TextField":
                            //テキスト
                            TextField txt = (TextField)mPelveVanResultsDocument.StaticObjects[node.Index];
                            txt.Font = new System.Drawing.Font(txt.Font.FontFamily, (float)this.numericUpDown_FontSize.Value);
                            this.m_isEdit = true;
                            break;

                        case "LabelField":
                            //ラベル
                            LabelField lbl = (LabelField)mPelveVanResultsDocument.StaticObjects[node.Index];
                            lbl.Font = new System.Drawing.Font(lbl.Font.FontFamily, (float)this.numericUpDown_FontSize.Value);
                            this.m_isEdit = true;
                            break;

                        default:
                            break;
                    }
                }
            }
            designPane.Refresh();
        }

        private void customButton_Save_Click(object sender, System.EventArgs e)
        {
            // Same path as the Save menu item, including the question about returning to the
            // search results when a path is already known.
            this.saveMenuItem_Click( null , new System.EventArgs() );
        }

        #endregion

        /// <summary>
        /// Asks to save only when m_isEdit is set. No closes without saving. Yes saves, and cancels
        /// closing if the save is refused or the file cannot be written. Cancel, or any other result,
        /// keeps the form open.
        /// </summary>
        private void MainFrame_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            //ファイルを編集した場合、保存するかどうかを確認
            if (this.m_isEdit)
            {
                // Three choices: Yes saves first, No closes without saving, Cancel keeps the form
                // open.
                System.Windows.Forms.DialogResult mResult = SSMessageBox.Show(
                    "内容が編集されています。" + Environment.NewLine + "保存しますか？",
                    "確認",
                    MessageBoxButtons.YesNoCancel,
                    MessageBoxIcon.Information);

                switch (mResult)
                {
                    // Leaves e.Cancel false, so the form closes and unsaved edits are lost.
                    case DialogResult.No: //保存しないで閉じる
                        break;

                    case DialogResult.Yes://保存する
                        // saveMenu returns false when no setting name is set or the write fails.
                        // Closing is then cancelled so the edits are not lost.
                        if ( this.saveMenu() == false ) { e.Cancel = true; return; }      
                        break;
                    case DialogResult.Cancel: //キャンセル
                        e.Cancel = true;   //イベントをキャンセル
                        return;

                    default:
                        e.Cancel = true;   //イベントをキャンセル
                        break;
                }
            }
        }
    }
}
