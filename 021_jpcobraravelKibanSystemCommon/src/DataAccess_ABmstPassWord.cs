/*
 * Reads one row of password data for a corporation code and employee code from the "ABmstパスワード"
 * table and copies it into the caller's ABmstPassWord object. The shared DBControl is opened if it
 * is not yet connected, then queried with two key fields and sixteen named columns. The return
 * value is the number of matching rows, or zero when nothing matches, in which case the target
 * object is left untouched.
 */
using System;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;
using System.Data;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// DataAccessABmstPassWord の概要の説明です。
    /// </summary>
    public class DataAccess_ABmstPassWord
    {
        /// <summary>
        /// constructsor
        /// </summary>
        public DataAccess_ABmstPassWord()
        {
        }

        /// <summary>
        /// ABmstPassWordテーブルからパスワード情報取得
        /// </summary>
        /// <param name="stringHojinCD">法人CD</param>
        /// <param name="stringSyainCD">社員CD</param>
        /// <param name="targetClass">情報格納先</param>
        /// <returns></returns>
        public static int SelectABmstPassWord(
            string stringHojinCD,
            string stringSyainCD,
            ABmstPassWord targetClass)
        {
            // Created before the try so the finally block has a DataSet to dispose on every path;
            // the DataSet returned by the query replaces it.
            DataSet datasetTarget = new DataSet();

            try
            {
                DBControl dbcontrol = DBControl.GetInstance();

                // 抽出条件（法人CD、社員CD）
                DBFields dbfieldsKeys = new DBFields(2);
                dbfieldsKeys.AddField(new DBField("法人CD", stringHojinCD, true));
                dbfieldsKeys.AddField(new DBField("社員CD", stringSyainCD, true));

                // 抽出フィールド
                DBFields dbfieldsField = new DBFields(16);
                dbfieldsField.AddField(new DBField("法人CD", "", true));
                dbfieldsField.AddField(new DBField("社員CD", "", true));
                dbfieldsField.AddField(new DBField("パスワード", "", true));
                dbfieldsField.AddField(new DBField("パスワード変更日", "", true));
                dbfieldsField.AddField(new DBField("不正回数", "", true));
                dbfieldsField.AddField(new DBField("強制フラグ", "", true));
                // Ten history columns, "履歴1" through "履歴10", follow the six fixed fields, filling
                // the sixteen slots and taking row indices 6 to 15.
                for (int i = 1; i <= 10; i++)
                {
                    dbfieldsField.AddField(new DBField("履歴" + i.ToString(), "", true));
                }

                // The connection comes from the shared DBControl instance, so it is opened only
                // when needed and is not closed here.
                if (!dbcontrol.IsConnected)
                {
                    dbcontrol.Open();
                }

                datasetTarget = dbcontrol.SelectTable("ABmstパスワード", dbfieldsField, dbfieldsKeys, "");
                
                if (datasetTarget.Tables.Count <= 0)
                {
                    return 0;
                }
                if (datasetTarget.Tables[0].Rows.Count <= 0)
                {
                    return 0;
                }
                // Only the first row is copied, and the indices below rely on the columns coming
                // back in the order the fields were added.
                DataRow rowTarget = datasetTarget.Tables[0].Rows[0];

                targetClass.HojinCD = rowTarget[0].ToString();
                targetClass.SyainCD = rowTarget[1].ToString();
                targetClass.PassWord = rowTarget[2].ToString();
                targetClass.UpdateDay = DateConvertUtil.ConvertToDateTime(rowTarget[3].ToString());
                // decimal.Parse throws FormatException if the stored value is empty or not
                // numeric, and that exception reaches the caller.
                targetClass.HuseiNum = decimal.Parse(rowTarget[4].ToString());
                // The force flag is true only for the exact string "1"; any other value, including
                // the empty string a DBNull column gives, sets false.
                if (rowTarget[5].ToString().Equals("1"))
                {
                    targetClass.KyouseiFLG = true;
                }
                else
                {
                    targetClass.KyouseiFLG = false;
                }

                string[] stringRirekiInfo = new string[10];
                for (int i = 0; i < 10; i++)
                {
                    stringRirekiInfo[i] = rowTarget[6 + i].ToString();
                }
                targetClass.Rireki = stringRirekiInfo;

                return datasetTarget.Tables[0].Rows.Count;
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
