// Stand-in for the COM class JRO.JetEngine (Jet and Replication Objects), which can't be had here:
// the database is an SQLite file, so CompactDatabase writes a compacted copy of it with VACUUM INTO.
using System.Data.Common;
using Mono.Data.Sqlite;

namespace JRO
{
    public class JetEngine
    {
        /// <summary>
        /// Compacts the database named by "Data Source" in the source connection string into the
        /// file named by "Data Source" in the destination one (which must not exist yet).
        /// </summary>
        public void CompactDatabase(string SourceConnection, string DestConnection)
        {
            using (SqliteConnection connection = new SqliteConnection("Data Source=" + DataSource(SourceConnection) + ";FailIfMissing=True"))
            using (SqliteCommand command = connection.CreateCommand())
            {
                connection.Open();
                command.CommandText = "VACUUM INTO ?";
                command.Parameters.Add(new SqliteParameter { Value = DataSource(DestConnection) });
                command.ExecuteNonQuery();
            }
        }

        // The file named by a connection string.
        private static string DataSource(string stringConnection)
        {
            DbConnectionStringBuilder builder = new DbConnectionStringBuilder { ConnectionString = stringConnection };
            return (string)builder["Data Source"];
        }
    }
}
