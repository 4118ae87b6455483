Imports System.IO
Imports System.Text
Imports jp.co.braravel.SSXMLCommon
Imports jp.co.braravel.WeltaVioDBConnect

' In the DataBase collection: its lock keeps the other tests that use StartupPath (SSKEY.DAT, DATA) from running meanwhile.
<Collection("DataBase")>
Public Class WeltaVioDBConnectTests
    ' unixODBC reads ODBCSYSINI once per process, so the folder is fixed.
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "WeltaVioDBConnectTests")
    ''' <summary>
    ''' Folder where the definitions are saved as .TCD files; CleanUp deletes the three test
    ''' definitions from it.
    ''' </summary>
    Private Shared ReadOnly Defines As String = Application.StartupPath & "\DATA\ちょうひょうくん\接続定義\"

    ''' <summary>Opens Form_New (edit: the definition named), sets the named controls (a radio or
    ''' check box is checked, a grid gets a row of the "|"-separated cells, other controls get the
    ''' text), clicks the button and returns what the SSMessageBox it showed said.</summary>
    Private Shared Function Click(ByVal edit As String, ByVal button As String, ByVal ParamArray nameValues As String()) As String
        ' Stays Nothing when no SSMessageBox appears; the first OK click in the read-back test
        ' asserts exactly that.
        Dim message As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is jp.co.braravel.SSMessageBox Then
                                           ' The message text is read from the child control named
                                           ' label1.
                                           message = f.Controls("label1").Text
                                           f.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Dim form As Form_New = Form_New.GetInstance
        ' The named definition is loaded before the form is shown and before any field is set, so
        ' the values below override it.
        If edit IsNot Nothing Then form.OpenDefine(edit)
        form.Show()
        ' Arguments come in name/value pairs. A radio button or check box ignores its value, so
        ' the tests pass "".
        For index As Integer = 0 To nameValues.Length - 1 Step 2
            Dim c As Control = form.Controls.Find(nameValues(index), True)(0)
            If TypeOf c Is RadioButton Then
                CType(c, RadioButton).Checked = True
            ElseIf TypeOf c Is CheckBox Then
                CType(c, CheckBox).Checked = True
            ElseIf TypeOf c Is DataGridView Then
                CType(c, DataGridView).Rows.Add(nameValues(index + 1).Split("|"c))
            ElseIf TypeOf c Is ComboBox Then
                ' Selects the item equal to the value. An absent item gives index -1, which means
                ' no selection.
                CType(c, ComboBox).SelectedIndex = CType(c, ComboBox).Items.IndexOf(nameValues(index + 1))
            Else
                c.Text = nameValues(index + 1)
            End If
        Next
        form.Refresh()
        ' Started just before the click, so it catches the message box the click opens modally. It
        ' is stopped once PerformClick returns.
        timer.Start()
        CType(form.Controls.Find(button, True)(0), Button).PerformClick()
        timer.Stop()
        ' OK may already have closed and disposed the form; Close is skipped in that case.
        If Not form.IsDisposed Then form.Close()
        Return message
    End Function

    Private Shared Sub Prepare()
        Directory.CreateDirectory(Work)
        ' Registers the SQLite3 ODBC driver for unixODBC.
        File.WriteAllText(Path.Combine(Work, "odbcinst.ini"), "[SQLite3]" & vbLf & "Driver=/usr/lib/x86_64-linux-gnu/odbc/libsqlite3odbc.so" & vbLf)
        ' SalesDSN points at the same file the MDB connection uses, so the ODBC case can query the
        ' table created below.
        File.WriteAllText(Path.Combine(Work, "odbc.ini"), "[SalesDSN]" & vbLf & "Driver=SQLite3" & vbLf & "Database=" & Path.Combine(Work, "sales.mdb") & vbLf)
        Environment.SetEnvironmentVariable("ODBCSYSINI", Work)
        ' Shift-JIS (code page 932) with CRLF line endings: a header and one row.
        File.WriteAllText(Path.Combine(Work, "sales.csv"), "商品名,数量" & vbCrLf & "りんご,3" & vbCrLf, Encoding.GetEncoding(932))
        ' Starts as an empty file; the table is then created in it through the MDB connection
        ' type.
        File.WriteAllBytes(Path.Combine(Work, "sales.mdb"), New Byte() {})
        Dim db As New DBConnectDefine
        db.ConnectType = "MDB"
        db.DataSource = Path.Combine(Work, "sales.mdb")
        db.Open()
        ' Two rows: りんご with 3 and みかん with 1.
        db.RunSQL("CREATE TABLE [売上] ([商品名] TEXT, [数量] INTEGER); INSERT INTO [売上] VALUES ('りんご', 3), ('みかん', 1)")
        db.Dispose()
    End Sub

    Private Shared Sub CleanUp()
        Directory.Delete(Work, True)
        ' Removes the definitions the tests may have saved, plus ConnectSaveList.XML, so each test
        ' starts without them.
        For Each name As String In {"CSV定義", "ODBC定義", "MDB定義"}
            File.Delete(Defines & name & ".TCD")
        Next
        File.Delete(Application.StartupPath & "\DATA\ConnectSaveList.XML")
    End Sub

    <Fact>
    Public Sub EachTypeWrittenByOKIsReadBackAndQueried()
        Prepare()
        Try
            ' A successful OK shows no message box, so Click returns Nothing. The saved CSV
            ' definition then opens and reads りんご from the first row.
            Assert.Null(Click(Nothing, "CustomButton_OK", "CustomTextBox_ConnectName", "CSV定義", "RadioButton_CSV", "", "CustomTextBox_CSVFilePath", Path.Combine(Work, "sales.csv")))
            Dim csv As New DBConnectDefine(Defines & "CSV定義.TCD")
            Assert.True(csv.Open())
            Assert.Equal("りんご", csv.GetCSVData().Tables(0).Rows(0)("商品名"))

            ' Uses the DSN and ticks CheckBox_ODBCListAdd. The quantity comes back as a Long: 1L
            ' for みかん.
            Click(Nothing, "CustomButton_OK", "CustomTextBox_ConnectName", "ODBC定義", "RadioButton_ODBC", "", "CustomComboBox_ODBCDSNName", "SalesDSN", "CheckBox_ODBCListAdd", "")
            Dim odbc As New DBConnectDefine(Defines & "ODBC定義.TCD")
            Assert.True(odbc.Open())
            Assert.Equal(1L, odbc.RunSQL("SELECT [数量] FROM [売上] WHERE [商品名] = 'みかん'").Tables(0).Rows(0)("数量"))
            odbc.Dispose()
            Dim form As Form_New = Form_New.GetInstance
            form.Show()
            ' Reopened, the form lists SalesDSN in the first row of its ODBC list grid.
            Assert.Equal("SalesDSN", CType(CType(form.Controls.Find("DataGrid_ODBCList", True)(0), DataGrid).DataSource, DataTable).Rows(0)("DSNName"))
            form.Close()

            ' A 検索定義 entered in the grid is saved, shown when the definition is edited again, and kept.
            Click(Nothing, "CustomButton_OK", "CustomTextBox_ConnectName", "MDB定義", "RadioButton_MDB", "", "CustomTextBox_MDBDataFilePath", Path.Combine(Work, "sales.mdb"), "DataGridView_SQL", "売上一覧|SELECT * FROM [売上] ORDER BY [数量] DESC")
            form = Form_New.GetInstance
            form.OpenDefine("MDB定義")
            form.Show()
            Assert.Equal("売上一覧", CType(form.Controls.Find("DataGridView_SQL", True)(0), DataGridView).Rows(0).Cells(0).Value)
            ' Pressing OK again must keep the search definition, which RunSQLName then runs by its
            ' name. DESC puts りんご (3) before みかん (1).
            CType(form.Controls.Find("CustomButton_OK", True)(0), Button).PerformClick()
            Dim mdb As New DBConnectDefine(Defines & "MDB定義.TCD")
            Assert.True(mdb.Open())
            Assert.Equal("りんご", mdb.RunSQLName("売上一覧").Tables(0).Rows(0)("商品名"))
            mdb.Dispose()

            ' The plug-in's start screen lists them; けんさくくん (.KCD) has none.
            Dim init As Form_Init = Form_Init.GetInstance
            init.Show()
            Dim list As ListBox = CType(init.Controls.Find("ListBox_ConnectList", True)(0), ListBox)
            ' The items are sorted before comparing, because the list's own order is not checked.
            Assert.Equal({"CSV定義", "MDB定義", "ODBC定義"}, list.Items.Cast(Of String).OrderBy(Function(n) n))
            ' Switching to the .KCD type empties the list.
            CType(init.Controls.Find("RadioButton_KensakuKun", True)(0), RadioButton).Checked = True
            Assert.Equal(0, list.Items.Count)
            init.Close()
        Finally
            CleanUp()
        End Try
    End Sub

    <Fact>
    Public Sub ConnectTestAndEmptyNameAreReported()
        Prepare()
        Try
            ' The connection test succeeds on the prepared file and fails on a path that doesn't
            ' exist.
            Assert.Equal("接続に成功しました。", Click(Nothing, "CustomButton_ConnectTest", "RadioButton_MDB", "", "CustomTextBox_MDBDataFilePath", Path.Combine(Work, "sales.mdb")))
            Assert.Equal("接続に失敗しました。", Click(Nothing, "CustomButton_ConnectTest", "RadioButton_MDB", "", "CustomTextBox_MDBDataFilePath", Path.Combine(Work, "none.mdb")))
            ' OK without a name is refused with a message, and no file named only ".TCD" is
            ' written.
            Assert.Equal("接続定義名が入力されていません。", Click(Nothing, "CustomButton_OK", "RadioButton_CSV", "", "CustomTextBox_CSVFilePath", Path.Combine(Work, "sales.csv")))
            Assert.False(File.Exists(Defines & ".TCD"))
        Finally
            CleanUp()
        End Try
    End Sub
End Class
