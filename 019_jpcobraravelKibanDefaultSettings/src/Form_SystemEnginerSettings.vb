' Edits the business-menu master in memory and writes it back: top-level menus and their sub-menus
' from AAmst業務メニュー, plus per-process permission rows from AAmst処理権限. On load, GetMenuSettings
' fills the DataSets, and the combo-source tables build a company-by-user permission list. A
' working copy of the permission table then gains a display column, and the list boxes are bound
' to DataViews over these tables. Selecting a parent rebinds the child list by the parent's first
' four menu-number digits, and selecting a child rebinds the granted and not-granted permission
' lists for its 処理ID, creating any missing permission rows first. The add, delete and move buttons
' change rows only in memory; CommandSave writes parents, children and permissions in that order
' and accepts each DataSet that has no row errors left.
Imports System.Windows.Forms
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.SSLicenseProvider
Imports jp.co.braravel.CustomComponent
Imports System.IO

''' <summary>
''' The private constructor leaves GetInstance as the way to obtain this form. The list boxes bind
''' straight to the tables held below, so edits made through the lists change the same rows that
''' CommandSave writes.
''' </summary>
Public Class Form_SystemEnginerSettings


    ''' <summary>
    ''' Both paths are resolved in CommandFormLoad from the app settings, against the application's
    ''' startup folder.
    ''' </summary>
    Private stringSettingFilePath As String = ""
    Private stringColorSettingFilePath As String = ""

    ''' <summary>
    ''' Shared database helper used by every SelectTable call in this form; CommandSave fetches the
    ''' same GetInstance again for its updates.
    ''' </summary>
    Protected m_DBControlKibanDB As DBControl = DBControl.GetInstance
    ''' <summary>
    ''' Top-level menu rows (処理フラグ 0). This empty DataSet is replaced by GetMenuSettings, so
    ''' Tables(0) can only be read after the form has loaded.
    ''' </summary>
    Protected m_dataSet_MenuParent As New DataSet
    ''' <summary>
    ''' Sub-menu rows (処理フラグ 1), loaded from the same table as the parents but kept in a separate
    ''' DataSet so each is updated and accepted on its own.
    ''' </summary>
    Protected m_dataSet_MenuChildren As New DataSet
    ''' <summary>
    ''' Permission rows exactly as loaded. They are not edited here, but
    ''' CommandInitChildrenHavePowerData reads them to see which combinations already exist for a
    ''' process.
    ''' </summary>
    Protected m_dataSet_MenuPower As New DataSet
    ''' <summary>
    ''' Selectable processes from AAmst処理; the child-add button turns the selected one into a
    ''' sub-menu row.
    ''' </summary>
    Protected m_dataSet_MenuItem As New DataSet
    ''' <summary>
    ''' Working copy of the permission table with an extra 操作権限表示用 column. The permission list boxes
    ''' bind to it, missing rows are added to it, and it is what gets saved.
    ''' </summary>
    Protected m_dataSet_MenuPowerTemp As New DataSet
    ''' <summary>
    ''' Code lists for the 学校権限 and ユーザ権限 code types, each with DisplayMember and ValueMember
    ''' columns; SetComboSourcePower combines the two.
    ''' </summary>
    Protected m_dataTable_ComboSourceCompanyPower As New DataTable
    Protected m_dataTable_ComboSourceUserPower As New DataTable
    ''' <summary>
    ''' Every company-by-user combination; its row count is the number of permission rows each
    ''' process is expected to have.
    ''' </summary>
    Protected m_dataTable_ComboSourcePower As New DataTable
    ''' <summary>
    ''' Fixed mark-to-flag mapping that uses the same "1" and "0" values as the 処理権限 columns.
    ''' </summary>
    Protected m_dataTable_ComboSourceBool As New DataTable

    ' 唯一のインスタンスを保持する
    Private Shared instance As Form_SystemEnginerSettings = Nothing

    ' インスタンスを返す
    Public Shared Function GetInstance() As Form_SystemEnginerSettings

        ' The instance is created on the first call; every later call returns that same object.
        If instance Is Nothing Then
            instance = New Form_SystemEnginerSettings()
        End If

        Return instance

    End Function
    ' コンストラクタ（外部からインスタンス生成しない）
    Private Sub New()
        ' 初期処理をここに書く
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' フォントの設定を（Webから取得して）セットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFontInfo()
        ' Only the font family changes; SetControlFontInfo keeps each control's size, style and
        ' unit.
        Dim kibanFont As KibanSystemCommon.KibanFont = KibanSystemCommon.KibanFont.GetInstance
        Call SetControlFontInfo(Me, kibanFont.GetGothicFont)
    End Sub

    ''' <summary>
    ''' フォントの設定を（Webから取得して）セットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControlFontInfo(ByRef ControlFontSet As Control, ByVal stringFontName As String)
        Dim WorkControl As Control
        For Each WorkControl In ControlFontSet.Controls
            ' Recursion happens only when the type name is exactly Panel. Any other control,
            ' including other containers, gets its own Font replaced and its children are not
            ' visited here.
            If WorkControl.GetType.Name = "Panel" Then
                Call SetControlFontInfo(WorkControl, stringFontName)
            Else
                WorkControl.Font = New Font(stringFontName, WorkControl.Font.Size, WorkControl.Font.Style, WorkControl.Font.Unit)
            End If
        Next
    End Sub
    ''' <summary>
    ''' 保存ボタン押下時の処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CommandSave() As Boolean

        Try

            ' Starting at False means an exception caught below returns False, and the click
            ' handler then shows SAFM902-00001.
            CommandSave = False


            Dim DBControlKibanDB As DBControl = DBControl.GetInstance


            If m_dataSet_MenuParent.HasChanges Then
                ' This must run before UpdateDataSet. It turns each renumbered row into a delete
                ' plus an insert, so swapped menu numbers do not collide while the rows are
                ' written one at a time.
                Call SplitRenumberedRows(m_dataSet_MenuParent.Tables(0))
                Call DBControlKibanDB.UpdateDataSet(m_dataSet_MenuParent, m_dataSet_MenuParent.Tables(0).TableName)
            End If


            If m_dataSet_MenuChildren.HasChanges Then
                Call SplitRenumberedRows(m_dataSet_MenuChildren.Tables(0))
                Call DBControlKibanDB.UpdateDataSet(m_dataSet_MenuChildren, m_dataSet_MenuChildren.Tables(0).TableName)
            End If

            ' 権限の編集は一覧の元の m_dataSet_MenuPowerTemp に入るので、それを保存する
            If m_dataSet_MenuPowerTemp.HasChanges Then
                Call DBControlKibanDB.UpdateDataSet(m_dataSet_MenuPowerTemp, m_dataSet_MenuPowerTemp.Tables(0).TableName)
            End If


            ' A DataSet whose rows still carry errors after the update is not accepted, so its
            ' pending changes remain and are sent again on the next save. Each of the three
            ' DataSets is checked on its own.
            If m_dataSet_MenuParent.HasErrors Then

                Dim cdSelectnoRows As DataRow()
                Dim drSelectNoRow As DataRow
                Dim sw As New System.IO.StringWriter()

                cdSelectnoRows = m_dataSet_MenuParent.Tables(0).GetErrors()

                sw.WriteLine("変更は保存されませんでした。詳細については、レコードを個別に検証してください。次のレコードにエラーがありました:" + vbCrLf)

                For Each drSelectNoRow In cdSelectnoRows
                    sw.WriteLine(drSelectNoRow.RowError)
                Next

                Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00001", Me.Icon, New System.Exception)
                fErrorCode.ShowDialog()

            Else
                ' AcceptChanges clears the Added, Modified and Deleted states, so the next save
                ' sends only the edits made after this point.
                m_dataSet_MenuParent.AcceptChanges()
            End If

            If m_dataSet_MenuChildren.HasErrors Then

                Dim cdSelectnoRows As DataRow()
                Dim drSelectNoRow As DataRow
                Dim sw As New System.IO.StringWriter()

                cdSelectnoRows = m_dataSet_MenuChildren.Tables(0).GetErrors()

                sw.WriteLine("変更は保存されませんでした。詳細については、レコードを個別に検証してください。次のレコードにエラーがありました:" + vbCrLf)

                For Each drSelectNoRow In cdSelectnoRows
                    sw.WriteLine(drSelectNoRow.RowError)
                Next

                Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00001", Me.Icon, New System.Exception)
                fErrorCode.ShowDialog()

            Else
                m_dataSet_MenuChildren.AcceptChanges()
            End If

            If m_dataSet_MenuPowerTemp.HasErrors Then

                Dim cdSelectnoRows As DataRow()
                Dim drSelectNoRow As DataRow
                Dim sw As New System.IO.StringWriter()

                cdSelectnoRows = m_dataSet_MenuPowerTemp.Tables(0).GetErrors()

                sw.WriteLine("変更は保存されませんでした。詳細については、レコードを個別に検証してください。次のレコードにエラーがありました:" + vbCrLf)

                For Each drSelectNoRow In cdSelectnoRows
                    sw.WriteLine(drSelectNoRow.RowError)
                Next

                Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00001", Me.Icon, New System.Exception)
                fErrorCode.ShowDialog()

            Else
                m_dataSet_MenuPowerTemp.AcceptChanges()
            End If

            ' Reached even after one of the error dialogs above has been shown, so the click
            ' handler does not show a second dialog for the same save.
            CommandSave = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' メニュー番号を変えた行（上へ・下へで入れ替えた行）を削除と追加に分ける
    ''' 入れ替えた番号を1行ずつ更新すると、まだ更新前の相手の番号と重なるため、
    ''' 先に元の番号の行を削除してから新しい番号の行を追加する
    ''' </summary>
    Private Sub SplitRenumberedRows(ByVal tableMenu As DataTable)
        ' Select with ModifiedCurrent returns a separate array of the rows in the Modified state,
        ' so adding and deleting rows inside the loop is allowed. Rows already Added or Deleted
        ' are not picked up.
        For Each rowMenu As DataRow In tableMenu.Select("", "", DataViewRowState.ModifiedCurrent)
            ' Compares the loaded number with the current one. Example: a swap turns 40010000 into
            ' 40020000, so that row is split; a row where only the name changed stays a plain
            ' update.
            If Not rowMenu("メニュー番号", DataRowVersion.Original).Equals(rowMenu("メニュー番号")) Then
                ' ItemArray captures the current values before RejectChanges puts the original
                ' ones back.
                Dim objectValues() As Object = rowMenu.ItemArray
                rowMenu.RejectChanges()
                ' After RejectChanges the row is Unchanged, so Delete marks it Deleted under its
                ' original number instead of removing it. Rows.Add then creates an Added row that
                ' carries the new number and the other edited values.
                rowMenu.Delete()
                tableMenu.Rows.Add(objectValues)
            End If
        Next
    End Sub
    ''' <summary>
    ''' フォームの初期化時の処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CommandFormLoad() As Boolean

        CommandFormLoad = False
        ' フォントを設定する
        Call SetFontInfo()

        ' 画面カラーを設定する
        Dim FormColorSetting As New FormColorSettings.FormColorSetting
        ' Applied after the fonts and before the data is bound.
        Call FormColorSetting.SetControlsColor(Me.Controls)

        Me.WindowState = FormWindowState.Maximized

        ' The trailing backslash makes the startup folder a directory base, so a relative setting
        ' such as data\a.xml resolves inside that folder instead of replacing its last segment. An
        ' absolute path in the setting is used as is, and LocalPath turns the URI back into a file
        ' path.
        stringSettingFilePath = New Uri(New Uri(Application.StartupPath + "\"), Configuration.ConfigurationSettings.AppSettings("SettingsFilePath").ToString).LocalPath
        stringColorSettingFilePath = New Uri(New Uri(Application.StartupPath + "\"), Configuration.ConfigurationSettings.AppSettings("ColorSettingsFilePath").ToString).LocalPath

        ' Each step shows its own error-code dialog and stops the load when it fails.
        If InitDataSet_DefaultSettings() = False Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00002", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Function
        End If

        If CommandFormLoad_MenuSetting() = False Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00007", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Function
        End If

        CommandFormLoad = True

    End Function

    ''' <summary>
    ''' InitDataSet_DefaultSettingsを初期化します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InitDataSet_DefaultSettings() As Boolean

        Try

            InitDataSet_DefaultSettings = False

            InitDataSet_DefaultSettings = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' メニュー設定の初期化時の処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CommandFormLoad_MenuSetting() As Boolean

        Try

            ' GetMenuSettings has to come first because it replaces the DataSets that every later
            ' step reads and binds. Each step below stops the load if it returns False.
            CommandFormLoad_MenuSetting = False

            '▼処理対象の情報を取得する
            If GetMenuSettings() = False Then
                Exit Function
            End If

            If SetComboSourceCompanyPower() = False Then
                Exit Function
            End If
            If SetComboSourceUserPower() = False Then
                Exit Function
            End If

            ' Needs the company and user tables built just above, because it crosses the two.
            If SetComboSourcePower() = False Then
                Exit Function
            End If
            If SetComboSourceBool() = False Then
                Exit Function
            End If

            ' Copy gives an independent table, so edits and added rows reach only the working copy
            ' and never m_dataSet_MenuPower.
            m_dataSet_MenuPowerTemp.Tables.Add(m_dataSet_MenuPower.Tables(0).Copy)
            ' The column is added without a type, so it holds strings; it is used only for
            ' display.
            m_dataSet_MenuPowerTemp.Tables(0).Columns.Add("操作権限表示用")

            ' Fills the display text by finding the combined code equal to 操作権限. Example: company
            ' code 1 and user code 2 form 12, so a row whose 操作権限 is 12 gets those two names
            ' joined by a colon. A row with no match keeps no display value.
            For Each Dr As DataRow In m_dataSet_MenuPowerTemp.Tables(0).Rows
                Dr.BeginEdit()
                For Each DrSource As DataRow In m_dataTable_ComboSourcePower.Rows
                    If Dr("操作権限") = DrSource.Item(1) Then
                        Dr("操作権限表示用") = DrSource.Item(0)
                        Exit For
                    End If
                Next
                Dr.EndEdit()
            Next

            ' Accepting the display-column fill keeps it from being counted as a change to save,
            ' so every row starts out Unchanged.
            m_dataSet_MenuPowerTemp.AcceptChanges()
            '業務メニューの設定

            ListBox_BoolTrue.DataSource = New DataView(m_dataSet_MenuPowerTemp.Tables(0), "処理権限0 = '1'", "操作権限 ASC", DataViewRowState.CurrentRows)
            ListBox_BoolTrue.DisplayMember = "操作権限表示用"
            ListBox_BoolTrue.ValueMember = "操作権限"

            ' Both lists are views of the same table, split by 処理権限0 = '1' or '0', so changing
            ' that column on a row moves it between them. Until CommandParentCellSelect below
            ' narrows or clears them, they show every process's rows.
            ListBox_BoolFalse.DataSource = New DataView(m_dataSet_MenuPowerTemp.Tables(0), "処理権限0 = '0'", "操作権限 ASC", DataViewRowState.CurrentRows)
            ListBox_BoolFalse.DisplayMember = "操作権限表示用"
            ListBox_BoolFalse.ValueMember = "操作権限"


            ' Bound to the whole process table; the selected 処理ID is what the child-add button
            ' uses.
            ListBox_MenuItem.DataSource = m_dataSet_MenuItem.Tables(0)
            ListBox_MenuItem.DisplayMember = "処理名"
            ListBox_MenuItem.ValueMember = "処理ID"

            ' Bound through a DataView sorted by number, so swapped numbers reorder the list, and
            ' added or deleted rows appear or vanish without rebinding.
            ListBox_Parent.DataSource = New DataView(m_dataSet_MenuParent.Tables(0), Nothing, "メニュー番号 ASC", DataViewRowState.CurrentRows)
            ListBox_Parent.DisplayMember = "メニュー名称"
            ListBox_Parent.ValueMember = "メニュー番号"


            CustomTextBox_ParentName.Text = ""

            ' Sets the starting state of the child and permission lists from whatever parent the
            ' list has selected after binding.
            Call CommandParentCellSelect()


            CommandFormLoad_MenuSetting = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Returns the selected parent's value, or an empty string if reading it throws.
    ''' </summary>
    Private Function GetSelectedMenuParentCode() As String


        Try

            GetSelectedMenuParentCode = ""

            GetSelectedMenuParentCode = ListBox_Parent.SelectedValue
        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' マスタ情報設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetMenuSettings() As Boolean

        Try

            GetMenuSettings = False

            Dim wkDBFields0 As DBFields = Nothing
            Dim wkDBFields1 As DBFields = Nothing
            Dim wkDBFields2 As DBFields = Nothing
            Dim wkDBFields3 As DBFields = Nothing

            wkDBFields0 = New DBFields(1)
            wkDBFields1 = New DBFields(1)


            wkDBFields2 = New DBFields(1)
            wkDBFields3 = New DBFields(1)


            ' Both process-keyed filters apply a greater-or-equal test on 処理ID against an empty
            ' text value, as DBField interprets it.
            wkDBFields3.AddField(New DBField("処理ID", "", DBField.ListEqualType.GREATER_THAN_OR_EQUAL, DBField.ListDataFormat.TEXT))
            wkDBFields2.AddField(New DBField("処理ID", "", DBField.ListEqualType.GREATER_THAN_OR_EQUAL, DBField.ListDataFormat.TEXT))

            ' The menu table is loaded twice, split by 処理フラグ: 0 for top-level menus and 1 for
            ' sub-menus. Later code looks these tables up by the name AAmst業務メニュー.
            wkDBFields0.AddField(New DBField("処理フラグ", "0", DBField.ListEqualType.EQUAL, DBField.ListDataFormat.NONE))
            wkDBFields1.AddField(New DBField("処理フラグ", "1", DBField.ListEqualType.EQUAL, DBField.ListDataFormat.NONE))


            ''▼業務メニュー項目

            m_dataSet_MenuItem = m_DBControlKibanDB.SelectTable("AAmst処理", Nothing, wkDBFields3, "処理ID ASC")

            ''▼業務大項目
            m_dataSet_MenuParent = m_DBControlKibanDB.SelectTable("AAmst業務メニュー", Nothing, wkDBFields0, "メニュー番号 ASC")

            ''▼業務小項目
            m_dataSet_MenuChildren = m_DBControlKibanDB.SelectTable("AAmst業務メニュー", Nothing, wkDBFields1, "メニュー番号 ASC")

            ''▼操作権限
            m_dataSet_MenuPower = m_DBControlKibanDB.SelectTable("AAmst処理権限", Nothing, wkDBFields2, "処理ID ASC")

            GetMenuSettings = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' A two-step code lookup: first the code type whose name matches stringPowerType, then all
    ''' codes of that type sorted by 表示順. There is no Try here; if the type is not found, Rows(0)
    ''' throws and the caller's handler returns False.
    ''' </summary>
    Private Function GetPower(ByVal stringPowerType As String) As DataSet

        Dim dataSetGetResult As DataSet = Nothing
        Dim dataSetCodePowerType As DataSet
        Dim wkDBFields1 As DBFields = Nothing
        Dim wkDBFields2 As DBFields = Nothing



        wkDBFields2 = New DBFields(1)
        wkDBFields1 = New DBFields(1)
        dataSetCodePowerType = New DataSet

        wkDBFields2.AddField(New DBField("コード種別名称", stringPowerType, DBField.ListEqualType.EQUAL, DBField.ListDataFormat.NONE))
        dataSetCodePowerType = m_DBControlKibanDB.SelectTable("SAmstコード種別", Nothing, wkDBFields2, "")

        ' The first column of the first matching row is used as the code-type key.
        wkDBFields1.AddField(New DBField("コード種別", CStr(dataSetCodePowerType.Tables(0).Rows(0).Item(0)), DBField.ListEqualType.EQUAL, DBField.ListDataFormat.NONE))
        dataSetGetResult = m_DBControlKibanDB.SelectTable("SAmstコード", Nothing, wkDBFields1, "表示順 ASC")

        Return dataSetGetResult
    End Function
    ''' <summary>
    ''' Rebuilds the table from scratch on every call by clearing both columns and rows, then copies
    ''' コード名称 and コード from the 学校権限 codes in display order.
    ''' </summary>
    Private Function SetComboSourceCompanyPower() As Boolean

        Try

            SetComboSourceCompanyPower = False
            Dim dataSetPower As DataSet = GetPower("学校権限")
            Dim PowerGruopCount As Long = dataSetPower.Tables(0).Rows.Count
            m_dataTable_ComboSourceCompanyPower.Columns.Clear()
            m_dataTable_ComboSourceCompanyPower.Clear()

            m_dataTable_ComboSourceCompanyPower.Columns.Add("DisplayMember", GetType(String))
            m_dataTable_ComboSourceCompanyPower.Columns.Add("ValueMember", GetType(String))

            For i As Integer = 0 To PowerGruopCount - 1
                m_dataTable_ComboSourceCompanyPower.Rows.Add(dataSetPower.Tables(0).Rows(i).Item("コード名称"), dataSetPower.Tables(0).Rows(i).Item("コード"))

            Next
            m_dataTable_ComboSourceCompanyPower.AcceptChanges()

            SetComboSourceCompanyPower = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Same rebuild as the company version, but for the ユーザ権限 codes.
    ''' </summary>
    Private Function SetComboSourceUserPower() As Boolean

        Try

            SetComboSourceUserPower = False
            Dim dataSetPower As DataSet = GetPower("ユーザ権限")
            Dim PowerGruopCount As Long = dataSetPower.Tables(0).Rows.Count
            m_dataTable_ComboSourceUserPower.Columns.Clear()
            m_dataTable_ComboSourceUserPower.Clear()

            m_dataTable_ComboSourceUserPower.Columns.Add("DisplayMember", GetType(String))
            m_dataTable_ComboSourceUserPower.Columns.Add("ValueMember", GetType(String))

            For i As Integer = 0 To PowerGruopCount - 1
                m_dataTable_ComboSourceUserPower.Rows.Add(dataSetPower.Tables(0).Rows(i).Item("コード名称"), dataSetPower.Tables(0).Rows(i).Item("コード"))

            Next
            m_dataTable_ComboSourceUserPower.AcceptChanges()

            SetComboSourceUserPower = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Cross product of the two code lists, with company as the outer loop and user as the inner
    ''' loop. Example: 2 company codes and 3 user codes give 6 rows, in the order c1u1, c1u2, c1u3,
    ''' c2u1, and so on. The display text joins the names with a colon; the value joins the two
    ''' codes with no separator.
    ''' </summary>
    Private Function SetComboSourcePower() As Boolean


        SetComboSourcePower = False
        m_dataTable_ComboSourcePower.Columns.Clear()
        m_dataTable_ComboSourcePower.Clear()

        m_dataTable_ComboSourcePower.Columns.Add("DisplayMember", GetType(String))
        m_dataTable_ComboSourcePower.Columns.Add("ValueMember", GetType(String))

        Dim DrCompanyWork, DrUserWork As DataRow

        For Each DrCompanyWork In m_dataTable_ComboSourceCompanyPower.Rows
            For Each DrUserWork In m_dataTable_ComboSourceUserPower.Rows
                m_dataTable_ComboSourcePower.Rows.Add(DrCompanyWork(0) & ":" & DrUserWork(0), DrCompanyWork(1) & DrUserWork(1))
            Next
        Next

        m_dataTable_ComboSourcePower.AcceptChanges()
        SetComboSourcePower = True

    End Function
    ''' <summary>
    ''' Fixed two-row source: ○ maps to 1 and × maps to 0.
    ''' </summary>
    Private Function SetComboSourceBool() As Boolean


        SetComboSourceBool = False
        m_dataTable_ComboSourceBool.Columns.Clear()
        m_dataTable_ComboSourceBool.Clear()

        m_dataTable_ComboSourceBool.Columns.Add("DisplayMember", GetType(String))
        m_dataTable_ComboSourceBool.Columns.Add("ValueMember", GetType(String))

        m_dataTable_ComboSourceBool.Rows.Add("○", "1")
        m_dataTable_ComboSourceBool.Rows.Add("×", "0")

        m_dataTable_ComboSourceBool.AcceptChanges()
        SetComboSourceBool = True

    End Function
    ''' <summary>
    ''' Next top-level number: the highest current parent plus 10000, which raises the four-digit
    ''' group prefix by one. Example: a highest parent of 40020000 gives 40030000, and with no
    ''' parents the numbering starts at 40010000. Returns 0 on an exception.
    ''' </summary>
    Private Function GetParentCodeMax() As Long

        Try

            GetParentCodeMax = 0

            Dim MenuCode As Long = 0

            Dim stringFilter As String = "処理フラグ='0'"
            Dim stringOrderBy As String = "メニュー番号 DESC"
            ' Select with a filter and a sort returns current rows only, so parents deleted but
            ' not yet saved are not counted.
            Dim drSelect() As DataRow = m_dataSet_MenuParent.Tables("AAmst業務メニュー").Select(stringFilter, stringOrderBy)

            If drSelect.Length > 0 Then

                MenuCode = CLng(drSelect(0).Item("メニュー番号"))

                MenuCode += 10000
            Else
                MenuCode = 40010000
            End If

            GetParentCodeMax = MenuCode

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Next sub-menu number in the selected parent's group: the highest number among the items in
    ''' ListBox_Children plus 1, or the parent's own number plus 1 when it has none. Example: parent
    ''' 40010000 with children 40010001 and 40010003 gives 40010004; with no children it gives
    ''' 40010001.
    ''' </summary>
    Private Function GetChildrenCodeMax() As Long

        Try

            GetChildrenCodeMax = 0

            Dim MenuCode As Long = 0
            Dim ListBoxRow As System.Data.DataRowView
            Dim RowMinNo As Long

            For Each ListBoxRow In ListBox_Children.Items
                RowMinNo = Long.Parse(ListBoxRow("メニュー番号").ToString)
                If MenuCode < RowMinNo Then
                    MenuCode = RowMinNo
                End If
            Next

            ' A MenuCode still at 0 means the list held no items.
            If MenuCode = 0 Then
                MenuCode = Long.Parse(ListBox_Parent.SelectedValue) + 1
            Else
                MenuCode = MenuCode + 1
            End If

            GetChildrenCodeMax = MenuCode
        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Returns the parents numbered below the given one, highest first, so element 0 is the parent
    ''' directly above. An empty array means the given parent is already at the top.
    ''' </summary>
    Private Function CommandParentCellSelect(ByVal longMenuCodeNow As Long) As DataRow()

        Try

            Dim stringFilter As String = "処理フラグ='0' AND メニュー番号<" & longMenuCodeNow
            Dim stringOrderBy As String = "メニュー番号 DESC"
            Dim drSelect() As DataRow = m_dataSet_MenuParent.Tables("AAmst業務メニュー").Select(stringFilter, stringOrderBy)

            CommandParentCellSelect = drSelect
        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' 大項目のセル選択時処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CommandParentCellSelect() As Boolean

        ' Refreshes everything that depends on the selected parent: the name box, the child list
        ' filtered by the parent's four-digit prefix, and, through CommandChildrenCellSelect, the
        ' permission lists.
        Try

            CommandParentCellSelect = False

            ' With no selection, both permission lists are cleared and the call counts as a
            ' success.
            If ListBox_Parent.SelectedValue Is Nothing Then
                ListBox_BoolTrue.DataSource = Nothing
                ListBox_BoolFalse.DataSource = Nothing
                CommandParentCellSelect = True
                Exit Function
            End If

            Dim longMenuCodeNow As Long = 0

            ' While the list is bound but its ValueMember is not yet set, SelectedValue can be the
            ' row view itself. The parse then throws, and the call returns True without changing
            ' anything.
            Try
                longMenuCodeNow = Long.Parse(ListBox_Parent.SelectedValue.ToString)
            Catch ex As Exception
                'キャッシュしたＥＸの場合、処理を流す
                CommandParentCellSelect = True
                Exit Function
            End Try

            ' D8 puts back the leading zeros lost in the parse, so the string comparison matches
            ' the stored eight-character number. If no row is found, the call returns False.
            Dim drSelect() As DataRow = m_dataSet_MenuParent.Tables(0).Select("メニュー番号='" & longMenuCodeNow.ToString("D8") & "'")

            If drSelect.Length = 0 Then
                Exit Function
            End If

            Dim drSelectOne As DataRow

            drSelectOne = drSelect(0)

            CustomTextBox_ParentName.Text = drSelectOne.Item("メニュー名称").ToString

            ' Children belong to a parent by sharing its first four digits. Example: parent
            ' 40010000 shows the children matching 4001%.
            ListBox_Children.DataSource = New DataView(m_dataSet_MenuChildren.Tables(0), "処理フラグ='1' AND メニュー番号 LIKE '" & drSelectOne.Item("メニュー番号").Substring(0, 4) & "%'", "メニュー番号 ASC", DataViewRowState.CurrentRows)

            ListBox_Children.ValueMember = "メニュー番号"

            ListBox_Children.DisplayMember = "メニュー名称"

            ' Passes on to the child list's current selection so the permission lists follow it.
            Call CommandChildrenCellSelect()

            CommandParentCellSelect = True
        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' True when the working table already holds as many current rows for this process as there are
    ''' combined permissions, for example 6 rows for 2×3 combinations; in that case no rows need
    ''' creating.
    ''' </summary>
    Private Function CommandCheckChildrenHavePowerData(ByVal stringMenuItemID As String) As Boolean
        Try
            CommandCheckChildrenHavePowerData = False

            Dim drArraySelect() As DataRow = _
            m_dataSet_MenuPowerTemp.Tables(0).Select("処理ID = '" & stringMenuItemID & "'")

            If drArraySelect.Length = m_dataTable_ComboSourcePower.Rows.Count Then
                CommandCheckChildrenHavePowerData = True
            End If

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Adds to the working table one row for each combined permission that the loaded table lacks
    ''' for this process, with every 処理権限 flag set to 0, so the new rows show in the not-granted
    ''' list. Example: 6 combinations and 4 loaded rows add 2 rows.
    ''' </summary>
    Private Function CommandInitChildrenHavePowerData(ByVal stringMenuItemID As String) As Boolean
        Try
            CommandInitChildrenHavePowerData = False

            Dim drArraySelect() As DataRow = _
            m_dataSet_MenuPower.Tables(0).Select("処理ID = '" & stringMenuItemID & "'")

            Dim DrNowChildrenHavePowerCheck As DataRow

            If drArraySelect.Length > 0 Then

                For Each DrComboSource As DataRow In m_dataTable_ComboSourcePower.Rows

                    Dim boolHavePower As Boolean = False
                    For i As Integer = 0 To drArraySelect.Length - 1
                        If DrComboSource.Item(1).ToString = drArraySelect(i).Item("操作権限") Then
                            boolHavePower = True
                            Exit For
                        End If
                    Next

                    If Not boolHavePower Then
                        DrNowChildrenHavePowerCheck = m_dataSet_MenuPowerTemp.Tables(0).NewRow
                        DrNowChildrenHavePowerCheck.BeginEdit()
                        DrNowChildrenHavePowerCheck("処理ID") = stringMenuItemID
                        DrNowChildrenHavePowerCheck("操作権限") = DrComboSource.Item(1)
                        DrNowChildrenHavePowerCheck("権限パラメータ") = ""
                        DrNowChildrenHavePowerCheck("初期区分") = "0"

                        DrNowChildrenHavePowerCheck("処理権限0") = "0"
                        DrNowChildrenHavePowerCheck("処理権限1") = "0"
                        DrNowChildrenHavePowerCheck("処理権限2") = "0"
                        DrNowChildrenHavePowerCheck("処理権限3") = "0"
                        DrNowChildrenHavePowerCheck("処理権限4") = "0"
                        DrNowChildrenHavePowerCheck("処理権限5") = "0"
                        DrNowChildrenHavePowerCheck("処理権限6") = "0"
                        DrNowChildrenHavePowerCheck("処理権限7") = "0"
                        DrNowChildrenHavePowerCheck("処理権限8") = "0"
                        DrNowChildrenHavePowerCheck("処理権限9") = "0"
                        DrNowChildrenHavePowerCheck("処理権限10") = "0"
                        DrNowChildrenHavePowerCheck("処理権限11") = "0"
                        DrNowChildrenHavePowerCheck("処理権限12") = "0"
                        DrNowChildrenHavePowerCheck("処理権限13") = "0"
                        DrNowChildrenHavePowerCheck("処理権限14") = "0"
                        DrNowChildrenHavePowerCheck("処理権限15") = "0"
                        DrNowChildrenHavePowerCheck("処理権限16") = "0"
                        DrNowChildrenHavePowerCheck("処理権限17") = "0"
                        DrNowChildrenHavePowerCheck("処理権限18") = "0"
                        DrNowChildrenHavePowerCheck("処理権限19") = "0"
                        ' The display text is set directly because these rows skip the lookup done
                        ' at load.
                        DrNowChildrenHavePowerCheck("操作権限表示用") = DrComboSource.Item(0)
                        DrNowChildrenHavePowerCheck.EndEdit()
                        m_dataSet_MenuPowerTemp.Tables(0).Rows.Add(DrNowChildrenHavePowerCheck)
                    End If
                Next
            Else
                ' When the process has no loaded rows at all, every combination is added.
                For Each DrComboSource As DataRow In m_dataTable_ComboSourcePower.Rows
                    DrNowChildrenHavePowerCheck = m_dataSet_MenuPowerTemp.Tables(0).NewRow
                    DrNowChildrenHavePowerCheck.BeginEdit()
                    DrNowChildrenHavePowerCheck("処理ID") = stringMenuItemID
                    DrNowChildrenHavePowerCheck("操作権限") = DrComboSource.Item(1)
                    DrNowChildrenHavePowerCheck("権限パラメータ") = ""
                    DrNowChildrenHavePowerCheck("初期区分") = "0"
                    DrNowChildrenHavePowerCheck("処理権限0") = "0"
                    DrNowChildrenHavePowerCheck("処理権限1") = "0"
                    DrNowChildrenHavePowerCheck("処理権限2") = "0"
                    DrNowChildrenHavePowerCheck("処理権限3") = "0"
                    DrNowChildrenHavePowerCheck("処理権限4") = "0"
                    DrNowChildrenHavePowerCheck("処理権限5") = "0"
                    DrNowChildrenHavePowerCheck("処理権限6") = "0"
                    DrNowChildrenHavePowerCheck("処理権限7") = "0"
                    DrNowChildrenHavePowerCheck("処理権限8") = "0"
                    DrNowChildrenHavePowerCheck("処理権限9") = "0"
                    DrNowChildrenHavePowerCheck("処理権限10") = "0"
                    DrNowChildrenHavePowerCheck("処理権限11") = "0"
                    DrNowChildrenHavePowerCheck("処理権限12") = "0"
                    DrNowChildrenHavePowerCheck("処理権限13") = "0"
                    DrNowChildrenHavePowerCheck("処理権限14") = "0"
                    DrNowChildrenHavePowerCheck("処理権限15") = "0"
                    DrNowChildrenHavePowerCheck("処理権限16") = "0"
                    DrNowChildrenHavePowerCheck("処理権限17") = "0"
                    DrNowChildrenHavePowerCheck("処理権限18") = "0"
                    DrNowChildrenHavePowerCheck("処理権限19") = "0"
                    DrNowChildrenHavePowerCheck("操作権限表示用") = DrComboSource.Item(0)
                    DrNowChildrenHavePowerCheck.EndEdit()
                    m_dataSet_MenuPowerTemp.Tables(0).Rows.Add(DrNowChildrenHavePowerCheck)
                Next


            End If

            ' 追加した行は保存で登録されるよう追加のまま残す

            CommandInitChildrenHavePowerData = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Shows the granted and not-granted permissions for the selected sub-menu's 処理ID, first making
    ''' sure its permission rows exist.
    ''' </summary>
    Private Function CommandChildrenCellSelect() As Boolean

        Try

            CommandChildrenCellSelect = False

            If ListBox_Children.SelectedValue Is Nothing Then
                ListBox_BoolTrue.DataSource = Nothing
                ListBox_BoolFalse.DataSource = Nothing
                CommandChildrenCellSelect = True
                Exit Function
            End If

            ' Parsing and then formatting with D8 gives the eight-digit key used in the Select.
            Dim longMenuCode As Long = Long.Parse(ListBox_Children.SelectedValue.ToString)
            Dim drSelect() As DataRow = m_dataSet_MenuChildren.Tables(0).Select("メニュー番号='" & longMenuCode.ToString("D8") & "'")


            If drSelect.Length = 0 Then
                Exit Function
            End If

            Dim drSelectOne As DataRow

            drSelectOne = drSelect(0)

            Dim stringMenuItemID As String = drSelectOne.Item("処理ID")


            ' AndAlso skips the creation step when the rows already exist. If creation is needed
            ' and fails, the lists are not rebound and False is returned.
            If CommandCheckChildrenHavePowerData(stringMenuItemID) = False AndAlso CommandInitChildrenHavePowerData(stringMenuItemID) = False Then
                Exit Function
            End If

            ' Both views filter the shared working table by 処理ID and 処理権限0, so a row whose flag
            ' changes moves from one list to the other.
            ListBox_BoolTrue.DataSource = New DataView(m_dataSet_MenuPowerTemp.Tables(0), "処理ID='" & stringMenuItemID & "' and 処理権限0 = '1'", "操作権限 ASC", DataViewRowState.CurrentRows)
            ListBox_BoolTrue.DisplayMember = "操作権限表示用"
            ListBox_BoolTrue.ValueMember = "操作権限"

            ListBox_BoolFalse.DataSource = New DataView(m_dataSet_MenuPowerTemp.Tables(0), "処理ID='" & stringMenuItemID & "' and 処理権限0 = '0'", "操作権限 ASC", DataViewRowState.CurrentRows)
            ListBox_BoolFalse.DisplayMember = "操作権限表示用"
            ListBox_BoolFalse.ValueMember = "操作権限"

            CommandChildrenCellSelect = True
        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Swaps the four-digit group prefix between the two parents' children and keeps each child's
    ''' last four digits. Example: for 40010000 and 40020000, child 40010002 becomes 40020002 and
    ''' child 40020001 becomes 40010001. Both selections are taken before any edit, so rows moved by
    ''' the first loop are not moved back by the second.
    ''' </summary>
    Private Function TranceChildrenMenuCode(ByVal stringMenuCode1 As String, ByVal stringMenuCode2 As String) As Boolean
        Dim drSelect1() As DataRow = m_dataSet_MenuChildren.Tables(0).Select("メニュー番号 like '" & stringMenuCode1.Substring(0, 4) & "%'")
        Dim drSelect2() As DataRow = m_dataSet_MenuChildren.Tables(0).Select("メニュー番号 like '" & stringMenuCode2.Substring(0, 4) & "%'")

        TranceChildrenMenuCode = False

        For i As Integer = 0 To drSelect1.Length - 1
            drSelect1(i).BeginEdit()
            drSelect1(i).Item("メニュー番号") = stringMenuCode2.Substring(0, 4) & drSelect1(i).Item("メニュー番号").ToString.Substring(4, 4)
            drSelect1(i).EndEdit()
        Next
        For i As Integer = 0 To drSelect2.Length - 1
            drSelect2(i).BeginEdit()
            drSelect2(i).Item("メニュー番号") = stringMenuCode1.Substring(0, 4) & drSelect2(i).Item("メニュー番号").ToString.Substring(4, 4)
            drSelect2(i).EndEdit()
        Next
        TranceChildrenMenuCode = True
    End Function
    ''' <summary>
    ''' Appends a new top-level menu numbered after the current highest one; the row stays Added
    ''' until it is saved.
    ''' </summary>
    Private Function CommandParentAdd(ByVal stringParentMenuName As String) As Boolean

        Try

            CommandParentAdd = False

            If stringParentMenuName.Length = 0 Then
                SSMessageBox.Show("名称を入力してください。", "未入力", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If

            Dim longMenuCodeNew As Long = GetParentCodeMax()

            ' Comparing a Long with Nothing tests for 0, which is what GetParentCodeMax returns
            ' when it caught an exception.
            If longMenuCodeNew = Nothing Then
                Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00008", Me.Icon, New System.Exception)
                fErrorCode.ShowDialog()
                Exit Function
            End If

            Dim DataRowTempList As DataRow = m_dataSet_MenuParent.Tables("AAmst業務メニュー").NewRow

            DataRowTempList.BeginEdit()
            ' Stored as an eight-digit string with leading zeros, the form that every lookup in
            ' this class compares against.
            DataRowTempList.Item("メニュー番号") = longMenuCodeNew.ToString("D8")
            DataRowTempList.Item("処理ID") = ""
            ' Parent rows carry no process, level label 1 and flag 0; GetParentCodeMax and the
            ' move filters select on that flag.
            DataRowTempList.Item("階層ラベル") = "1"
            DataRowTempList.Item("メニュー名称") = stringParentMenuName
            DataRowTempList.Item("処理フラグ") = "0"
            DataRowTempList.Item("イメージファイルパス") = ""
            DataRowTempList.EndEdit()

            m_dataSet_MenuParent.Tables("AAmst業務メニュー").Rows.Add(DataRowTempList)

            ' Refreshes the dependent lists for whichever parent is selected now.
            If Not CommandParentCellSelect() Then
                Exit Function
            End If

            CommandParentAdd = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    Private Function CommandParentDelete() As Boolean

        Try

            CommandParentDelete = False

            ' With no selection, ToString throws; the handler below catches it and returns False.
            Dim longMenuCodeNow As Long = Long.Parse(ListBox_Parent.SelectedValue.ToString)

            Dim drSelect() As DataRow = m_dataSet_MenuParent.Tables(0).Select("メニュー番号='" & longMenuCodeNow.ToString("D8") & "'")

            If drSelect.Length = 0 Then
                Exit Function
            End If

            Dim drSelectOne As DataRow

            drSelectOne = drSelect(0)

            ' Cancelling leaves every row untouched.
            If SSMessageBox.Show("削除しますか？", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then
                Exit Function
            End If
            ' A row added since the last accept is removed outright. Any other row is marked
            ' deleted and stays that way until the next save. The parent's children, which share
            ' its first four digits, go with it.
            drSelectOne.Delete()
            For Each drChild As DataRow In m_dataSet_MenuChildren.Tables(0).Select("メニュー番号 like '" & longMenuCodeNow.ToString("D8").Substring(0, 4) & "%'")
                drChild.Delete()
            Next

            If Not CommandParentCellSelect() Then
                Exit Function
            End If

            CommandParentDelete = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Moves the selected parent up one place by swapping its number with the parent directly
    ''' above, carrying both groups' children along. Example: selected 40020000 with 40010000 above
    ''' it; the children's prefixes 4002 and 4001 swap, then the two parent numbers swap. At the top
    ''' it changes nothing and returns True.
    ''' </summary>
    Private Function CommandParentUP() As Boolean

        Try

            CommandParentUP = False

            Dim longMenuCodeNow As Long = Long.Parse(ListBox_Parent.SelectedValue.ToString)

            Dim drSelectNow() As DataRow = m_dataSet_MenuParent.Tables(0).Select("メニュー番号='" & longMenuCodeNow.ToString("D8") & "'")

            If drSelectNow.Length = 0 Then
                Exit Function
            End If

            Dim drSelectOneNow As DataRow = drSelectNow(0)


            Dim drSelectUpper() As DataRow = CommandParentCellSelect(longMenuCodeNow)


            If drSelectUpper.Length = 0 Then
                CommandParentUP = True
                Exit Function
            End If

            ' This runs before the parent numbers change, because it reads the prefixes from the
            ' two current numbers.
            TranceChildrenMenuCode(drSelectUpper(0).Item("メニュー番号"), longMenuCodeNow.ToString("D8"))

            ' These edits leave both rows Modified with changed numbers, which CommandSave later
            ' splits into deletes and inserts.
            drSelectOneNow.BeginEdit()
            drSelectOneNow.Item("メニュー番号") = drSelectUpper(0).Item("メニュー番号")
            drSelectOneNow.EndEdit()

            drSelectUpper(0).BeginEdit()
            drSelectUpper(0).Item("メニュー番号") = longMenuCodeNow.ToString("D8")
            drSelectUpper(0).EndEdit()

            If Not CommandParentCellSelect() Then
                Exit Function
            End If

            CommandParentUP = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Mirror of CommandParentUP that uses the parent directly below, found as the lowest number
    ''' greater than the current one.
    ''' </summary>
    Private Function CommandParentDOWN() As Boolean

        Try

            CommandParentDOWN = False

            Dim longMenuCodeNow As Long = Long.Parse(ListBox_Parent.SelectedValue.ToString)

            Dim drSelectNow() As DataRow = m_dataSet_MenuParent.Tables(0).Select("メニュー番号='" & longMenuCodeNow.ToString("D8") & "'")

            If drSelectNow.Length = 0 Then
                Exit Function
            End If

            Dim drSelectOneNow As DataRow = drSelectNow(0)

            Dim stringFilterParent As String = "処理フラグ='0' AND メニュー番号>" & longMenuCodeNow
            Dim stringOrderByParent As String = "メニュー番号 ASC"
            Dim drSelectLower() As DataRow = m_dataSet_MenuParent.Tables("AAmst業務メニュー").Select(stringFilterParent, stringOrderByParent)

            If drSelectLower.Length = 0 Then
                CommandParentDOWN = True
                Exit Function
            End If


            TranceChildrenMenuCode(drSelectLower(0).Item("メニュー番号"), longMenuCodeNow.ToString("D8"))

            drSelectOneNow.BeginEdit()
            drSelectOneNow.Item("メニュー番号") = drSelectLower(0).Item("メニュー番号")
            drSelectOneNow.EndEdit()

            drSelectLower(0).BeginEdit()
            drSelectLower(0).Item("メニュー番号") = longMenuCodeNow.ToString("D8")
            drSelectLower(0).EndEdit()


            If Not CommandParentCellSelect() Then
                Exit Function
            End If

            CommandParentDOWN = True
        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Appends a sub-menu for the chosen process under the selected parent, numbered after the
    ''' group's highest child. It gets level label 2, flag 1, and the process name as its menu name.
    ''' </summary>
    Private Function CommandChildrenAdd(ByVal DataRow_MenuItem As DataRow) As Boolean

        Try

            CommandChildrenAdd = False

            ' Nothing here means GetNowSelectMenuItem found no selected process.
            If DataRow_MenuItem Is Nothing Then
                SSMessageBox.Show("メニューアイテムを選択してください。", "未選択", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If

            Dim longMenuCodeNew As Long = GetChildrenCodeMax()

            ' A result of 0 is what GetChildrenCodeMax returns when it caught an exception.
            If longMenuCodeNew = Nothing Then
                Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00008", Me.Icon, New System.Exception)
                fErrorCode.ShowDialog()
                Exit Function
            End If

            Dim DataRowTempList As DataRow = m_dataSet_MenuChildren.Tables("AAmst業務メニュー").NewRow

            DataRowTempList.BeginEdit()
            DataRowTempList.Item("メニュー番号") = longMenuCodeNew.ToString("D8")
            DataRowTempList.Item("処理ID") = DataRow_MenuItem.Item("処理ID").ToString
            DataRowTempList.Item("階層ラベル") = "2"
            DataRowTempList.Item("メニュー名称") = DataRow_MenuItem.Item("処理名").ToString
            DataRowTempList.Item("処理フラグ") = "1"
            DataRowTempList.Item("イメージファイルパス") = ""
            DataRowTempList.EndEdit()

            m_dataSet_MenuChildren.Tables("AAmst業務メニュー").Rows.Add(DataRowTempList)

            ' Rebinds the permission lists for whichever child is selected, creating its
            ' permission rows if they are missing.
            If Not CommandChildrenCellSelect() Then
                Exit Function
            End If

            CommandChildrenAdd = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' After confirmation, deletes only the selected sub-menu row; the permission rows for its
    ''' process are left as they are.
    ''' </summary>
    Private Function CommandChildrenDelete() As Boolean

        Try

            CommandChildrenDelete = False

            Dim longMenuCodeNow As Long = Long.Parse(ListBox_Children.SelectedValue.ToString)

            Dim drSelect() As DataRow = m_dataSet_MenuChildren.Tables(0).Select("メニュー番号='" & longMenuCodeNow.ToString("D8") & "'")

            If drSelect.Length = 0 Then
                Exit Function
            End If

            Dim drSelectOne As DataRow

            drSelectOne = drSelect(0)

            If SSMessageBox.Show("削除しますか？", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then
                Exit Function
            End If
            drSelectOne.Delete()

            If Not CommandChildrenCellSelect() Then
                Exit Function
            End If

            CommandChildrenDelete = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Swaps the selected sub-menu's number with the nearest one above it in the same four-digit
    ''' group; the LIKE filter keeps out children of other parents. Example: 40010003 and 40010001
    ''' swap numbers. Permission rows are keyed by 処理ID, so they need no change.
    ''' </summary>
    Private Function CommandChildrenUP() As Boolean

        Try

            CommandChildrenUP = False

            Dim longMenuCodeNow As Long = Long.Parse(ListBox_Children.SelectedValue.ToString)

            Dim drSelectNow() As DataRow = m_dataSet_MenuChildren.Tables(0).Select("メニュー番号='" & longMenuCodeNow.ToString("D8") & "'")

            If drSelectNow.Length = 0 Then
                Exit Function
            End If

            Dim drSelectOneNow As DataRow = drSelectNow(0)

            Dim stringFilterChildren As String = "処理フラグ='1' AND メニュー番号<" & longMenuCodeNow & " AND メニュー番号 LIKE '" & longMenuCodeNow.ToString("D8").Substring(0, 4) & "%'"
            Dim stringOrderByChildren As String = "メニュー番号 DESC"
            Dim drSelectUpper() As DataRow = m_dataSet_MenuChildren.Tables("AAmst業務メニュー").Select(stringFilterChildren, stringOrderByChildren)


            If drSelectUpper.Length = 0 Then
                CommandChildrenUP = True
                Exit Function
            End If

            drSelectOneNow.BeginEdit()
            drSelectOneNow.Item("メニュー番号") = drSelectUpper(0).Item("メニュー番号")
            drSelectOneNow.EndEdit()

            drSelectUpper(0).BeginEdit()
            drSelectUpper(0).Item("メニュー番号") = longMenuCodeNow.ToString("D8")
            drSelectUpper(0).EndEdit()

            If Not CommandChildrenCellSelect() Then
                Exit Function
            End If

            CommandChildrenUP = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Mirror of CommandChildrenUP that uses the nearest higher number in the same group.
    ''' </summary>
    Private Function CommandChildrenDOWN() As Boolean

        Try

            CommandChildrenDOWN = False

            Dim longMenuCodeNow As Long = Long.Parse(ListBox_Children.SelectedValue.ToString)

            Dim drSelectNow() As DataRow = m_dataSet_MenuChildren.Tables(0).Select("メニュー番号='" & longMenuCodeNow.ToString("D8") & "'")

            If drSelectNow.Length = 0 Then
                Exit Function
            End If

            Dim drSelectOneNow As DataRow = drSelectNow(0)

            Dim stringFilterChildren As String = "処理フラグ='1' AND メニュー番号>" & longMenuCodeNow & " AND メニュー番号 LIKE '" & longMenuCodeNow.ToString("D8").Substring(0, 4) & "%'"
            Dim stringOrderByChildren As String = "メニュー番号 ASC"
            Dim drSelectLower() As DataRow = m_dataSet_MenuChildren.Tables("AAmst業務メニュー").Select(stringFilterChildren, stringOrderByChildren)


            If drSelectLower.Length = 0 Then
                CommandChildrenDOWN = True
                Exit Function
            End If

            drSelectOneNow.BeginEdit()
            drSelectOneNow.Item("メニュー番号") = drSelectLower(0).Item("メニュー番号")
            drSelectOneNow.EndEdit()

            drSelectLower(0).BeginEdit()
            drSelectLower(0).Item("メニュー番号") = longMenuCodeNow.ToString("D8")
            drSelectLower(0).EndEdit()

            If Not CommandChildrenCellSelect() Then
                Exit Function
            End If

            CommandChildrenDOWN = True
        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns the AAmst処理 row for the selected process. It returns Nothing when no process is
    ''' selected, because ToString on the missing value throws and is caught, or when the ID is not
    ''' found.
    ''' </summary>
    Private Function GetNowSelectMenuItem() As DataRow

        Try

            GetNowSelectMenuItem = Nothing
            Dim stringMenuItemID As String = ListBox_MenuItem.SelectedValue.ToString

            Dim drSelect() As DataRow = m_dataSet_MenuItem.Tables(0).Select("処理ID='" & stringMenuItemID & "'")

            If drSelect.Length = 0 Then
                Exit Function
            End If

            Dim drSelectOne As Data.DataRow

            drSelectOne = drSelect(0)

            GetNowSelectMenuItem = drSelectOne

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Grants the permission selected in the not-granted list by setting 処理権限0 to 1 on its row in
    ''' the working table. Both lists are views filtered on that column, so EndEdit moves the row
    ''' into the granted list. No other 処理権限 column is touched.
    ''' </summary>
    Private Function CommandBoolTrue() As Boolean

        Try

            CommandBoolTrue = False

            If ListBox_BoolFalse.SelectedItem Is Nothing Then
                Exit Function
            End If
            Dim NowSelectRecord As DataRowView = ListBox_BoolFalse.SelectedItem
            NowSelectRecord.BeginEdit()
            NowSelectRecord("処理権限0") = "1"
            NowSelectRecord.EndEdit()
            CommandBoolTrue = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Mirror of CommandBoolTrue: sets 処理権限0 to 0 so the selected row moves to the not-granted
    ''' list.
    ''' </summary>
    Private Function CommandBoolFalse() As Boolean

        Try

            CommandBoolFalse = False
            If ListBox_BoolTrue.SelectedItem Is Nothing Then
                Exit Function
            End If
            Dim NowSelectRecord As DataRowView = ListBox_BoolTrue.SelectedItem
            NowSelectRecord.BeginEdit()
            NowSelectRecord("処理権限0") = "0"
            NowSelectRecord.EndEdit()
            CommandBoolFalse = True

        Catch ex As Exception
            ' エラー処理
            Dim oe = New OutputError(ex, "")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' All loading, including the font, colors and data binding, runs once here through
    ''' CommandFormLoad.
    ''' </summary>
    Private Sub Form_SystemEnginerSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Form_Loadの処理

        If CommandFormLoad() = False Then
            ' 表示できなかった場合の処理

            Exit Sub
        End If
    End Sub

    Private Sub Form_SystemEnginerSettings_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Form_Resizeの処理

        Exit Sub

    End Sub

    ''' <summary>
    ''' CommandSave returns False only when an exception was caught, so this dialog covers that
    ''' case.
    ''' </summary>
    Private Sub CustomButton_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Save.Click

        ' Button_Saveのクリック処理

        If CommandSave() = False Then
            ' エラー処理
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00001", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without saving anything.
    ''' </summary>
    Private Sub CustomButton_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each command handler below shows its own error-code dialog whenever its command returns
    ''' False.
    ''' </summary>
    Private Sub CustomButton_ParentAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_ParentAdd.Click
        If Not CommandParentAdd(CustomTextBox_ParentName.Text) Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00009", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Sub
        End If
    End Sub

    Private Sub CustomButton_ParentDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_ParentDelete.Click
        If Not CommandParentDelete() Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00010", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Sub
        End If
    End Sub

    Private Sub CustomButton_ParentUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_ParentUp.Click
        If Not CommandParentUP() Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00011", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Sub
        End If
    End Sub

    Private Sub CustomButton_ParentDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_ParentDown.Click
        If Not CommandParentDOWN() Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00012", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Sub
        End If
    End Sub

    Private Sub CustomButton_ChildrenAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_ChildrenAdd.Click
        If Not CommandChildrenAdd(GetNowSelectMenuItem) Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00013", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Sub
        End If
    End Sub

    Private Sub CustomButton_ChildrenDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_ChildrenDelete.Click
        If Not CommandChildrenDelete() Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00014", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Sub
        End If
    End Sub

    Private Sub CustomButton_ChildrenUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_ChildrenUp.Click
        If Not CommandChildrenUP() Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00016", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Sub
        End If
    End Sub

    Private Sub CustomButton_ChildrenDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_ChildrenDown.Click
        If Not CommandChildrenDOWN() Then
            Dim fErrorCode As New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00016", Me.Icon, New System.Exception)
            fErrorCode.ShowDialog()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Also fires when the bound view reorders or changes, so the dependent lists follow every
    ''' change of parent.
    ''' </summary>
    Private Sub ListBox_Parent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Parent.SelectedIndexChanged
        If Not CommandParentCellSelect() Then
            Exit Sub
        End If
    End Sub

    Private Sub ListBox_Children_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Children.SelectedIndexChanged

        If Not CommandChildrenCellSelect() Then
            Exit Sub
        End If

    End Sub

    Private Sub CustomButton_BoolTrue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_BoolTrue.Click
        If Not CommandBoolTrue() Then
            Exit Sub
        End If
    End Sub

    Private Sub CustomButton_BoolFalse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_BoolFalse.Click
        If Not CommandBoolFalse() Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus like Tab: forward normally, and backward with Shift alone. bln_Shift is
    ''' True when Shift is not the only modifier, and True as SelectNextControl's second argument
    ''' means forward. Marking the key handled keeps the Enter from reaching the control.
    ''' </summary>
    Private Sub Form_SystemEnginerSettings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim bln_Shift As Boolean = ((e.Modifiers = Keys.Shift) = False)
            Me.SelectNextControl(Me.ActiveControl, bln_Shift, True, True, True)
            e.Handled = True
        End If
    End Sub
End Class
