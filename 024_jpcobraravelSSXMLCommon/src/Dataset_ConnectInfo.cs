/*
 * Defines the schema of a connection definition: a 接続定義 table with six text columns and a 検索定義
 * table that pairs a search name with its SQL.
 */
namespace jp.co.braravel.SSXMLCommon
{
    /// <summary>
    /// 接続定義ファイル(.TCD/.KCD)の内容: 接続定義 (one row) and its named SQL 検索定義.
    /// </summary>
    public class Dataset_ConnectInfo : System.Data.DataSet
    {
        public Dataset_ConnectInfo()
        {
            // DataSetName becomes the root element name when the set is written or read as XML.
            this.DataSetName = "Dataset_ConnectInfo";
            System.Data.DataTable table = this.Tables.Add("接続定義");
            foreach (string column in new string[] { "接続定義名", "接続種別", "データソース", "ユーザID", "パスワード", "ワークグループファイル" })
                table.Columns.Add(column);
            table = this.Tables.Add("検索定義");
            table.Columns.Add("検索定義名");
            table.Columns.Add("SQL");
        }
    }
}
