''' <summary>
''' Builds sample data in memory: one table of demo settings and field codes plus five record
''' tables, all held in public module fields. initDemo must run before any table is read, because
''' each field is Nothing until it does. Every record table gets the same 29 string keys.
''' HashTableDemo gives 28 of those keys (all but 名前) a code, so one key string finds a code in
''' HashTableDemo and a value in any HashTableSetaiN table.
''' </summary>
Friend Module ModuleDemo
    ''' <summary>
    ''' Holds the demo settings, the formula sample and one code string per record key. Keys are
    ''' compared as exact strings, so lookups must match them character for character.
    ''' </summary>
    Public HashTableDemo As Hashtable
    ''' <summary>
    ''' There is one table per sample record, each with the identical key set, so the same key works
    ''' against any of them; only the 名前 values differ.
    ''' </summary>
    Public HashTableSetai1 As Hashtable
    Public HashTableSetai2 As Hashtable
    Public HashTableSetai3 As Hashtable
    Public HashTableSetai4 As Hashtable
    Public HashTableSetai5 As Hashtable
    '***************************************************************************
    '* データのデモ
    '***************************************************************************
    Public Sub initDemo()
        ' Every table is replaced before it is filled, so a second call to initDemo starts from
        ' empty tables and avoids the ArgumentException that Hashtable.Add throws on a key already
        ' present. A reference a caller kept to an old table keeps the old contents.
        HashTableDemo = New Hashtable
        HashTableSetai1 = New Hashtable
        HashTableSetai2 = New Hashtable
        HashTableSetai3 = New Hashtable
        HashTableSetai4 = New Hashtable
        HashTableSetai5 = New Hashtable

        ' These three DEMO_ values fit the formula below: substituting 1, 2 and 3 into
        ' (HOGE_HOGE+FOO)*BAR gives (1+2)*3 = 9, the value stored under DEMO_ANSWER.
        HashTableDemo.Add("DEMO_HOGE_HOGE", "1")
        HashTableDemo.Add("DEMO_FOO", "2")
        HashTableDemo.Add("DEMO_BAR", "3")
        HashTableDemo.Add("DEMO_ANSWER", "9")
        HashTableDemo.Add("DEMO5", "5")
        ' The operand names used in DEMO_CALC map here to display labels, while the DEMO_-prefixed
        ' forms of the same names carry the numbers.
        HashTableDemo.Add("HOGE_HOGE", "項目１")
        HashTableDemo.Add("FOO", "項目２")
        HashTableDemo.Add("BAR", "項目３")
        ' The formula is stored as plain text and nothing in this module evaluates it; its
        ' operands are themselves keys of this same table.
        HashTableDemo.Add("DEMO_CALC", "(HOGE_HOGE+FOO)*BAR")

        ' Only 名前 gets a value in the record tables. Records 1 to 4 get sample names, and record 5
        ' gets an empty string to stand for a record with no name.
        HashTableSetai1.Add("名前", "見本　太郎")
        HashTableSetai2.Add("名前", "見本　一男")
        HashTableSetai3.Add("名前", "見本　二男")
        HashTableSetai4.Add("名前", "見本　三男")
        HashTableSetai5.Add("名前", "")

        ' Each remaining key is added with "" rather than left out, so looking up any of these
        ' keys returns a string instead of Nothing for all five records.
        HashTableSetai1.Add("給与収入", "")
        HashTableSetai2.Add("給与収入", "")
        HashTableSetai3.Add("給与収入", "")
        HashTableSetai4.Add("給与収入", "")
        HashTableSetai5.Add("給与収入", "")

        HashTableSetai1.Add("専従者給与収入", "")
        HashTableSetai2.Add("専従者給与収入", "")
        HashTableSetai3.Add("専従者給与収入", "")
        HashTableSetai4.Add("専従者給与収入", "")
        HashTableSetai5.Add("専従者給与収入", "")

        HashTableSetai1.Add("公的年金収入", "")
        HashTableSetai2.Add("公的年金収入", "")
        HashTableSetai3.Add("公的年金収入", "")
        HashTableSetai4.Add("公的年金収入", "")
        HashTableSetai5.Add("公的年金収入", "")

        HashTableSetai1.Add("農業所得", "")
        HashTableSetai2.Add("農業所得", "")
        HashTableSetai3.Add("農業所得", "")
        HashTableSetai4.Add("農業所得", "")
        HashTableSetai5.Add("農業所得", "")

        HashTableSetai1.Add("その他所得", "")
        HashTableSetai2.Add("その他所得", "")
        HashTableSetai3.Add("その他所得", "")
        HashTableSetai4.Add("その他所得", "")
        HashTableSetai5.Add("その他所得", "")

        HashTableSetai1.Add("所得割課税標準額", "")
        HashTableSetai2.Add("所得割課税標準額", "")
        HashTableSetai3.Add("所得割課税標準額", "")
        HashTableSetai4.Add("所得割課税標準額", "")
        HashTableSetai5.Add("所得割課税標準額", "")

        HashTableSetai1.Add("所得更正日", "")
        HashTableSetai2.Add("所得更正日", "")
        HashTableSetai3.Add("所得更正日", "")
        HashTableSetai4.Add("所得更正日", "")
        HashTableSetai5.Add("所得更正日", "")

        HashTableSetai1.Add("国保資格取得日・事由", "")
        HashTableSetai2.Add("国保資格取得日・事由", "")
        HashTableSetai3.Add("国保資格取得日・事由", "")
        HashTableSetai4.Add("国保資格取得日・事由", "")
        HashTableSetai5.Add("国保資格取得日・事由", "")

        HashTableSetai1.Add("国保資格取得日", "")
        HashTableSetai2.Add("国保資格取得日", "")
        HashTableSetai3.Add("国保資格取得日", "")
        HashTableSetai4.Add("国保資格取得日", "")
        HashTableSetai5.Add("国保資格取得日", "")

        ' The 介護 pair keys use 時由 where the 国保 pair keys use 事由. HashTableDemo uses the same
        ' spelling, so the two tables still share these keys, and any new lookup must use the same
        ' spelling.
        HashTableSetai1.Add("介護資格取得日・時由", "")
        HashTableSetai2.Add("介護資格取得日・時由", "")
        HashTableSetai3.Add("介護資格取得日・時由", "")
        HashTableSetai4.Add("介護資格取得日・時由", "")
        HashTableSetai5.Add("介護資格取得日・時由", "")

        HashTableSetai1.Add("介護資格取得日", "")
        HashTableSetai2.Add("介護資格取得日", "")
        HashTableSetai3.Add("介護資格取得日", "")
        HashTableSetai4.Add("介護資格取得日", "")
        HashTableSetai5.Add("介護資格取得日", "")

        HashTableSetai1.Add("退職該当日", "")
        HashTableSetai2.Add("退職該当日", "")
        HashTableSetai3.Add("退職該当日", "")
        HashTableSetai4.Add("退職該当日", "")
        HashTableSetai5.Add("退職該当日", "")

        HashTableSetai1.Add("営業所得", "")
        HashTableSetai2.Add("営業所得", "")
        HashTableSetai3.Add("営業所得", "")
        HashTableSetai4.Add("営業所得", "")
        HashTableSetai5.Add("営業所得", "")

        HashTableSetai1.Add("総所得", "")
        HashTableSetai2.Add("総所得", "")
        HashTableSetai3.Add("総所得", "")
        HashTableSetai4.Add("総所得", "")
        HashTableSetai5.Add("総所得", "")

        HashTableSetai1.Add("基礎控除", "")
        HashTableSetai2.Add("基礎控除", "")
        HashTableSetai3.Add("基礎控除", "")
        HashTableSetai4.Add("基礎控除", "")
        HashTableSetai5.Add("基礎控除", "")

        HashTableSetai1.Add("住民個人番号", "")
        HashTableSetai2.Add("住民個人番号", "")
        HashTableSetai3.Add("住民個人番号", "")
        HashTableSetai4.Add("住民個人番号", "")
        HashTableSetai5.Add("住民個人番号", "")

        HashTableSetai1.Add("給与所得", "")
        HashTableSetai2.Add("給与所得", "")
        HashTableSetai3.Add("給与所得", "")
        HashTableSetai4.Add("給与所得", "")
        HashTableSetai5.Add("給与所得", "")

        HashTableSetai1.Add("専従者所得控除", "")
        HashTableSetai2.Add("専従者所得控除", "")
        HashTableSetai3.Add("専従者所得控除", "")
        HashTableSetai4.Add("専従者所得控除", "")
        HashTableSetai5.Add("専従者所得控除", "")

        HashTableSetai1.Add("年金所得", "")
        HashTableSetai2.Add("年金所得", "")
        HashTableSetai3.Add("年金所得", "")
        HashTableSetai4.Add("年金所得", "")
        HashTableSetai5.Add("年金所得", "")

        HashTableSetai1.Add("譲渡所得", "")
        HashTableSetai2.Add("譲渡所得", "")
        HashTableSetai3.Add("譲渡所得", "")
        HashTableSetai4.Add("譲渡所得", "")
        HashTableSetai5.Add("譲渡所得", "")

        HashTableSetai1.Add("繰越損失", "")
        HashTableSetai2.Add("繰越損失", "")
        HashTableSetai3.Add("繰越損失", "")
        HashTableSetai4.Add("繰越損失", "")
        HashTableSetai5.Add("繰越損失", "")

        HashTableSetai1.Add("固定資産税額", "")
        HashTableSetai2.Add("固定資産税額", "")
        HashTableSetai3.Add("固定資産税額", "")
        HashTableSetai4.Add("固定資産税額", "")
        HashTableSetai5.Add("固定資産税額", "")

        HashTableSetai1.Add("資産更正日", "")
        HashTableSetai2.Add("資産更正日", "")
        HashTableSetai3.Add("資産更正日", "")
        HashTableSetai4.Add("資産更正日", "")
        HashTableSetai5.Add("資産更正日", "")

        HashTableSetai1.Add("国保資格喪失日・事由", "")
        HashTableSetai2.Add("国保資格喪失日・事由", "")
        HashTableSetai3.Add("国保資格喪失日・事由", "")
        HashTableSetai4.Add("国保資格喪失日・事由", "")
        HashTableSetai5.Add("国保資格喪失日・事由", "")

        HashTableSetai1.Add("国保資格喪失日", "")
        HashTableSetai2.Add("国保資格喪失日", "")
        HashTableSetai3.Add("国保資格喪失日", "")
        HashTableSetai4.Add("国保資格喪失日", "")
        HashTableSetai5.Add("国保資格喪失日", "")

        HashTableSetai1.Add("介護資格喪失日・時由", "")
        HashTableSetai2.Add("介護資格喪失日・時由", "")
        HashTableSetai3.Add("介護資格喪失日・時由", "")
        HashTableSetai4.Add("介護資格喪失日・時由", "")
        HashTableSetai5.Add("介護資格喪失日・時由", "")

        HashTableSetai1.Add("介護資格喪失日", "")
        HashTableSetai2.Add("介護資格喪失日", "")
        HashTableSetai3.Add("介護資格喪失日", "")
        HashTableSetai4.Add("介護資格喪失日", "")
        HashTableSetai5.Add("介護資格喪失日", "")

        HashTableSetai1.Add("退職非該当日", "")
        HashTableSetai2.Add("退職非該当日", "")
        HashTableSetai3.Add("退職非該当日", "")
        HashTableSetai4.Add("退職非該当日", "")
        HashTableSetai5.Add("退職非該当日", "")

        ' Each record key except 名前 gets a code here, in the same order as above. Every key ending
        ' in 日 gets "2"; the four 日・事由/日・時由 keys and 住民個人番号 get "0"; the other fifteen get "1".
        ' None of these keys clashes with the DEMO_ or formula keys added earlier, so these Adds
        ' cannot throw.
        HashTableDemo.Add("給与収入", "1")
        HashTableDemo.Add("専従者給与収入", "1")
        HashTableDemo.Add("公的年金収入", "1")
        HashTableDemo.Add("農業所得", "1")
        HashTableDemo.Add("その他所得", "1")
        HashTableDemo.Add("所得割課税標準額", "1")
        HashTableDemo.Add("所得更正日", "2")
        HashTableDemo.Add("国保資格取得日・事由", "0")
        HashTableDemo.Add("国保資格取得日", "2")
        HashTableDemo.Add("介護資格取得日・時由", "0")
        HashTableDemo.Add("介護資格取得日", "2")
        HashTableDemo.Add("退職該当日", "2")
        HashTableDemo.Add("営業所得", "1")
        HashTableDemo.Add("総所得", "1")
        HashTableDemo.Add("基礎控除", "1")
        HashTableDemo.Add("住民個人番号", "0")
        HashTableDemo.Add("給与所得", "1")
        HashTableDemo.Add("専従者所得控除", "1")
        HashTableDemo.Add("年金所得", "1")
        HashTableDemo.Add("譲渡所得", "1")
        HashTableDemo.Add("繰越損失", "1")
        HashTableDemo.Add("固定資産税額", "1")
        HashTableDemo.Add("資産更正日", "2")
        HashTableDemo.Add("国保資格喪失日・事由", "0")
        HashTableDemo.Add("国保資格喪失日", "2")
        HashTableDemo.Add("介護資格喪失日・時由", "0")
        HashTableDemo.Add("介護資格喪失日", "2")
        HashTableDemo.Add("退職非該当日", "2")
    End Sub
End Module
