using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using jp.co.braravel;
using jp.co.braravel.WeltaVio;
using Xunit;

// In the DataBase collection: its lock keeps the VB tests that use StartupPath\SSKEY.DAT from running meanwhile.
[Collection("DataBase")]
public class WeltaVioTests
{
    // A .TRD with a title, a line, a frame, and a DB text with its DB rect: 3 rows a page, 40 apart.
    const string Trd = @"<jp.co.braravel.WeltaVio SettingName=""Sales"" PaperWidth=""827"" PaperHeight=""1169"" layout=""Portrait"" DBConnectName=""SalesCSV"" SQLName="""">
  <margins left=""50"" top=""50"" right=""50"" bottom=""50"" />
  <content>
    <TextField x=""100"" y=""100"" width=""600"" height=""40""><text horAlignment=""Center"">Monthly Sales</text></TextField>
    <Line x=""100"" y=""160"" width=""600"" height=""2"" LineMode=""HorizontalStraight""><border width=""2"" color=""Black"" /></Line>
    <Rect x=""90"" y=""90"" width=""620"" height=""400""><border width=""1"" color=""Black"" /></Rect>
    <TextField x=""100"" y=""200"" width=""400"" height=""30"" DataSource=""SalesCSV"" ColumnName=""NAME"" RowNumberOfPage=""3"" RowSpace=""40""><text>$D{NAME} : $D{AMOUNT} yen</text></TextField>
    <Rect x=""100"" y=""200"" width=""400"" height=""30"" DataSource=""SalesCSV"" RowNumberOfPage=""3"" RowSpace=""40""><border width=""1"" color=""Gray"" /></Rect>
  </content>
</jp.co.braravel.WeltaVio>";

    static readonly string keyPath = Path.Combine(Application.StartupPath, "SSKEY.DAT");

    // Makes StartupPath's SSKEY.DAT unless there is one; true when it made it.
    internal static bool MakeKey()
    {
        if (File.Exists(keyPath)) return false;
        // SSKEY.DAT: even-position bytes sum to 1574, odd-position bytes are the key.
        byte[] key = new byte[18];
        for (int i = 0; i < 17; i++) key[i] = (byte)(i % 2 == 0 ? 175 : 0x31 + i);
        key[16] = 1574 - 8 * 175;
        File.WriteAllBytes(keyPath, key);
        return true;
    }

    [Fact]
    public void TrdFilledWithDataPrintsRowsAcrossPagesToPdf()
    {
        bool ownKey = MakeKey();
        string trdPath = Path.GetTempFileName();
        try
        {
            File.WriteAllText(trdPath, new CryptFLSSKey().Encode(Trd, keyPath, CryptFLSSKey.CryptFLType.SkipChar));
            DataTable table = new DataTable("Sales");
            table.Columns.Add("NAME");
            table.Columns.Add("AMOUNT");
            for (int i = 1; i <= 5; i++) table.Rows.Add("Item" + i, (i * 100).ToString());

            // As 010 Form_View does: load, size the paper from the layout, fill with the data.
            SSXMLPrintDocument doc = new SSXMLPrintDocument();
            doc.setXML(trdPath);
            Assert.Equal(SSXMLPrintDocument.LayoutType.Portrait, doc.Layout);
            Assert.Equal("SalesCSV", doc.DBConnectName);
            doc.DefaultPageSettings.PaperSize = new PaperSize("Custom", (int)doc.PaperWidth, (int)doc.PaperHeight);
            doc.AddData(table);

            string pdfDir = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF");
            DateTime started = DateTime.Now.AddSeconds(-1);
            doc.Print();
            string pdf = null;
            for (int wait = 0; wait < 100 && pdf == null; wait++)
            {
                Thread.Sleep(200);
                pdf = Directory.Exists(pdfDir) ? Directory.GetFiles(pdfDir, "*.pdf").Where(f => File.GetLastWriteTime(f) > started).OrderBy(File.GetLastWriteTime).LastOrDefault() : null;
            }
            Assert.NotNull(pdf);
            Thread.Sleep(500);
            Process text = Process.Start(new ProcessStartInfo("pdftotext", "\"" + pdf + "\" -") { RedirectStandardOutput = true, UseShellExecute = false });
            string[] pages = text.StandardOutput.ReadToEnd().Split('\f');
            text.WaitForExit();

            // Three rows on page one under the title; the other two on page two, without the title.
            Assert.Contains("Monthly Sales", pages[0]);
            foreach (int i in new[] { 1, 2, 3 }) Assert.Contains("Item" + i + " : " + i * 100 + " yen", pages[0]);
            Assert.Contains("Item4 : 400 yen", pages[1]);
            Assert.Contains("Item5 : 500 yen", pages[1]);
            Assert.DoesNotContain("Item3", pages[1]);
            Assert.DoesNotContain("Monthly Sales", pages[1]);
            Assert.True(pages.Length < 3 || pages[2].Trim().Length == 0);

            // The embedded preview (boolOnePage) stops after page one.
            doc.boolOnePage = true;
            doc.SSXMLPrintDocument_BeginPrint();
            using (Bitmap page = new Bitmap(827, 1169))
            using (Graphics g = Graphics.FromImage(page))
                Assert.False(doc.SSXMLPrintDocument_PrintPage(g));
        }
        finally
        {
            File.Delete(trdPath);
            if (ownKey) File.Delete(keyPath);
        }
    }

    [Fact]
    public void PickedColoursReadBackAfterSaveAndOpen()
    {
        bool ownKey = MakeKey();
        string trdPath = Path.GetTempFileName();
        try
        {
            // A colour without a known name is saved as its ARGB in hex; a known one by its name.
            SSXMLPrintDocument doc = new SSXMLPrintDocument();
            Line line = new Line();
            line.BorderColor = Color.FromArgb(255, 0, 0, 0);
            line.BackgroundColor = Color.Red;
            DBRect rect = new DBRect();
            rect.DataSource = "SalesCSV";
            rect.BorderColor = Color.FromArgb(255, 10, 20, 30);
            doc.InsertObject(0, line);
            doc.InsertObject(1, rect);
            doc.SaveXML(trdPath);

            doc = new SSXMLPrintDocument();
            doc.setXML(trdPath);
            Assert.Equal(Color.FromArgb(255, 0, 0, 0), ((Line)doc.Objects[0]).BorderColor);
            Assert.Equal(Color.Red, ((Line)doc.Objects[0]).BackgroundColor);
            Assert.Equal(Color.FromArgb(255, 10, 20, 30), ((DBRect)doc.Objects[1]).BorderColor);
        }
        finally
        {
            File.Delete(trdPath);
            if (ownKey) File.Delete(keyPath);
        }
    }
}
