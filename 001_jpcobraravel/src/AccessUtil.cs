/*
 * Compacts a Jet (Access) .mdb file through the JRO engine into an Optimize subfolder of the given
 * application path. It then keeps the original there as a timestamped backup and moves the
 * compacted copy into the original's place.
 */
using System;
using System.IO;

namespace jp.co.braravel
{
	/// <summary>
	/// AccessUtilはAccessのデータベースのからのデータの削除などを行うClassです。
	/// </summary>
	public class AccessUtil
	{
        /// <summary>
        /// データベースの不要領域を削除します
        /// </summary>
        /// <param name="stringApplicationPath">アプリケーションのフルパス</param>
        /// <param name="stringOldMDBFilePath">置き換えをする古いMDBファイル名</param>
        /// <param name="stringOptionString">Provider=Microsoft.Jet.OLEDB.4.0;にオプションする文字列</param>
        public static bool CompactDataBase(String stringApplicationPath, String stringOldMDBFilePath, String stringOptionString)
        {
            String stringOptimizeMDBFileName = "Optimize.mdb";
            String stringOptimizeDirName = "Optimize";

            try
            {
                String stringNewMDBFilePath = Path.Combine(stringApplicationPath, stringOptimizeDirName, stringOptimizeMDBFileName);

                // The folder must exist before compaction writes the new file into it.
                if (!Directory.Exists(Path.Combine(stringApplicationPath, stringOptimizeDirName)))
                {
                    Directory.CreateDirectory(Path.Combine(stringApplicationPath, stringOptimizeDirName));
                }

                //不要領域削除
                JRO.JetEngine JE = new JRO.JetEngine();

                // The option string is appended directly after the source path with nothing in
                // between.
                String s1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + stringOldMDBFilePath + stringOptionString;
                String s2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + stringNewMDBFilePath;

                JE.CompactDatabase(s1, s2);

                //古いファイルを差し替える

                String backfile = Path.Combine(stringApplicationPath, stringOptimizeDirName, "Optimize_" + string.Format("{0:yyyyMMdd_HHmmss}", System.DateTime.Now) + ".mdb");
                // The original is moved aside first so its path is free; MoveTo throws if the
                // destination already exists, so two runs within the same second collide on the
                // backup name.
                FileInfo oInfo = new FileInfo(stringOldMDBFilePath);
                oInfo.MoveTo(backfile);
                oInfo = new FileInfo(stringNewMDBFilePath);
                oInfo.MoveTo(stringOldMDBFilePath);

                // Only ever returns true; any failure surfaces as an exception instead.
                return true;

            }
            catch (Exception e)
            {
                throw e;
            }
        }
	}
}
