/*
 * Checks that AccessUtil.CompactDataBase compacts a database file in place, keeps its rows and
 * leaves the uncompacted file as a backup, working in a throwaway folder that is removed
 * afterwards.
 */
using System.IO;
using jp.co.braravel;
using Mono.Data.Sqlite;
using Xunit;

public class AccessUtilTests
{
    private static object Count(string file)
    {
        // FailIfMissing makes a missing file throw instead of being created empty, so a successful
        // count also proves the file exists.
        using (SqliteConnection db = new SqliteConnection("Data Source=" + file + ";FailIfMissing=True"))
        using (SqliteCommand command = db.CreateCommand())
        {
            db.Open();
            command.CommandText = "SELECT COUNT(*) FROM t";
            return command.ExecuteScalar();
        }
    }

    [Fact]
    public void CompactDataBaseKeepsTheRowsAndTheOriginalAsBackup()
    {
        string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        string file = Path.Combine(dir, "data.mdb");
        Directory.CreateDirectory(dir);
        try
        {
            using (SqliteConnection db = new SqliteConnection("Data Source=" + file))
            using (SqliteCommand command = db.CreateCommand())
            {
                db.Open();
                // Inserts 2000 rows of 200 hex characters, then deletes all but three, leaving
                // free pages that only compaction gives back, so the file must shrink.
                command.CommandText = "CREATE TABLE t (v TEXT); WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 2000) INSERT INTO t SELECT hex(randomblob(100)) FROM n; DELETE FROM t WHERE rowid > 3;";
                command.ExecuteNonQuery();
            }
            long before = new FileInfo(file).Length;

            Assert.True(AccessUtil.CompactDataBase(dir, file, ";FailIfMissing=True"));

            Assert.Equal(3L, Count(file));
            Assert.True(new FileInfo(file).Length < before);
            // Exactly one Optimize_*.mdb backup is expected under an Optimize subfolder of dir,
            // still holding the three rows.
            string[] backups = Directory.GetFiles(Path.Combine(dir, "Optimize"), "Optimize_*.mdb");
            Assert.Equal(3L, Count(Assert.Single(backups)));
        }
        finally
        {
            Directory.Delete(dir, true);
        }
    }
}
