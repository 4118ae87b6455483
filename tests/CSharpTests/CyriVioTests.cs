/*
 * PelveVan layouts are round-tripped through encrypted XML. A layout holding each kind of object
 * is saved with the key at StartupPath\SSKEY.DAT. The file is then decoded to check the element
 * names, loaded back field by field, and asked for its SQL conditions. A second test prints a
 * small layout to a preview controller. The constructor writes a fixed key through WriteKey, which
 * CyriVioResultDesignerTests also uses, and Dispose restores or deletes the key and removes this
 * instance's temp directory.
 */
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using jp.co.braravel;
using jp.co.braravel.CyriVio;
using Xunit;

// Tests here write StartupPath\SSKEY.DAT and remove it after: run the test classes one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

// In the DataBase collection: its lock keeps the VB tests that use StartupPath\SSKEY.DAT from running meanwhile.
[Collection("DataBase")]
public class CyriVioTests : IDisposable
{
    // .KFD is encrypted with StartupPath\SSKEY.DAT: even-position bytes sum to 1574, odd-position bytes are the key.
    readonly string keyPath = Application.StartupPath + @"\SSKEY.DAT";
    readonly byte[] savedKey;
    /// <summary>
    /// The Guid in format N gives each test instance a directory name of its own. Dispose removes
    /// the directory only if it exists.
    /// </summary>
    readonly string dir = Path.Combine(Path.GetTempPath(), "CyriVioTests" + Guid.NewGuid().ToString("N"));

    public CyriVioTests()
    {
        savedKey = WriteKey(keyPath);
    }

    /// <summary>Writes the key file, returning what stood there before (null if none).</summary>
    internal static byte[] WriteKey(string keyPath)
    {
        // The old bytes are read before anything is written, so the caller can put them back
        // afterwards.
        byte[] saved = File.Exists(keyPath) ? File.ReadAllBytes(keyPath) : null;
        byte[] key = new byte[17];
        // Even positions 0 to 14 are 195 once and 197 seven times, which gives 195 + 1379 = 1574.
        for (int i = 0; i < 16; i += 2) key[i] = (byte)(i == 0 ? 195 : 197);
        // Odd positions 1 to 15 take '1' + 0 through '1' + 7, the characters '1' to '8'. Byte 16
        // is left at 0.
        for (int i = 1; i < 16; i += 2) key[i] = (byte)('1' + i / 2);
        File.WriteAllBytes(keyPath, key);
        return saved;
    }

    public void Dispose()
    {
        if (savedKey != null) File.WriteAllBytes(keyPath, savedKey); else File.Delete(keyPath);
        if (Directory.Exists(dir)) Directory.Delete(dir, true);
    }

    [Fact]
    public void SavedFormLoadsWithSameObjectsAndSearchText()
    {
        PelveVan doc = new PelveVan(true);
        doc.SettingName = "得意先検索";
        doc.DataTable = "得意先";
        // The ampersand and the angle brackets test that the value survives XML escaping.
        doc.Editor = "A&B <x>";
        doc.CreateDate = new DateTime(2020, 1, 2, 3, 4, 5);
        doc.FormWidth = 640;
        // A fractional height tests that the float value comes back unrounded.
        doc.FormHeight = 480.5f;
        doc.RowInfo.Add("CODE");

        TextField text = new TextField(10, 20, 120, 24, doc);
        text.Text = "コード&";
        text.ColumnName = "CODE";
        text.SelectType = TextField.enumSelectType.LikeRight;
        text.ANDOR = ICustomPaint.enumANDOR.OR;
        text.Font = new Font("Arial", 9.75f, FontStyle.Bold | FontStyle.Italic);
        text.ForegroundColor = Color.Red;
        text.GroupIndex = 2;
        text.EnterNextFocus = true;
        ComboBoxField combo = new ComboBoxField(10, 50, 120, 24, doc);
        combo.ColumnName = "KBN";
        combo.ValueType = ComboBoxField.enumValueType.Num;
        // Each row is a display text followed by a value. After loading, they are read back from
        // the DisplayMember and ValueMember columns.
        combo.ComboSource.Rows.Add("法人", "1");
        combo.ComboSource.Rows.Add("個人", "2");
        CheckBoxField check = new CheckBoxField(10, 80, 120, 24, doc);
        check.ColumnName = "FLG";
        check.CheckedValue = CheckBoxField.enumCheckedValue.StringValue;
        // The apostrophe is there for the quoting test on the SQL condition below.
        check.Value = "O'K";
        LabelField label = new LabelField(140, 20, 80, 24, doc);
        label.Text = "名前";
        Line line = new Line(5, 110, 200, 4, doc);
        line.LineMode = Line.enumLineMode.HorizontalStraight;
        Rect rect = new Rect(4, 4, 300, 130, doc);
        rect.BorderWidth = 2;
        // Loading must give back these types in this order; the loop below compares them index by
        // index.
        doc.StaticObjects = new ICustomPaint[] { text, combo, check, label, line, rect };
        doc.DynamicObjects = new ICustomPaint[] { new LabelField(140, 50, 80, 24, doc) };

        string file = Path.Combine(dir, "得意先検索.KFD");
        Assert.True(doc.SaveXMLDocument(file));

        // The file is encrypted, and holds the names 009's viewer reads.
        string plain = new CryptFLSSKey().Decode(File.ReadAllText(file), keyPath, CryptFLSSKey.CryptFLType.Normal);
        XmlDocument xml = new XmlDocument();
        xml.LoadXml(plain);
        // The form width is written as the root attribute paperwidth.
        Assert.Equal("640", xml.DocumentElement.GetAttribute("paperwidth"));
        Assert.NotNull(xml.SelectSingleNode("//textField/foregroundColor"));
        // The text field's ValueType was never set, yet it is written as String.
        Assert.Equal("String", ((XmlElement)xml.SelectSingleNode("//textField")).GetAttribute("ValueType"));

        PelveVan loaded = new PelveVan(false);
        loaded.setXML(file);
        Assert.Equal("得意先検索", loaded.SettingName);
        Assert.Equal("A&B <x>", loaded.Editor);
        // DateTime equality compares ticks, so the creation time must survive to the second.
        Assert.Equal(doc.CreateDate, loaded.CreateDate);
        Assert.Equal(640f, loaded.FormWidth);
        Assert.Equal(480.5f, loaded.FormHeight);
        Assert.Equal(new object[] { "CODE" }, loaded.RowInfo.ToArray());
        ICustomPaint[] objects = loaded.StaticObjects;
        Assert.Equal(new[] { typeof(TextField), typeof(ComboBoxField), typeof(CheckBoxField), typeof(LabelField), typeof(Line), typeof(Rect) },
            Array.ConvertAll(objects, o => o.GetType()));
        for (int i = 0; i < objects.Length; i++)
            Assert.Equal(doc.StaticObjects[i].GetRegion(), objects[i].GetRegion());
        Assert.Equal(doc.DynamicObjects[0].GetRegion(), Assert.IsType<LabelField>(Assert.Single(loaded.DynamicObjects)).GetRegion());

        TextField t = (TextField)objects[0];
        Assert.Equal("コード&", t.Text);
        Assert.Equal(9.75f, t.Font.Size);
        Assert.Equal(FontStyle.Bold | FontStyle.Italic, t.Font.Style);
        // ToArgb compares only the colour value; Color's own equality would also compare the name,
        // and the loaded colour need not be the named Red.
        Assert.Equal(Color.Red.ToArgb(), t.ForegroundColor.ToArgb());
        Assert.Equal(2, t.GroupIndex);
        Assert.True(t.EnterNextFocus);
        ComboBoxField c = (ComboBoxField)objects[1];
        Assert.Equal(2, c.ComboSource.Rows.Count);
        Assert.Equal("個人", c.ComboSource.Rows[1]["DisplayMember"]);
        Assert.Equal("2", c.ComboSource.Rows[1]["ValueMember"]);
        Assert.Equal("名前", ((LabelField)objects[3]).Text);
        Assert.Equal(Line.enumLineMode.HorizontalStraight, ((Line)objects[4]).LineMode);
        Assert.Equal(2, ((Rect)objects[5]).BorderWidth);

        // Easy-mode conditions built from the loaded fields
        Assert.Equal("CODE LIKE '$D{CODE}%'", t.GetSQLText());
        Assert.Equal("OR", t.GetANDOR());
        // With the Num value type the token is left unquoted. A field whose ANDOR was never set
        // answers AND.
        Assert.Equal("KBN = $D{KBN}", c.GetSQLText());
        Assert.Equal("AND", c.GetANDOR());
        // The check box's string value is quoted, and its apostrophe is doubled: O'K becomes
        // 'O''K'.
        Assert.Equal("FLG = 'O''K'", objects[2].GetSQLText());
        // A label yields no condition, so GetSQLText returns null.
        Assert.Null(objects[3].GetSQLText());

        // The same layout behind an XML declaration is read from its root element.
        File.WriteAllText(file, new CryptFLSSKey().Encode("<?xml version=\"1.0\" encoding=\"utf-8\"?>" + plain, keyPath, CryptFLSSKey.CryptFLType.Normal));
        PelveVan declared = new PelveVan(false);
        declared.setXML(file);
        Assert.Equal("得意先検索", declared.SettingName);
    }

    [Fact]
    public void PreviewGetsAPage()
    {
        PelveVan doc = new PelveVan(true);
        LabelField label = new LabelField(10, 10, 100, 20, doc);
        label.Text = "Label";
        doc.StaticObjects = new ICustomPaint[] { label, new TextField(10, 40, 100, 20, doc) };
        // PreviewPrintController keeps the printed pages in memory instead of sending them to a
        // printer.
        PreviewPrintController preview = new PreviewPrintController();
        doc.PrintController = preview;
        doc.Print();
        // A layout with one label and one text field prints as exactly one page.
        Assert.Single(preview.GetPreviewPageInfo());
    }
}
