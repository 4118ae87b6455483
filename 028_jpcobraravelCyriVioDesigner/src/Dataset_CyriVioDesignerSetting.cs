/*
 * A DataSet holding one table, 設定, with a single bool column UseSQLView; the constructor builds
 * only this schema, with no rows.
 */
namespace jp.co.braravel.CyriVioDesigner
{
    /// <summary>
    /// デザイナーのデフォルト設定（DEFSETSSMLSEARCH.XML）: 設定 (one row) UseSQLView.
    /// </summary>
    public class Dataset_CyriVioDesignerSetting : System.Data.DataSet
    {
        public Dataset_CyriVioDesignerSetting()
        {
            this.DataSetName = "Dataset_CyriVioDesignerSetting";
            this.Tables.Add("設定").Columns.Add("UseSQLView", typeof(bool));
        }
    }
}
