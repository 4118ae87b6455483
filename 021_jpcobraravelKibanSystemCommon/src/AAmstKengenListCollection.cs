/*
 * Keeps access-list records in a SortedList ordered by the composite-key comparer and applies each
 * database write to the list once the data-access call has succeeded. A missing key or a failed
 * database call gives false, so the list and the table are only changed together. Unlike the group
 * collection, it keeps no maximum ID. Lookups by ID pair go through a new key object, so callers
 * never need to build keys themselves.
 */
using System;
using System.Collections;
using jp.co.braravel.VBUtil;


namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengenListクラスのコレクションクラス
    /// </summary>
    public class AAmstKengenListCollection : SortedList
{
        /// <summary>
        /// Private so that every instance receives a comparer. AAmstKengenListKey does not
        /// implement IComparable, so the list could not order keys without one.
        /// </summary>
        private AAmstKengenListCollection()
        {

        }

    /// <summary>
    /// 初期化処理
    /// </summary>
    /// <param name="targetComparer">比較クラスを指定します。</param>
    public AAmstKengenListCollection(AAmstKengenListKeyComparer targetComparer) : base(targetComparer)
    {

    }

    /// <summary>
    /// アクセス権限リストからすべてのデータを取得する。</summary>
    /// <remarks>
    /// アクセス権限リストからすべてのデータを取得する。
    /// </remarks>
    /// <returns></returns>
    public bool SelectAAmstKengenList()
    {
        try
        {
            // SelectAAmstKengenListを呼び出す
            int intResult = 0;
            // A result of 0 gives false and any other value gives true. No separate state is
            // refreshed afterwards.
            intResult = DataAccess_AAmstKengenList.SelectAAmstKengenList(this);
            //引数の確認
            if (intResult == 0)
            {
                //対象レコードがなかった場合
                return false;
            }
            else
            {
                //対象レコードがあった場合

                //正常終了なのでtrueを返す
                return true;
            }
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }


    /// <summary>
    /// アクセス権限リストへ新規データの追加を行う関数。</summary>
    /// <remarks>
    /// アクセス権限リストへ新規データの追加を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="insertTarget">Insert対象のインスタンス</param>
    public bool InsertDB(AAmstKengenList insertTarget)
    {
        try
        {
            if (!(DataAccess_AAmstKengenList.InsertAAmstKengenList(insertTarget)))
            {
                return false;
            }
            else
            {
                // Added only after the database insert has returned true, so a failed insert
                // leaves the list unchanged.
                this.Add(insertTarget.Key, insertTarget);
                return true;
            }
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限リストの更新を行う関数。</summary>
    /// <remarks>
    /// アクセス権限リストの更新を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="updateTarget">Update対象のインスタンス</param>
    /// <param name="stringKengenListID">更新の条件となるフィールド値PKEY取得した値によって異なる場合がある


    /// <param name="stringSousaKengenID">更新の条件となるフィールド値PKEY取得した値によって異なる場合がある


    public bool UpdateDB(AAmstKengenList updateTarget, string stringKengenListID, string stringSousaKengenID)
    {
        try
        {
            // Wraps both IDs in one key and delegates, so both overloads share the same checks and
            // list handling.
            return UpdateDB(updateTarget, new AAmstKengenListKey(stringKengenListID, stringSousaKengenID));
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限リストの更新を行う関数。</summary>
    /// <remarks>
    /// アクセス権限リストの更新を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="updateTarget">Update対象のインスタンス</param>
    /// <param name="targetKey">Updateで対象となるレコードのKey


    public bool UpdateDB(AAmstKengenList updateTarget, AAmstKengenListKey targetKey)
    {
        try
        {
            // The lookup goes through the comparer, so both parts must match in length and text.
            if (!(this.ContainsKey(targetKey)))        //Updateで指定されたキーが存在しないのでエラー
            {
                return false;
            }
            if (!(DataAccess_AAmstKengenList.UpdateAAmstKengenList(updateTarget, targetKey)))     //更新に失敗した場合
            {
                return false;
            }
            //DBが更新成功した場合　コレクションのデータを更新
            if (this.ContainsKey(targetKey))        // 指定キーは存在する場合
            {
                // Equals needs both IDs to match. If either ID changed, the old entry is removed
                // and the record is added under its new key so that the sort order holds.
                if (targetKey.Equals(updateTarget.Key))       //キーが同じ場合は、同キーを組み直しの必要が無いので、純粋に入れ替え
                {
                    this[targetKey] = updateTarget;
                }
                else            //キーが異なる場合は、キーを作りなおす為消して再追加
                {
                    this.Remove(targetKey);
                    this.Add(updateTarget.Key, updateTarget);
                }
            }
            return true;
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限リストの削除を行う関数。</summary>
    /// <remarks>
    /// アクセス権限リストの削除を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="stringKengenListID">削除のキーとなる値PKEY取得した値によって異なる場合がある


    /// <param name="stringSousaKengenID">削除のキーとなる値PKEY取得した値によって異なる場合がある


    public bool DeleteDB(string stringKengenListID, string stringSousaKengenID)
    {
        try
        {
            // Wraps both IDs in one key and delegates to the key overload.
            return DeleteDB(new AAmstKengenListKey(stringKengenListID, stringSousaKengenID));
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限リストの削除を行う関数。</summary>
    /// <remarks>
    /// アクセス権限リストの削除を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="targetKey">Deleteで対象となるレコードのKeyPKEY取得した値によって異なる場合がある


    public bool DeleteDB(AAmstKengenListKey targetKey)
    {
        try
        {
            if (!(this.ContainsKey(targetKey)))        //Deleteで指定されたキーが存在しないのでエラー
            {
                return false;
            }
            if (!(DataAccess_AAmstKengenList.DeleteAAmstKengenList(targetKey)))     //削除に失敗した場合
            {
                return false;
            }
            // Removed from the list only after the database delete has returned true.
            this.Remove(targetKey);
            return true;
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限リストの取得を行う関数。</summary>
    /// <remarks>
    /// HashTable内の順番を取得する
    /// </remarks>
    /// <returns></returns>
    /// <param name="stringKengenListID">検索key


    /// <param name="stringSousaKengenID">検索key


    public int IndexOfKengenListCD(string stringKengenListID, string stringSousaKengenID)
    {
        try
        {
            AAmstKengenListKey keyInst = new AAmstKengenListKey(stringKengenListID, stringSousaKengenID);
            // Gives the zero-based position in sorted order, or -1 when nothing matches. Example:
            // with keys ("1","9") and ("1","10"), ("1","9") sits at index 0 because the shorter
            // second part sorts first.
            return this.IndexOfKey(keyInst);
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }
}
}
