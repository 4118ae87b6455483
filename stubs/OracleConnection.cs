// Stand-in for the Oracle client (System.Data.OracleClient.OracleConnection), built into 024
// SSXMLCommon for DBConnectDefine's ORACLE connection type. No Oracle server or client can be had
// here, and Mono's own OracleClient crashes the process from a finalizer without one: Open reports
// that no Oracle is reachable, so 接続テスト says the connection failed.
namespace System.Data.OracleClient
{
    using System.Data.Common;

    public class OracleConnection : DbConnection
    {
        public OracleConnection(string connectionString)
        {
            ConnectionString = connectionString;
        }

        public override string ConnectionString { get; set; }
        public override string Database { get { return ""; } }
        public override string DataSource { get { return ""; } }
        public override string ServerVersion { get { return ""; } }
        public override ConnectionState State { get { return ConnectionState.Closed; } }
        public override void ChangeDatabase(string databaseName) { }
        public override void Close() { }

        public override void Open()
        {
            throw new InvalidOperationException("Oracle クライアントがないため接続できません: " + ConnectionString);
        }

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) { throw new NotSupportedException(); }
        protected override DbCommand CreateDbCommand() { throw new NotSupportedException(); }
    }
}
