/*
 * Holds one access-membership record: a KengenGroupID, a SyozokuKengenID and a SyozokuKengenName,
 * all strings that start empty. The two IDs form the record's key, and the name stays outside it.
 * Clone copies all three fields. SelectAAmstKengen_Syozoku passes both IDs and this instance to
 * the data-access layer and maps the integer result to a flag, with 0 meaning no record was found.
 */
using System;
using jp.co.braravel.VBUtil;


namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengen_Syozokuクラスのインスタンスを生成する際には、必ずこちらを使用してください。
    /// </summary>
    public class AAmstKengen_Syozoku
{
    #region プロパティ変数
    protected string m_stringKengenGroupID = "";
    protected string m_stringSyozokuKengenID = "";
    protected string m_stringSyozokuKengenName = "";
    #endregion

#region プロパティ定義
    public AAmstKengen_SyozokuKey Key
    {
        get
        {
            // The name is not part of the key, so renaming a record does not change how
            // collections find it. A new key is built on every read.
            return new AAmstKengen_SyozokuKey(m_stringKengenGroupID, m_stringSyozokuKengenID);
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

    public string SyozokuKengenID
    {
        get
        {
            return m_stringSyozokuKengenID;
        }
        set
        {
            m_stringSyozokuKengenID = value;
        }
    }

    public string SyozokuKengenName
    {
        get
        {
            return m_stringSyozokuKengenName;
        }
        set
        {
            m_stringSyozokuKengenName = value;
        }
    }
    #endregion

    /// <summary>
    /// 自分自身のディープコピーを返します。</summary>
    /// <remarks>
    /// </remarks>
    /// <returns>自分自身のディープコピー。</returns>
    /// <param name="なし"></param>
    public AAmstKengen_Syozoku Clone()
    {
        // All three fields are immutable strings, so the copy and the original can change
        // independently afterwards.
        AAmstKengen_Syozoku objReturnValue = new AAmstKengen_Syozoku();
        objReturnValue.KengenGroupID = this.KengenGroupID;
        objReturnValue.SyozokuKengenID = this.SyozokuKengenID;
        objReturnValue.SyozokuKengenName = this.SyozokuKengenName;
        return objReturnValue;
    }

    /// <summary>
    /// DBから1レコードすべてを取得します。</summary>
    /// <remarks>
    /// アクセス権限所属マスタから1レコードすべてを取得します。
    /// キーを指定して取得を行います。
    /// </remarks>
    /// <param name="stringKengenGroupID"></param>
    /// <paramref name="stringKengenGroupID">取得に使用する値。</paramref>
    /// <param name="stringSyozokuKengenID"></param>
    /// <paramref name="stringSyozokuKengenID">取得に使用する値。</paramref>
    /// <returns>正常終了の場合はtrue、それ以外の場合はfalse。</returns>
    public bool SelectAAmstKengen_Syozoku(string stringKengenGroupID, string stringSyozokuKengenID)
    {
        try
        {
            // SelectAAmstKengen_Syozokuを呼び出す
            int intResult = 0;
            // Both key IDs are passed with this instance. A result of 0 gives false and any other
            // value gives true. Exceptions are rethrown unchanged.
            intResult = DataAccess_AAmstKengen_Syozoku.SelectAAmstKengen_Syozoku(stringKengenGroupID, stringSyozokuKengenID, this);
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
