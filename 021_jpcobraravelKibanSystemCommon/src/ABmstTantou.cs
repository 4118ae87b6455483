/*
 * Holds one staff record: a HojinCD, a TantouCD, a TantouName, a SousaKengenID and a decimal
 * ViewOrder. The strings start empty and the order starts at 0. Only HojinCD and TantouCD form the
 * key; the other three fields can change without affecting it. Clone copies all five fields.
 * SelectABmstTantou passes both codes and this instance to the data-access layer and turns the
 * integer result into a success flag.
 */
using System;
using jp.co.braravel.VBUtil;


namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// ABmstTantouクラスのインスタンスを生成する際には、必ずこちらを使用してください。
    /// </summary>
    public class ABmstTantou
{
    #region プロパティ変数
    protected string m_stringHojinCD = "";
    protected string m_stringTantouCD = "";
    protected string m_stringTantouName = "";
    protected string m_stringSousaKengenID = "";
    /// <summary>
    /// Decimal, defaulting to 0, so a record whose order is never set reports 0.
    /// </summary>
    protected decimal m_decimalViewOrder = 0;
    #endregion

#region プロパティ定義
    public ABmstTantouKey Key
    {
        get
        {
            // Built fresh from the two codes on every read. SousaKengenID, TantouName and
            // ViewOrder are left out, so changing them does not change the key.
            return new ABmstTantouKey(m_stringHojinCD, m_stringTantouCD);
        }
    }

    public string HojinCD
    {
        get
        {
            return m_stringHojinCD;
        }
        set
        {
            m_stringHojinCD = value;
        }
    }

    public string TantouCD
    {
        get
        {
            return m_stringTantouCD;
        }
        set
        {
            m_stringTantouCD = value;
        }
    }

    public string TantouName
    {
        get
        {
            return m_stringTantouName;
        }
        set
        {
            m_stringTantouName = value;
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

    public decimal ViewOrder
    {
        get
        {
            return m_decimalViewOrder;
        }
        set
        {
            m_decimalViewOrder = value;
        }
    }
    #endregion

    /// <summary>
    /// 自分自身のディープコピーを返します。</summary>
    /// <remarks>
    /// </remarks>
    /// <returns>自分自身のディープコピー。</returns>
    /// <param name="なし"></param>
    public ABmstTantou Clone()
    {
        // The four strings are immutable and the decimal is a value type, so the copy and the
        // original can change independently.
        ABmstTantou objReturnValue = new ABmstTantou();
        objReturnValue.HojinCD = this.HojinCD;
        objReturnValue.TantouCD = this.TantouCD;
        objReturnValue.TantouName = this.TantouName;
        objReturnValue.SousaKengenID = this.SousaKengenID;
        objReturnValue.ViewOrder = this.ViewOrder;
        return objReturnValue;
    }

    /// <summary>
    /// DBから1レコードすべてを取得します。</summary>
    /// <remarks>
    /// 担当者マスタから1レコードすべてを取得します。
    /// キーを指定して取得を行います。
    /// </remarks>
    /// <param name="stringHojinCD"></param>
    /// <paramref name="stringHojinCD">取得に使用する値。</paramref>
    /// <param name="stringTantouCD"></param>
    /// <paramref name="stringTantouCD">取得に使用する値。</paramref>
    /// <returns>正常終了の場合はtrue、それ以外の場合はfalse。</returns>
    public bool SelectABmstTantou(string stringHojinCD, string stringTantouCD)
    {
        try
        {
            // SelectABmstTantouを呼び出す
            int intResult = 0;
            // Both key codes are passed with this instance. A result of 0 is read as no record
            // found and gives false; any other value gives true. Exceptions are rethrown to the
            // caller.
            intResult = DataAccess_ABmstTantou.SelectABmstTantou(stringHojinCD, stringTantouCD, this);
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
