/*
 * Reads one employee row from "ABmst社員" for a corporation code and employee code and copies its
 * sixteen columns into the caller's ABmstSyain object. Key and column lists are built as DBFields,
 * the shared DBControl is opened if needed, and the first returned row is mapped to properties by
 * column position. Text columns are copied as strings, the fiscal-year column is parsed as a
 * decimal, and three date columns go through DateConvertUtil.ConvertToDateTime. It returns the row
 * count, or zero with the target unchanged when no row matches.
 */
using System;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;
using System.Data;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// DataAccessABmstSyain の概要の説明です。
    /// </summary>
    public class DataAccess_ABmstSyain
    {
        /// <summary>
        /// constructsor
        /// </summary>
        public DataAccess_ABmstSyain()
        {
        }

        /// <summary>
        /// ABmstSyainテーブルから担当者情報取得
        /// </summary>
        /// <param name="stringHojinCD">法人CD</param>
        /// <param name="stringSyainCD">社員CD</param>
        /// <param name="targetClass">情報格納先</param>
        /// <returns></returns>
        public static int SelectABmstSyain(
            string stringHojinCD,
            string stringSyainCD,
            ABmstSyain targetClass)
        {
            // Created before the try so the finally block can dispose it on every path; the query
            // result replaces it.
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
                dbfieldsField.AddField(new DBField("年度", "", true));
                dbfieldsField.AddField(new DBField("所属CD", "", true));
                dbfieldsField.AddField(new DBField("本兼種別", "", true));
                dbfieldsField.AddField(new DBField("兼務番号", "", true));
                dbfieldsField.AddField(new DBField("異動履歴", "", true));
                dbfieldsField.AddField(new DBField("操作員フラグ", "", true));
                dbfieldsField.AddField(new DBField("社員権限情報", "", true));
                dbfieldsField.AddField(new DBField("在籍開始日", "", true));
                dbfieldsField.AddField(new DBField("在籍終了日", "", true));
                dbfieldsField.AddField(new DBField("更新日", "", true));
                dbfieldsField.AddField(new DBField("役職CD", "", true));
                dbfieldsField.AddField(new DBField("補職CD", "", true));
                dbfieldsField.AddField(new DBField("担当CD", "", true));
                dbfieldsField.AddField(new DBField("付加情報", "", true));


                if (!dbcontrol.IsConnected)
                {
                    dbcontrol.Open();
                }

                // The last argument takes a column list such as "コード用途, 表示順" in
                // DataAccess_FontInfo; an empty string is passed here.
                datasetTarget = dbcontrol.SelectTable("ABmst社員", dbfieldsField, dbfieldsKeys, "");
                
                if (datasetTarget.Tables.Count <= 0)
                {
                    return 0;
                }
                if (datasetTarget.Tables[0].Rows.Count <= 0)
                {
                    return 0;
                }
                DataRow rowTarget = datasetTarget.Tables[0].Rows[0];

                targetClass.HojinCD = rowTarget[0].ToString();
                targetClass.SyainCD = rowTarget[1].ToString();
                // 年度 goes through decimal.Parse, so an empty or non-numeric value throws
                // FormatException to the caller.
                targetClass.Nendo = decimal.Parse(rowTarget[2].ToString());
                targetClass.SyozokuCD = rowTarget[3].ToString();
                targetClass.HonkenType = rowTarget[4].ToString();
                targetClass.KenmuNo = rowTarget[5].ToString();
                targetClass.IdouRireki = rowTarget[6].ToString();
                targetClass.SousainFLG = rowTarget[7].ToString();
                targetClass.SyainKengenInfo = rowTarget[8].ToString();
                // Each date column must hold an empty string, which gives the default DateTime, or
                // exactly eight characters; any other length throws
                // NotSupportedStringForDateTimeException.
                targetClass.ZaisekiStart = DateConvertUtil.ConvertToDateTime(rowTarget[9].ToString());
                targetClass.ZaisekiEnd = DateConvertUtil.ConvertToDateTime(rowTarget[10].ToString());
                targetClass.UpdateDay = DateConvertUtil.ConvertToDateTime(rowTarget[11].ToString());
                targetClass.YakusyokuCD = rowTarget[12].ToString();
                targetClass.HosyokuCD = rowTarget[13].ToString();
                targetClass.TantouCD = rowTarget[14].ToString();
                targetClass.HukaInfo = rowTarget[15].ToString();

                // Only the first row is copied but the full row count is returned, so a value
                // above one means further matching rows were ignored.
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
