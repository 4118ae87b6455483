/*
 * Holds one report definition as a typed DataSet that is loaded from and saved to XML. It exposes
 * the definition name from the first row of its 帳票定義 table. The path constructor reads the file
 * and stores the path, so the parameterless Save can write back to it. The parameterless
 * constructor instead seeds one empty row per table. The name setter and Save log errors through
 * OutputError and swallow them, while the loading constructor logs and rethrows.
 */
namespace jp.co.braravel.SSXMLCommon
{
    public class SSReportsInfo
    {
        #region プロパティ

        /// <summary>
        /// Stays empty until it is set or until the path constructor reads successfully; Save()
        /// writes to this path.
        /// </summary>
        private string m_stringSSReportsInfoXMLFilePath = "";

        public string SSReportsInfoXMLFilePath
        {
            get { return m_stringSSReportsInfoXMLFilePath; }
            set { m_stringSSReportsInfoXMLFilePath = value; }
        }

        private string m_stringDBConnectInfoXMLFilePath = "";

        public string DBConnectInfoXMLFilePath
        {
            get { return m_stringDBConnectInfoXMLFilePath; }
            set { m_stringDBConnectInfoXMLFilePath = value; }
        }

        /// <summary>
        /// 帳票定義名
        /// </summary>
        public string SSReportsName
        {
            get
            {
                // At least one row must exist in 帳票定義, or Rows[0] throws; a DBNull value comes
                // back as an empty string through ToString.
                return m_dataset_SSReportsInfo.Tables["帳票定義"].Rows[0]
                ["帳票定義名"].ToString();
            }
            set
            {
                try
                {
                    m_dataset_SSReportsInfo.Tables["帳票定義"].Rows[0].BeginEdit();
                    m_dataset_SSReportsInfo.Tables["帳票定義"].Rows[0]
                        ["帳票定義名"] = value;
                    m_dataset_SSReportsInfo.Tables["帳票定義"].Rows[0].EndEdit();
                }
                catch (System.Exception ex)
                {
                    // On failure the edit is cancelled and RejectChanges reverts every pending
                    // change in the whole 帳票定義 table; the error is logged and not rethrown.
                    m_dataset_SSReportsInfo.Tables["帳票定義"].Rows[0].CancelEdit();
                    m_dataset_SSReportsInfo.Tables["帳票定義"].RejectChanges();
                    new jp.co.braravel.VBUtil.OutputError(ex, ex.ToString());
                }
                finally
                {
                    // This runs on success and on failure, so the row ends Unchanged and a later
                    // RejectChanges cannot undo the assignment.
                    m_dataset_SSReportsInfo.Tables["帳票定義"].AcceptChanges();
                }
            }
        }

        private jp.co.braravel.SSXMLCommon.Dataset_SSReportsInfo m_dataset_SSReportsInfo
            = new Dataset_SSReportsInfo();

        private jp.co.braravel.VBUtil.DBTarget m_dbTargetDB =
            jp.co.braravel.VBUtil.DBTarget.GetInstance();

        /// <summary>
        /// 帳票定義
        /// </summary>
        public Dataset_SSReportsInfo ReportsInfo
        {
            get { return m_dataset_SSReportsInfo; }
            // Replacing the dataset redirects SSReportsName and Save to the new one; the stored
            // path is unchanged.
            set { m_dataset_SSReportsInfo = value; }
        }

        #endregion

        #region Constructor

        public SSReportsInfo()
        {
            // One blank row per table, accepted so that it is Unchanged, gives SSReportsName a
            // Rows[0] to read and write.
            foreach (System.Data.DataTable datatable in m_dataset_SSReportsInfo.Tables)
            {
                System.Data.DataRow datarowNew = datatable.NewRow();
                datatable.Rows.Add(datarowNew);
                datatable.AcceptChanges();
            }
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="m_stringSSReportsInfoXMLFilePath">帳票定義XMLパス</param>
        public SSReportsInfo(string m_stringSSReportsInfoXMLFilePath)
        {
            try
            {
                foreach (System.Data.DataTable datatable in m_dataset_SSReportsInfo.Tables)
                {
                    System.Data.DataRow datarowNew = datatable.NewRow();
                    datatable.Rows.Add(datarowNew);
                    datatable.AcceptChanges();
                }

                // Clear removes the rows from every table, including those just added, so after
                // ReadXml the tables hold only the rows in the file.
                m_dataset_SSReportsInfo.Clear();

                // Doubled backslashes in the path are collapsed to single ones before reading; the
                // leading two of a network path (\\server\share) are kept.
                string stringShare = m_stringSSReportsInfoXMLFilePath.StartsWith(@"\\") ? @"\\" : "";
                // For example, text with doubled backslashes such as C:\\dir\\a.xml is read as
                // C:\dir\a.xml.
                m_dataset_SSReportsInfo.ReadXml(stringShare + m_stringSSReportsInfoXMLFilePath.Substring(stringShare.Length).Replace("\\\\", @"\"));
                // The path is stored only after a successful read.
                this.m_stringSSReportsInfoXMLFilePath = m_stringSSReportsInfoXMLFilePath;
            }
            catch (System.Exception ex)
            {
                // Errors are logged and handed on, so the caller gets no object with empty tables.
                new jp.co.braravel.VBUtil.OutputError(ex, ex.ToString());
                throw;
            }
        }

        #endregion

        #region 任意オーバーロード

        public bool Save()
        {
            try
            {
                // Save(string) catches its own errors, so a failed write here comes back as false.
                return Save(m_stringSSReportsInfoXMLFilePath);
            }
            catch (System.Exception ex)
            {
                new jp.co.braravel.VBUtil.OutputError(ex, ex.ToString());
                return false;
            }
        }

        /// <summary>
        /// 帳票定義を任意のXMLファイルパスに保存する。
        /// </summary>
        /// <param name="m_stringSSReportsInfoXMLFilePath">保存先XMLファイルパス</param>
        /// <returns>処理結果(成功／失敗)</returns>
        public bool Save(string m_stringSSReportsInfoXMLFilePath)
        {
            try
            {
                // WriteXml in its default mode writes the data without a schema, replacing any
                // existing file at that path.
                m_dataset_SSReportsInfo.WriteXml(m_stringSSReportsInfoXMLFilePath);
                return true;
            }
            catch (System.Exception ex)
            {
                new jp.co.braravel.VBUtil.OutputError(ex, ex.ToString());
                return false;
            }
        }

        /// <summary>
        /// Dispose
        /// </summary>
        public void Dispose()
        {
            // Only the dataset is disposed; the class declares no IDisposable, so callers must
            // call this themselves.
            m_dataset_SSReportsInfo.Dispose();
        }

        #endregion
    }
}
