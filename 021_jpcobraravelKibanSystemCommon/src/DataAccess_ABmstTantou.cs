/*
 * Reads and writes rows of the ABmst担当 table, whose key is the pair 法人CD and 担当CD, by mapping an
 * ABmstTantou object onto five columns. Each method gets the instance from DBControl.GetInstance()
 * and opens it when IsConnected is false. Insert, update and delete check both parts of the key,
 * build DBFields lists and run one statement in a transaction. That transaction is committed on a
 * true result and rolled back on false or on an exception. The two select methods copy result
 * columns back by position, parsing 表示順 into a decimal, either into a cleared collection or into a
 * single object the caller passes in.
 */
using System;
using System.Data;
using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// ABmst担当テーブルにアクセスするクラスです。
    /// キー項目：法人CD、担当CD
    /// </summary>
    public class DataAccess_ABmstTantou
    {
        //--------------------------------------------------------------------------------
        //
        // 静的メソッド
        //
        //--------------------------------------------------------------------------------

        //--------------------------------------------------------------------------------
        // Insert
        //--------------------------------------------------------------------------------
        /// <summary>
        /// データを新規登録します。
        /// </summary>
        /// <param name="insertTarget">新規登録データ</param>
        public static bool InsertABmstTantou(ABmstTantou insertTarget)
        {
            // As in the other methods, the connection is opened before the arguments are checked.
            DBControl DB = DBControl.GetInstance();
            try
            {
                // 1.接続チェック
                if (!DB.IsConnected)
                {
                    DB.Open();
                }

                // ****************************************
                // 登録データチェック
                // ****************************************
                // データが存在しないとき
                if (insertTarget == null)
                {
                   // A null target gives NotSupportedException. Missing key parts give
                   // NotKeyDataException, which carries the object.
                   throw new NotSupportedException("新規登録の担当情報が存在しません。");
                }
                // 担当CD is checked before 法人CD, so when both are missing the 担当CD message is the
                // one raised.
                if (insertTarget.TantouCD == null)
                {
                    throw new NotKeyDataException("新規登録の担当情報に担当CDが設定されていません。", insertTarget);
                }
                if (insertTarget.TantouCD.Length == 0)
                {
                    throw new NotKeyDataException("新規登録の担当情報に担当CDが設定されていません。", insertTarget);
                }

				// 法人CD is required too, because it is the first half of the composite key. As with
				// 担当CD, null is tested before Length.
				if (insertTarget.HojinCD == null)
				{
					throw new NotKeyDataException("新規登録の法人情報に担当CDが設定されていません。", insertTarget);
				}
                if (insertTarget.HojinCD.Length == 0)
                {
                    throw new NotKeyDataException("新規登録の法人情報に担当CDが設定されていません。", insertTarget);
                }

                // 新規登録クラスの情報が無い場合終了
                if(insertTarget == null)
                {
                    return false;
                }

                // ****************************************
                // SQL文の作成
                // ****************************************
                #region SQL文の作成

                DBFields updFields = new DBFields(5);
                // The 5 passed to DBFields equals the number of AddField calls in this block.
                updFields.AddField(new DBField("法人CD", insertTarget.HojinCD, true) );
                updFields.AddField(new DBField("担当CD", insertTarget.TantouCD, true) );
                updFields.AddField(new DBField("担当名称", insertTarget.TantouName, true) );
                updFields.AddField(new DBField("操作権限ID", insertTarget.SousaKengenID, true) );
                // ViewOrder is written through ToString(). Unlike the other four fields, its third
                // DBField argument is false, and the update path uses the same setting.
                updFields.AddField(new DBField("表示順",insertTarget.ViewOrder.ToString() , false) );

                #endregion

                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                DB.BeginTransaction();

                // The transaction is opened only after the fields are built. Each path below
                // either commits or rolls back.
                try
                {
                    // INSERT文を作成
                    if (DB.InsertQuery("ABmst担当", updFields))
                    {
                        // DBに反映（トランザクション説明参照）
                        DB.CommitTransaction();
                        // true means that InsertQuery reported success and the commit completed.
                        return true;
                    }
                    else
                    {
                        // ロールバック（トランザクション説明参照）
                        DB.RollbackTransaction();
                        // A false result from InsertQuery comes back as false after a rollback,
                        // not as an exception.
                        return false;
                    }

                }
                catch (Exception ex)
                {
                    // ロールバック（トランザクション説明参照）
                    DB.RollbackTransaction();
                    // The rollback ends the transaction before the outer catch rethrows the
                    // exception.
                    throw ex;
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Open() and validation errors also leave through this catch.
                throw ex;
            }
        }

        //--------------------------------------------------------------------------------
        // Update
        //--------------------------------------------------------------------------------
        /// <summary>
        /// データを更新します。
        /// </summary>
        /// <param name="updateTarget">更新データ</param>
        /// <param name="targetKey">更新対象のキー</param>
        public static bool UpdateABmstTantou(ABmstTantou updateTarget, ABmstTantouKey targetKey)
        {
            try
            {
                // Both key parts are read from targetKey and passed in 法人CD, 担当CD order. A null
                // targetKey raises NullReferenceException, which the catch below rethrows.
                return UpdateABmstTantou(updateTarget,targetKey.HojinCD, targetKey.TantouCD);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// データを更新します。
        /// </summary>
        /// <param name="updateTarget">更新データ</param>
        /// <param name="stringHojinCD">更新キー：法人CD</param>
        /// <param name="stringTantouCD">更新キー：担当CD</param>
        public static bool UpdateABmstTantou(ABmstTantou updateTarget,string stringHojinCD,string stringTantouCD)
        {
            // The target object's key parts are checked first, then the key arguments, and each in
            // 担当CD then 法人CD order.
            DBControl DB = DBControl.GetInstance();
            try
            {
                // 1.接続チェック
                if (!DB.IsConnected)
                {
                    DB.Open();
                }
                
                // ****************************************
                // 登録データチェック
                // ****************************************
                // データが存在しないとき
                if (updateTarget == null)
                {
					throw new NotSupportedException("新規登録の担当情報が存在しません。");
                }
               if (updateTarget.TantouCD == null)
                {
                    throw new NotKeyDataException("新規登録の担当情報に担当CDが設定されていません。", updateTarget);
                }
                if (updateTarget.TantouCD.Length == 0)
                {
                    throw new NotKeyDataException("新規登録の担当情報に担当CDが設定されていません。", updateTarget);
                }

				if (updateTarget.HojinCD == null)
				{
					throw new NotKeyDataException("新規登録の法人情報に担当CDが設定されていません。", updateTarget);
				}
                if (updateTarget.HojinCD.Length == 0)
                {
                    throw new NotKeyDataException("新規登録の法人情報に担当CDが設定されていません。", updateTarget);
                }


                // ****************************************
                // キー項目チェック
                // ****************************************
                if (stringTantouCD == null)
                {
                    // The WHERE key must name both parts. A null or empty value in either one is
                    // refused before a transaction starts.
                    throw new NotSupportedException("キー項目が登録されていません。");
                }
                if (stringTantouCD.Length == 0)
                {
                    throw new NotSupportedException("キー項目が登録されていません。");
                }

                if (stringHojinCD == null)
                {
                    throw new NotSupportedException("キー項目が登録されていません。");
                }
                if (stringHojinCD.Length == 0)
                {
                    throw new NotSupportedException("キー項目が登録されていません。");
                }

                // ****************************************
                // SQL文の作成
                // ****************************************
                #region SQL文の作成
                DBFields whereFields = new DBFields(2);
                // Both key arguments go into the WHERE list, so the row is matched on the pair and
                // not on 担当CD alone.
                whereFields.AddField(new DBField("法人CD",stringHojinCD,true) );
                whereFields.AddField(new DBField("担当CD",stringTantouCD,true) );

                DBFields updFields = new DBFields(5);
                // The SET list rewrites both key columns from updateTarget, so the key can change.
                // For example, WHERE 法人CD "001", 担当CD "10" with updateTarget holding "001" and
                // "11" moves that row to 担当CD 11.
                updFields.AddField(new DBField("法人CD", updateTarget.HojinCD, true) );
                updFields.AddField(new DBField("担当CD", updateTarget.TantouCD, true) );
				updFields.AddField(new DBField("担当名称", updateTarget.TantouName, true) );
                updFields.AddField(new DBField("操作権限ID", updateTarget.SousaKengenID, true) );
                // ViewOrder is written as the text of its value, with the same false flag used on
                // insert.
                updFields.AddField(new DBField("表示順",updateTarget.ViewOrder.ToString() , false) );

                #endregion

                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                DB.BeginTransaction();

                // As on insert, each path below ends the transaction begun just above.
                try
                {
                    // UPDATE文を作成
                    if (DB.UpdateQuery("ABmst担当",updFields,  whereFields  ))
                    {
                        // DBに反映（トランザクション説明参照）
                        DB.CommitTransaction();
                        // true means that UpdateQuery reported success and the commit completed.
                        return true;
                    }
                    else
                    {
                        // ロールバック（トランザクション説明参照）
                        DB.RollbackTransaction();
                        // A false result from UpdateQuery is returned as false after a rollback.
                        return false;
                    }

                }
                catch (Exception ex)
                {
                    // ロールバック（トランザクション説明参照）
                    DB.RollbackTransaction();
                    // The rollback runs before the exception is rethrown.
                    throw ex;
                }
                #endregion
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //--------------------------------------------------------------------------------
        // Delete
        //--------------------------------------------------------------------------------
        /// <summary>
        /// データを削除します。
        /// </summary>
        /// <param name="targetKey">削除対象のキー</param>
        public static bool DeleteABmstTantou(ABmstTantouKey targetKey)
        {
            try
            {
                // The key object is unpacked into its two parts. A null targetKey fails on the
                // property read and is rethrown.
                return DeleteABmstTantou(targetKey.HojinCD, targetKey.TantouCD);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// データを削除します。
        /// </summary>
        /// <param name="stringHojinCD">削除キー：法人CD</param>
        /// <param name="stringTantouCD">削除キー：担当CD</param>
        public static bool DeleteABmstTantou(string stringHojinCD,string stringTantouCD)
        {
            // Only the two key strings are needed for a delete.
            DBControl DB = DBControl.GetInstance();
            try
            {
                // 1.接続チェック
                if (!DB.IsConnected)
                {
                    DB.Open();
                }

                // ****************************************
                // キー項目チェック
                // ****************************************
                if (stringTantouCD == null)
                {
                    // 担当CD is checked before 法人CD. Both must be non-null and non-empty before a
                    // transaction starts.
                    throw new NotSupportedException("キー項目が登録されていません。");
                }
                if (stringTantouCD.Length == 0)
                {
                    throw new NotSupportedException("キー項目が登録されていません。");
                }

                if (stringHojinCD == null)
                {
                    throw new NotSupportedException("キー項目が登録されていません。");
                }
                
                if (stringHojinCD.Length == 0)
                {
                    throw new NotSupportedException("キー項目が登録されていません。");
                }

                // ****************************************
                // SQL文の作成
                // ****************************************
                #region SQL文の作成
                DBFields whereFields = new DBFields(2);
                // The WHERE list holds both key parts, so the delete is limited to the pair given.
                whereFields.AddField(new DBField("法人CD",stringHojinCD,true) );
                whereFields.AddField(new DBField("担当CD",stringTantouCD,true) );


                #endregion


                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                DB.BeginTransaction();

                try
                {
                    // DELETE文を作成
                    if (DB.DeleteQuery("ABmst担当", whereFields ))
                    {
                        // DBに反映（トランザクション説明参照）
                        DB.CommitTransaction();
                        // true means that DeleteQuery reported success and the commit completed.
                        return true;
                    }
                    else
                    {
                        // ロールバック（トランザクション説明参照）
                        DB.RollbackTransaction();
                        // A false result from DeleteQuery comes back as false after a rollback.
                        return false;
                    }

                }
                catch (Exception ex)
                {
                    // ロールバック（トランザクション説明参照）
                    DB.RollbackTransaction();
                    // The rollback ends the transaction before the exception is rethrown.
                    throw ex;
                }
                #endregion
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //--------------------------------------------------------------------------------
        // Select
        //--------------------------------------------------------------------------------
        /// <summary>
        /// データを取得します。
        /// </summary>
        /// <param name="targetCollection">取得結果</param>
        public static int SelectABmstTantou(ABmstTantouCollection targetCollection)
        {
            // Starting with an empty DataSet gives the finally block an object to dispose if
            // SelectTable throws. Afterwards it disposes the DataSet that SelectTable returned.
            DataSet reDataSet = new DataSet();
            try
            {

                // 変数の初期化
                DBControl DB = DBControl.GetInstance();
                // Clearing first means a result of 0 leaves the caller's collection empty.
                targetCollection.Clear();


                // ****************************************
                // SQL文の作成
                // ****************************************
                #region SQL文の作成
                DBFields conditionFields = new DBFields(2);
                // The two conditions carry empty values with ListEqualType.Like and
                // ListDataFormat.Number. This overload takes no filter argument and passes an
                // empty sort string.
                conditionFields.AddField(new DBField("担当CD", "",  DBField.ListEqualType.Like, DBField.ListDataFormat.Number));
                conditionFields.AddField(new DBField("法人CD", "",  DBField.ListEqualType.Like, DBField.ListDataFormat.Number));


                // These five fields fix the indexes 0 to 4 that the loop below reads: 法人CD, 担当CD,
                // 担当名称, 操作権限ID and 表示順.
                DBFields selectFields = new DBFields(5);
                selectFields.AddField(new DBField("法人CD","", true));
                selectFields.AddField(new DBField("担当CD","", true));
                selectFields.AddField(new DBField("担当名称","", true));
                selectFields.AddField(new DBField("操作権限ID","", true));
                selectFields.AddField(new DBField("表示順","", true));



                #endregion

                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                // 1.接続チェック
                if (!DB.IsConnected)
                {
                    // The connection is opened only after the field lists are built, just before
                    // SelectTable.
                    DB.Open();
                }


                // SELECT文を作成
                reDataSet = DB.SelectTable("ABmst担当",selectFields,conditionFields, "");

                #endregion

                // ****************************************
                // データを結果セットに格納
                // ****************************************
                #region データを結果セットに格納
                // テーブルが無い場合
                if (reDataSet.Tables.Count <= 0)
                {
                    // The method returns 0 when the DataSet has no table or its first table has no
                    // rows.
                    return 0;
                }
                // テーブルにデータが無い場合
                if (reDataSet.Tables[0].Rows.Count <= 0)
                {
                    return 0;
                }
               
                // データを格納する
                int i,j;
                // j is the loop bound and also the returned count.
                j=reDataSet.Tables[0].Rows.Count;
                DataRow reDataRow;
                ABmstTantou targetClass;

                for (i = 0;i < j;i++)
                {
                    // 結果セットをデータ行に格納する
                     reDataRow= reDataSet.Tables[0].Rows[i];

                     // A new ABmstTantou is created for each row, so collection entries do not
                     // share state.
                     targetClass = new ABmstTantou();

                     // The string columns go through ToString(), so a DBNull value becomes an
                     // empty string.
                     targetClass.HojinCD = reDataRow[0].ToString();
                     targetClass.TantouCD = reDataRow[1].ToString();
                     targetClass.TantouName = reDataRow[2].ToString();
                     targetClass.SousaKengenID = reDataRow[3].ToString();
                     // 表示順 is parsed from its text with decimal.Parse. A DBNull value turns into
                     // an empty string, which makes Parse throw FormatException, and the catch
                     // below rethrows it.
                     targetClass.ViewOrder = decimal.Parse(reDataRow[4].ToString());
                                  // コレクションに追加
                     targetCollection.Add(targetClass.Key, targetClass);
                }
                #endregion

                // Returns the number of rows copied into the collection.
                return j;
            }
            catch (Exception ex)
            {
                // The catch rethrows after the finally block has disposed the DataSet.
                throw ex;
            }
            finally
            {
                reDataSet.Dispose();
            }
        }

        /// <summary>
        /// 指定したキー情報のデータを取得します。
        /// </summary>
        /// <returns>取得したデータ数</returns>
        public static int SelectABmstTantou(string stringHojinCD, string stringTantouCD, ABmstTantou targetClass)
        {
            // Fills the caller's targetClass in place. The return value is the number of matching
            // rows.
            DataSet reDataSet = new DataSet();

            try
            {
                // 変数の初期化
                DBControl DB = DBControl.GetInstance();


                // ****************************************
                // SQL文の作成
                // ****************************************
                #region SQL文の作成
                DBFields conditionFields = new DBFields(2);
                // The condition uses both key strings as given. Unlike update and delete, this
                // method does not check them for null or empty first.
                conditionFields.AddField(new DBField("法人CD", stringHojinCD, true ) );
                conditionFields.AddField(new DBField("担当CD", stringTantouCD, true ) );

                // The field order must match the indexes read below.
                DBFields selectFields = new DBFields(5);
                selectFields.AddField(new DBField("法人CD","", true));
                selectFields.AddField(new DBField("担当CD","", true));
                selectFields.AddField(new DBField("担当名称","", true));
                selectFields.AddField(new DBField("操作権限ID","", true));
                selectFields.AddField(new DBField("表示順","", true));
                #endregion

                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                // 1.接続チェック
                if (!DB.IsConnected)
                {
                    // The connection is opened just before SelectTable, which gets an empty sort
                    // string here, unlike the ABmst法人 keyed select.
                    DB.Open();
                }

                // SELECT文を作成
                reDataSet = DB.SelectTable("ABmst担当",selectFields,conditionFields, "");


                #endregion

                // ****************************************
                // データを結果セットに格納
                // ****************************************
                #region データを結果セットに格納
                // テーブルが無い場合
                if (reDataSet.Tables.Count <= 0)
                {
                    // When no row is found, targetClass is left untouched and the method returns
                    // 0.
                    return 0;
                }
                // テーブルにデータが無い場合
                if (reDataSet.Tables[0].Rows.Count <= 0)
                {
                    return 0;
                }
               
                // 結果セットをデータ行に格納する
                DataRow reDataRow;
                // Only the first row is copied. The query gets no sort order, so if several rows
                // match, which one comes first is up to the data source.
                reDataRow= reDataSet.Tables[0].Rows[0];
                targetClass.HojinCD = reDataRow[0].ToString();
                targetClass.TantouCD = reDataRow[1].ToString();
                targetClass.TantouName = reDataRow[2].ToString();
                targetClass.SousaKengenID = reDataRow[3].ToString();
                // decimal.Parse throws FormatException on an empty or non-numeric 表示順, and that
                // exception is rethrown.
                targetClass.ViewOrder = decimal.Parse(reDataRow[4].ToString());
                #endregion

                // Returns the full row count, so a value above 1 tells the caller that several
                // rows matched the key pair.
                return reDataSet.Tables[0].Rows.Count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                // Disposal runs on every exit, including the early returns.
                reDataSet.Dispose();
            }
        }

    }
}
