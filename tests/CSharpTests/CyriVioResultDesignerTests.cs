/*
 * Checks that a layout built or edited in the result designer's MainFrame is saved to the
 * 得意先単票.KRD file under StartupPath\DATA, and that the search-result viewer's single view then
 * reads it back. The constructor writes the key file and copies the shipped colour settings into
 * StartupPath. Dispose puts the key back, then deletes the layout file and any directories it
 * leaves empty. Private members of MainFrame are reached by reflection. A dialog that a blocking
 * call opens is closed or answered by a WinForms Timer, which keeps ticking on the UI thread
 * inside the dialog's own message loop.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using jp.co.braravel.CyriVio;
using jp.co.braravel.CyriVioResultDesigner;
using Form_SearchResult = jp.co.braravel.CyriVioViewer.Form_SearchResult;
using Xunit;

/// <summary>
/// Joining the DataBase collection makes these tests wait for the shared fixture's lock. They also
/// never run alongside the other classes that write SSKEY.DAT.
/// </summary>
[Collection("DataBase")]
public class CyriVioResultDesignerTests : IDisposable
{
    // StartupPath is shared by every test run on the machine: the key is put back, and only what this test made is removed.
    readonly string keyPath = Application.StartupPath + @"\SSKEY.DAT";
    readonly string data = Application.StartupPath + @"\DATA";
    /// <summary>
    /// Both tests expect this one path: the designer saves here under the setting name, and the
    /// single view reads from here.
    /// </summary>
    readonly string file = Application.StartupPath + @"\DATA\けんさくくん\単票表示定義\得意先単票.KRD";
    readonly string colors = Application.StartupPath + @"\COLORSETTING\Default.XML";
    /// <summary>
    /// The key bytes that stood at keyPath before this test, or null if there was no key file.
    /// </summary>
    readonly byte[] savedKey;
    /// <summary>
    /// Dispose deletes Default.XML only when this flag is false, so a colour file that was already
    /// there survives.
    /// </summary>
    readonly bool hadColors;

    public CyriVioResultDesignerTests()
    {
        savedKey = CyriVioTests.WriteKey(keyPath);
        // MainFrame colours itself from StartupPath\COLORSETTING\Default.XML: put the shipped one there.
        hadColors = File.Exists(colors);
        Directory.CreateDirectory(Application.StartupPath + @"\COLORSETTING");
        // The copy comes from the test output directory and overwrites any existing file. When
        // hadColors was true, Dispose leaves the overwritten copy in place.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COLORSETTING", "Default.XML"), colors, true);
    }

    public void Dispose()
    {
        // Writing the saved bytes back puts the old key in place again; with no old key, the file
        // is removed.
        if (savedKey != null) File.WriteAllBytes(keyPath, savedKey); else File.Delete(keyPath);
        File.Delete(file);
        if (!hadColors) File.Delete(colors);
        // The directories are listed innermost first, so removing a child can leave its parent
        // empty in time for the parent's own check. A directory is deleted only when it has no
        // entries, so files from other runs stay.
        foreach (string d in new[] { data + @"\けんさくくん\単票表示定義", data + @"\けんさくくん", data, Application.StartupPath + @"\COLORSETTING" })
            if (Directory.Exists(d) && Directory.GetFileSystemEntries(d).Length == 0) Directory.Delete(d);
    }

    /// <summary>
    /// Reads a non-public instance field by name. If no field has that name, GetField returns null
    /// and the GetValue call throws.
    /// </summary>
    static T Field<T>(MainFrame f, string name) =>
        (T)typeof(MainFrame).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);

    /// <summary>
    /// PerformClick raises the menu item's Click handlers, just as choosing the item from the menu
    /// does.
    /// </summary>
    static void Click(MainFrame f, string item) => Field<MenuItem>(f, item).PerformClick();

    // The tool panel's 保存 button; a message box that comes up (検索結果に戻りますか？) is closed.
    static void Save(MainFrame f)
    {
        // While OnClick blocks inside a message box, the Tick handler still runs every 100 ms and
        // closes any open SSMessageBox. The timer is disposed once OnClick returns.
        Timer timer = new Timer { Interval = 100 };
        timer.Tick += (s, e) => { foreach (Form box in Application.OpenForms.OfType<jp.co.braravel.SSMessageBox>().ToArray()) box.Close(); };
        timer.Start();
        // OnClick is protected on Control, so it is invoked by reflection to raise the button's
        // Click handlers.
        typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance)
            .Invoke(Field<Control>(f, "customButton_Save"), new object[] { EventArgs.Empty });
        timer.Dispose();
    }

    // 009's single view of the table's rows, as 単票表示 makes it
    static Form_SearchResult View(DataTable table)
    {
        // The setting name picks the layout file, so this view reads the same 得意先単票.KRD that the
        // designer saves.
        Form_SearchResult view = new Form_SearchResult { Result = table, SettingName = "得意先単票" };
        view.CreateForm(table.Columns);
        return view;
    }

    [Fact]
    public void LayoutMadeInTheDesignerIsSavedWhereTheSingleViewReadsIt()
    {
        using (MainFrame frame = new MainFrame())
        {
            // NewDoc gives an empty document before the menu items add objects. The label becomes
            // StaticObjects[0] and the text box StaticObjects[1].
            frame.NewDoc();
            Click(frame, "menuItemAddLabel");
            Click(frame, "menuItemAddTextBox");
            PelveVan doc = Field<PelveVan>(frame, "mPelveVanResultsDocument");
            doc.SettingName = "得意先単票";
            ((LabelField)doc.StaticObjects[0]).Text = "得意先名";
            TextField text = (TextField)doc.StaticObjects[1];
            text.ColumnName = "NAME";
            // The offset 120 is checked again after the file is reopened.
            text.X = 120;

            // 複製 of the selected text field, then 削除 of the copy; 最前面へ of the label
            Click(frame, "menuItemCurrentObjectCopy");
            // The copy is appended at index 2 and sits 10 to the right of the original: 120
            // becomes 130.
            Assert.Equal(3, doc.StaticObjects.Length);
            Assert.Equal(130, doc.StaticObjects[2].X);
            // Delete removes the selected object, which is now the new copy, leaving the label and
            // the text field.
            Click(frame, "menuItemCurrentObjectDelete");
            Assert.Equal(2, doc.StaticObjects.Length);
            // Node 0 is still the label. Bringing it forward moves it after the text in the array,
            // which leaves the text at index 0.
            Field<jp.co.braravel.CyriVioDesigner.ObjectBrowser>(frame, "objectBrowser").SelectStaticNode(0);
            Click(frame, "RootbringForwardStaticMenuItem");
            Assert.Same(text, doc.StaticObjects[0]);
            // The text field's properties: OR picked from the list is kept.
            Field<jp.co.braravel.CyriVioDesigner.ObjectBrowser>(frame, "objectBrowser").SelectStaticNode(0);
            // Each tick looks for the PropertyText dialog. Once it is found, the timer stops so
            // the OR choice and the OK click happen once only.
            Timer answer = new Timer { Interval = 200 };
            answer.Tick += (s, e) =>
            {
                Form dialog = Application.OpenForms.OfType<PropertyText>().FirstOrDefault();
                if (dialog == null) return;
                answer.Stop();
                ((ComboBox)dialog.Controls.Find("customComboBox_ANDOR", true)[0]).SelectedItem = "OR";
                ((Button)dialog.Controls.Find("customButton_OK", true)[0]).PerformClick();
            };
            answer.Start();
            // OpenProperty is private and blocks while its dialog is modal, so the timer's handler
            // has to answer the dialog.
            typeof(MainFrame).GetMethod("OpenProperty", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(frame, null);
            answer.Dispose();
            Assert.Equal(ICustomPaint.enumANDOR.OR, ((TextField)doc.StaticObjects[0]).ANDOR);

            Save(frame); // no file yet: saved under the setting name
        }
        // The frame is disposed by now, so the file's presence shows the save wrote to disk.
        Assert.True(File.Exists(file));

        using (MainFrame frame = new MainFrame())
        {
            // The reopened order is text then label, as the bring-forward step left it.
            frame.Open(file);
            ICustomPaint[] objects = Field<PelveVan>(frame, "mPelveVanResultsDocument").StaticObjects;
            Assert.Equal("NAME", ((TextField)objects[0]).ColumnName);
            Assert.Equal(120, objects[0].X);
            Assert.Equal("得意先名", ((LabelField)objects[1]).Text);
        }
    }

    [Fact]
    public void SingleViewShowsTheLayoutChangedInTheDesigner()
    {
        // A table with one column, NAME, and one row. The view builds its default layout from
        // these columns.
        DataTable table = new DataTable();
        table.Columns.Add("NAME");
        table.Rows.Add("山田商店");
        // 単票表示 writes the default layout for the columns; 単票設計 opens it in the designer
        View(table).Dispose();
        using (MainFrame frame = new MainFrame())
        {
            frame.Open(file);
            PelveVan doc = Field<PelveVan>(frame, "mPelveVanResultsDocument");
            // Single shows that the default layout holds exactly one text field, for the one
            // column.
            doc.StaticObjects.OfType<TextField>().Single().X = 200;
            Click(frame, "menuItemAddLabel");
            ((LabelField)doc.StaticObjects.Last()).Text = "得意先名";
            Save(frame);
        }
        // The second View reads the file the designer just saved, not the default layout.
        using (Form_SearchResult view = View(table))
        {
            // The viewer's text control is found by the name NAME, the column it shows.
            Control shown = view.Controls.Find("NAME", true).OfType<jp.co.braravel.CyriVioViewer.TextField>().Single();
            Assert.Equal(200, shown.Left); // (before Show scales the form to its font)
            view.Show();
            // Show fills the text from the table's only row.
            Assert.Equal("山田商店", shown.Text);
            // Exactly one control in the view carries the name 得意先名, the text given to the label
            // added in the designer.
            Assert.Single(view.Controls.Find("得意先名", true));
        }
    }
}
