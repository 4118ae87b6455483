using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using jp.co.braravel;
using jp.co.braravel.CyriVio;
using jp.co.braravel.CyriVioDesigner;
using jp.co.braravel.SSXMLCommon;
using Mono.Data.Sqlite;
using Xunit;

// The designer behind the licence check: MainFrame is built directly. StartupPath gets data.mdb (the
// DataBase collection's), SSKEY.DAT, COLORSETTING\Default.XML and DATA\けんさくくん\検索フォーム定義, all removed after.
[Collection("DataBase")]
public class CyriVioDesignerTests : IDisposable
{
    readonly string keyPath = Application.StartupPath + @"\SSKEY.DAT";
    readonly byte[] savedKey;
    readonly string dbPath = Path.Combine(Application.StartupPath, "data.mdb");
    readonly string formDir = Application.StartupPath + @"\DATA\けんさくくん\検索フォーム定義";

    public CyriVioDesignerTests()
    {
        savedKey = File.Exists(keyPath) ? File.ReadAllBytes(keyPath) : null;
        byte[] key = new byte[17];
        for (int i = 0; i < 16; i += 2) key[i] = (byte)(i == 0 ? 195 : 197);
        for (int i = 1; i < 16; i += 2) key[i] = (byte)('1' + i / 2);
        File.WriteAllBytes(keyPath, key);
        Directory.CreateDirectory(formDir);
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "COLORSETTING"));
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COLORSETTING", "Default.XML"), Path.Combine(Application.StartupPath, "COLORSETTING", "Default.XML"), true);
    }

    public void Dispose()
    {
        if (savedKey != null) File.WriteAllBytes(keyPath, savedKey); else File.Delete(keyPath);
        // Only this folder: the VB tests may be using other DATA folders at the same time.
        Directory.Delete(formDir, true);
        Directory.Delete(Path.Combine(Application.StartupPath, "COLORSETTING"), true);
    }

    static object Call(object target, string name, params object[] args)
    {
        return target.GetType().GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).Invoke(target, args);
    }

    static T Field<T>(object target, string name)
    {
        return (T)target.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(target);
    }

    static void Mouse(DesignPane pane, string what, int x, int y)
    {
        Call(pane, what, new MouseEventArgs(MouseButtons.Left, 1, x, y, 0));
    }

    List<string> MenuRows(string name)
    {
        List<string> rows = new List<string>();
        using (SqliteConnection db = new SqliteConnection("Data Source=" + dbPath))
        {
            db.Open();
            SqliteCommand command = db.CreateCommand();
            command.CommandText = "SELECT メニュー番号 || ' ' || 処理ID FROM AAmst業務メニュー WHERE メニュー名称 = ? ORDER BY メニュー番号";
            command.Parameters.Add(new SqliteParameter { Value = name });
            using (SqliteDataReader reader = command.ExecuteReader())
                while (reader.Read()) rows.Add(reader.GetString(0));
        }
        return rows;
    }

    // Answers every SSMessageBox that the action opens with OK.
    static void AnsweringOK(Action action)
    {
        using (Timer closer = new Timer { Interval = 200 })
        {
            closer.Tick += delegate
            {
                foreach (Form f in Application.OpenForms)
                    if (f is SSMessageBox) { f.DialogResult = DialogResult.OK; break; }
            };
            closer.Start();
            action();
        }
    }

    // Opens the selected object's properties and, once its dialog (a T) shows, hands it to fill.
    static void InProperties<T>(MainFrame frame, Action<Form> fill)
    {
        using (Timer timer = new Timer { Interval = 200 })
        {
            timer.Tick += delegate
            {
                foreach (Form f in Application.OpenForms)
                    if (f is T)
                    {
                        timer.Stop();
                        fill(f);
                        break;
                    }
            };
            timer.Start();
            Call(frame, "OpenProperty");
        }
    }

    // The combo box dialog, on its data tab.
    static void InComboBoxProperties(MainFrame frame, Action<Form> fill)
    {
        InProperties<PropertyComboBox>(frame, f =>
        {
            ((TabControl)f.Controls.Find("tabControl_Setting", true)[0]).SelectedIndex = 1;
            fill(f);
        });
    }

    [Fact]
    public void SearchScreenDrawnSavedReopenedAndDeleted()
    {
        MainFrame frame = new MainFrame();
        int remakes = 0;
        frame.OnMenuReMake += delegate { remakes++; };
        frame.Show();
        frame.NewDoc();
        DesignPane pane = Field<DesignPane>(frame, "designPane");

        // Each tool draws its object on the pane.
        DesignPane.DesignToolType[] tools = { DesignPane.DesignToolType.Label, DesignPane.DesignToolType.TextField,
            DesignPane.DesignToolType.ComboBoxField, DesignPane.DesignToolType.CheckBoxField, DesignPane.DesignToolType.Rectangle };
        for (int i = 0; i < tools.Length; i++)
        {
            pane.ActiveTool = tools[i];
            Mouse(pane, "OnMouseDown", 8, 8 + i * 40);
            Mouse(pane, "OnMouseMove", 128, 32 + i * 40);
            Mouse(pane, "OnMouseUp", 128, 32 + i * 40);
        }
        pane.ActiveTool = DesignPane.DesignToolType.Pointer;
        PelveVan doc = Field<PelveVan>(frame, "mPelveVanDocument");
        Assert.Equal(new[] { "LabelField", "TextField", "ComboBoxField", "CheckBoxField", "Rect" },
            Array.ConvertAll(doc.StaticObjects, o => o.GetType().Name));
        Assert.Equal(new Rectangle(8, 48, 120, 24), doc.StaticObjects[1].GetRegion());

        // The last drawn object is selected: the right arrow moves it one pixel (a new form has no grid).
        Call(pane, "OnKeyUp", new KeyEventArgs(Keys.Right));
        Assert.Equal(9, doc.StaticObjects[4].X);

        // The check box's properties: OR picked from the list is kept.
        Mouse(pane, "OnMouseDown", 20, 133);
        Mouse(pane, "OnMouseUp", 20, 133);
        InProperties<PropertyCheckBox>(frame, f =>
        {
            ((ComboBox)f.Controls.Find("customComboBox_ANDOR", true)[0]).SelectedItem = "OR";
            ((Button)f.Controls.Find("customButton_OK", true)[0]).PerformClick();
        });
        Assert.Equal(ICustomPaint.enumANDOR.OR, ((CheckBoxField)doc.StaticObjects[3]).ANDOR);
        // The text field's properties: text typed by hand stays when the empty column name box is left.
        Mouse(pane, "OnMouseDown", 20, 53);
        Mouse(pane, "OnMouseUp", 20, 53);
        InProperties<PropertyText>(frame, f =>
        {
            f.Controls.Find("customTextBox_Text", true)[0].Text = "コード";
            Call(f, "customTextBox_ColumnName_Validating", null, new System.ComponentModel.CancelEventArgs());
            ((Button)f.Controls.Find("customButton_OK", true)[0]).PerformClick();
        });
        Assert.Equal("コード", ((TextField)doc.StaticObjects[1]).Text);

        // Saving needs a setting name; it writes the .KFD and one menu row for the viewer (ZBFM001)
        // and one for the designer (ZBFM002), then asks the host to remake its menu.
        doc.SettingName = "顧客検索";
        doc.DataTable = "顧客";
        ((TextField)doc.StaticObjects[1]).ColumnName = "CODE";
        ((TextField)doc.StaticObjects[1]).ForegroundColor = Color.FromArgb(1, 2, 3);
        Assert.True((bool)Call(frame, "saveMenu"));
        string file = formDir + @"\顧客検索.KFD";
        Assert.True(File.Exists(file));
        Assert.Equal(new[] { "40130001 ZBFM001", "40140001 ZBFM002" }, MenuRows("顧客検索"));
        Assert.Equal(1, remakes);
        frame.Dispose();

        // Reopened, the document holds the same objects.
        MainFrame reopened = new MainFrame();
        reopened.Show();
        Assert.True(reopened.Open(file));
        PelveVan loaded = Field<PelveVan>(reopened, "mPelveVanDocument");
        Assert.Equal("顧客", loaded.DataTable);
        Assert.Equal(Array.ConvertAll(doc.StaticObjects, o => o.GetType().Name + o.GetRegion()),
            Array.ConvertAll(loaded.StaticObjects, o => o.GetType().Name + o.GetRegion()));
        Assert.Equal("CODE", loaded.StaticObjects[1].ColumnName);
        // A colour picked by RGB is saved by its hex name and comes back the same.
        Assert.Equal(Color.FromArgb(1, 2, 3).ToArgb(), ((TextField)loaded.StaticObjects[1]).ForegroundColor.ToArgb());

        // 検索定義削除 removes the menu rows and the file.
        AnsweringOK(() => Call(reopened, "menuItem9_Click_1", null, EventArgs.Empty));
        Assert.False(File.Exists(file));
        Assert.Empty(MenuRows("顧客検索"));
    }

    [Fact]
    public void ComboValuesComeFromTheConnectionDefinition()
    {
        // An MDB definition saved where the program keeps them, over a table 区分 (名称, CODE).
        string connectDir = Application.StartupPath + @"\DATA\けんさくくん\接続定義";
        string mdb = Path.Combine(Path.GetTempPath(), "区分.mdb");
        File.WriteAllBytes(mdb, new byte[0]);
        Directory.CreateDirectory(connectDir);
        DBConnectDefine define = new DBConnectDefine { ConnectName = "区分接続", ConnectType = "MDB", DataSource = mdb };
        define.Open();
        define.RunSQL("CREATE TABLE 区分 (名称 TEXT, CODE TEXT); INSERT INTO 区分 VALUES ('果物', '1'), ('野菜', '2')");
        define.Save(connectDir + @"\区分接続.KCD");
        define.Dispose();
        try
        {
            MainFrame frame = new MainFrame();
            frame.Show();
            frame.NewDoc();
            DesignPane pane = Field<DesignPane>(frame, "designPane");
            pane.ActiveTool = DesignPane.DesignToolType.ComboBoxField;
            Mouse(pane, "OnMouseDown", 8, 8);
            Mouse(pane, "OnMouseUp", 128, 32);
            PelveVan doc = Field<PelveVan>(frame, "mPelveVanDocument");
            doc.DBConnectName = "区分接続";

            // The combo box's properties: display 名称, value CODE, table 区分, 「データベースより値を取得」, OK.
            InComboBoxProperties(frame, f =>
            {
                f.Controls.Find("customTextBox_DisplayMember", true)[0].Text = "名称";
                f.Controls.Find("customTextBox_ValueMember", true)[0].Text = "CODE";
                f.Controls.Find("customTextBox_TableName", true)[0].Text = "区分";
                ((Button)f.Controls.Find("customButton_DBGet", true)[0]).PerformClick();
                ((Button)f.Controls.Find("customButton_OK", true)[0]).PerformClick();
            });
            Assert.Equal(new[] { "果物 1", "野菜 2" }, Array.ConvertAll(((ComboBoxField)doc.StaticObjects[0]).ComboSource.Select(), r => r["DisplayMember"] + " " + r["ValueMember"]));

            // 「リストのクリア」 then キャンセル leaves the field's list as it was.
            InComboBoxProperties(frame, f =>
            {
                ((Button)f.Controls.Find("customButton_Clear", true)[0]).PerformClick();
                ((Button)f.Controls.Find("customButton_Cancel", true)[0]).PerformClick();
            });
            Assert.Equal(2, ((ComboBoxField)doc.StaticObjects[0]).ComboSource.Rows.Count);
            frame.Dispose();
        }
        finally
        {
            Directory.Delete(connectDir, true);
            File.Delete(mdb);
        }
    }
}
