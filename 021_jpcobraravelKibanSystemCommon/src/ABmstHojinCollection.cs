/*
 * A SortedList of ABmstHojin values keyed by ABmstHojinKey and ordered by ABmstHojinKeyComparer.
 * Its write methods change the database first through DataAccess_ABmstHojin and touch the list
 * only after the database call returns true. Update and delete look the key up in the list before
 * going to the database, so the list must first be loaded by SelectABmstHojin or filled by
 * InsertDB; otherwise those calls return false without a database call. Exceptions from the
 * data-access calls are rethrown before any list change.
 */
using System;
using System.Collections;
using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	///  ABmst法人 個々の オブジェクト のコレクションクラス。
	///  <br/> 
	///  オブジェクトにアクセスするときは、Object()プロパティ またはオンデックス (コレクション クラスの規定のプロパティ)を使用します。
	/// </summary>
	public class ABmstHojinCollection : SortedList
	{
        /// <summary>
        /// プライベートコンストラクタ
        /// </summary>
        private ABmstHojinCollection()
        {
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="targetComparer">使用するKeyのコンパレータクラスのインスタンス</param>
        public ABmstHojinCollection(ABmstHojinKeyComparer targetComparer)
            : base(targetComparer)
        {
        }

        /// <summary>
        /// データベースからすべてのデータを読み込みます。
        /// 読み込みに失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <returns>データを取得できた場合は True 、取得できなかった場合は False を返します。</returns>
        public bool SelectABmstHojin()
        {
            // Only a zero count gives false; DataAccess_ABmstHojin.SelectABmstHojin is handed this
            // collection as the destination of the read.
            int intEffectDataRows = 0;
            try
            {
                //該当データをデータベースから取得
                intEffectDataRows = DataAccess_ABmstHojin.SelectABmstHojin(this);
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
        /// 指定された「ABmst法人」をデータベースに登録します。
        /// 登録に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="insertTarget">登録する「ABmst法人」。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool InsertDB(ABmstHojin insertTarget)
        {
            // The list entry is added under the target's current Key only after the database
            // insert returns true. SortedList.Add throws ArgumentException when a key that the
            // comparer finds equal is already listed, and by then the database row has been
            // written.
            try
            {
                //ＤＢに登録
                if (!DataAccess_ABmstHojin.InsertABmstHojin(insertTarget))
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
        /// 指定された「ABmst法人」の情報をデータベースで更新します。
        /// 更新に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="updateTarget">指定する「ABmst法人」。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool UpdateDB(ABmstHojin updateTarget, string stringHojinCD)
        {
            try
            {
                // Wraps the code in a new ABmstHojinKey; SortedList matches keys through its
                // comparer, not by reference, so a freshly built key finds the stored entry.
                return (UpdateDB(updateTarget, new ABmstHojinKey(stringHojinCD)));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 指定された「ABmst法人」の情報をデータベースで更新します。
        /// 更新に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="updateTarget">指定する「ABmst法人」。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool UpdateDB(ABmstHojin updateTarget, ABmstHojinKey targetKey)
        {
            // If the key is not listed, this returns false with no database call; if the database
            // update fails, it returns false and the list is unchanged; otherwise the list follows
            // the new values. Example: with targetKey "100" and updateTarget.HojinCD "100", the
            // value is replaced in place; with updateTarget.HojinCD "200", the "100" entry is
            // removed and the object is re-added under "200" at its new sorted position.
            try
            {
                //指定KEYデータに情報が存在しない場合はReturn
                if (!this.Contains(targetKey))
                {
                    return false;
                }
                //データベースを更新
                if (!DataAccess_ABmstHojin.UpdateABmstHojin(updateTarget, targetKey))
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
        /// 指定された「ABmst法人」の情報をデータベースから削除します。
        ///  <br /> 
        /// 削除に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="stringHojinCD">削除の対象とする法人CD。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool DeleteDB(string stringHojinCD)
        {
            try
            {
                return (DeleteDB(new ABmstHojinKey(stringHojinCD)));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 指定された「ABmst法人」の情報をデータベースから削除します。
        ///  <br /> 
        /// 削除に失敗した場合は、例外エラーが発出されます。
        /// </summary>
        /// <param name="targetKey">削除の対象とするKEY項目。</param>
        /// <returns>更新に成功した場合は True 、失敗した場合は False を返します。</returns>
        public bool DeleteDB(ABmstHojinKey targetKey)
        {
            // A key absent from the list returns false without touching the database. The entry is
            // removed only after DataAccess_ABmstHojin.DeleteABmstHojin returns true, so a failed
            // delete leaves it listed.
            try
            {
                //指定KEYデータに情報が存在しない場合はReturn
                if (!this.Contains(targetKey))
                {
                    return false;
                }
                //データベースから情報を削除
                if (!DataAccess_ABmstHojin.DeleteABmstHojin(targetKey))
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
        /// 指定された「ABmst法人」の情報が、「ABmst法人Collection」の何番目のindex番号に存在しているかの情報を取得します。
        /// </summary>
        /// <returns>「ABmst法人」の情報に対する index 番号を返します。</returns>
        public int IndexOfHojinCD(string stringHojinCD)
        {
            try
            {
                // IndexOfKey returns the zero-based position in comparer order, or -1 when no
                // listed key compares equal; e.g. with "9", "10" and "100" listed, "10" gives 1.
                ABmstHojinKey targetKey = new ABmstHojinKey(stringHojinCD);
                return (this.IndexOfKey(targetKey));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
	}
}
