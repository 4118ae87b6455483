/*
 * Declares two data sets with the same one-table schema, a 帳票定義 table with only a 帳票定義名 column;
 * they differ only in DataSetName.
 */
namespace jp.co.braravel.SSXMLCommon
{
    /// <summary>
    /// 帳票定義
    /// </summary>
    public class Dataset_SSReportsInfo : System.Data.DataSet
    {
        public Dataset_SSReportsInfo()
        {
            this.DataSetName = "Dataset_SSReportsInfo";
            this.Tables.Add("帳票定義").Columns.Add("帳票定義名");
        }
    }

    /// <summary>
    /// 帳票基本情報 (the 帳票定義 rows of several definitions)
    /// </summary>
    public class Dataset_SSReportsBaseInfo : System.Data.DataSet
    {
        public Dataset_SSReportsBaseInfo()
        {
            // The distinct DataSetName gives this set's XML a different root element from
            // Dataset_SSReportsInfo.
            this.DataSetName = "Dataset_SSReportsBaseInfo";
            this.Tables.Add("帳票定義").Columns.Add("帳票定義名");
        }
    }
}
