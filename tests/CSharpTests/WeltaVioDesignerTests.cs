/*
 * The report designer's MainFrame and DesignPane are driven directly. Mouse drags go through the
 * protected OnMouse methods, menu items are found by their text, and property and password dialogs
 * are answered from a Timer. The tests then check the SSXMLPrintDocument's objects, the .TRD files
 * under trdDir, and the AAmst業務メニュー rows written on save, which go to the fixture's data.mdb. The
 * constructor records which of the key, DATA and COLORSETTING it creates, so that Dispose removes
 * only those. When DATA was already there, only the listed .TRD names are deleted.
 */
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using jp.co.braravel;
using jp.co.braravel.VBUtil;
using jp.co.braravel.WeltaVio;
using jp.co.braravel.WeltaVioDesigner;
using Xunit;

/// <summary>
/// The report designer (026) behind its licence check: MainFrame and DesignPane made directly.
/// StartupPath gets its own SSKEY.DAT, COLORSETTING\Default.XML and DATA\ちょうひょうくん\帳票定義 (removed after).
/// </summary>
[Collection("DataBase")]
public class WeltaVioDesignerTests : IDisposable
{
    readonly string keyPath = Path.Combine(Application.StartupPath, "SSKEY.DAT");
    readonly string dataDir = Path.Combine(Application.StartupPath, "DATA");
    readonly string colorDir = Path.Combine(Application.StartupPath, "COLORSETTING");
    readonly string trdDir = Path.Combine(Application.StartupPath, "DATA", "ちょうひょうくん", "帳票定義");
    /// <summary>
    /// Each flag is true when this instance created the item, and only then does Dispose remove it.
    /// </summary>
    readonly bool ownKey, ownColor, ownData;

    public WeltaVioDesignerTests()
    {
        ownKey = WeltaVioTests.MakeKey();
        // Checked before any test saves, because saving writes under DATA.
        ownData = !Directory.Exists(dataDir);
        ownColor = !Directory.Exists(colorDir);
        // The colours are copied only when the whole COLORSETTING directory is missing; an
        // existing directory is used unchanged.
        if (ownColor)
        {
            Directory.CreateDirectory(colorDir);
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COLORSETTING", "Default.XML"), Path.Combine(colorDir, "Default.XML"));
        }
    }

    public void Dispose()
    {
        if (ownKey) File.Delete(keyPath);
        if (ownColor) Directory.Delete(colorDir, true);
        // If this run made DATA, the whole tree goes. Otherwise only the five file names these
        // tests save are deleted.
        if (ownData) { if (Directory.Exists(dataDir)) Directory.Delete(dataDir, true); }
        else foreach (string name in new[] { "DesignerTest.TRD", "Protected.TRD", "RenameA.TRD", "RenameB.TRD", "RenameC.TRD" }) File.Delete(Path.Combine(trdDir, name));
    }

    static T Field<T>(object o, string name)
    {
        // Looks the field up on the object's runtime type, so it works for MainFrame and for the
        // document alike.
        return (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);
    }

    static void Mouse(DesignPane pane, string what, int x, int y)
    {
        // The protected Control method is invoked by name, with a single left-button press at (x,
        // y).
        typeof(Control).GetMethod(what, BindingFlags.NonPublic | BindingFlags.Instance)
            .Invoke(pane, new object[] { new MouseEventArgs(MouseButtons.Left, 1, x, y, 0) });
    }

    static void Drag(DesignPane pane, int x1, int y1, int x2, int y2)
    {
        // A press, one move and a release. When the start and end points are the same, this acts
        // as a click.
        Mouse(pane, "OnMouseDown", x1, y1);
        Mouse(pane, "OnMouseMove", x2, y2);
        Mouse(pane, "OnMouseUp", x2, y2);
    }

    static void ClickMenu(MainFrame frame, string text)
    {
        // Only the top menus and their direct items are searched, and every item whose text
        // matches is clicked, not just the first.
        foreach (MenuItem top in frame.Menu.MenuItems)
            foreach (MenuItem item in top.MenuItems)
                if (item.Text == text) item.PerformClick();
    }

    // Opens an object's properties as the designer does; once the dialog shows, fill edits it and OK is pressed.
    static void InProperties(MainFrame frame, object o, Action<Form> fill)
    {
        // OpenProperty blocks while the dialog is modal, and the timer is disposed once it
        // returns.
        using (Timer timer = new Timer { Interval = 200 })
        {
            timer.Tick += (s, e) =>
            {
                // The first modal open form is taken to be the property dialog.
                Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal);
                if (dialog == null) return;
                // Stopping first makes fill and OK run once only.
                timer.Stop();
                fill(dialog);
                ((Button)dialog.Controls.Find("customButton_OK", true)[0]).PerformClick();
            };
            timer.Start();
            typeof(MainFrame).GetMethod("OpenProperty", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(frame, new[] { o });
        }
    }

    static string Xml(ICustomPaint o)
    {
        StringWriter s = new StringWriter();
        System.Xml.XmlTextWriter w = new System.Xml.XmlTextWriter(s);
        // AddXMLToWriter writes the object's XML into the StringWriter. Flush pushes the writer's
        // buffer into it before the text is read.
        o.AddXMLToWriter(ref w);
        w.Flush();
        return s.ToString();
    }

    [Fact]
    public void LayoutDrawnWithEachToolIsSavedWithItsMenuRowsAndReopensTheSame()
    {
        MainFrame frame = new MainFrame();
        frame.NewDoc();
        bool remade = false;
        // The flag shows whether a save raises OnMenuReMake.
        frame.OnMenuReMake += (s, e) => remade = true;
        DesignPane pane = (DesignPane)frame.Controls.Find("designPane", true)[0];
        SSXMLPrintDocument doc = Field<SSXMLPrintDocument>(frame, "mDocument");

        // One object per tool, each drawn 40 below the last.
        DesignPane.DesignToolType[] tools = { DesignPane.DesignToolType.TextField, DesignPane.DesignToolType.DBTextField,
            DesignPane.DesignToolType.Line, DesignPane.DesignToolType.DBLine, DesignPane.DesignToolType.Rect,
            DesignPane.DesignToolType.DBRect, DesignPane.DesignToolType.PictureBox };
        for (int i = 0; i < tools.Length; i++)
        {
            pane.ActiveTool = tools[i];
            // For i = 6, the PictureBox, the drag goes from (100, 290) to (300, 320), giving the
            // region (100, 290, 200, 30) asserted below.
            Drag(pane, 100, 50 + 40 * i, 300, 80 + 40 * i);
        }
        Assert.Equal(new[] { "TextField", "DBTextField", "Line", "DBLine", "Rect", "DBRect", "PictureBox" }, doc.Objects.Cast<object>().Select(o => o.GetType().Name));
        Assert.Equal(new System.Drawing.Rectangle(100, 290, 200, 30), ((ICustomPaint)doc.Objects[6]).GetRegion());

        // Select the text (click inside), move it by 10,5; then widen it from its right tracker.
        Drag(pane, 150, 60, 160, 65);
        Assert.Equal(new System.Drawing.Rectangle(110, 55, 200, 30), ((ICustomPaint)doc.Objects[0]).GetRegion());
        // The right edge is now at 310. The press at 314 hits its tracker, and a move of 50 widens
        // the text from 200 to 250.
        Drag(pane, 314, 70, 364, 70);
        Assert.Equal(250, ((ICustomPaint)doc.Objects[0]).Width);
        // The picture selected and deleted, then drawn again.
        Drag(pane, 150, 300, 150, 300);
        ClickMenu(frame, "削除(&D)");
        Assert.Equal(6, doc.Objects.Count);
        pane.ActiveTool = DesignPane.DesignToolType.PictureBox;
        // The picture was last in the list, so once drawn again it is back at index 6.
        Drag(pane, 100, 290, 300, 320);

        ((TextField)doc.Objects[0]).Text = "Sales";
        ((DBTextField)doc.Objects[1]).ColumnName = "NAME";
        ((DBTextField)doc.Objects[1]).RowNumberOfPage = 3;
        ((jp.co.braravel.WeltaVio.PictureBox)doc.Objects[6]).ImageFile = "logo.bmp";
        doc.SettingName = "DesignerTest";
        doc.DBConnectName = "SalesCSV";
        // The save goes under SettingName into trdDir and adds menu rows for the report.
        ClickMenu(frame, "上書き保存(&S)");

        string file = Path.Combine(trdDir, "DesignerTest.TRD");
        Assert.True(File.Exists(file));
        Assert.True(remade);
        DBFields select = new DBFields(2);
        select.AddField(new DBField("メニュー番号", null, true));
        select.AddField(new DBField("処理ID", null, true));
        DBFields where = new DBFields(1);
        where.AddField(new DBField("メニュー名称", "DesignerTest"));
        // The rows for the report's menu name, read in メニュー番号 order.
        DataTable rows = DBControl.GetInstance().SelectTable("AAmst業務メニュー", select, where, "メニュー番号").Tables[0];
        Assert.Equal(new[] { "40090001 ZCFM001", "40100001 ZCFM002" }, rows.Rows.Cast<DataRow>().Select(r => r[0] + " " + r[1]));

        // Reopened for editing (as the edit plug-in does): the same objects in the same order.
        MainFrame reopened = new MainFrame();
        Assert.True(reopened.Open(file));
        SSXMLPrintDocument loaded = Field<SSXMLPrintDocument>(reopened, "mDocument");
        Assert.Equal("SalesCSV", loaded.DBConnectName);
        // The objects are compared one by one through their XML, in the same order as before.
        Assert.Equal(doc.Objects.Cast<ICustomPaint>().Select(Xml), loaded.Objects.Cast<ICustomPaint>().Select(Xml));
        Assert.Equal(doc.Objects.Cast<object>().Select(o => o.GetType()), loaded.Objects.Cast<object>().Select(o => o.GetType()));

        // Saved again under the same name: no new menu rows.
        ClickMenu(reopened, "上書き保存(&S)");
        // Saving again under an unchanged name leaves the two rows as they were.
        Assert.Equal(2, DBControl.GetInstance().SelectTable("AAmst業務メニュー", select, where, "メニュー番号").Tables[0].Rows.Count);
        frame.Dispose();
        reopened.Dispose();
    }

    [Fact]
    public void DesignerShownInsideTheMainWindowHasItsDocumentMenusEnabledThere()
    {
        // As the plug-in shows it: MdiParent, Show, then NewDoc. The main window shows the merged copies.
        using (Form host = new Form { IsMdiContainer = true, Menu = new MainMenu(new[] { new MenuItem("ファイル(&F)") }) })
        {
            host.Show();
            MainFrame frame = new MainFrame { MdiParent = host };
            frame.Show();
            frame.NewDoc();
            // The top-level merged items and their direct children, flattened into one array.
            MenuItem[] merged = frame.MergedMenu.MenuItems.Cast<MenuItem>().SelectMany(m => new[] { m }.Concat(m.MenuItems.Cast<MenuItem>())).ToArray();
            string[] names = { "上書き保存(&S)", "名前を付けて保存(&A)", "用紙設定(&U)...", "挿入(&I)", "編集(&E)" };
            // All five must be present and enabled, each once and in this order, for the filtered
            // sequence to equal names.
            Assert.Equal(names, merged.Where(m => names.Contains(m.Text) && m.Enabled).Select(m => m.Text));
        }
    }

    [Fact]
    public void NewLineAndDBRectAreVisibleSelectableAndTransparent()
    {
        using (MainFrame frame = new MainFrame())
        {
            frame.NewDoc();
            DesignPane pane = (DesignPane)frame.Controls.Find("designPane", true)[0];
            SSXMLPrintDocument doc = Field<SSXMLPrintDocument>(frame, "mDocument");
            // A horizontal Line (height 0), a vertical DBLine (width 0) and a DBRect.
            DesignPane.DesignToolType[] tools = { DesignPane.DesignToolType.Line, DesignPane.DesignToolType.DBLine, DesignPane.DesignToolType.DBRect };
            // Right and Bottom equal Left + Width and Top + Height, so the line's drag runs from
            // (100, 50) to (300, 50).
            System.Drawing.Rectangle[] drawn = { new System.Drawing.Rectangle(100, 50, 200, 0), new System.Drawing.Rectangle(150, 90, 0, 30), new System.Drawing.Rectangle(100, 130, 200, 30) };
            for (int i = 0; i < 3; i++)
            {
                pane.ActiveTool = tools[i];
                Drag(pane, drawn[i].Left, drawn[i].Top, drawn[i].Right, drawn[i].Bottom);
            }
            // Each selected again after a click on the empty page (a straight line by a click a few pixels off it), and drawn as the added Rect is.
            for (int i = 0; i < 3; i++)
            {
                // A click on empty page at (500, 500) clears the selection before each check.
                Drag(pane, 500, 500, 500, 500);
                Assert.Empty(pane.SelectedObjects);
                // Each click falls 2 pixels off the centre in both directions: (202, 52) for the
                // line, (152, 107) for the DBLine and (202, 147) for the DBRect.
                Drag(pane, drawn[i].Left + drawn[i].Width / 2 + 2, drawn[i].Top + drawn[i].Height / 2 + 2, drawn[i].Left + drawn[i].Width / 2 + 2, drawn[i].Top + drawn[i].Height / 2 + 2);
                Assert.Same(doc.Objects[i], pane.SelectedObjects.Cast<object>().Single());
            }
            Line line = (Line)doc.Objects[0];
            DBLine dbLine = (DBLine)doc.Objects[1];
            DBRect rect = (DBRect)doc.Objects[2];
            // The defaults a new line gets: width 1, black border and a transparent background.
            Assert.Equal(new object[] { 1, System.Drawing.Color.Black, System.Drawing.Color.Transparent }, new object[] { line.BorderWidth, line.BorderColor, line.BackgroundColor });
            Assert.Equal(new object[] { 1, 1, System.Drawing.Color.Black, System.Drawing.Color.Transparent }, new object[] { dbLine.RowNumberOfPage, dbLine.BorderWidth, dbLine.BorderColor, dbLine.BackgroundColor });
            Assert.Equal(new object[] { 1, 1, System.Drawing.Color.Black, System.Drawing.Color.Transparent }, new object[] { rect.RowNumberOfPage, rect.BorderWidth, rect.BorderColor, rect.BackgroundColor });

            // Made 3 thick in its properties (the DBLine also typed as a horizontal line), then confirmed
            // again unchanged: each line stays centred on the points given.
            InProperties(frame, line, f => f.Controls.Find("customTextBox_LineWidth", true)[0].Text = "3");
            // Confirming again without a change must not move the line.
            InProperties(frame, line, f => { });
            // A 3-thick line at y = 50 is centred on it, so its region runs from 49 with a height
            // of 3.
            Assert.Equal(new System.Drawing.Rectangle(100, 49, 200, 3), ((ICustomPaint)line).GetRegion());
            InProperties(frame, dbLine, f =>
            {
                string[] boxes = { "customTextBox_StartPointX", "customTextBox_StartPointY", "customTextBox_EndPointX", "customTextBox_EndPointY", "customTextBox_DBLineWidth" };
                string[] values = { "150", "100", "250", "100", "3" };
                for (int i = 0; i < boxes.Length; i++) f.Controls.Find(boxes[i], true)[0].Text = values[i];
            });
            InProperties(frame, dbLine, f => { });
            // From (150, 100) to (250, 100) with a thickness of 3 gives the region (150, 99, 100,
            // 3).
            Assert.Equal(new System.Drawing.Rectangle(150, 99, 100, 3), ((ICustomPaint)dbLine).GetRegion());
        }
    }

    static string[] MenuRows(string name)
    {
        DBFields select = new DBFields(1);
        select.AddField(new DBField("処理ID", null, true));
        DBFields where = new DBFields(1);
        where.AddField(new DBField("メニュー名称", name));
        // Returns the 処理ID values of the menu rows with this name, in 処理ID order.
        return DBControl.GetInstance().SelectTable("AAmst業務メニュー", select, where, "処理ID").Tables[0].Rows.Cast<DataRow>().Select(r => r[0].ToString()).ToArray();
    }

    [Fact]
    public void RenamedAndSavedAsReportsEachKeepAFileNamedAsTheirMenuRows()
    {
        MainFrame frame = new MainFrame();
        frame.NewDoc();
        SSXMLPrintDocument doc = Field<SSXMLPrintDocument>(frame, "mDocument");
        doc.SettingName = "RenameA";
        ClickMenu(frame, "上書き保存(&S)");
        // Renamed and saved: the file and its rows take the new name.
        doc.SettingName = "RenameB";
        ClickMenu(frame, "上書き保存(&S)");
        // Saved as a copy: the copy gets its own file and rows, the original keeps its.
        doc.SettingName = "RenameC";
        ClickMenu(frame, "名前を付けて保存(&A)");
        frame.Dispose();

        string[] names = { "RenameA", "RenameB", "RenameC" };
        // Files and rows are captured first, and the rows are deleted before any assertion. A
        // failing assertion therefore leaves no rows behind in the shared database.
        bool[] files = names.Select(n => File.Exists(Path.Combine(trdDir, n + ".TRD"))).ToArray();
        string[][] rows = names.Select(MenuRows).ToArray();
        foreach (string name in names)
        {
            DBFields where = new DBFields(1);
            where.AddField(new DBField("メニュー名称", name));
            DBControl.GetInstance().DeleteQuery("AAmst業務メニュー", where);
        }
        string[] both = { "ZCFM001", "ZCFM002" };
        // The rename left no RenameA file, while RenameB and the copy RenameC each have one.
        Assert.Equal(new[] { false, true, true }, files);
        // RenameA has no menu rows left, and RenameB and RenameC each hold both processing IDs.
        Assert.Equal(new[] { new string[0], both, both }, rows);
    }

    [Fact]
    public void ProtectedLayoutIsRefusedWithAWrongPasswordAndOpensWithTheRightOne()
    {
        SSXMLPrintDocument doc = new SSXMLPrintDocument();
        doc.PassWord = "secret";
        string file = Path.Combine(trdDir, "Protected.TRD");
        // The document with a password is written straight to trdDir, where the designer opens it
        // from.
        doc.SaveXML(file);

        Assert.False(OpenWithPassword(file, "wrong"));
        Assert.True(OpenWithPassword(file, "secret"));
    }

    // Clicked after the timer's handler returns, so the timer ticks again inside a message box.
    static void Click(Form form, string name)
    {
        // BeginInvoke only queues the click, so it runs on the form's message loop after the Tick
        // handler returns.
        Button button = (Button)form.Controls.Find(name, true)[0];
        form.BeginInvoke((MethodInvoker)button.PerformClick);
    }

    // Types the password into PassWordCheck and presses OK; a refusal's message box is closed and the dialog cancelled.
    static bool OpenWithPassword(string file, string password)
    {
        // typed makes sure the password is entered only once. refused records that a message box
        // turned it down.
        bool typed = false, refused = false;
        Timer timer = new Timer { Interval = 100 };
        timer.Tick += (s, e) =>
        {
            // The message box is checked first, because the PassWordCheck dialog is still open
            // behind it.
            Form box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f is SSMessageBox);
            Form check = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f is PassWordCheck);
            if (box != null) { refused = true; box.Close(); }
            else if (check != null && !typed)
            {
                typed = true;
                check.Controls.Find("customTextBox_PassWord", true)[0].Text = password;
                Click(check, "customButton_OK");
            }
            else if (check != null && refused)
                Click(check, "customButton_Cancel");
        };
        timer.Start();
        // Open blocks while its dialogs are up, and the timer answers them in the meantime.
        using (MainFrame frame = new MainFrame())
        {
            bool opened = frame.Open(file);
            // Stopping the timer before the assertions keeps it from acting on later forms.
            timer.Stop();
            Assert.True(typed);
            // A message box appears exactly when the open fails.
            Assert.Equal(!opened, refused);
            return opened;
        }
    }
}
