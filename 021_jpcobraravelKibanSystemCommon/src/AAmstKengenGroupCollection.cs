/*
 * Keeps access-group records in a SortedList ordered by the supplied key comparer. Each database
 * insert, update and delete is copied into the list only after the data-access call reports
 * success. A missing key or a failed call gives false instead of an exception. Alongside the list
 * it tracks the largest group ID as a string, starting at "00". SelectAAmstKengenGroup and
 * DeleteDB recompute it with a full scan, while InsertDB and UpdateDB only raise it when the
 * written ID parses to a larger number.
 */
using System;
using System.Collections;
using jp.co.braravel.VBUtil;


namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengenGroupクラスのコレクションクラス
    /// </summary>
    public class AAmstKengenGroupCollection : SortedList
{

        /// <summary>
        /// Every ID checked against this value goes through int.Parse, so a group ID that is not a
        /// plain integer makes the max tracking throw FormatException.
        /// </summary>
        protected string m_stringMaxKengenGroupID = "00";



        /// <summary>
        /// Private so that every instance receives a comparer. The key classes do not implement
        /// IComparable, so a SortedList without a comparer could not order them.
        /// </summary>
        private AAmstKengenGroupCollection()
        {

        }

    /// <summary>
    /// 初期化処理
    /// </summary>
    /// <param name="targetComparer">比較クラスを指定します。</param>
    public AAmstKengenGroupCollection(AAmstKengenGroupKeyComparer targetComparer) : base(targetComparer)
    {

    }

    #region プロパティ定義

    public string MaxKengenGroupID
    {
        get
        {
            return m_stringMaxKengenGroupID;
        }
    }

    #endregion


    /// <summary>
    /// アクセス権限グループマスタからすべてのデータを取得する。</summary>
    /// <remarks>
    /// アクセス権限グループマスタからすべてのデータを取得する。
    /// </remarks>
    /// <returns></returns>
    public bool SelectAAmstKengenGroup()
    {
        try
        {
            // SelectAAmstKengenGroupを呼び出す
            int intResult = 0;
            intResult = DataAccess_AAmstKengenGroup.SelectAAmstKengenGroup(this);

            // Runs before the result is tested, so the max is refreshed even when no rows came
            // back; an empty list leaves it at "00".
            SearchMaxKengenGroupID();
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
    /// アクセス権限グループマスタへ新規データの追加を行う関数。</summary>
    /// <remarks>
    /// アクセス権限グループマスタへ新規データの追加を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="insertTarget">Insert対象のインスタンス</param>
    public bool InsertDB(AAmstKengenGroup insertTarget)
    {
        try
        {
            if (!(DataAccess_AAmstKengenGroup.InsertAAmstKengenGroup(insertTarget)))
            {
                return false;
            }
            else
            {
                // The record enters the list only after the database insert has returned true, so
                // a failed insert leaves the list unchanged.
                this.Add(insertTarget.Key, insertTarget);

                // Example: with the max at "05", inserting ID "12" compares 5 < 12 and stores "12"
                // exactly as given, without the padding SearchMaxKengenGroupID applies.
                int insertCD = int.Parse(insertTarget.KengenGroupID);
                int maxCD = int.Parse(m_stringMaxKengenGroupID);

                if (maxCD < insertCD)
                {
                    m_stringMaxKengenGroupID = insertTarget.KengenGroupID;
                }
                return true;
            }
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限グループマスタの更新を行う関数。</summary>
    /// <remarks>
    /// アクセス権限グループマスタの更新を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="updateTarget">Update対象のインスタンス</param>
    /// <param name="stringKengenGroupID">更新の条件となるフィールド値PKEY取得した値によって異なる場合がある


    public bool UpdateDB(AAmstKengenGroup updateTarget, string stringKengenGroupID)
    {
        try
        {
            // Wraps the ID in a key and delegates, so both overloads follow the same checks.
            return UpdateDB(updateTarget, new AAmstKengenGroupKey(stringKengenGroupID));
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限グループマスタの更新を行う関数。</summary>
    /// <remarks>
    /// アクセス権限グループマスタの更新を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="updateTarget">Update対象のインスタンス</param>
    /// <param name="targetKey">Updateで対象となるレコードのKey


    public bool UpdateDB(AAmstKengenGroup updateTarget, AAmstKengenGroupKey targetKey)
    {
        try
        {
            // SortedList finds keys through the comparer, so this matches an entry whose ID has
            // the same length and compares equal as text.
            if (!(this.ContainsKey(targetKey)))        //Updateで指定されたキーが存在しないのでエラー
            {
                return false;
            }
            if (!(DataAccess_AAmstKengenGroup.UpdateAAmstKengenGroup(updateTarget, targetKey)))     //更新に失敗した場合
            {
                return false;
            }
            //DBが更新成功した場合　コレクションのデータを更新
            if (this.ContainsKey(targetKey))        // 指定キーは存在する場合
            {
                // Equals compares only the ID strings. If the record now carries a different ID,
                // its old entry is removed and it is added again under the new key, so the list
                // stays sorted.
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
    
                // Example: updating ID "03" to "20" while the max is "12" compares 12 < 20 and
                // moves the max to "20". Only an increase is recorded here.
                int updateCD = int.Parse(updateTarget.KengenGroupID);
                int maxCD = int.Parse(m_stringMaxKengenGroupID);

                if (maxCD < updateCD)
                {
                    m_stringMaxKengenGroupID = updateTarget.KengenGroupID;
                }

            return true;
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限グループマスタの削除を行う関数。</summary>
    /// <remarks>
    /// アクセス権限グループマスタの削除を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="stringKengenGroupID">削除のキーとなる値PKEY取得した値によって異なる場合がある


    public bool DeleteDB(string stringKengenGroupID)
    {
        try
        {
            // Wraps the ID in a key and delegates to the key overload.
            return DeleteDB(new AAmstKengenGroupKey(stringKengenGroupID));
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限グループマスタの削除を行う関数。</summary>
    /// <remarks>
    /// アクセス権限グループマスタの削除を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="targetKey">Deleteで対象となるレコードのKeyPKEY取得した値によって異なる場合がある


    public bool DeleteDB(AAmstKengenGroupKey targetKey)
    {
        try
        {
            if (!(this.ContainsKey(targetKey)))        //Deleteで指定されたキーが存在しないのでエラー
            {
                return false;
            }
            if (!(DataAccess_AAmstKengenGroup.DeleteAAmstKengenGroup(targetKey)))     //削除に失敗した場合
            {
                return false;
            }
            // The entry is removed only after the database delete has returned true.
            this.Remove(targetKey);
            // The comparison is exact text, so a full rescan runs only when the deleted ID is
            // spelled exactly like the stored max; for example, deleting "12" while the max is
            // "12".
            if (m_stringMaxKengenGroupID.Equals(targetKey.KengenGroupID))
            {
                SearchMaxKengenGroupID();
            }
            return true;
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限グループマスタの取得を行う関数。</summary>
    /// <remarks>
    /// HashTable内の順番を取得する
    /// </remarks>
    /// <returns></returns>
    /// <param name="stringKengenGroupID">検索key


    public int IndexOfKengenGroupCD(string stringKengenGroupID)
    {
        try
        {
            AAmstKengenGroupKey keyInst = new AAmstKengenGroupKey(stringKengenGroupID);
            // IndexOfKey gives the zero-based position in the comparer's sort order, or -1 when no
            // entry matches.
            return this.IndexOfKey(keyInst);
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// 最大値の識別ＩＤを取得する。</summary>
    /// <returns></returns>
    private void SearchMaxKengenGroupID()
    {
        try
        {

            // Reset before the scan so that an empty list ends at "00" and a removed maximum is
            // not kept.
            m_stringMaxKengenGroupID = "00";

            System.Collections.IEnumerator dicEnum = this.GetEnumerator();


            while (dicEnum.MoveNext())
            {
                int maxCD = int.Parse(m_stringMaxKengenGroupID);
                // Each value is cast to AAmstKengenGroup, so the list must hold only such records
                // or the cast throws.
                string stringCompareID = ((AAmstKengenGroup)(((DictionaryEntry)dicEnum.Current).Value)).KengenGroupID;
                int compareCD = int.Parse(stringCompareID);

                if (maxCD < compareCD)
                {
                    maxCD = compareCD;
                    // Padded to at least two digits. Example: for IDs "7" then "03", 0 < 7 stores
                    // "07", then 7 < 3 fails and "07" stays. An ID of "123" is stored as "123".
                    m_stringMaxKengenGroupID = compareCD.ToString().PadLeft(2, '0');
                }
            }
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

}
}
