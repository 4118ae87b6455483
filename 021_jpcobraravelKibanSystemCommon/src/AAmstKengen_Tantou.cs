/*
 * Holds one access-staff record: a KengenGroupID, a TantouKengenID and a TantouKengenName, all
 * strings that start empty. The two IDs form the key, and the name stays outside it. Clone copies
 * all three fields into a new instance. SelectAAmstKengen_Tantou passes both IDs and this instance
 * to the data-access layer and maps its integer result to a flag, where 0 means no record was
 * found.
 */
using System;
using jp.co.braravel.VBUtil;


namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// AAmstKengen_Tantouクラスのインスタンスを生成する際には、必ずこちらを使用してください。
    /// </summary>
    public class AAmstKengen_Tantou
{
    #region プロパティ変数
    protected string m_stringKengenGroupID = "";
    protected string m_stringTantouKengenID = "";
    protected string m_stringTantouKengenName = "";
    #endregion

#region プロパティ定義
    public AAmstKengen_TantouKey Key
    {
        get
        {
            // The name is left out of the key, so changing it does not move the record inside a
            // sorted collection. A new key object is built on every read.
            return new AAmstKengen_TantouKey(m_stringKengenGroupID, m_stringTantouKengenID);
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

    public string TantouKengenID
    {
        get
        {
            return m_stringTantouKengenID;
        }
        set
        {
            m_stringTantouKengenID = value;
        }
    }

    public string TantouKengenName
    {
        get
        {
            return m_stringTantouKengenName;
        }
        set
        {
            m_stringTantouKengenName = value;
        }
    }
    #endregion

    /// <summary>
    /// 自分自身のディープコピーを返します。</summary>
    /// <remarks>
    /// </remarks>
    /// <returns>自分自身のディープコピー。</returns>
    /// <param name="なし"></param>
    public AAmstKengen_Tantou Clone()
    {
        // All three fields are immutable strings, so the copy and the original can change
        // independently afterwards.
        AAmstKengen_Tantou objReturnValue = new AAmstKengen_Tantou();
        objReturnValue.KengenGroupID = this.KengenGroupID;
        objReturnValue.TantouKengenID = this.TantouKengenID;
        objReturnValue.TantouKengenName = this.TantouKengenName;
        return objReturnValue;
    }

    /// <summary>
    /// DBから1レコードすべてを取得します。</summary>
    /// <remarks>
    /// アクセス権限担当者マスタから1レコードすべてを取得します。
    /// キーを指定して取得を行います。
    /// </remarks>
    /// <param name="stringKengenGroupID"></param>
    /// <paramref name="stringKengenGroupID">取得に使用する値。</paramref>
    /// <param name="stringTantouKengenID"></param>
    /// <paramref name="stringTantouKengenID">取得に使用する値。</paramref>
    /// <returns>正常終了の場合はtrue、それ以外の場合はfalse。</returns>
    public bool SelectAAmstKengen_Tantou(string stringKengenGroupID, string stringTantouKengenID)
    {
        try
        {
            // SelectAAmstKengen_Tantouを呼び出す
            int intResult = 0;
            // Both key IDs are passed with this instance. A result of 0 gives false and any other
            // value gives true. Exceptions are rethrown unchanged.
            intResult = DataAccess_AAmstKengen_Tantou.SelectAAmstKengen_Tantou(stringKengenGroupID, stringTantouKengenID, this);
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
