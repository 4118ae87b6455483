/*
 * Holds one access-group record, a KengenGroupID and a KengenGroupName, as mutable strings that
 * start empty, and builds its lookup key from the ID only. Clone copies both fields into a new
 * instance. SelectAAmstKengenGroup hands the requested ID and this instance to the data-access
 * layer and turns its integer result into a success flag.
 */
using System;
using jp.co.braravel.VBUtil;


namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengenGroupクラスのインスタンスを生成する際には、必ずこちらを使用してください。
    /// </summary>
    public class AAmstKengenGroup
{
    #region プロパティ変数
    protected string m_stringKengenGroupID = "";
    protected string m_stringKengenGroupName = "";
    #endregion

#region プロパティ定義
    /// <summary>
    /// A new key is built on every read from the current ID. A key already stored in a collection
    /// therefore does not follow later changes to KengenGroupID.
    /// </summary>
    public AAmstKengenGroupKey Key
    {
        get
        {
            return new AAmstKengenGroupKey(m_stringKengenGroupID);
        }
    }

    public string KengenGroupID
    {
        get
        {
            return m_stringKengenGroupID;
        }
        set
        {
            m_stringKengenGroupID = value;
        }
    }

    public string KengenGroupName
    {
        get
        {
            return m_stringKengenGroupName;
        }
        set
        {
            m_stringKengenGroupName = value;
        }
    }
    #endregion

    /// <summary>
    /// 自分自身のディープコピーを返します。</summary>
    /// <remarks>
    /// </remarks>
    /// <returns>自分自身のディープコピー。</returns>
    /// <param name="なし"></param>
    public AAmstKengenGroup Clone()
    {
        // Both fields are strings, which are immutable, so changing a field on either object later
        // does not affect the other.
        AAmstKengenGroup objReturnValue = new AAmstKengenGroup();
        objReturnValue.KengenGroupID = this.KengenGroupID;
        objReturnValue.KengenGroupName = this.KengenGroupName;
        return objReturnValue;
    }

    /// <summary>
    /// DBから1レコードすべてを取得します。</summary>
    /// <remarks>
    /// アクセス権限グループマスタから1レコードすべてを取得します。
    /// キーを指定して取得を行います。
    /// </remarks>
    /// <param name="stringKengenGroupID"></param>
    /// <paramref name="stringKengenGroupID">取得に使用する値。</paramref>
    /// <returns>正常終了の場合はtrue、それ以外の場合はfalse。</returns>
    public bool SelectAAmstKengenGroup(string stringKengenGroupID)
    {
        try
        {
            // SelectAAmstKengenGroupを呼び出す
            int intResult = 0;
            // A result of 0 is read as no record found and gives false. Any other value, negative
            // ones included, gives true. Exceptions from the call reach the caller through the
            // rethrow below.
            intResult = DataAccess_AAmstKengenGroup.SelectAAmstKengenGroup(stringKengenGroupID, this);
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
