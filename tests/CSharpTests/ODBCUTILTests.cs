/*
 * Checks that DSN.EnumDSNs lists system DSNs in sorted order. It does this by pointing ODBCSYSINI,
 * unixODBC's configuration directory, at a temp directory that holds a driver file and two DSNs.
 */
using System;
using System.IO;
using jp.co.braravel.ODBCUTIL;
using Xunit;

public class ODBCUTILTests
{
    [Fact]
    public void SystemDSNsAreListedSorted()
    {
        string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
        Directory.CreateDirectory(dir);
        File.WriteAllText(Path.Combine(dir, "odbcinst.ini"), "[SQLite3]\nDriver=/usr/lib/x86_64-linux-gnu/odbc/libsqlite3odbc.so\n");
        File.WriteAllText(Path.Combine(dir, "odbc.ini"), "[帳票DB]\nDriver=SQLite3\nDatabase=" + dir + "/a.db\n[KibanDB]\nDriver=SQLite3\nDatabase=" + dir + "/b.db\n");
        string old = Environment.GetEnvironmentVariable("ODBCSYSINI");
        Environment.SetEnvironmentVariable("ODBCSYSINI", dir);
        try
        {
            // The sections are written as 帳票DB then KibanDB, but KibanDB comes back first.
            Assert.Equal(new object[] { "KibanDB", "帳票DB" }, DSN.EnumDSNs(DSN.enumDSNTypes.dsn_System).ToArray());
        }
        finally
        {
            // The old value goes back even on failure. When it was null, setting null removes the
            // variable.
            Environment.SetEnvironmentVariable("ODBCSYSINI", old);
            Directory.Delete(dir, true);
        }
    }
}
