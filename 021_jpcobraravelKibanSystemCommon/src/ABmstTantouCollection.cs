/*
 * A SortedList of ABmstTantou values keyed by ABmstTantouKey, which is built from a 法人CD and a
 * 担当CD and ordered by the ABmstTantouKeyComparer passed to the constructor. Loading, insert,
 * update and delete go through DataAccess_ABmstTantou, and each write changes the list only after
 * the database call returns true. Update and delete first require the key to be listed, so the
 * collection must be loaded with SelectABmstTantou, or the row added with InsertDB, before they
 * can reach the database.
 */
using System;
using System.Collections;

using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	///  担当者のコレクションクラス。
	/// </summary>
	public class ABmstTantouCollection : SortedList
	{
        /// <summary>
        /// プライベートコンストラクタ
        /// </summary>
        private ABmstTantouCollection()
        {
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ABmstTantouCollection(ABmstTantouKeyComparer targetComparer)
            : base(targetComparer)
        {
        }

        /// <summary>
        /// データベースからすべてのデータを読み込みます。
        /// 読み込みに失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <returns>データを取得できた場合は True 、取得できなかった場合は False を返します。</returns>
        public bool SelectABmstTantou()
        {
            // A zero count gives false; the collection itself is handed to
            // DataAccess_ABmstTantou.SelectABmstTantou as the destination.
            int intEffectDataRows = 0;
            try
            {
                //該当データをデータベースから取得
                intEffectDataRows = DataAccess_ABmstTantou.SelectABmstTantou(this);
                if (intEffectDataRows == 0)
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 指定された「ABmst担当者」をデータベースに登録します。
        /// 登録に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="insertTarget">登録する「ABmst担当者」。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool InsertDB(ABmstTantou insertTarget)
        {
            // Adds to the list under insertTarget.Key only after a successful database insert.
            // SortedList.Add throws ArgumentException if the comparer finds that key already
            // listed, and that happens after the row has been written.
            try
            {
                //ＤＢに登録
                if (!DataAccess_ABmstTantou.InsertABmstTantou(insertTarget))
                {
                    return false;
                }
                //リストにもデータを登録
                this.Add(insertTarget.Key, insertTarget);
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 指定された「ABmst担当者」の情報をデータベースで更新します。
        /// 更新に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="updateTarget">指定する「ABmst担当者」。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool UpdateDB(ABmstTantou updateTarget, string stringHojinCD, string stringTantouCD)
        {
            try
            {
                // Builds a fresh key from the two codes; the list finds the stored entry through
                // its comparer, so the new key need not be the same object as the stored one.
                return (UpdateDB(updateTarget, new ABmstTantouKey(stringHojinCD, stringTantouCD)));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 指定された「ABmst担当者」の情報をデータベースで更新します。
        /// 更新に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="updateTarget">指定する「ABmst担当者」。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool UpdateDB(ABmstTantou updateTarget, ABmstTantouKey targetKey)
        {
            // If the key is not listed, this returns false before any database call. After a
            // successful update, the value is replaced in place when
            // targetKey.Equals(updateTarget.Key) holds. Otherwise, for example after
            // updateTarget's 担当CD was changed, the old entry is removed and the object is re-added
            // under its new key. Equality here comes from ABmstTantouKey.Equals, while the
            // Contains, Remove and Add lookups use the comparer.
            try
            {
                //指定KEYデータに情報が存在しない場合はReturn
                if (!this.Contains(targetKey))
                {
                    return false;
                }
                //データベースを更新
                if (!DataAccess_ABmstTantou.UpdateABmstTantou(updateTarget, targetKey))
                {
                    return false;
                }
                //リスト上のデータを更新
                if (this.Contains(targetKey))
                {
                    //リスト更新対象データのキーと更新後データのキーが同一かどうかをチェック
                    if (targetKey.Equals(updateTarget.Key))
                    {
                        //同一の場合はリストの値を更新
                        this[targetKey] = updateTarget;
                    }
                    else
                    {
                        //更新対象データのキーを削除
                        this.Remove(targetKey);
                        //更新後データのキーで情報を登録
                        this.Add(updateTarget.Key, updateTarget);
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 指定された「ABmst担当者」の情報をデータベースから削除します。
        ///  <br /> 
        /// 削除に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="stringHojinCD">削除の対象とする法人CD。</param>
        /// <param name="stringTantouCD">削除の対象とする担当CD。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool DeleteDB(string stringHojinCD, string stringTantouCD)
        {
            try
            {
                return (DeleteDB(new ABmstTantouKey(stringHojinCD, stringTantouCD)));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 指定された「ABmst担当者」の情報をデータベースから削除します。
        ///  <br /> 
        /// 削除に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="targetKey">削除の対象とするKEY項目。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool DeleteDB(ABmstTantouKey targetKey)
        {
            // A key that is not listed returns false with no database call; if the database delete
            // fails, this returns false with the entry still listed; otherwise the entry is
            // removed.
            try
            {
                //指定KEYデータに情報が存在しない場合はReturn
                if (!this.Contains(targetKey))
                {
                    return false;
                }
                //データベースから情報を削除
                if (!DataAccess_ABmstTantou.DeleteABmstTantou(targetKey))
                {
                    //データベースの削除に失敗したら false を返す。
                    return false;
                }
                //リスト上のデータを削除
                this.Remove(targetKey);
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 指定された「ABmst担当者」の情報が、「ABmst担当者Collection」の何番目のindex番号に存在しているかの情報を取得します。
        /// </summary>
        /// <returns>「ABmst担当者」の情報に対する index 番号を返します。</returns>
        public int IndexOfTantouCD(string stringHojinCD, string stringTantouCD)
        {
            try
            {
                // IndexOfKey gives the zero-based position in comparer order, or -1 when no listed
                // key matches the pair.
                ABmstTantouKey targetKey = new ABmstTantouKey(stringHojinCD, stringTantouCD);
                return (this.IndexOfKey(targetKey));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
