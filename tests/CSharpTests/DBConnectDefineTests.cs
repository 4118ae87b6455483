/*
 * Two parts of SSXMLCommon are tested. A report list handed a path that cannot exist returns false
 * and stays empty. A DBConnectDefine on an MDB data source stores a named query, is saved to a
 * .TCD file, and once reopened runs that query by name; when its data file is missing, it fails to
 * open and creates nothing.
 */
using System.IO;
using jp.co.braravel.SSXMLCommon;
using Xunit;

public class DBConnectDefineTests
{
    [Fact]
    public void ReportDefinitionThatCannotBeReadIsNotListed()
    {
        SSReportsInfoArray list = new SSReportsInfoArray();
        // The random directory is never created, so the definition file cannot be read.
        Assert.False(list.SetSSReportsInfo(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "帳票.XML")));
        Assert.Empty(list);
    }

    [Fact]
    public void SavedDefinitionRunsItsNamedSQL()
    {
        string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(dir);
        try
        {
            string mdb = Path.Combine(dir, "販売.mdb");
            File.WriteAllBytes(mdb, new byte[0]);
            DBConnectDefine define = new DBConnectDefine();
            define.ConnectName = "販売";
            define.ConnectType = "MDB";
            define.DataSource = mdb;
            // A row in the 検索定義 table holds a query's name and its SQL. RunSQLName finds the SQL
            // by that name after the reload.
            define.ConnectInfo.Tables["検索定義"].Rows.Add("売上一覧", "SELECT [商品名] FROM [売上] WHERE [数量] > 1 ORDER BY [商品名]");
            Assert.True(define.Open());
            define.RunSQL("CREATE TABLE [売上] ([商品名] TEXT, [数量] INTEGER); INSERT INTO [売上] VALUES ('りんご', 3), ('みかん', 1), ('ぶどう', 2)");
            define.Save(Path.Combine(dir, "販売.TCD"));
            define.Dispose();

            DBConnectDefine reopened = new DBConnectDefine(Path.Combine(dir, "販売.TCD"));
            Assert.True(reopened.Open());
            // The WHERE clause keeps りんご (3) and ぶどう (2) and drops みかん (1). ORDER BY then puts ぶどう
            // first.
            var table = reopened.RunSQLName("売上一覧").Tables[0];
            Assert.Equal(2, table.Rows.Count);
            Assert.Equal("ぶどう", table.Rows[0]["商品名"]);
            reopened.Dispose();

            DBConnectDefine missing = new DBConnectDefine();
            missing.ConnectType = "MDB";
            missing.DataSource = Path.Combine(dir, "none.mdb");
            Assert.False(missing.Open());
            // The failed Open must not leave behind a new file at the missing path.
            Assert.False(File.Exists(missing.DataSource));
        }
        finally
        {
            // Runs even when an assertion fails, so the temp directory and its files are always
            // removed.
            Directory.Delete(dir, true);
        }
    }
}
