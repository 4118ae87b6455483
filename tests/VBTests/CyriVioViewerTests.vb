Imports System.IO
Imports System.Text
Imports jp.co.braravel.SSXMLCommon
Imports Kfd = jp.co.braravel.CyriVio
Imports jp.co.braravel.CyriVioViewer

''' <summary>
''' Runs in the DataBase collection, so it shares DataBaseFixture and xUnit never runs it at the
''' same time as the other DataBase classes that also write SSKEY.DAT and COLORSETTING into
''' StartupPath.
''' </summary>
<Collection("DataBase")>
Public Class CyriVioViewerTests
    Implements IDisposable

    ''' <summary>
    ''' The constructor writes this key file and Dispose deletes it. The print test also passes it
    ''' to CryptFLSSKey.Encode, so the .TRD is encoded with the same key the viewer decodes with.
    ''' </summary>
    Private Shared ReadOnly KeyPath As String = Application.StartupPath & "\SSKEY.DAT"
    ''' <summary>
    ''' The .KCD files go in its 接続定義 subfolder and the .KFD in its 検索フォーム定義 subfolder. The viewer
    ''' also writes 単票表示定義\売上検索.KRD under it. Dispose deletes the whole folder, so nothing carries
    ''' over to the next test.
    ''' </summary>
    Private Shared ReadOnly Kensaku As String = Application.StartupPath & "\DATA\けんさくくん\"
    ''' <summary>
    ''' Holds 売上.csv, 売上.mdb and the export's 出力.csv, all outside StartupPath.
    ''' </summary>
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "CyriVioViewerTests")

    ''' <summary>SSKEY.DAT, COLORSETTING\Default.XML, 売上 (商品名, 数量) as a CSV file and as an SQLite file, and a .KCD for each.</summary>
    Public Sub New()
        ' Dim key(16) gives 17 bytes. The loop fills only positions 0 to 15, so the last byte
        ' stays 0.
        Dim key(16) As Byte
        For index As Integer = 0 To 15
            ' Odd positions get 49 plus half the index (index 7 gives 52). Position 0 gets 195 and
            ' the other even positions get 197.
            key(index) = CByte(If(index Mod 2 = 1, 49 + index \ 2, If(index = 0, 195, 197)))
        Next
        File.WriteAllBytes(KeyPath, key)
        Directory.CreateDirectory(Work)
        Directory.CreateDirectory(Application.StartupPath & "\COLORSETTING")
        ' Overwrite is True so that a copy left by an earlier run does not make File.Copy throw.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COLORSETTING", "Default.XML"), Application.StartupPath & "\COLORSETTING\Default.XML", True)
        Directory.CreateDirectory(Kensaku & "接続定義")
        Directory.CreateDirectory(Kensaku & "検索フォーム定義")
        ' Written in code page 932, a header line plus three rows. The MDB table below holds the
        ' same rows in the same order, so both connections must give identical results.
        File.WriteAllText(Path.Combine(Work, "売上.csv"), "商品名,数量" & vbCrLf & "りんご,3" & vbCrLf & "みかん,1" & vbCrLf & "ぶどう,5" & vbCrLf, Encoding.GetEncoding(932))
        ' A zero-length file, which SQLite opens as an empty database. The 売上 table is created by
        ' RunSQL in the loop.
        File.WriteAllBytes(Path.Combine(Work, "売上.mdb"), New Byte() {})
        ' type.ToLower() gives the extension, so CSV points at 売上.csv and MDB at 売上.mdb. The saved
        ' names CSV売上 and MDB売上 are what SaveForm's connect argument selects.
        For Each type As String In {"CSV", "MDB"}
            Dim define As New DBConnectDefine
            define.ConnectName = type & "売上"
            define.ConnectType = type
            define.DataSource = Path.Combine(Work, "売上." & type.ToLower())
            define.Save(Kensaku & "接続定義\" & type & "売上.KCD")
            define.Open()
            ' Only the MDB connection needs a table created. For CSV the file itself is the table.
            If type = "MDB" Then define.RunSQL("CREATE TABLE 売上 (商品名 TEXT, 数量 INTEGER); INSERT INTO 売上 VALUES ('りんご', 3), ('みかん', 1), ('ぶどう', 5)")
            define.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Closes every open form before deleting the folders, so no viewer window still uses a file
    ''' being removed. ToArray copies OpenForms first, because closing a form changes that
    ''' collection during the loop.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Close()
        Next
        File.Delete(KeyPath)
        For Each folder As String In {Work, Kensaku, Application.StartupPath & "\COLORSETTING"}
            ' Directory.Delete throws on a missing folder, hence the Exists check. A test may fail
            ' before some folder is made.
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
    End Sub

    ''' <summary>A search form written by 027's PelveVan: 商品名 (=) and 数量 (>=, a number) in group 0, 商品名 like in group 1, a combo box on comboColumn in group 2, a check box 数量 like 5% in group 3.</summary>
    Private Shared Function SaveForm(ByVal connect As String, Optional ByVal detailsSQL As String = "", Optional ByVal host As jp.co.braravel.Plugin.IPluginHost = Nothing, Optional ByVal comboColumn As String = "区分") As Form_Search
        Dim doc As New Kfd.PelveVan(True)
        doc.SettingName = "売上検索"
        doc.DBConnectName = connect
        doc.DataTable = "売上"
        doc.UseReportName = "売上帳票"
        doc.FormWidth = 640
        doc.FormHeight = 400
        doc.ButtonStyle = Kfd.PelveVan.enumButtonDockStyle.Bottom
        ' SQLType is switched to Details only when SQL is given, while DetailsSQL is assigned even
        ' when empty. Without it the search builds its own query from the fields.
        If detailsSQL <> "" Then doc.SQLType = Kfd.PelveVan.enumSQLType.Details
        doc.DetailsSQL = detailsSQL
        ' name and count keep the default GroupIndex, group 0, so filling both is one group.
        ' Filling 名前 and 部分 together spans two groups and is refused.
        Dim name As New Kfd.TextField(100, 10, 120, 24, doc) With {.Text = "名前", .ColumnName = "商品名"}
        Dim count As New Kfd.TextField(100, 40, 120, 24, doc) With {.Text = "数量", .ColumnName = "数量", .SelectType = Kfd.TextField.enumSelectType.GreaterThanEqualSign, .ValueType = Kfd.TextField.enumValueType.Num}
        Dim part As New Kfd.TextField(100, 70, 120, 24, doc) With {.Text = "部分", .ColumnName = "商品名", .SelectType = Kfd.TextField.enumSelectType.LikeBoth, .GroupIndex = 1}
        Dim combo As New Kfd.ComboBoxField(100, 100, 120, 24, doc) With {.ColumnName = comboColumn, .GroupIndex = 2}
        ' 区分 is not a column of 売上, so this combo must stay unselected. Search sets SelectedIndex
        ' to -1 for that reason. Its one row is what the first test reads back as DisplayMember.
        If comboColumn = "区分" Then
            combo.ComboSource.Rows.Add("果物", "1")
        Else
            ' As 028 fills it from SELECT DISTINCT of one column, named as both the shown and the value column.
            combo.DisplayColumnName = comboColumn
            combo.ValueColumnName = comboColumn
            ' The order here fixes the indexes: SelectedIndex 1 is みかん, which the combo test
            ' expects as its only result.
            For Each value As String In {"ぶどう", "みかん", "りんご"}
                combo.ComboSource.Rows.Add(value, value)
            Next
        End If
        ' With Value 5 and LikeRight, the checked box alone matches 数量 5, which is only ぶどう in the
        ' test data.
        Dim check As New Kfd.CheckBoxField(100, 130, 120, 24, doc) With {.ColumnName = "数量", .CheckedValue = Kfd.CheckBoxField.enumCheckedValue.NumValue, .SelectType = Kfd.CheckBoxField.enumSelectType.LikeRight, .Value = "5", .GroupIndex = 3}
        Dim label As New Kfd.LabelField(10, 10, 80, 24, doc) With {.Text = "商品名"}
        ' The order of StaticObjects is the order of the form's controls. The first test asserts
        ' it, and Search's values index the text fields in it: 0 名前, 1 数量, 2 部分.
        doc.StaticObjects = New Kfd.ICustomPaint() {name, count, part, combo, check, label, New Kfd.Line(5, 160, 200, 4, doc), New Kfd.Rect(4, 4, 300, 180, doc)}
        Dim file As String = Kensaku & "検索フォーム定義\売上検索.KFD"
        ' Every call writes the same 売上検索.KFD, so the form opened is always the one just defined.
        Assert.True(doc.SaveXMLDocument(file))
        ' With a host the plug-in opens the form as an MDI child of HostForm. Single() fails
        ' unless exactly one Form_Search is among its children.
        If host IsNot Nothing Then
            ' As the host's menu runs it: the menu name is the search form's name.
            Dim plugin As New PluginCyriVioViewer With {.Host = host}
            plugin.Run("売上検索")
            Return host.HostForm.MdiChildren.OfType(Of Form_Search).Single()
        End If
        Dim form As New Form_Search
        Assert.True(form.CommandOpenDoc(file))
        Return form
    End Function

    ''' <summary>Sets the text fields (index in the form's order), clicks 検索 and returns what the SSMessageBox said.</summary>
    Private Shared Function Search(ByVal form As Form_Search, ByVal ParamArray values As String()) As String
        ' Clears every combo and sets each text field, using "" where no value is given, so
        ' nothing from an earlier search stays. For example, Search(form, "", "3") leaves 名前 and
        ' 部分 empty and 数量 3. It returns Nothing when no message box opens, as when a results
        ' window appears.
        form.Show()
        For Each combo As ComboBoxField In form.Controls.OfType(Of ComboBoxField)
            combo.SelectedIndex = -1
        Next
        Dim fields As TextField() = form.Controls.OfType(Of TextField).ToArray()
        For index As Integer = 0 To fields.Length - 1
            fields(index).Text = If(index < values.Length, values(index), "")
        Next
        Return Click(form, "CustomButton_Search")
    End Function

    Private Shared Function Click(ByVal form As Form, ByVal button As String) As String
        ' Find searches child containers too and takes the first match. PerformClick runs the
        ' handler synchronously, so any message box it shows opens while Said's timer is running.
        Return Said(Sub() CType(form.Controls.Find(button, True)(0), Button).PerformClick())
    End Function

    ''' <summary>Runs the action and returns what the SSMessageBox it opened said (closed), or Nothing.</summary>
    Private Shared Function Said(ByVal action As Action) As String
        ' The Windows Forms timer ticks on the UI thread. It still ticks while a modal
        ' SSMessageBox runs its own message loop, so the tick can read label1, close the box and
        ' let the action return. A later box overwrites message, so the last one shown is
        ' returned.
        Dim message As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is jp.co.braravel.SSMessageBox Then
                                           message = f.Controls("label1").Text
                                           f.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        action()
        ' Stopped once the action returns, so it cannot close a message box that a later step
        ' expects to see.
        timer.Stop()
        Return message
    End Function

    ''' <summary>The rows listed by the one open Form_SearchResults, which is closed.</summary>
    Private Shared Function Results() As DataTable
        ' Single() requires exactly one results window. Each search must therefore be followed by
        ' Results(), or its window left for the export, before the next search opens another.
        Dim form As Form_SearchResults = Application.OpenForms.OfType(Of Form_SearchResults).Single()
        ' The DataTable is taken from the grid before the form closes and stays usable after.
        Dim table As DataTable = CType(CType(form.Controls.Find("DataGrid_Results", True)(0), DataGrid).DataSource, DataTable)
        form.Close()
        Return table
    End Function

    <Fact>
    Public Sub KfdWrittenByPelveVanOpensWithTheSameFields()
        ' The host main form lets SaveForm open the search form through the plug-in as the menu
        ' would.
        Dim host As New jp.co.braravel.KibanSystem.Form_Main
        Dim form As Form_Search = SaveForm("MDB売上", "", host)
        Assert.Equal("売上検索", form.SettingName)
        Assert.Equal("売上", form.DataTableName)
        ' ButtonStyle Bottom in the definition becomes the Dock of panel_Button.
        Assert.Equal(DockStyle.Bottom, form.Controls.Find("panel_Button", True)(0).Dock)
        ' Only controls from the viewer's own assembly are compared, so the form's panels and
        ' buttons are left out. The eight names follow StaticObjects in SaveForm.
        Assert.Equal({"TextField", "TextField", "TextField", "ComboBoxField", "CheckBoxField", "LabelField", "Line", "Rect"},
                     form.Controls.Cast(Of Control).Where(Function(c) c.GetType().Assembly Is GetType(Form_Search).Assembly).Select(Function(c) c.GetType().Name))
        Dim count As TextField = form.Controls.OfType(Of TextField)()(1)
        ' The height is taken from the control itself, so only the position and width from the
        ' .KFD are compared.
        Assert.Equal(New Rectangle(100, 40, 120, count.Height), count.Bounds)
        Assert.Equal("数量", count.Name)
        Assert.Equal(TextField.enumSelectType.GreaterThanEqualSign, count.SelectType)
        count.Text = "3"
        ' A Num field with GreaterThanEqualSign gives an unquoted comparison, for example "数量 >=
        ' 3".
        Assert.Equal("数量 >= 3", count.GetSQLText())
        Assert.Equal("商品名", form.Controls.OfType(Of LabelField)().Single().Text)
        Assert.Equal("果物", CType(form.Controls.OfType(Of ComboBoxField)().Single().DataSource, DataTable).Rows(0)("DisplayMember"))
        ' A search form that cannot be read is refused with a message.
        Dim opened As Boolean = True
        ' The lambda assigns the result of CommandOpenDoc to opened, so the test sees both the
        ' message and the False return.
        Assert.StartsWith("検索フォーム定義のロードに失敗しました。", Said(Sub() opened = New Form_Search().CommandOpenDoc(Kensaku & "検索フォーム定義\無い.KFD")))
        Assert.False(opened)
        host.Dispose()
    End Sub

    <Fact>
    Public Sub SearchOverCsvAndMdbReturnsTheRightRowsAndExports()
        ' The same definition runs against both connection types with identical expectations.
        For Each connect As String In {"CSV売上", "MDB売上"}
            Dim form As Form_Search = SaveForm(connect)
            Assert.Equal("検索内容が入力されていません。", Search(form))
            ' 名前 is in group 0 and 部分 in group 1, so this search is refused.
            Assert.Contains("複数の検索グループ", Search(form, "りんご", "", "ん"))
            Assert.Equal("検索されるデータがありません。", Search(form, "", "10"))
            ' 数量 >= 3 keeps りんご (3) and ぶどう (5) and drops みかん (1). No message box opens, so the
            ' result is Nothing.
            Assert.Null(Search(form, "", "3"))
            Assert.Equal({"りんご", "ぶどう"}, Results().Rows.Cast(Of DataRow).Select(Function(r) r("商品名").ToString()))
            ' With the text fields cleared, only the check box filters: 数量 LIKE 5% keeps ぶどう.
            form.Controls.OfType(Of CheckBoxField).Single().Checked = True
            Assert.Null(Search(form))
            Assert.Equal({"ぶどう"}, Results().Rows.Cast(Of DataRow).Select(Function(r) r("商品名").ToString()))
            form.Controls.OfType(Of CheckBoxField).Single().Checked = False
            ' 部分 is LikeBoth, so "か" matches only みかん.
            Assert.Null(Search(form, "", "", "か"))
            ' For MDB the loop ends before Results() and form.Close(). The みかん results window
            ' stays open for the export below.
            If connect = "MDB売上" Then
                ' Each search closes the connection of the one before.
                Assert.Equal(1, WeltaVioViewerTests.OpenHandles(Path.Combine(Work, "売上.mdb")))
                Exit For
            End If
            Assert.Equal("みかん", Results().Rows(0)("商品名"))
            form.Close()
        Next

        ' エクスポート: the list through Form_CSVExport to a CSV file
        Click(Application.OpenForms.OfType(Of Form_SearchResults).Single(), "CustomButton_Export")
        Dim export As Form_CSVExport = Form_CSVExport.GetInstance()
        ' The preview grid's binding count is 1, the single みかん row.
        Assert.Equal(1, CType(export.Controls.Find("DataGrid_Preview", True)(0), DataGrid).BindingContext(CType(export.Controls.Find("DataGrid_Preview", True)(0), DataGrid).DataSource).Count)
        export.Controls.Find("CustomTextBox_FilePath", True)(0).Text = Path.Combine(Work, "出力.csv")
        Assert.Equal("エクスポートが完了しました。", Click(export, "CustomButton_Export"))
        ' Every field is written in double quotes, header line first, in code page 932 like the
        ' input.
        Assert.Equal({"""商品名"",""数量""", """みかん"",""1"""}, File.ReadAllLines(Path.Combine(Work, "出力.csv"), Encoding.GetEncoding(932)))
    End Sub

    <Fact>
    Public Sub ComboOfOneColumnOpensWholeAndItsValueFiltersTheSearch()
        ' The combo lists the three product names. The form is shown without Search, so the text
        ' fields stay empty and the check box unchecked; only the combo's value filters.
        Dim form As Form_Search = SaveForm("MDB売上", comboColumn:="商品名")
        form.Show()
        Assert.Single(form.Controls.OfType(Of CheckBoxField))
        form.Controls.OfType(Of ComboBoxField).Single().SelectedIndex = 1
        Assert.Null(Click(form, "CustomButton_Search"))
        Assert.Equal({"みかん"}, Results().Rows.Cast(Of DataRow).Select(Function(r) r("商品名").ToString()))
    End Sub

    <Fact>
    Public Sub DetailsSqlReplacesEachParameter()
        ' $P{数量} is replaced by the 数量 field's condition. With "3" that is 数量 >= 3, as the first
        ' test shows. ORDER BY 数量 DESC gives ぶどう (5) before りんご (3), and only 商品名 is selected, so
        ' there is one column.
        Dim form As Form_Search = SaveForm("MDB売上", "SELECT 商品名 FROM 売上 WHERE $P{数量} ORDER BY 数量 DESC")
        Assert.Null(Search(form, "", "3"))
        Dim table As DataTable = Results()
        Assert.Equal(1, table.Columns.Count)
        Assert.Equal({"ぶどう", "りんご"}, table.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
        ' SQL that the database refuses: the progress window closes and the search says it failed.
        form = SaveForm("MDB売上", "SELECT 商品名 FROM 無い表 WHERE $P{数量}")
        Assert.Equal("検索に失敗しました。", Search(form, "", "3"))
        ' Even on failure the progress window must not stay open.
        Assert.Empty(Application.OpenForms.OfType(Of jp.co.braravel.ProgressDialog.ProgressWindowDialog))
    End Sub

    <Fact>
    Public Sub OneRecordShowsAndTheListPrints()
        Dim form As Form_Search = SaveForm("MDB売上")
        ' Two rows: りんご, then ぶどう.
        Assert.Null(Search(form, "", "3"))
        Dim list As Form_SearchResults = Application.OpenForms.OfType(Of Form_SearchResults).Single()

        ' 単票表示: a default .KRD is written for the columns; 先頭/次/最後 and the row number move through the rows
        Click(list, "CustomButton_SearchResult")
        Dim view As Form_SearchResult = Application.OpenForms.OfType(Of Form_SearchResult).Single()
        Application.DoEvents() ' paints the arrow buttons: their image list holds four blank images
        Assert.True(File.Exists(Kensaku & "単票表示定義\売上検索.KRD"))
        Dim name As TextField = view.Controls.Find("商品名", True).OfType(Of TextField).Single()
        Assert.Equal("りんご", name.Text)
        ' Last moves to ぶどう. Next on the last of the two rows stays there, so the row number still
        ' reads 2.
        Click(view, "CustomButton_Last")
        Assert.Equal("ぶどう", name.Text)
        Click(view, "CustomButton_Next")
        Assert.Equal("2", view.Controls.Find("CustomTextBox_RowNumber", True)(0).Text)
        Click(view, "CustomButton_First")
        Assert.Equal("りんご", name.Text)
        ' 単票設計 (toolbar button 1): 029's designer opens that .KRD, a label and a text field a column
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim toolbar As ToolBar = CType(view.Controls.Find("ToolBar_Search", True)(0), ToolBar)
        ' Clicking a ToolBar button has no PerformClick, so the private ButtonClick handler is
        ' called through reflection with Buttons(1).
        GetType(Form_SearchResult).GetMethod("ToolBar_Search_ButtonClick", flags).Invoke(view, {toolbar, New ToolBarButtonClickEventArgs(toolbar.Buttons(1))})
        Dim designer As Form = Application.OpenForms.OfType(Of jp.co.braravel.CyriVioResultDesigner.MainFrame).Single()
        ' The designer's document is read from its private field to count the controls it built.
        Dim layout As Kfd.PelveVan = CType(designer.GetType().GetField("mPelveVanResultsDocument", flags).GetValue(designer), Kfd.PelveVan)
        ' One text field and one label for each of the two columns.
        Assert.Equal({"商品名", "数量"}, layout.StaticObjects.OfType(Of Kfd.TextField).Select(Function(t) t.Text))
        Assert.Equal(2, layout.StaticObjects.OfType(Of Kfd.LabelField).Count())
        designer.Close()
        ' A plain layout that begins with an XML declaration is read from its root element.
        Dim plain As String = Path.GetTempFileName()
        File.WriteAllText(plain, "<?xml version=""1.0"" encoding=""utf-8""?><root SettingName=""宣言付き"" />")
        ' Constructing ControlSetting on a file applies the root's SettingName to view, even
        ' though the file starts with an XML declaration.
        Dim plainSetting As New ControlSetting(view, plain)
        Assert.Equal("宣言付き", view.SettingName)
        File.Delete(plain)

        ' 印刷 without the .TRD says so; with it, the rows print through the PDF printer
        Assert.Contains("帳票定義ファイルが存在しません", Click(list, "CustomButton_Print"))
        Dim reports As String = Application.StartupPath & "\DATA\ちょうひょうくん\帳票定義\"
        Directory.CreateDirectory(reports)
        ' SettingName 売上帳票 matches UseReportName in SaveForm. $D{数量} prints each row's 数量, so the
        ' two rows give No.3 and No.5.
        Dim trd As String = "<jp.co.braravel.WeltaVio SettingName=""売上帳票"" PaperWidth=""827"" PaperHeight=""1169"" layout=""Portrait""><content>" &
            "<TextField x=""100"" y=""100"" width=""400"" height=""30"" DataSource=""売上"" ColumnName=""数量"" RowNumberOfPage=""5"" RowSpace=""40""><text>No.$D{数量}</text></TextField></content></jp.co.braravel.WeltaVio>"
        File.WriteAllText(reports & "売上帳票.TRD", New jp.co.braravel.CryptFLSSKey().Encode(trd, KeyPath, jp.co.braravel.CryptFLSSKey.CryptFLType.SkipChar))
        Try
            ' The printed PDF is looked for in the PDF folder under HOME.
            Dim pdfs As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
            ' One second earlier than now, so that file times rounded to the second still count as
            ' newer.
            Dim started As DateTime = DateTime.Now.AddSeconds(-1)
            ' The print dialogs are modal, so this timer presses the AcceptButton of any modal
            ' form to let printing go on.
            Dim timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                           If f.AcceptButton IsNot Nothing AndAlso f.Modal Then CType(f.AcceptButton, Button).PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            CType(list.Controls.Find("CustomButton_Print", True)(0), Button).PerformClick()
            timer.Stop()
            Dim pdf As String = Nothing
            ' Polls up to 101 times at 200 ms, about 20 seconds, for the newest PDF written since
            ' started.
            For wait As Integer = 0 To 100
                Threading.Thread.Sleep(200)
                pdf = Directory.GetFiles(pdfs, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) > started).OrderBy(Function(f) File.GetLastWriteTime(f)).LastOrDefault()
                If pdf IsNot Nothing Then Exit For
            Next
            ' A short extra wait so the file is fully written before pdftotext reads it.
            Threading.Thread.Sleep(500)
            ' The "-" argument makes pdftotext write the text to standard output, which is read
            ' below.
            Dim text As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.RedirectStandardOutput = True, .UseShellExecute = False})
            Dim printed As String = text.StandardOutput.ReadToEnd()
            Assert.Contains("No.3", printed)
            Assert.Contains("No.5", printed)

            ' プレビュー opens the preview window on the same document
            Click(list, "CustomButton_Preview")
            Assert.Single(Application.OpenForms.OfType(Of PrintPreviewDialog))
        Finally
            ' Runs even when an assert fails, so the report folder never outlives the test.
            Directory.Delete(Application.StartupPath & "\DATA\ちょうひょうくん", True)
        End Try
    End Sub
End Class
