namespace jp.co.braravel.SSXMLCommon
{
    /// <summary>
    /// A list of DBConnectDefine, one per connection definition file.
    /// </summary>
    public class DBConnectDefineArray : System.Collections.ArrayList
    {
        /// <summary>
        /// フォルダ配下の接続定義ファイル(stringSearchPattern: "*.TCD" or "*.KCD")を読み込む
        /// </summary>
        public void SetAllDBConnectDefine(string stringSearchDir, string stringSearchPattern)
        {
            foreach (string stringFilePath in System.IO.Directory.GetFiles(stringSearchDir, stringSearchPattern))
                this.Add(new DBConnectDefine(stringFilePath));
        }

        /// <summary>
        /// 読み込んだ接続定義の一覧 (接続定義名, 接続種別, ...) を返す
        /// </summary>
        public Dataset_ConnectInfo GetConnectInfo()
        {
            Dataset_ConnectInfo dataset = new Dataset_ConnectInfo();
            foreach (DBConnectDefine define in this)
                dataset.Tables["接続定義"].ImportRow(define.ConnectInfo.Tables["接続定義"].Rows[0]);
            return dataset;
        }
    }
}
