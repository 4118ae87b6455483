Imports jp.co.braravel.VBUtil

<Collection("DataBase")>
Public Class KeyCodeGeneratorTests
    <Fact>
    Public Sub IssuesSuccessiveNumberedCodes()
        ' This database is the one DataBaseFixture built from data.sql.
        Dim db As DBControl = DBControl.GetInstance()
        db.Open()
        Dim info As New DBFields(4)
        info.AddField(New DBField("サブシステムID", "AB", True))
        info.AddField(New DBField("コード生成名称", "社員", True))
        info.AddField(New DBField("法人CD", "0001", True))
        info.AddField(New DBField("コード生成CD", "01", True))
        Assert.True(db.InsertQuery("AAmstコード生成情報", info))
        ' A code of two parts: the fixed value E, then a number four digits wide.
        Dim define As New DBFields(7)
        define.AddField(New DBField("サブシステムID", "AB", True))
        define.AddField(New DBField("コード生成CD", "01", True))
        define.AddField(New DBField("法人CD", "0001", True))
        define.AddField(New DBField("属性1", "StaticValue", True))
        define.AddField(New DBField("値1", "E", True))
        define.AddField(New DBField("属性2", "AllNumbering", True))
        define.AddField(New DBField("桁数2", "4", False))
        Assert.True(db.InsertQuery("AAmstコード生成定義情報", define))

        Dim generator As New KeyCodeGenerator()
        ' Each CountUpKeyCode moves the code on by one, giving E0001, then E0002, then E0003.
        Assert.Equal("E0001", generator.NewKeyCode("社員", "0001", "AB", Nothing))
        Assert.True(generator.CountUpKeyCode("社員", "0001", "AB", Nothing))
        Assert.Equal("E0002", generator.NewKeyCode("社員", "0001", "AB", Nothing))
        Assert.True(generator.CountUpKeyCode("社員", "0001", "AB", Nothing))
        Assert.Equal("E0003", generator.NewKeyCode("社員", "0001", "AB", Nothing))

        ' A counter row with no number gives no code, not E0000.
        Dim counter As New DBFields(1)
        counter.AddField(New DBField("通番", Nothing, False))
        Dim where As New DBFields(1)
        where.AddField(New DBField("サブシステムID", "AB", True))
        ' Sets 通番 to null on every counter row of subsystem AB.
        Assert.True(db.UpdateQuery("AAmstコード通番管理", counter, where))
        ' A null counter gives an empty string rather than a numbered code.
        Assert.Equal("", generator.NewKeyCode("社員", "0001", "AB", Nothing))
    End Sub
End Class
