/*
 * Reads and writes rows of the AAmst権限_担当 table for AAmstKengen_Tantou objects, using the shared
 * DBControl instance. Rows are identified by two columns together: 権限グループID and 担当権限ID. Each write
 * method opens the connection if it is closed and checks both parts of the key. It then builds
 * DBFields for the values and the WHERE clause and runs one query in its own transaction,
 * committing on true and rolling back on false or on an exception. The key-object overloads unpack
 * KengenGroupID and TantouKengenID and pass them to the string overloads. The select methods
 * either refill a collection or copy the first matching row into a caller's object, returning the
 * row count.
 */
using System;
using System.Data;

using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// Holds only static methods, and its empty constructor is never needed to call them.
	/// </summary>
	public class DataAccess_AAmstKengen_Tantou
	{
		public DataAccess_AAmstKengen_Tantou()
		{
		}

		/// <summary>
		/// Requires a non-null target and non-empty KengenGroupID and TantouKengenID;
		/// TantouKengenName is not checked. The check that fails first decides which message the
		/// exception carries.
		/// </summary>
		public static bool InsertAAmstKengen_Tantou(AAmstKengen_Tantou insertTarget)
		{
			DBControl dbamstKengen_TantouControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
			try
			{
				// The connection is opened only if needed and is left open for later calls through
				// the same shared instance.
				if (dbamstKengen_TantouControl.IsConnected == false)
				{
					dbamstKengen_TantouControl.Open();
				}

				if (insertTarget == null)
				{
					throw new NotSupportedException("新規登録の権限_担当情報が存在しません。");
				}

				if (insertTarget.KengenGroupID == null)
				{
					throw new NotKeyDataException("新規登録の権限_担当情報に権限グループIDが設定されていません。", insertTarget);
				}

				if (insertTarget.KengenGroupID.Length == 0)
				{
					throw new NotKeyDataException("新規登録の権限_担当情報に権限グループIDが設定されていません。", insertTarget);
				}

				if (insertTarget.TantouKengenID == null)
				{
					throw new NotKeyDataException("新規登録の権限_担当情報に担当権限IDが設定されていません。", insertTarget);
				}

				if (insertTarget.TantouKengenID.Length == 0)
				{
					throw new NotKeyDataException("新規登録の権限_担当情報に担当権限IDが設定されていません。", insertTarget);
				}

				if (insertTarget == null)
				{
					return false;
				}

				// Three columns are inserted: the two key columns and the name.
				DBFields insertFields = new DBFields(3);

				insertFields.AddField(new DBField("権限グループID",insertTarget.KengenGroupID,true));
				insertFields.AddField(new DBField("担当権限ID",insertTarget.TantouKengenID,true));
				insertFields.AddField(new DBField("担当権限名称",insertTarget.TantouKengenName,true));
				// The transaction covers only InsertQuery, because every check has passed by this
				// point.
				dbamstKengen_TantouControl.BeginTransaction();
				try
				{
					if (dbamstKengen_TantouControl.InsertQuery("AAmst権限_担当", insertFields) == true)
					{
						dbamstKengen_TantouControl.CommitTransaction();
						return true;
					}
					else
					{
						dbamstKengen_TantouControl.RollbackTransaction();
						return false;
					}
				}
				catch (Exception exp)
				{
					dbamstKengen_TantouControl.RollbackTransaction();
					throw exp;
				}
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Passes both parts of targetKey to the three-argument overload; a null targetKey throws
		/// at once.
		/// </summary>
		public static bool UpdateAAmstKengen_Tantou(AAmstKengen_Tantou updateTarget, AAmstKengen_TantouKey targetKey)
		{
			try
			{
				return UpdateAAmstKengen_Tantou(updateTarget,targetKey.KengenGroupID,targetKey.TantouKengenID);
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Matches the row on both stringKengenGroupID and stringTantouKengenID, and writes all
		/// three columns from updateTarget, so either key part can change. For example, keys
		/// ("G01", "T01") with updateTarget ("G01", "T02", "Name") move that row's 担当権限ID to T02
		/// and set its name.
		/// </summary>
		public static bool UpdateAAmstKengen_Tantou(AAmstKengen_Tantou updateTarget, string stringKengenGroupID, string stringTantouKengenID)
		{
			DBControl dbamstKengen_TantouControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
			try
			{
				if (dbamstKengen_TantouControl.IsConnected == false)
				{
					dbamstKengen_TantouControl.Open();
				}

				if (updateTarget == null)
				{
					throw new NotSupportedException("新規登録の権限_担当情報が存在しません。");
				}

				if (updateTarget.KengenGroupID == null)
				{
					throw new NotKeyDataException("新規登録の権限_担当情報に権限グループIDが設定されていません。", updateTarget);
				}

				if (updateTarget.KengenGroupID.Length == 0)
				{
					throw new NotKeyDataException("新規登録の権限_担当情報に権限グループIDが設定されていません。", updateTarget);
				}

				if (updateTarget.TantouKengenID == null)
				{
					throw new NotKeyDataException("新規登録の権限_担当情報に担当権限IDが設定されていません。", updateTarget);
				}

				if (updateTarget.TantouKengenID.Length == 0)
				{
					throw new NotKeyDataException("新規登録の権限_担当情報に担当権限IDが設定されていません。", updateTarget);
				}

				// After updateTarget's own IDs are checked, both filter keys must also be non-null
				// and non-empty; any failure throws NotSupportedException before BeginTransaction.
				if (stringKengenGroupID == null)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringKengenGroupID.Length == 0)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringTantouKengenID == null)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringTantouKengenID.Length == 0)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}
				// The WHERE list holds both key columns, so a row is matched only when both values
				// match.
				DBFields whereFields = new DBFields(2);

				whereFields.AddField(new DBField("権限グループID",stringKengenGroupID,true));
				whereFields.AddField(new DBField("担当権限ID",stringTantouKengenID,true));

				DBFields updateFields = new DBFields(3);

				updateFields.AddField(new DBField("権限グループID",updateTarget.KengenGroupID,true));
				updateFields.AddField(new DBField("担当権限ID",updateTarget.TantouKengenID,true));
				updateFields.AddField(new DBField("担当権限名称",updateTarget.TantouKengenName,true));
				// The transaction starts after both field lists are built; a true result commits
				// it and a false result rolls it back.
				dbamstKengen_TantouControl.BeginTransaction();
				try
				{
					if (dbamstKengen_TantouControl.UpdateQuery("AAmst権限_担当", updateFields,whereFields) == true)
					{
						dbamstKengen_TantouControl.CommitTransaction();
						return true;
					}
					else
					{
						dbamstKengen_TantouControl.RollbackTransaction();
						return false;
					}
				}
				catch (Exception exp)
				{
					dbamstKengen_TantouControl.RollbackTransaction();
					throw exp;
				}
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Passes targetKey's KengenGroupID and TantouKengenID to the two-string overload.
		/// </summary>
		public static bool DeleteAAmstKengen_Tantou(AAmstKengen_TantouKey targetKey)
		{
			try
			{
				return DeleteAAmstKengen_Tantou(targetKey.KengenGroupID,targetKey.TantouKengenID);
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Both key parts are checked in order, group ID and then 担当権限ID, each for null and then
		/// for empty, before the connection starts a transaction.
		/// </summary>
		public static bool DeleteAAmstKengen_Tantou(string stringKengenGroupID, string stringTantouKengenID)
		{
			DBControl dbamstKengen_TantouControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
			try
			{
				if (dbamstKengen_TantouControl.IsConnected == false)
				{
					dbamstKengen_TantouControl.Open();
				}

				if (stringKengenGroupID == null)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringKengenGroupID.Length == 0)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringTantouKengenID == null)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringTantouKengenID.Length == 0)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}
				// The delete matches on both columns at once, so only rows with that exact pair
				// are affected.
				DBFields whereFields = new DBFields(2);

				whereFields.AddField(new DBField("権限グループID",stringKengenGroupID,true));
				whereFields.AddField(new DBField("担当権限ID",stringTantouKengenID,true));
				// Returns DeleteQuery's result after a commit on true or a rollback on false; an
				// exception is rethrown after the rollback.
				dbamstKengen_TantouControl.BeginTransaction();
				try
				{
					if (dbamstKengen_TantouControl.DeleteQuery("AAmst権限_担当", whereFields) == true)
					{
						dbamstKengen_TantouControl.CommitTransaction();
						return true;
					}
					else
					{
						dbamstKengen_TantouControl.RollbackTransaction();
						return false;
					}
				}
				catch (Exception exp)
				{
					dbamstKengen_TantouControl.RollbackTransaction();
					throw exp;
				}
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Clears targetCollection first, then selects all three columns with empty Like filters on
		/// both key columns and no sort order.
		/// </summary>
		public static int SelectAAmstKengen_Tantou(AAmstKengen_TantouCollection targetCollection)
		{
			DataSet selectDataSet = new DataSet();
			try
			{
				DBControl dbamstKengen_TantouControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
				targetCollection.Clear();

				DBFields whereFields = new DBFields(2);
				
				whereFields.AddField(new DBField("権限グループID","", DBField.ListEqualType.Like, DBField.ListDataFormat.KeyField));
				whereFields.AddField(new DBField("担当権限ID","", DBField.ListEqualType.Like, DBField.ListDataFormat.KeyField));

				DBFields selectFields = new DBFields(3);

				selectFields.AddField(new DBField("権限グループID","",true));
				selectFields.AddField(new DBField("担当権限ID","",true));
				selectFields.AddField(new DBField("担当権限名称","",true));
				if (dbamstKengen_TantouControl.IsConnected == false)
				{
					dbamstKengen_TantouControl.Open();
				}
				selectDataSet = dbamstKengen_TantouControl.SelectTable("AAmst権限_担当", selectFields, whereFields, "");

				if (selectDataSet.Tables.Count <= 0)
				{
					return 0;
				}

				if (selectDataSet.Tables[0].Rows.Count <= 0)
				{
					return 0;
				}
				// Columns are read by position, 0 into KengenGroupID, 1 into TantouKengenID and 2
				// into TantouKengenName, matching the order of selectFields.
				int intCount = selectDataSet.Tables[0].Rows.Count;
				for (int i = 0; i < intCount; i++)
				{
					DataRow dataRow = selectDataSet.Tables[0].Rows[i];
					AAmstKengen_Tantou tmpClass = new AAmstKengen_Tantou();
					tmpClass.KengenGroupID = dataRow[0].ToString();
					tmpClass.TantouKengenID = dataRow[1].ToString();
					tmpClass.TantouKengenName = dataRow[2].ToString();
					// Each object is added under its own Key.
					targetCollection.Add(tmpClass.Key, tmpClass);
				}
				return intCount;

			}
			catch (Exception exp)
			{
				throw exp;
			}
			finally
			{
				// Disposes the DataSet on every return path, including the returns of 0.
				selectDataSet.Dispose();
			}
		}

		/// <summary>
		/// Neither key part is checked here. The filter uses both columns, sorts by 担当権限ID
		/// ascending and copies only the first row; with no rows, targetClass is unchanged and 0 is
		/// returned.
		/// </summary>
		public static int SelectAAmstKengen_Tantou(string stringKengenGroupID, string stringTantouKengenID, AAmstKengen_Tantou targetClass)
		{
			DataSet selectDataSet = new DataSet();
			try
			{
				DBControl dbamstKengen_TantouControl = jp.co.braravel.VBUtil.DBControl.GetInstance();

				DBFields whereFields = new DBFields(2);
				
				whereFields.AddField(new DBField("権限グループID",stringKengenGroupID,true));
				whereFields.AddField(new DBField("担当権限ID",stringTantouKengenID,true));

				DBFields selectFields = new DBFields(3);

				selectFields.AddField(new DBField("権限グループID","",true));
				selectFields.AddField(new DBField("担当権限ID","",true));
				selectFields.AddField(new DBField("担当権限名称","",true));
				if (dbamstKengen_TantouControl.IsConnected == false)
				{
					dbamstKengen_TantouControl.Open();
				}
				selectDataSet = dbamstKengen_TantouControl.SelectTable("AAmst権限_担当", selectFields, whereFields, "担当権限ID ASC");

				if (selectDataSet.Tables.Count <= 0)
				{
					return 0;
				}

				if (selectDataSet.Tables[0].Rows.Count <= 0)
				{
					return 0;
				}
				DataRow dataRow = selectDataSet.Tables[0].Rows[0];
				targetClass.KengenGroupID = dataRow[0].ToString();
				targetClass.TantouKengenID = dataRow[1].ToString();
				targetClass.TantouKengenName = dataRow[2].ToString();

				// Returns the full number of matching rows, so a result above 1 shows that more
				// than the copied row matched.
				return selectDataSet.Tables[0].Rows.Count;

			}
			catch (Exception exp)
			{
				throw exp;
			}
			finally
			{
				selectDataSet.Dispose();
			}
		}
	}
}
