/*
 * Keeps access-membership records in a SortedList ordered by the group-then-membership comparer.
 * Each database insert, update and delete is mirrored into the list once the data-access call has
 * succeeded. A missing key or a failed database call gives false and leaves the list untouched.
 * The overloads that take two ID strings wrap them in a key and delegate, so each kind of
 * operation has one code path.
 */
using System;
using System.Collections;
using jp.co.braravel.VBUtil;


namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengen_Syozokuクラスのコレクションクラス
    /// </summary>
    public class AAmstKengen_SyozokuCollection : SortedList
{
        /// <summary>
        /// Private so that every instance receives a comparer. AAmstKengen_SyozokuKey does not
        /// implement IComparable, so the list could not order keys without one.
        /// </summary>
        private AAmstKengen_SyozokuCollection()
        {

        }

    /// <summary>
    /// 初期化処理
    /// </summary>
    /// <param name="targetComparer">比較クラスを指定します。</param>
    public AAmstKengen_SyozokuCollection(AAmstKengen_SyozokuKeyComparer targetComparer) : base(targetComparer)
    {

    }

    /// <summary>
    /// アクセス権限所属マスタからすべてのデータを取得する。</summary>
    /// <remarks>
    /// アクセス権限所属マスタからすべてのデータを取得する。
    /// </remarks>
    /// <returns></returns>
    public bool SelectAAmstKengen_Syozoku()
    {
        try
        {
            // SelectAAmstKengen_Syozokuを呼び出す
            int intResult = 0;
            // A result of 0 gives false and any other value gives true.
            intResult = DataAccess_AAmstKengen_Syozoku.SelectAAmstKengen_Syozoku(this);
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
    /// アクセス権限所属マスタへ新規データの追加を行う関数。</summary>
    /// <remarks>
    /// アクセス権限所属マスタへ新規データの追加を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="insertTarget">Insert対象のインスタンス</param>
    public bool InsertDB(AAmstKengen_Syozoku insertTarget)
    {
        try
        {
            if (!(DataAccess_AAmstKengen_Syozoku.InsertAAmstKengen_Syozoku(insertTarget)))
            {
                return false;
            }
            else
            {
                // Added only once the database insert has returned true, so a failed insert leaves
                // the list unchanged.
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
    /// アクセス権限所属マスタの更新を行う関数。</summary>
    /// <remarks>
    /// アクセス権限所属マスタの更新を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="updateTarget">Update対象のインスタンス</param>
    /// <param name="stringKengenGroupID">更新の条件となるフィールド値PKEY取得した値によって異なる場合がある


    /// <param name="stringSyozokuKengenID">更新の条件となるフィールド値PKEY取得した値によって異なる場合がある


    public bool UpdateDB(AAmstKengen_Syozoku updateTarget, string stringKengenGroupID, string stringSyozokuKengenID)
    {
        try
        {
            // Wraps both IDs in one key and delegates, so the checks below apply to both
            // overloads.
            return UpdateDB(updateTarget, new AAmstKengen_SyozokuKey(stringKengenGroupID, stringSyozokuKengenID));
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限所属マスタの更新を行う関数。</summary>
    /// <remarks>
    /// アクセス権限所属マスタの更新を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="updateTarget">Update対象のインスタンス</param>
    /// <param name="targetKey">Updateで対象となるレコードのKey


    public bool UpdateDB(AAmstKengen_Syozoku updateTarget, AAmstKengen_SyozokuKey targetKey)
    {
        try
        {
            // The lookup goes through the comparer, so both the group ID and the membership ID
            // must match in length and text.
            if (!(this.ContainsKey(targetKey)))        //Updateで指定されたキーが存在しないのでエラー
            {
                return false;
            }
            if (!(DataAccess_AAmstKengen_Syozoku.UpdateAAmstKengen_Syozoku(updateTarget, targetKey)))     //更新に失敗した場合
            {
                return false;
            }
            //DBが更新成功した場合　コレクションのデータを更新
            if (this.ContainsKey(targetKey))        // 指定キーは存在する場合
            {
                // Equals needs both IDs to match. If either changed, the old entry is removed and
                // the record is added under its new key to keep the list sorted. A name-only
                // change takes the replace branch.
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
    /// アクセス権限所属マスタの削除を行う関数。</summary>
    /// <remarks>
    /// アクセス権限所属マスタの削除を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="stringKengenGroupID">削除のキーとなる値PKEY取得した値によって異なる場合がある


    /// <param name="stringSyozokuKengenID">削除のキーとなる値PKEY取得した値によって異なる場合がある


    public bool DeleteDB(string stringKengenGroupID, string stringSyozokuKengenID)
    {
        try
        {
            // Wraps both IDs in one key and delegates to the key overload.
            return DeleteDB(new AAmstKengen_SyozokuKey(stringKengenGroupID, stringSyozokuKengenID));
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }

    /// <summary>
    /// アクセス権限所属マスタの削除を行う関数。</summary>
    /// <remarks>
    /// アクセス権限所属マスタの削除を行います。
    /// </remarks>
    /// <returns></returns>
    /// <param name="targetKey">Deleteで対象となるレコードのKeyPKEY取得した値によって異なる場合がある


    public bool DeleteDB(AAmstKengen_SyozokuKey targetKey)
    {
        try
        {
            if (!(this.ContainsKey(targetKey)))        //Deleteで指定されたキーが存在しないのでエラー
            {
                return false;
            }
            if (!(DataAccess_AAmstKengen_Syozoku.DeleteAAmstKengen_Syozoku(targetKey)))     //削除に失敗した場合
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
    /// アクセス権限所属マスタの取得を行う関数。</summary>
    /// <remarks>
    /// HashTable内の順番を取得する
    /// </remarks>
    /// <returns></returns>
    /// <param name="stringKengenGroupID">検索key


    /// <param name="stringSyozokuKengenID">検索key


    public int IndexOfKengen_SyozokuCD(string stringKengenGroupID, string stringSyozokuKengenID)
    {
        try
        {
            AAmstKengen_SyozokuKey keyInst = new AAmstKengen_SyozokuKey(stringKengenGroupID, stringSyozokuKengenID);
            // Gives the zero-based position in the comparer's order, or -1 when nothing matches.
            // Entries are grouped by KengenGroupID first, so all memberships of one group sit next
            // to each other.
            return this.IndexOfKey(keyInst);
        }
        catch (System.Exception excep)
        {
            throw excep;
        }
    }
}
}
