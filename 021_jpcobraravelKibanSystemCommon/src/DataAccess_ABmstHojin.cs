/*
 * Reads and writes rows of the ABmst法人 table, whose key is 法人CD, by mapping an ABmstHojin object
 * onto eighteen named columns. Each method gets the instance from DBControl.GetInstance() and
 * calls Open() when IsConnected is false, so callers do not have to open the connection first.
 * Insert, update and delete build DBFields lists and run one statement inside BeginTransaction.
 * They commit when the DBControl query method returns true, and roll back when it returns false or
 * throws. The two select methods read the same eighteen columns and copy each row back by column
 * position, either into a cleared collection or into one object the caller passes in. The
 * overloads that take a key object only unpack 法人CD and hand it to the string overloads.
 */
using System;
using System.Data;
using jp.co.braravel.VBUtil;


namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// ABmst法人テーブルにアクセスするクラスです。
    /// キー項目：法人CD
    /// </summary>
    public class DataAccess_ABmstHojin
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
        public static bool InsertABmstHojin(ABmstHojin insertTarget)
        {
            // The connection is checked and opened before any argument is validated, so a call
            // that ends in one of the validation exceptions below has still gone through Open()
            // when the connection was closed.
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
                   // A null target is reported with NotSupportedException. A missing or empty 法人CD
                   // is reported with NotKeyDataException, which carries the rejected object, so
                   // callers can tell the two cases apart by exception type.
                   throw new NotSupportedException("新規登録の法人情報が存在しません。");
                }
                // Null and empty 法人CD are tested separately and end in the same exception and
                // message. The null test has to come first, or reading Length on a null string
                // would throw NullReferenceException instead.
                if (insertTarget.HojinCD == null)
                {
                    throw new NotKeyDataException("新規登録の法人情報に法人CDが設定されていません。", insertTarget);
                }
                if (insertTarget.HojinCD.Length == 0)
                {
                    throw new NotKeyDataException("新規登録の法人情報に法人CDが設定されていません。", insertTarget);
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

                DBFields updFields = new DBFields(18);
                // The 18 passed to DBFields equals the number of AddField calls in this block.
                // Every value is handed over as a string.
                updFields.AddField(new DBField("法人CD", insertTarget.HojinCD, true) );
                updFields.AddField(new DBField("法人名", insertTarget.HojinName, true) );
                updFields.AddField(new DBField("法人フリガナ", insertTarget.HojinKana, true) );
                updFields.AddField(new DBField("法人略称", insertTarget.HojinRaykusyou, true) );
                updFields.AddField(new DBField("法人名英語表記", insertTarget.HojinEnglishName, true) );
                // 設立日 is turned into a string by DateConvertUtil.ConvertToString before it is
                // stored. The select methods reverse this with ConvertToDateTime on the column
                // text, so both conversions must agree on the format.
                updFields.AddField(new DBField("設立日", DateConvertUtil.ConvertToString(insertTarget.StartDay), true) );
                updFields.AddField(new DBField("登記本店郵便番号", insertTarget.HontenZipCode, true) );
                updFields.AddField(new DBField("登記本店住所", insertTarget.HontenAddress, true) );
                updFields.AddField(new DBField("本店住所宛名", insertTarget.HontenAddressAtena, true) );
                updFields.AddField(new DBField("本店電話番号", insertTarget.HontenTelNo, true) );
                updFields.AddField(new DBField("本店FAX", insertTarget.HontenFaxNo, true) );
                updFields.AddField(new DBField("代表者肩書", insertTarget.DaihyouKatagaki, true) );
                updFields.AddField(new DBField("代表者名", insertTarget.DaihyouName, true) );
                updFields.AddField(new DBField("代表者名カナ", insertTarget.DaihyouKana, true) );
                updFields.AddField(new DBField("代表者郵便番号", insertTarget.DaihyouZipCode, true) );
                updFields.AddField(new DBField("代表者住所", insertTarget.DaihyouAddress, true) );
                updFields.AddField(new DBField("代表者住所方書", insertTarget.DaihyouAddressKatagaki, true) );
                updFields.AddField(new DBField("代表者電話番号", insertTarget.DaihyouTelNo, true) );

                #endregion

                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                DB.BeginTransaction();

                // BeginTransaction runs only after all fields are built, so a failure while
                // building them leaves no transaction open. From here on, every exit either
                // commits or calls RollbackTransaction.
                try
                {
                    // INSERT文を作成
                    if (DB.InsertQuery("ABmst法人", updFields))
                    {
                        // DBに反映（トランザクション説明参照）
                        DB.CommitTransaction();
                        // true means that InsertQuery reported success and the commit returned
                        // without throwing.
                        return true;
                    }
                    else
                    {
                        // ロールバック（トランザクション説明参照）
                        DB.RollbackTransaction();
                        // A false result from InsertQuery is passed back to the caller as false
                        // after the rollback and is not raised as an exception, so callers must
                        // check the returned value.
                        return false;
                    }

                }
                catch (Exception ex)
                {
                    // ロールバック（トランザクション説明参照）
                    DB.RollbackTransaction();
                    // The rollback runs before the exception leaves this block, so the transaction
                    // begun above is ended before the outer catch rethrows the exception.
                    throw ex;
                }
                #endregion
            }
            catch (Exception ex)
            {
                // The outer catch also receives exceptions from Open() and from the validation
                // checks, and rethrows them to the caller.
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
        public static bool UpdateABmstHojin(ABmstHojin updateTarget, ABmstHojinKey targetKey)
        {
            try
            {
                // targetKey supplies only the WHERE value. A null targetKey throws
                // NullReferenceException when HojinCD is read, and the catch below rethrows it.
                return UpdateABmstHojin(updateTarget,targetKey.HojinCD);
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
        public static bool UpdateABmstHojin(ABmstHojin updateTarget,string stringHojinCD)
        {
            // The target object is validated before the key argument, so when both are missing the
            // caller sees the target error first.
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
                   throw new NotSupportedException("新規登録の法人情報が存在しません。");
                }
                if (updateTarget.HojinCD == null)
                {
                    throw new NotKeyDataException("新規登録の法人情報に法人CDが設定されていません。", updateTarget);
                }
                if (updateTarget.HojinCD.Length == 0)
                {
                    throw new NotKeyDataException("新規登録の法人情報に法人CDが設定されていません。", updateTarget);
                }

                // ****************************************
                // キー項目チェック
                // ****************************************
                if (stringHojinCD == null)
                {
                    // stringHojinCD selects the row to change. Null and empty values are both
                    // refused with the same NotSupportedException before any transaction starts.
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
                DBFields whereFields = new DBFields(1);
                // The WHERE list holds only the key argument. The value written to 法人CD comes from
                // updateTarget instead.
                whereFields.AddField(new DBField("法人CD",stringHojinCD,true) );

                DBFields updFields = new DBFields(18);
                // The SET list includes 法人CD itself, so an update can change the key. For example,
                // with stringHojinCD "001" and updateTarget.HojinCD "002", the row found by 001 is
                // rewritten with 法人CD 002. Passing the same code in both places keeps the key
                // unchanged.
                updFields.AddField(new DBField("法人CD", updateTarget.HojinCD, true) );
                updFields.AddField(new DBField("法人名", updateTarget.HojinName, true) );
                updFields.AddField(new DBField("法人フリガナ", updateTarget.HojinKana, true) );
                updFields.AddField(new DBField("法人略称", updateTarget.HojinRaykusyou, true) );
                updFields.AddField(new DBField("法人名英語表記", updateTarget.HojinEnglishName, true) );
                // All eighteen columns are written from updateTarget with no per-field skipping,
                // so a property left unset on the object is written too. This includes 設立日, which
                // goes through ConvertToString as it does on insert.
                updFields.AddField(new DBField("設立日", DateConvertUtil.ConvertToString(updateTarget.StartDay), true) );
                updFields.AddField(new DBField("登記本店郵便番号", updateTarget.HontenZipCode, true) );
                updFields.AddField(new DBField("登記本店住所", updateTarget.HontenAddress, true) );
                updFields.AddField(new DBField("本店住所宛名", updateTarget.HontenAddressAtena, true) );
                updFields.AddField(new DBField("本店電話番号", updateTarget.HontenTelNo, true) );
                updFields.AddField(new DBField("本店FAX", updateTarget.HontenFaxNo, true) );
                updFields.AddField(new DBField("代表者肩書", updateTarget.DaihyouKatagaki, true) );
                updFields.AddField(new DBField("代表者名", updateTarget.DaihyouName, true) );
                updFields.AddField(new DBField("代表者名カナ", updateTarget.DaihyouKana, true) );
                updFields.AddField(new DBField("代表者郵便番号", updateTarget.DaihyouZipCode, true) );
                updFields.AddField(new DBField("代表者住所", updateTarget.DaihyouAddress, true) );
                updFields.AddField(new DBField("代表者住所方書", updateTarget.DaihyouAddressKatagaki, true) );
                updFields.AddField(new DBField("代表者電話番号", updateTarget.DaihyouTelNo, true) );

                #endregion

                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                DB.BeginTransaction();

                // As on insert, the transaction starts only after both field lists exist, and each
                // path below either commits or rolls back.
                try
                {
                    // UPDATE文を作成
                    if (DB.UpdateQuery("ABmst法人",updFields,  whereFields  ))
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
                        // A false result from UpdateQuery comes back to the caller as false after
                        // a rollback, with no exception.
                        return false;
                    }

                }
                catch (Exception ex)
                {
                    // ロールバック（トランザクション説明参照）
                    DB.RollbackTransaction();
                    // Rolling back before rethrowing ends the transaction opened above before the
                    // outer catch receives the exception.
                    throw ex;
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Exceptions from Open(), the validation checks and the inner block all leave the
                // method here.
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
        public static bool DeleteABmstHojin(ABmstHojinKey targetKey)
        {
            try
            {
                // Only HojinCD is read from targetKey. A null key object raises
                // NullReferenceException, which the catch below rethrows.
                return DeleteABmstHojin(targetKey.HojinCD);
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
        public static bool DeleteABmstHojin(string stringHojinCD)
        {
            // No row data is needed for a delete, so the key string is the only input that is
            // validated.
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
                if (stringHojinCD == null)
                {
                    // Null and empty keys are refused before the field list or a transaction is
                    // created.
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
                DBFields whereFields = new DBFields(1);
                // The single WHERE field carries the key, and DeleteQuery gets no other condition.
                whereFields.AddField(new DBField("法人CD",stringHojinCD,true) );


                #endregion


                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                DB.BeginTransaction();

                // BeginTransaction has just run, so each branch below must end it with a commit or
                // a rollback.
                try
                {
                    // DELETE文を作成
                    if (DB.DeleteQuery("ABmst法人", whereFields ))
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
                        // A false result from DeleteQuery is returned as false after a rollback,
                        // with no exception.
                        return false;
                    }

                }
                catch (Exception ex)
                {
                    // ロールバック（トランザクション説明参照）
                    DB.RollbackTransaction();
                    // The rollback ends the transaction before the exception reaches the outer
                    // catch.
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
        public static int SelectABmstHojin(ABmstHojinCollection targetCollection)
        {
            // reDataSet starts as an empty DataSet, so the finally block has an object to dispose
            // even if SelectTable throws. Once SelectTable returns, the DataSet it returned
            // replaces this one and is the one disposed.
            DataSet reDataSet = new DataSet();
            try
            {

                // 変数の初期化
                DBControl DB = DBControl.GetInstance();
                // The collection is cleared before the query runs, so a result of 0 leaves it
                // empty instead of holding earlier contents.
                targetCollection.Clear();


                // ****************************************
                // SQL文の作成
                // ****************************************
                #region SQL文の作成
                DBFields conditionFields = new DBFields(1);
                // The only condition is 法人CD with an empty value, ListEqualType.Like and
                // ListDataFormat.Number. This method takes no filter argument, and SelectTable is
                // given an empty sort string.
                conditionFields.AddField(new DBField("法人CD", "",  DBField.ListEqualType.Like, DBField.ListDataFormat.Number));


                // The order of these eighteen fields fixes the column indexes 0 to 17 that the
                // loop below reads. Inserting or moving a field here shifts every later index.
                DBFields selectFields = new DBFields(18);
                selectFields.AddField(new DBField("法人CD","", true));
                selectFields.AddField(new DBField("法人名","", true));
                selectFields.AddField(new DBField("法人フリガナ","", true));
                selectFields.AddField(new DBField("法人略称","", true));
                selectFields.AddField(new DBField("法人名英語表記","", true));
                selectFields.AddField(new DBField("設立日","", true));
                selectFields.AddField(new DBField("登記本店郵便番号","", true));
                selectFields.AddField(new DBField("登記本店住所","", true));
                selectFields.AddField(new DBField("本店住所宛名","", true));
                selectFields.AddField(new DBField("本店電話番号","", true));
                selectFields.AddField(new DBField("本店FAX","", true));
                selectFields.AddField(new DBField("代表者肩書","", true));
                selectFields.AddField(new DBField("代表者名","", true));
                selectFields.AddField(new DBField("代表者名カナ","", true));
                selectFields.AddField(new DBField("代表者郵便番号","", true));
                selectFields.AddField(new DBField("代表者住所","", true));
                selectFields.AddField(new DBField("代表者住所方書","", true));
                selectFields.AddField(new DBField("代表者電話番号","", true));




                #endregion

                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                // 1.接続チェック
                if (!DB.IsConnected)
                {
                    // The connection is opened here, after the field lists are built and just
                    // before the query.
                    DB.Open();
                }


                // SELECT文を作成
                reDataSet = DB.SelectTable("ABmst法人",selectFields,conditionFields, "");

                #endregion

                // ****************************************
                // データを結果セットに格納
                // ****************************************
                #region データを結果セットに格納
                // テーブルが無い場合
                if (reDataSet.Tables.Count <= 0)
                {
                    // Both empty cases end with 0: either the DataSet has no table, or its first
                    // table has no rows.
                    return 0;
                }
                // テーブルにデータが無い場合
                if (reDataSet.Tables[0].Rows.Count <= 0)
                {
                    return 0;
                }
               
                // データを格納する
                int i,j;
                // j holds the row count of the first table. It is both the loop bound and the
                // return value.
                j=reDataSet.Tables[0].Rows.Count;
                DataRow reDataRow;
                ABmstHojin targetClass;

                for (i = 0;i < j;i++)
                {
                    // 結果セットをデータ行に格納する
                     reDataRow= reDataSet.Tables[0].Rows[i];

                     // A new ABmstHojin is created for each row, so each collection entry is a
                     // separate object.
                     targetClass = new ABmstHojin();

                     // Each column is read by index through ToString(), so a DBNull column becomes
                     // an empty string, not null.
                     targetClass.HojinCD = reDataRow[0].ToString();
                     targetClass.HojinName = reDataRow[1].ToString();
                     targetClass.HojinKana = reDataRow[2].ToString();
                     targetClass.HojinRaykusyou = reDataRow[3].ToString();
                     targetClass.HojinEnglishName = reDataRow[4].ToString();
                     // Index 5 is 設立日 in selectFields, so reDataRow[5] feeds StartDay through
                     // DateConvertUtil.ConvertToDateTime.
                     targetClass.StartDay = DateConvertUtil.ConvertToDateTime(reDataRow[5].ToString());
                     targetClass.HontenZipCode = reDataRow[6].ToString();
                     targetClass.HontenAddress = reDataRow[7].ToString();
                     targetClass.HontenAddressAtena = reDataRow[8].ToString();
                     targetClass.HontenTelNo = reDataRow[9].ToString();
                     targetClass.HontenFaxNo = reDataRow[10].ToString();
                     targetClass.DaihyouKatagaki = reDataRow[11].ToString();
                     targetClass.DaihyouName = reDataRow[12].ToString();
                     targetClass.DaihyouKana = reDataRow[13].ToString();
                     targetClass.DaihyouZipCode = reDataRow[14].ToString();
                     targetClass.DaihyouAddress = reDataRow[15].ToString();
                     targetClass.DaihyouAddressKatagaki = reDataRow[16].ToString();
                     targetClass.DaihyouTelNo = reDataRow[17].ToString();
                                  // コレクションに追加
                     targetCollection.Add(targetClass.Key, targetClass);
                }
                #endregion

                // Returns the number of rows read, which equals the number of Add calls made.
                return j;
            }
            catch (Exception ex)
            {
                // Exceptions from GetInstance, Open, SelectTable or the row conversion are
                // rethrown here after the finally block has disposed the DataSet.
                throw ex;
            }
            finally
            {
                // Disposes whichever DataSet reDataSet refers to at this point.
                reDataSet.Dispose();
            }
        }

        /// <summary>
        /// 指定したキー情報のデータを取得します。
        /// </summary>
        /// <returns>取得したデータ数</returns>
        public static int SelectABmstHojin(string stringHojinCD, ABmstHojin targetClass)
        {
            // Fills the caller's existing targetClass in place instead of returning a new object.
            // The return value tells whether a row was found.
            DataSet reDataSet = new DataSet();

            try
            {
                // 変数の初期化
                DBControl DB = DBControl.GetInstance();


                // ****************************************
                // SQL文の作成
                // ****************************************
                #region SQL文の作成
                DBFields conditionFields = new DBFields(1);
                // stringHojinCD is used as given; this method does not reject a null or empty code
                // before querying, unlike update and delete.
                conditionFields.AddField(new DBField("法人CD", stringHojinCD, true ) );

                // The field order must match the indexes read below, exactly as in the collection
                // overload.
                DBFields selectFields = new DBFields(18);
                selectFields.AddField(new DBField("法人CD","", true));
                selectFields.AddField(new DBField("法人名","", true));
                selectFields.AddField(new DBField("法人フリガナ","", true));
                selectFields.AddField(new DBField("法人略称","", true));
                selectFields.AddField(new DBField("法人名英語表記","", true));
                selectFields.AddField(new DBField("設立日","", true));
                selectFields.AddField(new DBField("登記本店郵便番号","", true));
                selectFields.AddField(new DBField("登記本店住所","", true));
                selectFields.AddField(new DBField("本店住所宛名","", true));
                selectFields.AddField(new DBField("本店電話番号","", true));
                selectFields.AddField(new DBField("本店FAX","", true));
                selectFields.AddField(new DBField("代表者肩書","", true));
                selectFields.AddField(new DBField("代表者名","", true));
                selectFields.AddField(new DBField("代表者名カナ","", true));
                selectFields.AddField(new DBField("代表者郵便番号","", true));
                selectFields.AddField(new DBField("代表者住所","", true));
                selectFields.AddField(new DBField("代表者住所方書","", true));
                selectFields.AddField(new DBField("代表者電話番号","", true));
                #endregion

                // ****************************************
                // SQL文の実行
                // ****************************************
                #region SQL文の実行
                // 1.接続チェック
                if (!DB.IsConnected)
                {
                    // The connection is opened only here, just before SelectTable, which is given
                    // 法人CD ASC as its sort order.
                    DB.Open();
                }

                // SELECT文を作成
                reDataSet = DB.SelectTable("ABmst法人",selectFields,conditionFields, "法人CD ASC");


                #endregion

                // ****************************************
                // データを結果セットに格納
                // ****************************************
                #region データを結果セットに格納
                // テーブルが無い場合
                if (reDataSet.Tables.Count <= 0)
                {
                    // When nothing is found, targetClass is left as the caller passed it and the
                    // method returns 0.
                    return 0;
                }
                // テーブルにデータが無い場合
                if (reDataSet.Tables[0].Rows.Count <= 0)
                {
                    return 0;
                }
               
                // 結果セットをデータ行に格納する
                DataRow reDataRow;
                // Only the first row is copied into targetClass, taken from a result requested in
                // ascending 法人CD order.
                reDataRow = reDataSet.Tables[0].Rows[0];
                targetClass.HojinCD = reDataRow[0].ToString();
                targetClass.HojinName = reDataRow[1].ToString();
                targetClass.HojinKana = reDataRow[2].ToString();
                targetClass.HojinRaykusyou = reDataRow[3].ToString();
                targetClass.HojinEnglishName = reDataRow[4].ToString();
                // 設立日 is converted back from its string form, as in the collection overload.
                targetClass.StartDay = DateConvertUtil.ConvertToDateTime(reDataRow[5].ToString());
                targetClass.HontenZipCode = reDataRow[6].ToString();
                targetClass.HontenAddress = reDataRow[7].ToString();
                targetClass.HontenAddressAtena = reDataRow[8].ToString();
                targetClass.HontenTelNo = reDataRow[9].ToString();
                targetClass.HontenFaxNo = reDataRow[10].ToString();
                targetClass.DaihyouKatagaki = reDataRow[11].ToString();
                targetClass.DaihyouName = reDataRow[12].ToString();
                targetClass.DaihyouKana = reDataRow[13].ToString();
                targetClass.DaihyouZipCode = reDataRow[14].ToString();
                targetClass.DaihyouAddress = reDataRow[15].ToString();
                targetClass.DaihyouAddressKatagaki = reDataRow[16].ToString();
                targetClass.DaihyouTelNo = reDataRow[17].ToString();
                #endregion

                // Returns the full row count, not 1. A result above 1 tells the caller the
                // condition matched several rows while only the first was copied.
                return reDataSet.Tables[0].Rows.Count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                // The DataSet is disposed on every exit, including the early returns of 0.
                reDataSet.Dispose();
            }
        }

    }
}
