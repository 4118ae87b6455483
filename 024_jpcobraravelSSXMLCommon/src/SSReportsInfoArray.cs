/*
 * Collects report definitions into an ArrayList by loading each file as an SSReportsInfo. It can
 * then build one combined dataset from their 帳票定義 rows. SetAllSSReportsInfo passes every file in a
 * folder to SetSSReportsInfo, and GetSSReportsBaseInfo reads the loaded entries back. Failures are
 * logged and returned as false or null instead of being thrown.
 */
namespace jp.co.braravel.SSXMLCommon
{
    using System;
    using System.Collections;

    public class SSReportsInfoArray : System.Collections.ArrayList
    {
        /// <summary>
        /// フォルダを指定して配下のファイルからArrayListに帳票定義情報をセットする
        /// </summary>
        /// <param name="stringSearchDir">対象のフォルダ</param>
        /// <returns>処理結果(成功／失敗)</returns>
        public bool SetAllSSReportsInfo(string stringSearchDir)
        {
            try
            {
                //絶対パスを取得
                foreach (System.String stringFullFilPath in System.IO.Directory.GetFiles(stringSearchDir))
                {
                    // Stops at the first file that fails to load; files added before it stay in
                    // the list.
                    if (!SetSSReportsInfo(stringFullFilPath))
                        return false;
                }
                return true;
            }
            catch (System.Exception ex)
            {
                new jp.co.braravel.VBUtil.OutputError(ex, ex.ToString());
                return false;
            }
        }

        /// <summary>
        /// ファイルのパスを指接指定して、ArraListに帳票定義情報のみをセットする。
        /// </summary>
        /// <param name="stringFilePath">帳票定義.xmlのフルパス</param>
        /// <returns>処理結果(成功／失敗)</returns>
        public bool SetSSReportsInfo(string stringFilePath)
        {
            try
            {
                // An unreadable file throws in the constructor, so it is not added and this returns
                // false.
                SSReportsInfo cssreportsinfo =
                    new SSReportsInfo(stringFilePath);
                this.Add(cssreportsinfo);
                return true;
            }
            catch (System.Exception ex)
            {
                new jp.co.braravel.VBUtil.OutputError(ex, ex.ToString());
                return false;
            }
        }

        /// <summary>
        /// ArrayListに登録された、帳票定義にあるデータセットから帳票基本情報のデーセットのみを抜き出すする
        /// </summary>
        /// <returns>帳票定義データセットから抜き出した帳票基本情報データセット</returns>
        public Dataset_SSReportsBaseInfo GetSSReportsBaseInfo()
        {
            try
            {
                Dataset_SSReportsBaseInfo _dataset_SSReportsBaseInfo =
                    new Dataset_SSReportsBaseInfo();
                // Every element is cast to SSReportsInfo; anything else added through
                // ArrayList.Add throws InvalidCastException, and the method returns null.
                foreach (SSReportsInfo throwSSReportsInfo in this)
                {
                    // Only the first row of each report's 帳票定義 table is taken; a report with no
                    // row there throws, and the method returns null.
                    System.Data.DataRow datarowReportsInfo = throwSSReportsInfo.ReportsInfo.Tables["帳票定義"].Rows[0];
                    // ImportRow copies the values and the row state, matching columns by name; an
                    // empty list gives an empty dataset.
                    _dataset_SSReportsBaseInfo.Tables["帳票定義"].ImportRow(datarowReportsInfo);
                }
                return _dataset_SSReportsBaseInfo;
            }
            catch (System.Exception ex)
            {
                new jp.co.braravel.VBUtil.OutputError(ex, ex.ToString());
                return null;
            }
        }
    }
}
