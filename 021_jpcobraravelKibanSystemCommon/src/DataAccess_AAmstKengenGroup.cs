/*
 * Reads and writes rows of the AAmst権限グループ table for AAmstKengenGroup objects, using the shared
 * DBControl returned by DBControl.GetInstance. Each write method opens the connection if it is
 * closed, checks its inputs, builds DBFields lists of column and value pairs, and then runs one
 * query in its own transaction. That transaction is committed when the query returns true and
 * rolled back when it returns false or throws. The key-object overloads of update and delete take
 * the KengenGroupID from the key and pass it to the string overloads. One select fills a
 * collection with the rows found, the other copies the first matching row into a caller's object,
 * and both return the row count.
 */
using System;
using System.Data;

using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// Only static methods do work here, and the constructor does nothing, so callers use the class
	/// name and never need an instance.
	/// </summary>
	public class DataAccess_AAmstKengenGroup
	{
		public DataAccess_AAmstKengenGroup()
		{
		}

		/// <summary>
		/// Returns true after InsertQuery reports success and the commit runs, and false after it
		/// reports failure and the rollback runs. An exception from InsertQuery is rethrown once
		/// the rollback has run.
		/// </summary>
		public static bool InsertAAmstKengenGroup(AAmstKengenGroup insertTarget)
		{
			DBControl dbamstKengenGroupControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
			try
			{
				// The connection is opened only when needed and is not closed here, so the shared
				// instance stays open for later calls.
				if (dbamstKengenGroupControl.IsConnected == false)
				{
					dbamstKengenGroupControl.Open();
				}

				if (insertTarget == null)
				{
					throw new NotSupportedException("新規登録の権限グループ情報が存在しません。");
				}

				// A null or empty KengenGroupID stops the insert with a NotKeyDataException that
				// carries the rejected object. No transaction has started yet, so there is nothing
				// to roll back.
				if (insertTarget.KengenGroupID == null)
				{
					throw new NotKeyDataException("新規登録の権限グループ情報に権限グループIDが設定されていません。", insertTarget);
				}

				if (insertTarget.KengenGroupID.Length == 0)
				{
					throw new NotKeyDataException("新規登録の権限グループ情報に権限グループIDが設定されていません。", insertTarget);
				}

				if (insertTarget == null)
				{
					return false;
				}

				DBFields insertFields = new DBFields(3);

				// The column names must match the table exactly, and the values are read from the
				// object as they are at this moment.
				insertFields.AddField(new DBField("権限グループID",insertTarget.KengenGroupID,true));
				insertFields.AddField(new DBField("権限グループ名称",insertTarget.KengenGroupName,true));
				// The transaction starts only after all checks have passed, so the inner catch
				// only has to handle failures from the query itself.
				dbamstKengenGroupControl.BeginTransaction();
				try
				{
					if (dbamstKengenGroupControl.InsertQuery("AAmst権限グループ", insertFields) == true)
					{
						dbamstKengenGroupControl.CommitTransaction();
						return true;
					}
					else
					{
						dbamstKengenGroupControl.RollbackTransaction();
						return false;
					}
				}
				catch (Exception exp)
				{
					dbamstKengenGroupControl.RollbackTransaction();
					throw exp;
				}
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Passes targetKey.KengenGroupID to the string overload; a null targetKey throws before
		/// any database work.
		/// </summary>
		public static bool UpdateAAmstKengenGroup(AAmstKengenGroup updateTarget, AAmstKengenGroupKey targetKey)
		{
			try
			{
				return UpdateAAmstKengenGroup(updateTarget,targetKey.KengenGroupID);
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Matches the row by stringKengenGroupID but also writes updateTarget.KengenGroupID into
		/// the same column, so the key can change. For example, a key of "G01" with an updateTarget
		/// ID of "G02" moves the row to G02.
		/// </summary>
		public static bool UpdateAAmstKengenGroup(AAmstKengenGroup updateTarget, string stringKengenGroupID)
		{
			DBControl dbamstKengenGroupControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
			try
			{
				if (dbamstKengenGroupControl.IsConnected == false)
				{
					dbamstKengenGroupControl.Open();
				}

				if (updateTarget == null)
				{
					throw new NotSupportedException("新規登録の権限グループ情報が存在しません。");
				}

				if (updateTarget.KengenGroupID == null)
				{
					throw new NotKeyDataException("新規登録の権限グループ情報に権限グループIDが設定されていません。", updateTarget);
				}

				if (updateTarget.KengenGroupID.Length == 0)
				{
					throw new NotKeyDataException("新規登録の権限グループ情報に権限グループIDが設定されていません。", updateTarget);
				}

				// The WHERE key is checked on its own, apart from updateTarget's ID; both must be
				// non-null and non-empty, or a NotSupportedException is thrown.
				if (stringKengenGroupID == null)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringKengenGroupID.Length == 0)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}
				DBFields whereFields = new DBFields(1);

				whereFields.AddField(new DBField("権限グループID",stringKengenGroupID,true));

				DBFields updateFields = new DBFields(2);

				updateFields.AddField(new DBField("権限グループID",updateTarget.KengenGroupID,true));
				updateFields.AddField(new DBField("権限グループ名称",updateTarget.KengenGroupName,true));
				dbamstKengenGroupControl.BeginTransaction();
				try
				{
					if (dbamstKengenGroupControl.UpdateQuery("AAmst権限グループ", updateFields,whereFields) == true)
					{
						dbamstKengenGroupControl.CommitTransaction();
						return true;
					}
					else
					{
						dbamstKengenGroupControl.RollbackTransaction();
						return false;
					}
				}
				catch (Exception exp)
				{
					dbamstKengenGroupControl.RollbackTransaction();
					throw exp;
				}
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Passes targetKey.KengenGroupID to the string overload, which does the checks and the
		/// transaction.
		/// </summary>
		public static bool DeleteAAmstKengenGroup(AAmstKengenGroupKey targetKey)
		{
			try
			{
				return DeleteAAmstKengenGroup(targetKey.KengenGroupID);
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Deletes by 権限グループID and returns DeleteQuery's result; the key is checked before
		/// BeginTransaction, so a bad key never opens a transaction.
		/// </summary>
		public static bool DeleteAAmstKengenGroup(string stringKengenGroupID)
		{
			DBControl dbamstKengenGroupControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
			try
			{
				if (dbamstKengenGroupControl.IsConnected == false)
				{
					dbamstKengenGroupControl.Open();
				}

				if (stringKengenGroupID == null)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringKengenGroupID.Length == 0)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}
				DBFields whereFields = new DBFields(1);

				whereFields.AddField(new DBField("権限グループID",stringKengenGroupID,true));
				dbamstKengenGroupControl.BeginTransaction();
				try
				{
					if (dbamstKengenGroupControl.DeleteQuery("AAmst権限グループ", whereFields) == true)
					{
						dbamstKengenGroupControl.CommitTransaction();
						return true;
					}
					else
					{
						dbamstKengenGroupControl.RollbackTransaction();
						return false;
					}
				}
				catch (Exception exp)
				{
					dbamstKengenGroupControl.RollbackTransaction();
					throw exp;
				}
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Clears targetCollection first, so a result of 0 rows leaves it empty rather than holding
		/// stale entries.
		/// </summary>
		public static int SelectAAmstKengenGroup(AAmstKengenGroupCollection targetCollection)
		{
			DataSet selectDataSet = new DataSet();
			try
			{
				DBControl dbamstKengenGroupControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
				targetCollection.Clear();

				DBFields whereFields = new DBFields(1);
				
				// The filter on 権限グループID has an empty value with Like and KeyField; how that
				// becomes SQL is decided inside DBControl.
				whereFields.AddField(new DBField("権限グループID","", DBField.ListEqualType.Like, DBField.ListDataFormat.KeyField));

				DBFields selectFields = new DBFields(2);

				selectFields.AddField(new DBField("権限グループID","",true));
				selectFields.AddField(new DBField("権限グループ名称","",true));
				if (dbamstKengenGroupControl.IsConnected == false)
				{
					dbamstKengenGroupControl.Open();
				}
				selectDataSet = dbamstKengenGroupControl.SelectTable("AAmst権限グループ", selectFields, whereFields, "");

				if (selectDataSet.Tables.Count <= 0)
				{
					return 0;
				}

				if (selectDataSet.Tables[0].Rows.Count <= 0)
				{
					return 0;
				}
				// Row columns are read by position, so index 0 is the ID and index 1 is the name,
				// in the same order the selectFields were added. Each new object is stored under
				// its own Key.
				int intCount = selectDataSet.Tables[0].Rows.Count;
				for (int i = 0; i < intCount; i++)
				{
					DataRow dataRow = selectDataSet.Tables[0].Rows[i];
					AAmstKengenGroup tmpClass = new AAmstKengenGroup();
					tmpClass.KengenGroupID = dataRow[0].ToString();
					tmpClass.KengenGroupName = dataRow[1].ToString();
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
				// The finally block disposes selectDataSet on the early returns as well as on the
				// normal return.
				selectDataSet.Dispose();
			}
		}

		/// <summary>
		/// The ID is used as the filter without being checked. When no rows come back, targetClass
		/// keeps its old values and 0 is returned.
		/// </summary>
		public static int SelectAAmstKengenGroup(string stringKengenGroupID, AAmstKengenGroup targetClass)
		{
			DataSet selectDataSet = new DataSet();
			try
			{
				DBControl dbamstKengenGroupControl = jp.co.braravel.VBUtil.DBControl.GetInstance();

				DBFields whereFields = new DBFields(1);
				
				whereFields.AddField(new DBField("権限グループID",stringKengenGroupID,true));

				DBFields selectFields = new DBFields(2);

				selectFields.AddField(new DBField("権限グループID","",true));
				selectFields.AddField(new DBField("権限グループ名称","",true));
				if (dbamstKengenGroupControl.IsConnected == false)
				{
					dbamstKengenGroupControl.Open();
				}
				selectDataSet = dbamstKengenGroupControl.SelectTable("AAmst権限グループ", selectFields, whereFields, "権限グループID ASC");

				if (selectDataSet.Tables.Count <= 0)
				{
					return 0;
				}

				if (selectDataSet.Tables[0].Rows.Count <= 0)
				{
					return 0;
				}
				// Only the first row is copied, but the return value is the full row count, so a
				// caller can tell whether more than one row matched.
				DataRow dataRow = selectDataSet.Tables[0].Rows[0];
				targetClass.KengenGroupID = dataRow[0].ToString();
				targetClass.KengenGroupName = dataRow[1].ToString();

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
