/*
 * Static data access for the AAmst権限_所属 table, whose rows are addressed by 権限グループID and 所属権限ID and
 * also carry 所属権限名称. Every method takes its DBControl from DBControl.GetInstance and opens it only
 * when IsConnected is false. Insert, update and delete validate their inputs, describe columns as
 * DBFields, and run one query in a transaction that is committed on true and rolled back on false
 * or an exception. The selects copy the three columns, by position, into a collection or into one
 * caller-supplied object. The key-based overloads only unpack the two IDs.
 */
using System;
using System.Data;
using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// 権限_所属 テーブルへのアクセスを行う基本機能クラス。
	/// </summary>
	public class DataAccess_AAmstKengen_Syozoku
	{
		/// <summary>
		/// 指定された「権限_所属」をデータベースに登録します。
		///  <br /> 
		/// 登録に失敗した場合は、例外エラーが発出されます。
		/// </summary>
		/// <param name="insertTarget">登録したい情報。</param>
		/// <returns>登録に成功した場合は True 、失敗した場合は False を返します。</returns>
		public static bool InsertAAmstKengen_Syozoku(AAmstKengen_Syozoku insertTarget)
		{
			// The connection is opened before the target is checked, so a call with a null target
			// still leaves the DBControl connected.
			DBControl DB = DBControl.GetInstance();
			try
			{
				//ＤＢオープン
				if(!DB.IsConnected) 
				{
					DB.Open();
				}
                // A null target throws NotSupportedException. Each ID is then tested for null
                // before its Length, because reading Length on null would throw
                // NullReferenceException instead of the NotKeyDataException that carries the
                // target.
                if (insertTarget == null)
				{
					throw (new System.NotSupportedException("新規登録の権限_所属情報が存在しません。"));
				}
                //項目の設定チェック
                if (insertTarget.KengenGroupID == null)
                {
                    throw (new NotKeyDataException("新規登録の権限_所属情報に権限グループIDが設定されていません。", insertTarget));
                }
                if (insertTarget.KengenGroupID.Length == 0)
                {
                    throw (new NotKeyDataException("新規登録の権限_所属情報に権限グループIDが設定されていません。", insertTarget));
                }
                //項目の設定チェック
                if (insertTarget.SyozokuKengenID == null)
                {
                    throw (new NotKeyDataException("新規登録の権限_所属情報に所属権限IDが設定されていません。", insertTarget));
                }
                if (insertTarget.SyozokuKengenID.Length == 0)
                {
                    throw (new NotKeyDataException("新規登録の権限_所属情報に所属権限IDが設定されていません。", insertTarget));
                }
				//登録情報フィールドを作成
				DBFields insertFields = new DBFields(3);
                // All three columns are written; 所属権限名称 is passed as is, with no null or empty
                // check.
                insertFields.AddField(new DBField("権限グループID", insertTarget.KengenGroupID, true));
                insertFields.AddField(new DBField("所属権限ID", insertTarget.SyozokuKengenID, true));
                insertFields.AddField(new DBField("所属権限名称", insertTarget.SyozokuKengenName, true));

                //トランザクション処理を開始する
                DB.BeginTransaction();
                // The insert is committed when InsertQuery returns true and rolled back, returning
                // false, when it returns false. On an exception the transaction is rolled back
                // before rethrowing, so it is not left pending on the shared DBControl.
                try
                {
                    //権限_所属データを挿入する
                    if (DB.InsertQuery("AAmst権限_所属", insertFields))
                    {
                        DB.CommitTransaction();
                        return true;
                    }
                    else
                    {
                        DB.RollbackTransaction();
                        return false;
                    }
                }
                catch (Exception ex)
                {
                    DB.RollbackTransaction();
                    throw ex;
                }
			}
			catch(Exception ex)
			{
				throw ex;
			}
		}

        /// <summary>
        /// 指定された「権限_所属」の情報をデータベースで更新します。
        /// <br /> 
        /// 更新に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="updateTarget">修正内容の情報を保持したデータを指定。</param>
        /// <param name="targetKey">更新の対象とするKEY項目。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public static bool UpdateAAmstKengen_Syozoku(AAmstKengen_Syozoku updateTarget, AAmstKengen_SyozokuKey targetKey)
        {
            try
            {
                // A null targetKey throws NullReferenceException when its IDs are read, and the
                // catch rethrows it.
                return (UpdateAAmstKengen_Syozoku(updateTarget, targetKey.KengenGroupID, targetKey.SyozokuKengenID));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

		/// <summary>
		/// 指定された「権限_所属」の情報をデータベースで更新します。
		///  <br /> 
		/// 更新に失敗した場合は、例外エラーが発出されます。
		/// </summary>
        /// <param name="updateTarget">修正内容の情報を保持したデータを指定。</param>
        /// <param name="stringKengenGroupID">更新の対象とする権限グループID。</param>
        /// <param name="stringSyozokuKengenID">更新の対象とする所属権限ID。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public static bool UpdateAAmstKengen_Syozoku(AAmstKengen_Syozoku updateTarget, string stringKengenGroupID, string stringSyozokuKengenID)
		{

            DBControl DB = DBControl.GetInstance();
			try
			{
				//ＤＢオープン
				if(!DB.IsConnected) 
				{
					DB.Open();
				}
                // updateTarget and its IDs are checked first, then the key strings. Every
                // validation failure throws, so false can only mean UpdateQuery reported the
                // update as not done.
                if (updateTarget == null)
                {
                    throw (new System.NotSupportedException("新規登録の権限_所属情報が存在しません。"));
                }
                //項目の設定チェック
                if (updateTarget.KengenGroupID == null)
                {
                    throw (new NotKeyDataException("新規登録の権限_所属情報に権限グループIDが設定されていません。", updateTarget));
                }
                if (updateTarget.KengenGroupID.Length == 0)
                {
                    throw (new NotKeyDataException("新規登録の権限_所属情報に権限グループIDが設定されていません。", updateTarget));
                }
                //項目の設定チェック
                if (updateTarget.SyozokuKengenID == null)
                {
                    throw (new NotKeyDataException("新規登録の権限_所属情報に所属権限IDが設定されていません。", updateTarget));
                }
                if (updateTarget.SyozokuKengenID.Length == 0)
                {
                    throw (new NotKeyDataException("新規登録の権限_所属情報に所属権限IDが設定されていません。", updateTarget));
                }
                //検索情報内容が存在するかどうかをチェック
                if ((stringKengenGroupID == null))
                {
                    throw (new System.NotSupportedException("キー項目が登録されていません。"));
                }
                //検索情報内容が存在するかどうかをチェック
                if ((stringKengenGroupID.Length == 0))
                {
                    throw (new System.NotSupportedException("キー項目が登録されていません。"));
                }
                //検索情報内容が存在するかどうかをチェック
                if ((stringSyozokuKengenID == null))
                {
                    throw (new System.NotSupportedException("キー項目が登録されていません。"));
                }
                //検索情報内容が存在するかどうかをチェック
                if ((stringSyozokuKengenID.Length == 0))
                {
                    throw (new System.NotSupportedException("キー項目が登録されていません。"));
                }
				
				//条件指定-------------------------------------------------
                DBFields whereDBFields = new DBFields(2);
                // The condition matches the row by the IDs passed in, not by updateTarget's IDs.
                whereDBFields.AddField(new DBField("権限グループID", stringKengenGroupID, true));
                whereDBFields.AddField(new DBField("所属権限ID", stringSyozokuKengenID, true));
				//--------------------------------------------------------
				
				//更新するFieldの指定
                DBFields returnDBFields = new DBFields(3);

                // Both key columns are written from updateTarget, so a row can move to a new key;
                // e.g. old IDs (G1, S1) with updateTarget (G1, S2) leave the matched row with
                // 所属権限ID S2.
                returnDBFields.AddField(new DBField("権限グループID", updateTarget.KengenGroupID, true));
                returnDBFields.AddField(new DBField("所属権限ID", updateTarget.SyozokuKengenID, true));
                returnDBFields.AddField(new DBField("所属権限名称", updateTarget.SyozokuKengenName, true));

                //トランザクション処理を開始する
                DB.BeginTransaction();
                try
                {
                    //データを更新する
                    if (DB.UpdateQuery("AAmst権限_所属", returnDBFields, whereDBFields))
                    {
                        DB.CommitTransaction();
                        return true;
                    }
                    else
                    {
                        DB.RollbackTransaction();
                        return false;
                    }
                }
                catch (Exception ex)
                {
                    // The rollback comes before the rethrow so the transaction begun above does
                    // not stay open.
                    DB.RollbackTransaction();
                    throw ex;
                }
			}
			catch(Exception ex)
			{
                throw ex;
			}
		}

        /// <summary>
        /// 指定された「権限_所属」の情報をデータベースから削除します。
        ///  <br /> 
        /// 削除に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="targetKey">削除の対象とするKEY項目。</param>
        /// <returns>削除に成功した場合は True 、失敗した場合は False を返します。</returns>
        public static bool DeleteAAmstKengen_Syozoku(AAmstKengen_SyozokuKey targetKey)
        {
            try
            {
                // Only unpacks the key; a null targetKey throws NullReferenceException here, and
                // it is rethrown.
                return (DeleteAAmstKengen_Syozoku(targetKey.KengenGroupID, targetKey.SyozokuKengenID));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

		/// <summary>
		/// 指定された「権限_所属」の情報をデータベースから削除します。
		///  <br /> 
		/// 削除に失敗した場合は、例外エラーが発出されます。
		/// </summary>
        /// <param name="stringKengenGroupID">削除の対象とする権限グループID。</param>
        /// <param name="stringSyozokuKengenID">削除の対象とする所属権限ID。</param>
        /// <returns>削除に成功した場合は True 、失敗した場合は False を返します。</returns>
        public static bool DeleteAAmstKengen_Syozoku(string stringKengenGroupID, string stringSyozokuKengenID)
		{

            // The connection is opened before the IDs are validated. Any null or empty ID throws
            // NotSupportedException, so false only comes from DeleteQuery returning false.
            DBControl DB = DBControl.GetInstance();
            try
            {
                //ＤＢオープン
                if (!DB.IsConnected)
                {
                    DB.Open();
                }
                //検索情報内容が存在するかどうかをチェック
                if ((stringKengenGroupID == null))
                {
                    throw (new System.NotSupportedException("キー項目が登録されていません。"));
                }
                //検索情報内容が存在するかどうかをチェック
                if ((stringKengenGroupID.Length == 0))
                {
                    throw (new System.NotSupportedException("キー項目が登録されていません。"));
                }
                //検索情報内容が存在するかどうかをチェック
                if ((stringSyozokuKengenID == null))
                {
                    throw (new System.NotSupportedException("キー項目が登録されていません。"));
                }
                //検索情報内容が存在するかどうかをチェック
                if ((stringSyozokuKengenID.Length == 0))
                {
                    throw (new System.NotSupportedException("キー項目が登録されていません。"));
                }
				
				//条件指定-------------------------------------------------
                DBFields whereDBFields = new DBFields(2);
                whereDBFields.AddField(new DBField("権限グループID", stringKengenGroupID, true));
                whereDBFields.AddField(new DBField("所属権限ID", stringSyozokuKengenID, true));
				//--------------------------------------------------------

                //トランザクション処理を開始する
                DB.BeginTransaction();
                // Commit on true, roll back on false, and roll back then rethrow on an exception,
                // as in the insert.
                try
                {
                    //対象データを削除を行う。
                    if (DB.DeleteQuery("AAmst権限_所属", whereDBFields))
                    {
                        DB.CommitTransaction();
                        return true;
                    }
                    else
                    {
                        DB.RollbackTransaction();
                        return false;
                    }
                }
                catch (Exception ex)
                {
                    DB.RollbackTransaction();
                    throw ex;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 指定された「権限_所属」をデータベースから取得します。
        /// 取得に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="targetCollection">取得したを「権限_所属」格納するCollection。</param>
        /// <returns>取得したデータ数。</returns>
        public static int SelectAAmstKengen_Syozoku(AAmstKengen_SyozokuCollection targetCollection)
        {
            // This DataSet is replaced by the result of SelectTable; the finally block disposes
            // whichever one ds refers to when the method leaves, including on an exception.
            DataSet ds = new DataSet();
            try
            {
                //データベースオブジェクトを作成
                jp.co.braravel.VBUtil.DBControl DB = jp.co.braravel.VBUtil.DBControl.GetInstance();
                // Clears the target first, so after a call it holds only this read's rows and is
                // empty whenever 0 is returned.
                targetCollection.Clear();
                //条件指定
                DBFields whereDBFields = new DBFields(2);
                whereDBFields.AddField(new DBField("権限グループID", "", DBField.ListEqualType.Equal, jp.co.braravel.VBUtil.DBField.ListDataFormat.FormatString));
                whereDBFields.AddField(new DBField("所属権限ID", "", DBField.ListEqualType.Equal, jp.co.braravel.VBUtil.DBField.ListDataFormat.FormatString));
                //返されるFieldの指定
                DBFields returnDBFields = new DBFields(3);

                // The reading loop below takes columns by position in the order these fields are
                // added: 0 is 権限グループID, 1 is 所属権限ID and 2 is 所属権限名称.
                returnDBFields.AddField(new DBField("権限グループID", "", true));
                returnDBFields.AddField(new DBField("所属権限ID", "", true));
                returnDBFields.AddField(new DBField("所属権限名称", "", true));
        
                //ＤＢオープン
                if (!DB.IsConnected)
                {
                    DB.Open();
                }
                //データベースから該当する値を取得
                ds = DB.SelectTable("AAmst権限_所属", returnDBFields, whereDBFields, "");
  
                //該当データ数の取得
                if (ds.Tables.Count <= 0)
                {
                    // Having no table and having no rows both return 0, with the collection left
                    // empty.
                    return 0;
                }

                //データ行数が最低限存在しているかどうかをチェック
                if (ds.Tables[0].Rows.Count <= 0)
                {
                    return 0;
                }

                // The count is taken once and returned, so it equals the number of objects the
                // loop adds.
                int intTotalRowCount = ds.Tables[0].Rows.Count;
                
				for(int loopIndex = 0; loopIndex < intTotalRowCount; loopIndex++)
				{
					DataRow foundRow = ds.Tables[0].Rows[loopIndex];
					AAmstKengen_Syozoku getTarget = new AAmstKengen_Syozoku();

                    // ToString turns a DBNull column into an empty string, so null database values
                    // arrive as "" rather than null.
                    getTarget.KengenGroupID = foundRow[0].ToString();
                    getTarget.SyozokuKengenID = foundRow[1].ToString();
                    getTarget.SyozokuKengenName = foundRow[2].ToString();
					targetCollection.Add(getTarget.Key, getTarget);
				}
                return intTotalRowCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                ds.Dispose();
            }
        }

        /// <summary>
        /// 指定された「権限_所属」をデータベースから、指定された「権限グループID」、指定された「所属権限ID」で取得します。
        /// 取得に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="stringKengenGroupID">指定する権限グループID。</param>
        /// <param name="stringSyozokuKengenID">指定する所属権限ID。</param>
        /// <param name="targetClass">取得したを「権限_所属」格納するクラス。</param>
        /// <returns>取得したデータ数。</returns>
        public static int SelectAAmstKengen_Syozoku(string stringKengenGroupID, string stringSyozokuKengenID, AAmstKengen_Syozoku targetClass)
        {
            // Unlike the update and delete methods, this one does not validate the IDs, and unlike
            // the collection overload it clears nothing; targetClass is written only when a row is
            // found and is left untouched when 0 is returned.
            DataSet ds = new DataSet();
            try
            {
                //データベースオブジェクトを作成
                jp.co.braravel.VBUtil.DBControl DB = jp.co.braravel.VBUtil.DBControl.GetInstance();
                //条件指定
                DBFields whereDBFields = new DBFields(2);
                whereDBFields.AddField(new DBField("権限グループID", stringKengenGroupID, true));
                whereDBFields.AddField(new DBField("所属権限ID", stringSyozokuKengenID, true));
                //返されるFieldの指定
                DBFields returnDBFields = new DBFields(3);

                returnDBFields.AddField(new DBField("権限グループID", "", true));
                returnDBFields.AddField(new DBField("所属権限ID", "", true));
                returnDBFields.AddField(new DBField("所属権限名称", "", true));
        
                //ＤＢオープン
                if (!DB.IsConnected)
                {
                    DB.Open();
                }
                //データベースから該当する値を取得
                ds = DB.SelectTable("AAmst権限_所属", returnDBFields, whereDBFields, "所属権限ID ASC");
  
                //該当データ数の取得
                if (ds.Tables.Count <= 0)
                {
                    return 0;
                }

                //データ行数が最低限存在しているかどうかをチェック
                if (ds.Tables[0].Rows.Count <= 0)
                {
                    return 0;
                }

				// Only the first row in 所属権限ID order is copied, yet the full row count is
				// returned; e.g. two matching rows fill targetClass from the first one and return
				// 2, which a caller testing for zero still treats as found.
				DataRow foundRow = ds.Tables[0].Rows[0];

                targetClass.KengenGroupID = foundRow[0].ToString();
                targetClass.SyozokuKengenID = foundRow[1].ToString();
                targetClass.SyozokuKengenName = foundRow[2].ToString();

                return ds.Tables[0].Rows.Count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                ds.Dispose();
            }
        }
	}
}
