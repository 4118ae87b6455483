/*
 * Reads and writes rows of the AAmst権限一覧 table for AAmstKengenList objects, using the shared
 * DBControl instance. KengenListID is stored in the 権限グループID column and SousaKengenID in the
 * 操作権限ID column. Inserts, updates and deletes each run in their own transaction, committed on a
 * true query result and rolled back on false or on an exception. Update, delete and the single-row
 * select filter only on 権限グループID, and the key-object overloads pass KengenListID to the string
 * overloads.
 */
using System;
using System.Data;

using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// Holds only static methods, and the constructor does nothing.
	/// </summary>
	public class DataAccess_AAmstKengenList
	{
		public DataAccess_AAmstKengenList()
		{
		}

		/// <summary>
		/// A null target throws NotSupportedException, and a null or empty KengenListID throws
		/// NotKeyDataException, before any transaction begins. SousaKengenID is not checked.
		/// </summary>
		public static bool InsertAAmstKengenList(AAmstKengenList insertTarget)
		{
			DBControl dbamstKengenListControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
			try
			{
				// The connection is opened only if it is not already open, and it is left open
				// afterwards.
				if (dbamstKengenListControl.IsConnected == false)
				{
					dbamstKengenListControl.Open();
				}

				if (insertTarget == null)
				{
					throw new NotSupportedException("新規登録の権限グループ情報が存在しません。");
				}

				if (insertTarget.KengenListID == null)
				{
					throw new NotKeyDataException("新規登録の権限グループ情報に権限グループIDが設定されていません。", insertTarget);
				}

				if (insertTarget.KengenListID.Length == 0)
				{
					throw new NotKeyDataException("新規登録の権限グループ情報に権限グループIDが設定されていません。", insertTarget);
				}

				if (insertTarget == null)
				{
					return false;
				}

				DBFields insertFields = new DBFields(2);

				// KengenListID goes into the 権限グループID column, and the 操作権限ID column takes
				// SousaKengenID.
				insertFields.AddField(new DBField("権限グループID",insertTarget.KengenListID,true));
				insertFields.AddField(new DBField("操作権限ID",insertTarget.SousaKengenID,true));
				// The transaction starts after the checks; on success it is committed and true is
				// returned, and a false result rolls it back and returns false.
				dbamstKengenListControl.BeginTransaction();
				try
				{
					if (dbamstKengenListControl.InsertQuery("AAmst権限一覧", insertFields) == true)
					{
						dbamstKengenListControl.CommitTransaction();
						return true;
					}
					else
					{
						dbamstKengenListControl.RollbackTransaction();
						return false;
					}
				}
				catch (Exception exp)
				{
					dbamstKengenListControl.RollbackTransaction();
					throw exp;
				}
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Passes targetKey.KengenListID to the string overload; a null targetKey throws before the
		/// connection is used.
		/// </summary>
		public static bool UpdateAAmstKengenList(AAmstKengenList updateTarget, AAmstKengenListKey targetKey)
		{
			try
			{
				return UpdateAAmstKengenList(updateTarget,targetKey.KengenListID);
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Finds rows by 権限グループID equal to stringKengenListID and writes both columns from
		/// updateTarget. For example, a key of "G01" with updateTarget values ("G02", "S05") sets
		/// the matched rows to G02 and S05.
		/// </summary>
		public static bool UpdateAAmstKengenList(AAmstKengenList updateTarget, string stringKengenListID)
		{
			DBControl dbamstKengenListControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
			try
			{
				if (dbamstKengenListControl.IsConnected == false)
				{
					dbamstKengenListControl.Open();
				}

				if (updateTarget == null)
				{
					throw new NotSupportedException("新規登録の権限グループ情報が存在しません。");
				}

				if (updateTarget.KengenListID == null)
				{
					throw new NotKeyDataException("新規登録の権限グループ情報に権限グループIDが設定されていません。", updateTarget);
				}

				if (updateTarget.KengenListID.Length == 0)
				{
					throw new NotKeyDataException("新規登録の権限グループ情報に権限グループIDが設定されていません。", updateTarget);
				}

				// The filter key must be non-null and non-empty, separately from the ID carried by
				// updateTarget.
				if (stringKengenListID == null)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringKengenListID.Length == 0)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}
				DBFields whereFields = new DBFields(1);

				whereFields.AddField(new DBField("権限グループID",stringKengenListID,true));

				DBFields updateFields = new DBFields(2);

				updateFields.AddField(new DBField("権限グループID",updateTarget.KengenListID,true));
				updateFields.AddField(new DBField("操作権限ID",updateTarget.SousaKengenID,true));
				// Both field lists are fully built before BeginTransaction, so a failure while
				// building them leaves no transaction open.
				dbamstKengenListControl.BeginTransaction();
				try
				{
					if (dbamstKengenListControl.UpdateQuery("AAmst権限一覧", updateFields,whereFields) == true)
					{
						dbamstKengenListControl.CommitTransaction();
						return true;
					}
					else
					{
						dbamstKengenListControl.RollbackTransaction();
						return false;
					}
				}
				catch (Exception exp)
				{
					dbamstKengenListControl.RollbackTransaction();
					throw exp;
				}
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Passes targetKey.KengenListID to the string overload.
		/// </summary>
		public static bool DeleteAAmstKengenList(AAmstKengenListKey targetKey)
		{
			try
			{
				return DeleteAAmstKengenList(targetKey.KengenListID);
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// The WHERE clause holds only 権限グループID, so the delete covers whatever rows DeleteQuery
		/// matches on that single column.
		/// </summary>
		public static bool DeleteAAmstKengenList(string stringKengenListID)
		{
			DBControl dbamstKengenListControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
			try
			{
				if (dbamstKengenListControl.IsConnected == false)
				{
					dbamstKengenListControl.Open();
				}

				if (stringKengenListID == null)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}

				if (stringKengenListID.Length == 0)
				{
					throw new NotSupportedException("キー項目が登録されていません。");
				}
				DBFields whereFields = new DBFields(1);

				whereFields.AddField(new DBField("権限グループID",stringKengenListID,true));
				// Commits when DeleteQuery returns true, rolls back and returns false when it
				// returns false, and rolls back before rethrowing on an exception.
				dbamstKengenListControl.BeginTransaction();
				try
				{
					if (dbamstKengenListControl.DeleteQuery("AAmst権限一覧", whereFields) == true)
					{
						dbamstKengenListControl.CommitTransaction();
						return true;
					}
					else
					{
						dbamstKengenListControl.RollbackTransaction();
						return false;
					}
				}
				catch (Exception exp)
				{
					dbamstKengenListControl.RollbackTransaction();
					throw exp;
				}
			}
			catch (Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Clears targetCollection, then reads both columns with an empty Like filter on 権限グループID
		/// and no sort order.
		/// </summary>
		public static int SelectAAmstKengenList(AAmstKengenListCollection targetCollection)
		{
			DataSet selectDataSet = new DataSet();
			try
			{
				DBControl dbamstKengenListControl = jp.co.braravel.VBUtil.DBControl.GetInstance();
				targetCollection.Clear();

				DBFields whereFields = new DBFields(1);
				
				whereFields.AddField(new DBField("権限グループID","", DBField.ListEqualType.Like, DBField.ListDataFormat.KeyField));

				DBFields selectFields = new DBFields(2);

				selectFields.AddField(new DBField("権限グループID","",true));
				selectFields.AddField(new DBField("操作権限ID","",true));
				if (dbamstKengenListControl.IsConnected == false)
				{
					dbamstKengenListControl.Open();
				}
				selectDataSet = dbamstKengenListControl.SelectTable("AAmst権限一覧", selectFields, whereFields, "");

				if (selectDataSet.Tables.Count <= 0)
				{
					return 0;
				}

				if (selectDataSet.Tables[0].Rows.Count <= 0)
				{
					return 0;
				}
				// Columns are read by position, 0 into KengenListID and 1 into SousaKengenID, and
				// each object is added under its Key.
				int intCount = selectDataSet.Tables[0].Rows.Count;
				for (int i = 0; i < intCount; i++)
				{
					DataRow dataRow = selectDataSet.Tables[0].Rows[i];
					AAmstKengenList tmpClass = new AAmstKengenList();
					tmpClass.KengenListID = dataRow[0].ToString();
					tmpClass.SousaKengenID = dataRow[1].ToString();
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
				// Disposes the DataSet on all exit paths, including the two early returns of 0.
				selectDataSet.Dispose();
			}
		}

		/// <summary>
		/// Filters by 権限グループID and sorts ascending by it, then copies only the first row into
		/// targetClass. With no match, targetClass is not touched and 0 is returned.
		/// </summary>
		public static int SelectAAmstKengenList(string stringKengenListID, AAmstKengenList targetClass)
		{
			DataSet selectDataSet = new DataSet();
			try
			{
				DBControl dbamstKengenListControl = jp.co.braravel.VBUtil.DBControl.GetInstance();

				DBFields whereFields = new DBFields(1);
				
				whereFields.AddField(new DBField("権限グループID",stringKengenListID,true));

				DBFields selectFields = new DBFields(2);

				selectFields.AddField(new DBField("権限グループID","",true));
				selectFields.AddField(new DBField("操作権限ID","",true));
				if (dbamstKengenListControl.IsConnected == false)
				{
					dbamstKengenListControl.Open();
				}
				selectDataSet = dbamstKengenListControl.SelectTable("AAmst権限一覧", selectFields, whereFields, "権限グループID ASC");

				if (selectDataSet.Tables.Count <= 0)
				{
					return 0;
				}

				if (selectDataSet.Tables[0].Rows.Count <= 0)
				{
					return 0;
				}
				DataRow dataRow = selectDataSet.Tables[0].Rows[0];
				targetClass.KengenListID = dataRow[0].ToString();
				targetClass.SousaKengenID = dataRow[1].ToString();

				// Returns the total number of matching rows, not just the one copied into
				// targetClass.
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
