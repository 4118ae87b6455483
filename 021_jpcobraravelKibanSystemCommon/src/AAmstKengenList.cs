/*
 * Holds one access-list record made of two string IDs, KengenListID and SousaKengenID, which
 * together form its key. Both start empty. Clone copies them into a new instance.
 * SelectAAmstKengenList passes the list ID and this instance to the data-access layer and turns
 * the integer result into a success flag, with 0 meaning no record was found.
 */
using System;
using jp.co.braravel.VBUtil;


namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengenListクラスのインスタンスを生成する際には、必ずこちらを使用してください。
    /// </summary>
    public class AAmstKengenList
{
    #region プロパティ変数
    protected string m_stringKengenListID = "";
    protected string m_stringSousaKengenID = "";
    #endregion

#region プロパティ定義
    public AAmstKengenListKey Key
    {
        get
        {
            // A fresh key is built on every read from both current IDs, so a key already stored in
            // a collection keeps the values it had when it was stored.
            return new AAmstKengenListKey(m_stringKengenListID, m_stringSousaKengenID);
        }
    }

    public string KengenListID
    {
        get
        {
            return m_stringKengenListID;
        }
        set
        {
            m_stringKengenListID = value;
        }
    }

    public string SousaKengenID
    {
        get
        {
            return m_stringSousaKengenID;
        }
        set
        {
            m_stringSousaKengenID = value;
        }
    }
    #endregion

    /// <summary>
    /// 自分自身のディープコピーを返します。</summary>
    /// <remarks>
    /// </remarks>
    /// <returns>自分自身のディープコピー。</returns>
    /// <param name="なし"></param>
    public AAmstKengenList Clone()
    {
        // Both fields are immutable strings, so later changes to either object leave the other
        // unchanged.
        AAmstKengenList objReturnValue = new AAmstKengenList();
        objReturnValue.KengenListID = this.KengenListID;
        objReturnValue.SousaKengenID = this.SousaKengenID;
        return objReturnValue;
    }

    /// <summary>
    /// DBから1レコードすべてを取得します。</summary>
    /// <remarks>
    /// アクセス権限リストから1レコードすべてを取得します。
    /// キーを指定して取得を行います。
    /// </remarks>
    /// <param name="stringKengenListID"></param>
    /// <paramref name="stringKengenListID">取得に使用する値。</paramref>
    /// <returns>正常終了の場合はtrue、それ以外の場合はfalse。</returns>
    public bool SelectAAmstKengenList(string stringKengenListID)
    {
        try
        {
            // SelectAAmstKengenListを呼び出す
            int intResult = 0;
            // Only the list ID is passed along with this instance. A result of 0 gives false and
            // any other value gives true. Exceptions are rethrown to the caller.
            intResult = DataAccess_AAmstKengenList.SelectAAmstKengenList(stringKengenListID, this);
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
}
}
