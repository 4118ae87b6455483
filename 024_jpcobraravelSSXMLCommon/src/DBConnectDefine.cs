namespace jp.co.braravel.SSXMLCommon
{
    using System;
    using System.Data;
    using System.Data.Common;

    /// <summary>
    /// 接続定義: a connection definition file (.TCD/.KCD, the XML of Dataset_ConnectInfo) with
    /// its named SQL, and the connection it describes. 接続種別 CSV (the file read by SplitCSV),
    /// ODBC (a DSN), ORACLE (stubs/OracleConnection.cs here), MDB (the data file opened as SQLite, the Access replacement).
    /// </summary>
    public class DBConnectDefine : IDisposable
    {
        private string m_stringFilePath = "";
        private Dataset_ConnectInfo m_dataset_ConnectInfo = new Dataset_ConnectInfo();
        private DbConnection m_connection = null;

        public DBConnectDefine()
        {
            m_dataset_ConnectInfo.Tables["接続定義"].Rows.Add(m_dataset_ConnectInfo.Tables["接続定義"].NewRow());
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="stringFilePath">接続定義ファイルパス</param>
        public DBConnectDefine(string stringFilePath)
        {
            try
            {
                m_dataset_ConnectInfo.ReadXml(stringFilePath);
                m_stringFilePath = stringFilePath;
            }
            catch (System.Exception ex)
            {
                // Logged like SSReportsInfo; Open then returns false.
                new jp.co.braravel.VBUtil.OutputError(ex, ex.ToString());
            }
        }

        #region プロパティ

        public Dataset_ConnectInfo ConnectInfo
        {
            get { return m_dataset_ConnectInfo; }
        }

        public string ConnectName
        {
            get { return GetValue("接続定義名"); }
            set { SetValue("接続定義名", value); }
        }

        /// <summary>
        /// 接続種別: CSV, ODBC, ORACLE or MDB
        /// </summary>
        public string ConnectType
        {
            get { return GetValue("接続種別"); }
            set { SetValue("接続種別", value); }
        }

        /// <summary>
        /// CSV or MDB: the file path; ODBC: the DSN; ORACLE: the data source name
        /// </summary>
        public string DataSource
        {
            get { return GetValue("データソース"); }
            set { SetValue("データソース", value); }
        }

        public string UserID
        {
            get { return GetValue("ユーザID"); }
            set { SetValue("ユーザID", value); }
        }

        public string Password
        {
            get { return GetValue("パスワード"); }
            set { SetValue("パスワード", value); }
        }

        public string WorkGroupFilePath
        {
            get { return GetValue("ワークグループファイル"); }
            set { SetValue("ワークグループファイル", value); }
        }

        private string GetValue(string stringColumn)
        {
            return m_dataset_ConnectInfo.Tables["接続定義"].Rows[0][stringColumn].ToString();
        }

        private void SetValue(string stringColumn, string value)
        {
            m_dataset_ConnectInfo.Tables["接続定義"].Rows[0][stringColumn] = value;
        }

        #endregion

        #region メソッド

        /// <summary>
        /// 接続定義を保存する。
        /// </summary>
        public void Save(string stringFilePath)
        {
            m_dataset_ConnectInfo.WriteXml(stringFilePath);
            m_stringFilePath = stringFilePath;
        }

        /// <summary>
        /// 接続する。CSV: the file must exist. Failures are logged and give false.
        /// </summary>
        public bool Open()
        {
            try
            {
                Close();
                switch (ConnectType)
                {
                    case "CSV":
                        if (!System.IO.File.Exists(DataSource))
                            return false;
                        m_connection = OpenCSV();
                        return true;
                    case "ODBC":
                        m_connection = new System.Data.Odbc.OdbcConnection("DSN=" + DataSource + ";UID=" + UserID + ";PWD=" + Password);
                        break;
                    case "ORACLE":
                        m_connection = new System.Data.OracleClient.OracleConnection("Data Source=" + DataSource + ";User ID=" + UserID + ";Password=" + Password);
                        break;
                    case "MDB":
                        m_connection = new Mono.Data.Sqlite.SqliteConnection("Data Source=" + DataSource + ";FailIfMissing=True");
                        break;
                    default:
                        return false;
                }
                m_connection.Open();
                return true;
            }
            catch (System.Exception ex)
            {
                new jp.co.braravel.VBUtil.OutputError(ex, ex.ToString());
                Close();
                return false;
            }
        }

        /// <summary>
        /// SQLを実行し、結果を返す。
        /// </summary>
        public DataSet RunSQL(string stringSQL)
        {
            DbDataAdapter adapter;
            if (m_connection is System.Data.Odbc.OdbcConnection)
                adapter = new System.Data.Odbc.OdbcDataAdapter(stringSQL, (System.Data.Odbc.OdbcConnection)m_connection);
            else
                adapter = new Mono.Data.Sqlite.SqliteDataAdapter(stringSQL, (Mono.Data.Sqlite.SqliteConnection)m_connection);
            DataSet dataset = new DataSet();
            // The command is disposed so that its statement does not keep the database file open.
            using (adapter.SelectCommand)
                adapter.Fill(dataset);
            // unixODBC's SQLite driver pads non-ASCII column names with U+0000.
            foreach (DataTable table in dataset.Tables)
                foreach (DataColumn column in table.Columns)
                    column.ColumnName = column.ColumnName.TrimEnd('\0');
            return dataset;
        }

        /// <summary>
        /// 検索定義名のSQLを実行し、結果を返す。
        /// </summary>
        public DataSet RunSQLName(string stringSQLName)
        {
            foreach (DataRow row in m_dataset_ConnectInfo.Tables["検索定義"].Rows)
            {
                if (row["検索定義名"].ToString() == stringSQLName)
                    return RunSQL(row["SQL"].ToString());
            }
            throw new ArgumentException("検索定義がありません: " + stringSQLName);
        }

        /// <summary>
        /// CSVファイルのデータ行を返す (first row: the column names, as OpenCSV takes it).
        /// </summary>
        public DataSet GetCSVData()
        {
            DataSet dataset = new DataSet();
            DataTable csv = new jp.co.braravel.CSVUtil.SplitCSV().SplitCSVFile2DataTable(DataSource, 0);
            DataTable table = dataset.Tables.Add(csv.TableName);
            foreach (DataColumn column in csv.Columns)
                table.Columns.Add(csv.Rows[0][column].ToString());
            for (int row = 1; row < csv.Rows.Count; row++)
                table.Rows.Add(csv.Rows[row].ItemArray);
            return dataset;
        }

        /// <summary>
        /// CSV: SQL runs over the file as the table named after it (first row: the column names),
        /// copied into an in-memory SQLite database; a value that reads back the same as a number is one.
        /// </summary>
        private DbConnection OpenCSV()
        {
            DataTable csv = new jp.co.braravel.CSVUtil.SplitCSV().SplitCSVFile2DataTable(DataSource, 0);
            Mono.Data.Sqlite.SqliteConnection connection = new Mono.Data.Sqlite.SqliteConnection("Data Source=:memory:");
            connection.Open();
            if (csv.Rows.Count == 0)
                return connection;
            string[] columns = new string[csv.Columns.Count];
            string[] values = new string[columns.Length];
            for (int i = 0; i < columns.Length; i++)
            {
                columns[i] = "[" + csv.Rows[0][i] + "]";
                values[i] = "?";
            }
            Mono.Data.Sqlite.SqliteCommand command = connection.CreateCommand();
            command.CommandText = "CREATE TABLE [" + System.IO.Path.GetFileNameWithoutExtension(DataSource) + "] (" + string.Join(", ", columns) + ")";
            command.ExecuteNonQuery();
            command.CommandText = "INSERT INTO [" + System.IO.Path.GetFileNameWithoutExtension(DataSource) + "] VALUES (" + string.Join(", ", values) + ")";
            for (int i = 0; i < columns.Length; i++)
                command.Parameters.Add(new Mono.Data.Sqlite.SqliteParameter());
            for (int row = 1; row < csv.Rows.Count; row++)
            {
                for (int i = 0; i < columns.Length; i++)
                {
                    string text = csv.Rows[row][i].ToString();
                    long number;
                    command.Parameters[i].Value = long.TryParse(text, out number) && number.ToString() == text ? (object)number : text;
                }
                command.ExecuteNonQuery();
            }
            return connection;
        }

        private void Close()
        {
            if (m_connection != null)
                m_connection.Dispose();
            m_connection = null;
        }

        public void Dispose()
        {
            Close();
            m_dataset_ConnectInfo.Dispose();
        }

        #endregion
    }
}
