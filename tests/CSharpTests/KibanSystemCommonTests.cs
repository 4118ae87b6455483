/*
 * A database fixture is shared with tests of KibanSystemCommon's login, fonts and permission
 * groups. Through DataBaseCollection, xUnit makes one DataBaseFixture before the first test of any
 * class in the DataBase collection and disposes it after the last. Every class in the collection
 * shares the freshly built data.mdb, and holds the lock for that whole time. The tests read seed
 * rows from data.sql, so rows a test adds must be removed for the next test.
 */
using System;
using System.IO;
using System.Windows.Forms;
using jp.co.braravel.KibanSystemCommon;
using jp.co.braravel.VBUtil;
using Mono.Data.Sqlite;
using Xunit;

/// <summary>
/// Makes StartupPath\data.mdb from the shipped data.sql for the database tests and removes it after.
/// An exclusive lock on an SQLite file in the temp folder keeps the VB and C# test runs from using
/// the one file at the same time.
/// </summary>
public class DataBaseFixture : IDisposable
{
    /// <summary>
    /// The connection opens a separate lock file in the temp folder, not data.mdb. Default Timeout
    /// sets how long commands on this connection wait.
    /// </summary>
    private readonly SqliteConnection m_lock = new SqliteConnection("Data Source=" + Path.Combine(Path.GetTempPath(), "kiban-dbtest.lock") + ";Default Timeout=600");
    private readonly string m_dataFilePath = Path.Combine(Application.StartupPath, DBControl.DataFileName);

    public DataBaseFixture()
    {
        m_lock.Open();
        // The transaction is never committed. The exclusive lock therefore stays held from here
        // until Dispose closes the connection, and another run's BEGIN EXCLUSIVE cannot proceed
        // before then.
        Execute(m_lock, "BEGIN EXCLUSIVE");
        // File.Delete does nothing when the file is missing, so a stale database from an earlier
        // run is cleared and a first run is not an error.
        File.Delete(m_dataFilePath);
        using (SqliteConnection db = new SqliteConnection("Data Source=" + m_dataFilePath))
        {
            db.Open();
            // The whole seed script runs as one command on the new file.
            Execute(db, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.sql")));
        }
    }

    private static void Execute(SqliteConnection connection, string sql)
    {
        using (SqliteCommand command = connection.CreateCommand())
        {
            command.CommandText = sql;
            command.ExecuteNonQuery();
        }
    }

    public void Dispose()
    {
        // DBControl's own connection to data.mdb is closed before the file is deleted.
        DBControl.GetInstance().Close();
        File.Delete(m_dataFilePath);
        // Closing the lock connection comes last, so another run gets the lock only after the file
        // is gone.
        m_lock.Close();
    }
}

[CollectionDefinition("DataBase")]
public class DataBaseCollection : ICollectionFixture<DataBaseFixture> { }

[Collection("DataBase")]
public class KibanSystemCommonTests
{
    [Fact]
    public void SetLoginUserLoadsTheSeedUserAndRefusesAnUnknownOne()
    {
        LoginUser user = LoginUser.GetInstance();
        Assert.True(user.SetLoginUser("0001", "0001"));
        Assert.Equal("pass", user.ABmstPassWordData.PassWord);
        Assert.Equal("11", user.ABmstTantouData.SousaKengenID);
        Assert.False(user.SetLoginUser("0001", "9999"));
    }

    [Fact]
    public void KibanFontGivesTheInstalledGothicFontInDisplayOrder()
    {
        KibanFont font = KibanFont.GetInstance();
        Assert.Equal(2, font.GothicFontCount);
        Assert.Equal(2, font.MintyoFontCount);
        Assert.Equal("IPAゴシック", font.GetGothicFont());
        Assert.Equal("", font.GetGothicFont(3));
    }

    [Fact]
    public void KengenGroupCollectionRoundTripsThroughTheTable()
    {
        AAmstKengenGroupCollection groups = new AAmstKengenGroupCollection(new AAmstKengenGroupKeyComparer());
        // The group table starts empty, and in that case the select returns false.
        Assert.False(groups.SelectAAmstKengenGroup());
        Assert.True(groups.InsertDB(new AAmstKengenGroup { KengenGroupID = "01", KengenGroupName = "管理" }));
        Assert.True(groups.InsertDB(new AAmstKengenGroup { KengenGroupID = "02", KengenGroupName = "一般" }));
        // The row keyed 02 gets a new name. After 01 is deleted, 02 is the only row left.
        Assert.True(groups.UpdateDB(new AAmstKengenGroup { KengenGroupID = "02", KengenGroupName = "閲覧" }, "02"));
        Assert.True(groups.DeleteDB("01"));

        AAmstKengenGroupCollection loaded = new AAmstKengenGroupCollection(new AAmstKengenGroupKeyComparer());
        Assert.True(loaded.SelectAAmstKengenGroup());
        Assert.Single(loaded);
        Assert.Equal("閲覧", ((AAmstKengenGroup)loaded.GetByIndex(0)).KengenGroupName);
        // With only the row 02 left, the highest group ID is 02.
        Assert.Equal("02", loaded.MaxKengenGroupID);
        // The remaining row is removed, so later tests in the shared database see an empty table
        // again.
        groups.DeleteDB("02");
    }
}
