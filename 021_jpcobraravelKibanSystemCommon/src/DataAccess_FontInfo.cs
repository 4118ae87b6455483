/*
 * Loads font names from the "AAmstコード" code table, using rows with code type "AA0004", into a
 * FontInfoCollection, optionally narrowed by the code-usage column. The shared DBControl is opened
 * if needed, and the query is sorted by "コード用途, 表示順". Each row's "コード名称" becomes one FontInfo
 * appended to the caller's collection.
 */
using System;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;
using System.Data;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// DataAccess_FontInfo の概要の説明です。
    /// </summary>
    public class DataAccess_FontInfo
    {
        /// <summary>
        /// constructsor
        /// </summary>
        public DataAccess_FontInfo()
        {
        }

        /// <summary>
        /// AAmstコードテーブルからフォント情報取得
        /// </summary>
        /// <param name="stringFontType">指定種別</param>
        /// <param name="targetCollection">取得先コレクション</param>
        /// <returns>レコード数</returns>
        public static int SelectFontInfoCollection(string stringFontType, FontInfoCollection targetCollection)
        {
            // Created before the try so the finally block can dispose it; the query result
            // replaces it.
            DataSet datasetTarget = new DataSet();

            try
            {
                int intRecordsAffected = 0; // 取得レコード数
                DBControl dbcontrol = DBControl.GetInstance();
                if (!dbcontrol.IsConnected)
                {
                    dbcontrol.Open();
                }

                DBFields dbfieldSelect = new DBFields(3);
                dbfieldSelect.AddField(new DBField("コード名称", "", true));
                dbfieldSelect.AddField(new DBField("コード用途", "", true));
                dbfieldSelect.AddField(new DBField("表示順", "", true));

                DBFields dbfieldCondition = null;
                // "0" filters on code type only, while "1" and "2" also require "コード用途" to equal
                // the argument itself; for any other value dbfieldCondition stays null and null is
                // passed as the condition.
                switch (stringFontType)
                {
                    case "0":
                        dbfieldCondition = new DBFields(1);
                        dbfieldCondition.AddField(new DBField("コード種別", "AA0004"));
                        break;
                    case "1":
                        dbfieldCondition = new DBFields(2);
                        dbfieldCondition.AddField(new DBField("コード種別", "AA0004"));
                        dbfieldCondition.AddField(new DBField("コード用途", stringFontType));
                        break;
                    case "2":
                        dbfieldCondition = new DBFields(2);
                        dbfieldCondition.AddField(new DBField("コード種別", "AA0004"));
                        dbfieldCondition.AddField(new DBField("コード用途", stringFontType));
                        break;
                }

                datasetTarget = dbcontrol.SelectTable("AAmstコード"
                                                                        , null
                                                                        , dbfieldCondition
                                                                        , "コード用途, 表示順");

                // Rows are read by column name rather than position, and the cast to string throws
                // InvalidCastException if "コード名称" is DBNull.
                foreach (DataRow row in datasetTarget.Tables[0].Rows)
                {
                    FontInfo fontinfo = new FontInfo();
                    fontinfo.Name = (string)row["コード名称"];
                    targetCollection.Add(fontinfo);
                }
                // The count covers the whole collection, so entries already in it before the call
                // are included; two calls on the same collection return the combined total.
                intRecordsAffected = targetCollection.Count;

                return intRecordsAffected;
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
            finally
            {
                datasetTarget.Dispose();
            }
        }
    }
}
