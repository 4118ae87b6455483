' Runs the main menu window and acts as the plugin host. The caller sets the login properties
' first. Load then applies colors and fonts, clears old XML files, adds a new era row to the code
' table when one is needed, loads every plugin found in the Plugins folder with this form as host,
' and builds the menu bar from imported XML files or from the menu tables. The shared DBControl
' instance stays open while the form runs, and plugins can ask the form to close or reopen it, or
' to rebuild the menu, through OnPluginRaiseEvent. The import menu copies definition files into
' folders under DATA chosen by extension and may add a menu row for them, and closing the form
' runs a backup unless the user chose log off.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms.SendKeys
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.KibanSystemCommon
Imports jp.co.braravel.FormColorSettings
Imports jp.co.braravel.Plugin
Imports Microsoft.Win32
Imports CustomComponent
Imports System.Configuration
Imports system.Runtime.InteropServices

Partial Public Class Form_Main
    Implements IPluginHost

    ''' <summary>
    ''' Load copies whatever the login properties hold at that moment into the options array, so
    ''' they must be set after construction and before the form is shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Windows フォーム デザイナ サポートに必要です。
        InitializeComponent()

        '初期化は InitializeComponent() 呼び出しの後で行ってください。

    End Sub

    '■基盤システムメインフォーム
    '   機能:                       業務メニュー選択する
    '   入力:
    '   処理: 記録
    '               2003.04.23      新規作成
    Private m_stringHojinCode As String    '法人コード
    Private m_stringWorkerCode As String  '職員コード
    Private m_stringWorkerName As String  '職員名称
    Private m_stringUserPower As String   '権限レコード読込用
    Private m_stringUserID As String     '被使用コンポーネントへの値の受け渡し
    Private m_stringPass As String      '被使用コンポーネントへの値の受け渡し
    ''' <summary>
    ''' Load fills this array in a fixed order: UserID, HojinCode, PassWord, WorkerCode, WorkerName,
    ''' UserPower. Index 0 is the user ID and index 5 the power value, and SetMenuList passes the
    ''' array to the menu bar.
    ''' </summary>
    Private m_stringOptions() As String   '本体より受け渡す項目配列

    ''' <summary>
    ''' Only the log off menu sets this. Closing reads it to skip the backup, and ReLogin exposes it
    ''' to whoever showed this form.
    ''' </summary>
    Private m_canReLogin As Boolean = False
    ''' <summary>
    ''' The shared connection object from GetInstance. Several methods fetch it again from
    ''' GetInstance and open it if it is closed before they query.
    ''' </summary>
    Protected m_DBControlKibanDB As DBControl = DBControl.GetInstance

    ''' <summary>
    ''' The menu group, item and item power data that SetMenuList hands to the menu bar together.
    ''' </summary>
    Protected m_DataSet_GroupMenu As DataSet = New DataSet
    Protected m_DataSet_MenuItem As DataSet = New DataSet
    Protected m_DataSet_MenuItemPower As DataSet = New DataSet
    Protected m_DataSet_FontInfo As DataSet = New DataSet

    '活用するプラグインのコレクション
    Private m_plugins As New IPluginCollection

    '△■ＭｅｍｂｅｒＶａｒｉａｂｌｅ■

#Region "プロパティ"

    ''' <summary>
    ''' These properties implement IPluginHost, so each plugin created with this form as host can
    ''' read the login data. The setters only store the value, so a later change does not reach
    ''' m_stringOptions once Load has built it.
    ''' </summary>
    Public Property HojinCode() As String Implements IPluginHost.HojinCode
        Get
            Return m_stringHojinCode
        End Get
        Set(ByVal Value As String)
            m_stringHojinCode = Value
        End Set
    End Property
    Public Property WorkerCode() As String Implements IPluginHost.WorkerCode
        Get
            Return m_stringWorkerCode
        End Get
        Set(ByVal Value As String)
            m_stringWorkerCode = Value
        End Set
    End Property
    Public Property WorkerName() As String Implements IPluginHost.WorkerName
        Get
            Return m_stringWorkerName
        End Get
        Set(ByVal Value As String)
            m_stringWorkerName = Value
        End Set
    End Property
    Public Property UserPower() As String Implements IPluginHost.UserPower
        Get
            Return m_stringUserPower
        End Get
        Set(ByVal Value As String)
            m_stringUserPower = Value
        End Set
    End Property
    Public Property UserID() As String Implements IPluginHost.UserID
        Get
            Return m_stringUserID
        End Get
        Set(ByVal Value As String)
            m_stringUserID = Value
        End Set
    End Property
    Public Property PassWord() As String Implements IPluginHost.PassWord
        Get
            Return m_stringPass
        End Get
        Set(ByVal Value As String)
            m_stringPass = Value
        End Set
    End Property
    ''' <summary>
    ''' Load replaces whatever array was set here before it builds the menu.
    ''' </summary>
    Public Property Options() As String() Implements IPluginHost.Options
        Get
            Return m_stringOptions
        End Get
        Set(ByVal Value As String())
            m_stringOptions = Value
        End Set
    End Property
    ''' <summary>
    ''' True only after the user confirmed log off. It stays False when the form is closed through
    ''' the end menu or in any other way.
    ''' </summary>
    Public ReadOnly Property ReLogin() As Boolean
        Get
            Return m_canReLogin
        End Get
    End Property

#End Region
#Region "メソッド"

    ''' <summary>
    ''' Takes the gothic font name from the KibanFont instance and applies it across the form's
    ''' control tree, keeping each control's own size, style and unit.
    ''' </summary>
    Private Sub SetFontInfo()

        Dim stringGothicFont As String
        With KibanFont.GetInstance()
            stringGothicFont = .GetGothicFont()
        End With
        SetControlFontInfo(Me, stringGothicFont)
    End Sub

    ''' <summary>
    ''' Walks the direct children of the given control. A child whose type name equals that of Panel
    ''' or DockPanel is treated as a container: it is searched recursively and its own font is left
    ''' unchanged. Any other child gets a new Font with the given family.
    ''' </summary>
    Private Sub SetControlFontInfo(ByRef ControlFontSet As Control, ByVal stringFontName As String)

        Dim controlFontSetInControl As Control
        Dim stringControlTypeName As String
        For Each controlFontSetInControl In ControlFontSet.Controls

            stringControlTypeName = controlFontSetInControl.GetType.Name

            ' Only short type names are compared. A class from another namespace that is also
            ' named Panel or DockPanel is recursed into, and a subclass with a different name is
            ' not.
            If stringControlTypeName.Equals(GetType(System.Windows.Forms.Panel).Name) _
             Or stringControlTypeName.Equals(GetType(DockPanel.DockPanel).Name) Then

                SetControlFontInfo(controlFontSetInControl, stringFontName)
            Else
                ' Size, style and unit are copied from the current font, so only the family
                ' changes. Children of non-container controls are not visited by this method.
                controlFontSetInControl.Font = New System.Drawing.Font(stringFontName, _
                                                controlFontSetInControl.Font.Size, _
                                                controlFontSetInControl.Font.Style, _
                                                controlFontSetInControl.Font.Unit)

            End If
        Next controlFontSetInControl
    End Sub


    '□Form_Main.Load□
    '    機能:
    '   EVENT　Form_Main.Form_Main_Load　(sender as object,arg as system.EventArgs)
    '   入力:
    '   処理: 記録
    '               平成15.04.26    新規作成
    Private Sub Form_Main_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        '「プラグイン」クラスを継承した起動プラグインを起動し、重要情報を取得する。
        Dim PluginInfos As PluginInfo()      '今回活用するプラグイン名

        'フォームカラー設定
        Dim integerCterCount As Integer = 0
        ' The order in Load matters. Colors and fonts are applied before the plugins are created,
        ' the era row is added before the menu reads its tables, and m_stringOptions is built
        ' before SetMenuList passes it on.
        Dim myFormColorSetting As New FormColorSetting
        ' Colors are set for the child controls first, and the form's own background is then reset
        ' to the system Control color.
        myFormColorSetting.SetControlsColor(Me.Controls)

        Me.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)

        ' Clears the files in the XML folder before anything else runs in this session.
        DeleteAllXMLFiles()
        ' Any exception inside the era check is handed to OutputError there and not rethrown, so
        ' Load carries on even if the check fails.
        CheckNewNengo()

        'フォント情報取得
        SetFontInfo()


        ' The array is built once here, and the order of the six values fixes their indexes for
        ' every consumer of Options.
        m_stringOptions = New String() {m_stringUserID, m_stringHojinCode, _
                                        m_stringPass, m_stringWorkerCode, _
                                        m_stringWorkerName, m_stringUserPower}
        ' Shows the logged-in worker's name. ShowMessage later overwrites this text with plugin
        ' messages.
        Me.StatusBar1.Text = "【ログインユーザー名：" & m_stringWorkerName & "】"

        ' ToString raises a NullReferenceException when the AppTitle key is missing from the
        ' configuration file.
        Me.Text = ConfigurationSettings.AppSettings("AppTitle").ToString()

        ' Only width and height are applied, giving 1024 by 768. The 0, 0 location is ignored
        ' because BoundsSpecified excludes X and Y.
        Me.SetBounds(0, 0, CType( _
                     1024, Integer), CType( _
                     768, Integer), System.Windows.Forms.BoundsSpecified.Width Or System.Windows.Forms.BoundsSpecified.Height)


        'Pluginフォルダ内のPluginファイルを調査し、取得する。
        PluginInfos = PluginInfo.FindPlugins(Path.Combine(Application.StartupPath, "Plugins"))
        '取得したプラグインの内、利用するプラグインを「プラグインコレクション」に登録する。
        Me.m_plugins.Clear()
        ' Each plugin found is created with this form as its host, so it can call back through
        ' IPluginHost. Clear runs first so the collection holds only the plugins found now.
        For integerCterCount = 0 To PluginInfos.Length - 1 Step 1
            Me.m_plugins.Add(PluginInfos(integerCterCount).CreateInstance(Me))
        Next integerCterCount


        ' The menu bar receives the same collection object that CreateFilterString and the plugin
        ' info form read later.
        Me.OfficeMenuListBar1.Plugins = Me.m_plugins

        ' Band 0 is selected on the first display. The menu rebuild path passes the previously
        ' selected band instead.
        Call SetMenuList(0)

    End Sub

    '□Form_Main.SetMenuList□
    '   機能: メニュー部の設定を行う。
    '   入力:
    '   処理: 記録
    '               平成15.05.28    新規作成
    Private Sub SetMenuList(ByVal integerBandNo As Integer)

        ' Fills the three menu data sets, hands them to the menu bar with the user's power value
        ' and the options array, and then selects the band given by integerBandNo.
        Dim dbFields_Cond As DBFields = New DBFields(1)
        '   DB接続
        If m_DBControlKibanDB.IsConnected = False Then
            ' Opens the shared connection if needed, because a plugin event can leave it closed.
            m_DBControlKibanDB.Open()
        End If

        ' All three XML files must exist for the file path to be used. If even one is missing, all
        ' three data sets come from the database, so files and tables are never mixed.
        If File.Exists(Application.StartupPath & "\\INIT_MENU.XML") And File.Exists(Application.StartupPath & "\\INIT_MENULIST.XML") And File.Exists(Application.StartupPath & "\\INIT_POWER.XML") Then
            '保存された設定ファイルから読み込む
            '（システム管理　Ｍ／Ｔでインポートされる）
            m_DataSet_GroupMenu.ReadXml(Application.StartupPath & "\\INIT_MENU.XML")
            m_DataSet_MenuItem.ReadXml(Application.StartupPath & "\\INIT_MENULIST.XML")
            m_DataSet_MenuItemPower.ReadXml(Application.StartupPath & "\\INIT_POWER.XML")
        Else
            '   メニューデータデータセットの取得
            '   業務メニューテーブルすべて
            m_DataSet_GroupMenu = m_DBControlKibanDB.SelectTable("AAmst業務メニュー", _
    Nothing, Nothing, _
    "メニュー番号 ASC")

            '   処理テーブルすべて
            m_DataSet_MenuItem = m_DBControlKibanDB.SelectTable("AAmst処理", _
                                 Nothing, Nothing, "")

            '   処理権限すべて
            m_DataSet_MenuItemPower = m_DBControlKibanDB.SelectTable("AAmst処理権限", _
                       Nothing, Nothing, "")

        End If
        ' Group menus, items and item powers go to the menu bar together with m_stringUserPower
        ' and the options array built in Load.
        Me.OfficeMenuListBar1.SetMenuList(Me.m_DataSet_GroupMenu, Me.m_DataSet_MenuItem, _
                                          Me.m_DataSet_MenuItemPower, Me.m_stringUserPower, Me.m_stringOptions)

        ' Selects the requested band after the menu is built.
        Me.OfficeMenuListBar1.SelectBand(integerBandNo)
    End Sub


    '□Form_Main.CheckNewNengo□
    '   機能: 新元号が必要ならば追加する・・
    '   入力:
    '   処理: 記録
    '               平成21.06.08   新規作成
    Private Sub CheckNewNengo()
        ' Reads the code kind named 元号 and loads its codes in display order. NewNengoCheck then
        ' decides from the list of code names whether a new era must be added. When it must, every
        ' existing row moves down one place and a new row goes in at display order 1.
        Try
            Dim NewNengoCheck As NewNengoCheck

            Dim dataSetLast As DataSet = New DataSet()
            Dim dataSetCode As DataSet = New DataSet()

            Dim dbFields_Get As DBFields = New DBFields(1)
            Dim dbFields_Con As DBFields = New DBFields(1)
            Dim ArrayList_Nengo As ArrayList = New ArrayList()


            Dim rowFirst As DataRow
            Dim rowOld As DataRow
            Dim rowNew As DataRow

            Dim DateTime_NewDate As DateTime

            'コントロールの初期化
            Dim DBControl_KibanDB As DBControl = DBControl.GetInstance()

            dbFields_Get.AddField(New DBField("コード種別名称", "元号"))
            ' Only the first column of the first row is used as the code kind key. An empty result
            ' raises at Rows(0), and the Catch handles it.
            dataSetLast = m_DBControlKibanDB.SelectTable("AAmstコード種別", Nothing, dbFields_Get, "")

            dbFields_Con.AddField(New DBField("コード種別", dataSetLast.Tables(0).Rows(0)(0)))
            ' Sorted by 表示順, so the name list given to NewNengoCheck is in display order.
            dataSetCode = m_DBControlKibanDB.SelectTable("AAmstコード", Nothing, dbFields_Con, "表示順 ASC")

            For Each rowFirst In dataSetCode.Tables(0).Rows
                ArrayList_Nengo.Add(rowFirst("コード名称").ToString)
            Next

            NewNengoCheck = New NewNengoCheck(ArrayList_Nengo)

            If NewNengoCheck.CheckNewNengo = True Then
                For Each rowOld In dataSetCode.Tables(0).Rows
                    rowOld.BeginEdit()
                    ' Only the row currently at display order 1 gets its end date closed. The text
                    ' compare runs before that row's order is shifted below, so the old first row
                    ' is still found.
                    If rowOld("表示順").ToString.Equals("1") = True Then
                        ' The end date is the day before the new era starts. It is stored as a
                        ' number made from the year, a two-digit month and a two-digit day, so
                        ' year Y, month 4, day 30 becomes Y followed by 0430.
                        DateTime_NewDate = DateAdd(DateInterval.Day, -1, NewNengoCheck.NewDate)
                        rowOld("終了年月日") = Long.Parse(DateTime_NewDate.Year.ToString & DateTime_NewDate.Month.ToString("D2") & DateTime_NewDate.Day.ToString("D2"))
                    End If
                    ' Every row moves down by one, so orders 1, 2, 3 become 2, 3, 4, which leaves
                    ' 1 free for the new row.
                    rowOld("表示順") = (Integer.Parse(rowOld("表示順").ToString) + 1).ToString
                    rowOld.EndEdit()
                Next


                ' The new row takes its name, usage and code from NewNengoCheck, and its start
                ' date is built in the same numeric format.
                rowNew = dataSetCode.Tables(0).NewRow()
                rowNew.BeginEdit()
                rowNew("コード種別") = dataSetLast.Tables(0).Rows(0)(0).ToString
                rowNew("コード名称") = NewNengoCheck.Nengo
                rowNew("コード用途") = NewNengoCheck.InitialNengo
                rowNew("コード") = NewNengoCheck.NengoCode
                rowNew("表示順") = 1
                rowNew("開始年月日") = Long.Parse(NewNengoCheck.NewDate.Year.ToString & NewNengoCheck.NewDate.Month.ToString("D2") & NewNengoCheck.NewDate.Day.ToString("D2"))
                ' A fixed end value in the same eight-digit numeric format.
                rowNew("終了年月日") = 20301231
                rowNew.EndEdit()

                ' The row is added after the loop, so it is not shifted itself.
                dataSetCode.Tables(0).Rows.Add(rowNew)

            End If

            ' Writes the edited rows and the added row back in one update.
            If dataSetCode.HasChanges Then
                DBControl_KibanDB.UpdateDataSet(dataSetCode, dataSetCode.Tables(0).TableName)
            End If

            ' When rows carry errors after the update, their messages are collected and shown. The
            ' method then returns before AcceptChanges, so the rows keep their pending state.
            If dataSetCode.HasErrors Then

                Dim errorString As New System.IO.StringWriter()

                ' エラーがある場合、それらの行を取得します。
                Dim rowErrors As DataRow() = dataSetCode.Tables(0).GetErrors

                errorString.WriteLine("変更は保存されませんでした。詳細については、レコードを個別に検証してください。次のレコードにエラーがありました:" & vbCrLf)

                ' 行エラー情報をメッセージボックスに表示します。
                Dim rowError As DataRow
                For Each rowError In rowErrors
                    errorString.WriteLine(rowError.RowError)
                Next

                SSMessageBox.Show(errorString.ToString(), _
                "保存に失敗しました", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
                Return
            End If

            ' Marks the local rows as unchanged after a successful save.
            dataSetCode.AcceptChanges()

        Catch ex As Exception
            ' 例外処理
            Dim CatchError As OutputError = New OutputError(ex, "")
        End Try
    End Sub


    Private Sub Form_Main_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

    End Sub

    Private Sub TreeView_Menu_AfterSelect(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Menu.AfterSelect
    End Sub

    Private Sub CloseWindow()
        On Error Resume Next
    End Sub


    '■プラグインクラス（クリックで開く）
    Private Sub TreeView_Menu_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TreeView_Menu.DoubleClick
        ' Under Option Strict Off, eventSender is late-bound and SelectedNode is resolved at run
        ' time. With no node selected, reading Text raises.
        If Not eventSender.SelectedNode.Text = "" Then

            CloseWindow()
        End If
    End Sub


    Private Sub ListBar_Kiban_SelectedGroupChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub Form_Main_Layout(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout

    End Sub

    ''' <summary>
    ''' Closing through this menu leaves m_canReLogin False, so the Closing handler runs the backup.
    ''' </summary>
    Private Sub Menu_End_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem_End.Click

        Dim intSshowResult As DialogResult _
         = SSMessageBox.Show("終了しますか？" _
                           , "終了確認" _
                           , MessageBoxButtons.OKCancel _
                           , MessageBoxIcon.Information)
        ' Cancel leaves the form open and does nothing else.
        Select Case intSshowResult
            Case DialogResult.OK
                ' 「終了」
                Me.Close()

            Case DialogResult.Cancel
                ' 「キャンセル」

        End Select
    End Sub

    ''' <summary>
    ''' Gives plugins this form as the window they can use as an owner.
    ''' </summary>
    Public ReadOnly Property HostForm() As System.Windows.Forms.Form Implements IPluginHost.HostForm
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' The plugin argument is not used. Each message simply replaces the status bar text, including
    ''' the login name shown by Load.
    ''' </summary>
    Public Sub ShowMessage(ByVal plugin As IPlugin, ByVal stringMessage As String) Implements IPluginHost.ShowMessage
        '状態をStatusBarに表示

        Me.StatusBar1.Text = stringMessage
    End Sub
    Private Sub DeleteAllXMLFiles()


        ' The path is relative, so it resolves against the current working directory rather than
        ' the application folder.
        Dim stringPath As String = ".\XML"
        Dim longCount As Long
        '指定パスにフォルダが存在する時
        If Directory.Exists(stringPath) Then
            Dim fileArray() As String = _
                    Directory.GetFiles(stringPath)
            ' Only files directly in the folder are deleted, and subfolders are left in place.
            For longCount = 0 To fileArray.LongLength - 1 Step 1
                '指定されたファイルを削除する                
                File.Delete(fileArray(longCount))
            Next longCount
        End If

    End Sub


    Private Sub DockPanel_Menu_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DockPanel_Menu.Resize
        ' The menu bar is initialized again on every resize of the dock panel that holds it.
        Me.OfficeMenuListBar1.Initialize()
    End Sub

    Private Sub ToolBar_Kiban_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar_Kiban.ButtonClick

    End Sub

    Private Sub MenuItem_Optimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Optimize.Click
        ' Compacts the database file. It closes the shared connection, refuses to run when the
        ' file is missing or a lock file sits next to it, compacts through AccessUtil, empties the
        ' Optimize folder, and finally reopens the connection. The reopen happens even when the
        ' checks failed.
        m_DBControlKibanDB = DBControl.GetInstance


        If m_DBControlKibanDB.IsConnected = True Then
            m_DBControlKibanDB.Close()
        End If


        Dim booleanEnabled As Boolean = True
        Dim stringFileName As String
        Dim Connection As String
        ' The file name comes from DBControl.DataFileName and is looked up under the application
        ' folder.
        stringFileName = Path.Combine(Application.StartupPath, DBControl.DataFileName)
        '指定されたパスのファイルが存在する場合
        If Not File.Exists(stringFileName) Then

            SSMessageBox.Show("データベースファイルが見つかりません。", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            booleanEnabled = False
        End If

        ' Substring drops the last four characters, so data.mdb is checked as data.ldb. An
        ' existing lock file means another session has the database open.
        If booleanEnabled And File.Exists(stringFileName.Substring(0, Len(stringFileName) - 4) + ".ldb") Then
            SSMessageBox.Show("データベースファイルが排他的にロックされているため処理を実行できません。", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            booleanEnabled = False
        End If


        ' True only when the file exists and no lock file was found.
        If booleanEnabled Then

            Dim booleanOptimize As Boolean
            'コネクションの文字列を作成
            Connection = DBControl.GetInstance.ConnectString
            '最適化
            booleanOptimize = AccessUtil.CompactDataBase(Application.StartupPath, stringFileName, Connection)

            Dim strFileName As String

            ' Every file in the Optimize folder under the application folder is deleted after
            ' compaction, whether it succeeded or not.
            For Each strFileName In Directory.GetFiles(Path.Combine(Application.StartupPath, "Optimize"))
                File.Delete(strFileName)
            Next

            ' AccessUtil returns True on success, and only that result picks the message.
            If booleanOptimize Then
                SSMessageBox.Show("最適化に成功しました。")
            Else
                SSMessageBox.Show("最適化に失敗しました。")
            End If

        End If

        ' Reopens the connection so the rest of the form finds it open, as SetMenuList and the
        ' import methods expect.
        If m_DBControlKibanDB.IsConnected = False Then
            m_DBControlKibanDB.Open()
        End If

    End Sub


    Private Sub Form_Main_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' The backup through Class_BackUp runs when the form closes for any reason other than log
        ' off. This handler never cancels the close.
        If Me.m_canReLogin = False Then
            Dim backupper As BackUpAndRestore.Class_BackUp
            backupper = New BackUpAndRestore.Class_BackUp(Me)
            backupper.CommandBackUp()
        End If


    End Sub

    Private Sub Form_Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Enter moves the focus to the next tab stop, or to the previous one when Shift is the
            ' only modifier. Nested controls are included and the order wraps around. Handled
            ' stops further processing of the key.
            Me.SelectNextControl(Me.ActiveControl, Not e.Modifiers = Keys.Shift, True, True, True)
            e.Handled = True
        End If
    End Sub


    Private Sub MenuItem_LogOFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_LogOFF.Click

        Dim resultDialog As DialogResult _
        = SSMessageBox.Show("ログオフしますか？" _
                                        , "ログオフ" _
                                        , MessageBoxButtons.OKCancel _
                                        , MessageBoxIcon.Information)

        If resultDialog = Windows.Forms.DialogResult.OK Then
            ' The flag is set before Close so the Closing handler sees it and skips the backup,
            ' and the caller can then read ReLogin.
            Me.m_canReLogin = True
            Me.Close()

        End If

    End Sub


    Private Sub MenuItem_Inport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Inport.Click
        ' Imports definition files. The dialog filter lists only the kinds the loaded plugins
        ' handle. For each chosen file, CheckDBMenu decides whether to go ahead and whether the
        ' name is new, CopyDefineFile stores the file, and CreateDBMenu adds a menu row only for a
        ' new name. Any exception from these steps is shown in the error dialog with code
        ' AAFM001-10001.
        Dim fileDialogObject As New OpenFileDialog()
        'フィルタの設定
        Try
            With fileDialogObject
                .Filter = CreateFilterString()


                Dim resultDialog As DialogResult = fileDialogObject.ShowDialog

                Dim booleanResult As Boolean

                Dim stringFilePath As String
                Dim stringExt As String
                Dim stringName As String

                Dim booleanNewName As Boolean

                If resultDialog = DialogResult.OK Then
                    ' Multiselect is not set on the dialog, so FileNames holds the single chosen
                    ' path.
                    For Each stringFilePath In CType(fileDialogObject, OpenFileDialog).FileNames
                        ' GetExtension keeps the leading dot, which is why the extension cases in
                        ' the helper methods are written with the dot, such as .KFD.
                        stringExt = System.IO.Path.GetExtension(stringFilePath)
                        stringName = System.IO.Path.GetFileNameWithoutExtension(stringFilePath)

                        If stringExt.ToUpper.Equals("DAT") Then

                        End If

                        ' Reset to True for each file. CheckDBMenu sets it to False when the user
                        ' agrees to overwrite an existing entry.
                        booleanNewName = True

                        ' False means the user cancelled the overwrite, so the file is neither
                        ' copied nor registered.
                        booleanResult = CheckDBMenu(stringName, booleanNewName, stringExt)

                        If booleanResult Then
                            Call CopyDefineFile(stringFilePath, stringName, stringExt)

                            ' An overwritten entry already has its menu row, so only a new name
                            ' gets one.
                            If booleanNewName Then
                                Call CreateDBMenu(stringName, stringExt)
                            End If

                        End If

                    Next
                End If

                SSMessageBox.Show("インポート完了", "完了", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End With
        Catch ex As Exception
            Dim errFrm As New jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("AAFM001-10001", Me.Icon, ex)
            errFrm.ShowDialog()
        End Try
    End Sub

    Private Sub CreateDBMenu(ByVal stringName As String, ByVal stringExt As String)
        ' Adds a business menu row for a newly imported .KFD or .TRD file. For the other
        ' extensions booleanCreateMenu stays False and nothing is written.
        Try

            Dim booleanCreateMenu As Boolean _
                                         = False
            Dim stringControllID As String _
                                         = ""
            Dim stringGroupMenuID As String _
                                         = ""
            Dim stringControllGroupMenuID As String _
                                         = ""
            Dim stringParameterFlag As String _
                                         = ""
            Dim stringFolderPass As String _
                                         = ""

            m_DBControlKibanDB = DBControl.GetInstance

            If Not m_DBControlKibanDB.IsConnected Then
                m_DBControlKibanDB.Open()
            End If

            ' Each menu-creating extension sets the group 処理ID it is filed under, a default menu
            ' number and the folder recorded on the row.
            Select Case stringExt.ToUpper

                Case ".KCD"                                 '■けんさくくん用データベース・ファイルに関する情報定義情報ファイル                   

                    booleanCreateMenu = False

                Case ".KFD"                                 '■けんさくくん用検索初期画面定義情報ファイル

                    booleanCreateMenu = True

                    stringControllGroupMenuID = "ZBFM001"

                    stringControllID = "ZBFM002"

                    stringGroupMenuID = "40130001"

                    stringParameterFlag = "40140001"

                    stringFolderPass = ".\DATA\けんさくくん\検索フォーム定義\"

                Case ".KRD"                                 '■けんさくくん用検索結果単票表示定義情報ファイル

                    booleanCreateMenu = False

                Case ".TCD"                         '■ちょうひょうくん用データベース・ファイルに関する情報定義情報ファイル      

                    booleanCreateMenu = False


                Case ".TRD"                                 '■ちょうひょうくん用帳票定義情報ファイル

                    booleanCreateMenu = True

                    stringControllGroupMenuID = "ZCFM001"

                    stringControllID = "ZCFM002"

                    stringGroupMenuID = "40090001"

                    stringParameterFlag = "40100001"

                    stringFolderPass = ".\DATA\ちょうひょうくん\帳票定義\"
            End Select

            If booleanCreateMenu Then

                Dim dbFields_get As DBFields _
                 = New DBFields(1)

                Dim dbFields_condition As DBFields _
                 = New DBFields(1)

                Dim dataSet_Temp As DataSet

                ' Selects the menu number of the rows whose 処理ID equals the group ID, sorted in
                ' descending order so that Rows(0) holds the largest.
                dbFields_get.AddField(New DBField("メニュー番号", "", True))

                dbFields_condition.AddField(New DBField("処理ID", stringControllGroupMenuID))

                dataSet_Temp = m_DBControlKibanDB.SelectTable("AAmst業務メニュー" _
                                 , dbFields_get _
                                 , dbFields_condition _
                                 , "メニュー番号 DESC")

                ' The new menu number is the largest existing one plus one, so 40130005 becomes
                ' 40130006. With no rows, the default from the Select Case is kept. Int64.Parse
                ' raises if the stored number is not numeric.
                If dataSet_Temp.Tables(0).Rows.Count > 0 Then
                    stringGroupMenuID = (Int64.Parse(dataSet_Temp.Tables(0).Rows(0)(0).ToString) + 1).ToString
                End If


                dbFields_condition = New DBFields(1)

                dbFields_condition.AddField(New DBField("処理ID", stringControllID))

                dataSet_Temp = m_DBControlKibanDB.SelectTable("AAmst業務メニュー" _
                                         , dbFields_get _
                                         , dbFields_condition _
                                         , "メニュー番号 DESC")

                If dataSet_Temp.Tables(0).Rows.Count > 0 Then
                    stringParameterFlag = (Int64.Parse(dataSet_Temp.Tables(0).Rows(0)(0).ToString) + 1).ToString
                End If


                ' The row stores level label 2 and process flag 2, with the file name without its
                ' extension as the menu name and the extension with its dot as the file type.
                Dim dbFields_Insert As DBFields _
                         = New DBFields(7)

                '   メニュー番号
                dbFields_Insert.AddField(New DBField("メニュー番号", stringGroupMenuID, True))

                '   処理ID
                dbFields_Insert.AddField(New DBField("処理ID", stringControllGroupMenuID, True))

                '   階層ラベル
                dbFields_Insert.AddField(New DBField("階層ラベル", "2", True))

                '   メニュー名称
                dbFields_Insert.AddField(New DBField("メニュー名称", stringName, True))

                '   処理フラグ
                dbFields_Insert.AddField(New DBField("処理フラグ", "2", True))

                '   フォルダパス
                dbFields_Insert.AddField(New DBField("フォルダパス", stringFolderPass, True))

                '   ファイルタイプ
                dbFields_Insert.AddField(New DBField("ファイルタイプ", stringExt, True))

                ' A False result from InsertQuery becomes an exception, and the Catch rethrows it
                ' to the import handler's error dialog.
                If m_DBControlKibanDB.InsertQuery("AAmst業務メニュー", dbFields_Insert) = False Then
                    Throw New Exception("業務メニューの登録に失敗しました。")


                End If


            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Decides whether an import may go ahead and whether its name is new. Names for .KFD and .TRD
    ''' are looked up in the menu table, and other extensions are looked up as files under DATA. It
    ''' returns False only when an entry exists and the user cancels, and isNewName becomes False
    ''' only when the user agrees to overwrite.
    ''' </summary>
    Private Function CheckDBMenu(ByVal stringName As String, ByRef isNewName As Boolean, ByVal stringExt As String) As Boolean
        Try
            Dim stringFilePass As String
            Dim stringSelectControllID As String


            stringFilePass = Application.StartupPath & "\DATA"

            isNewName = True

            m_DBControlKibanDB = DBControl.GetInstance

            If Not m_DBControlKibanDB.IsConnected Then
                m_DBControlKibanDB.Open()
            End If


            Dim dbFields_Select As DBFields _
             = New DBFields(1)

            Dim dbFields_Condition As DBFields _
             = New DBFields(2)

            Dim dataSet_Temp As DataSet

            ' Stays empty for the file-based kinds, which sends them to the file check below.
            stringSelectControllID = ""

            dbFields_Select.AddField(New DBField("メニュー名称", "", True))

            dbFields_Condition.AddField(New DBField("メニュー名称", stringName))

            Select Case stringExt.ToUpper

                Case ".KCD"                                 '■けんさくくん用データベース・ファイルに関する情報定義情報ファイル
                    stringFilePass = stringFilePass & "\けんさくくん\接続定義"

                Case ".KFD"                                 '■けんさくくん用検索初期画面定義情報ファイル

                    ' The LIKE condition matches any 処理ID starting with ZBFM, so rows under both
                    ' the group and the item ID count.
                    stringSelectControllID = "ZBFM%"

                Case ".KRD"                                 '■けんさくくん用検索結果単票表示定義情報ファイル

                    stringFilePass = stringFilePass & "\けんさくくん\単票表示定義"

                Case ".TCD"                         '■ちょうひょうくん用データベース・ファイルに関する情報定義情報ファイル      

                    stringFilePass = stringFilePass & "\ちょうひょうくん\接続定義"

                Case ".TRD"                                 '■ちょうひょうくん用帳票定義情報ファイル


                    stringSelectControllID = "ZCFM%"

            End Select

            ' Under Option Strict Off a nonzero Length converts to True, so this branch runs only
            ' when a LIKE pattern was set.
            If stringSelectControllID.Length Then

                dbFields_Condition.AddField(New DBField("処理ID", stringSelectControllID, DBField.EQUAL_LIKE))

                dataSet_Temp = m_DBControlKibanDB.SelectTable("AAmst業務メニュー", dbFields_Select, dbFields_Condition, "")


                If dataSet_Temp.Tables(0).Rows.Count > 0 Then

                    If SSMessageBox.Show("既に同一名称のものが登録されています。" & Environment.NewLine & "更新しますか？" _
                                                     , "更新確認" _
                                                     , MessageBoxButtons.OKCancel _
                                                     , MessageBoxIcon.Question) = DialogResult.Cancel Then
                        Return False
                    Else
                        isNewName = False
                        Return True
                    End If


                End If

                Return True

            Else
                ' For the file-based kinds, this is the same target path that CopyDefineFile
                ' writes. An extension outside the five cases checks directly in the DATA folder,
                ' and so does the copy.
                stringFilePass = stringFilePass & "\" & stringName & stringExt

                If File.Exists(stringFilePass) Then

                    If SSMessageBox.Show("既に同一名称のものが登録されています。" & Environment.NewLine & "更新しますか？" _
                                                     , "更新確認" _
                                                     , MessageBoxButtons.OKCancel _
                                                     , MessageBoxIcon.Question) = DialogResult.Cancel Then
                        Return False
                    Else
                        isNewName = False
                        Return True
                    End If


                Else
                    Return True
                End If

            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies the chosen file into the DATA subfolder for its extension, keeping its name and
    ''' extension. The three file-based kinds use the same folders that CheckDBMenu checks.
    ''' </summary>
    Private Sub CopyDefineFile(ByVal stringInportFile As String, ByVal stringName As String, ByVal stringExt As String)
        Try

            Dim stringFilePass As String
            'ファイルをコピーします。

            stringFilePass = Application.StartupPath & "\DATA"

            Select Case stringExt.ToUpper

                Case ".KCD"                                 '■けんさくくん用データベース・ファイルに関する情報定義情報ファイル
                    stringFilePass = stringFilePass & "\けんさくくん\接続定義"

                Case ".KFD"                                 '■けんさくくん用検索初期画面定義情報ファイル
                    stringFilePass = stringFilePass & "\けんさくくん\検索フォーム定義"

                Case ".KRD"                                 '■けんさくくん用検索結果単票表示定義情報ファイル
                    stringFilePass = stringFilePass & "\けんさくくん\単票表示定義"

                Case ".TCD"                         '■ちょうひょうくん用データベース・ファイルに関する情報定義情報ファイル      
                    stringFilePass = stringFilePass & "\ちょうひょうくん\接続定義"

                Case ".TRD"                                 '■ちょうひょうくん用帳票定義情報ファイル
                    stringFilePass = stringFilePass & "\ちょうひょうくん\帳票定義"
            End Select
            stringFilePass = stringFilePass & "\" & stringName & stringExt

            ' An error from the copy, such as a missing target folder, is rethrown to the import
            ' handler.
            FileCopy(stringInportFile, stringFilePass)


        Catch ex As System.Exception
            '保存に失敗            
            Throw (ex)
        End Try
    End Sub


    ''' <summary>
    ''' Builds the dialog filter from the loaded plugins. Each known plugin label switches on the
    ''' extensions it handles, and each switched-on kind adds a description and pattern pair in a
    ''' fixed order.
    ''' </summary>
    Private Function CreateFilterString() As String
        Try
            Dim stringResult As String

            Dim booleanKcd As Boolean = False
            Dim booleanKfd As Boolean = False
            Dim booleanKrd As Boolean = False
            Dim booleanTcd As Boolean = False
            Dim booleanTrd As Boolean = False
            Dim booleanReport As Boolean = False
            Dim stringSelect As String

            Dim integerCounter As Integer

            Dim plugin As IPlugin

            For integerCounter = 0 To Me.m_plugins.Count - 1 Step 1

                plugin = Me.m_plugins.Item(integerCounter)

                ' Labels not listed here add nothing. Several labels can switch on the same kind,
                ' and that kind still appears only once.
                Select Case plugin.ClassLabel


                    Case "PluginCyriVioViewer"
                        booleanKcd = True
                        booleanKfd = True
                        booleanKrd = True

                    Case "PluginCyriVioDesignerEdit"
                        booleanKcd = True
                        booleanKfd = True
                        booleanKrd = True

                    Case "PluginCyriVioDBConectInit"
                        booleanKcd = True

                    Case "PluginWeltaVioViewer"
                        booleanTcd = True
                        booleanTrd = True
                        booleanReport = True

                    Case "PluginWeltaVioDesignerEdit"
                        booleanTcd = True
                        booleanTrd = True
                        booleanReport = True

                    Case "PluginWeltaVioDBConectInit"
                        booleanTcd = True
                        booleanTrd = True

                End Select
            Next integerCounter

            stringSelect = ""

            If booleanKcd Then
                stringSelect = stringSelect & "|" & "けんさくくん接続定義ファイル (*.KCD)|*.KCD"
            End If

            If booleanKfd Then
                stringSelect = stringSelect & "|" & "けんさくくん検索フォーム定義ファイル (*.KFD)|*.KFD"
            End If
            If booleanKrd Then
                stringSelect = stringSelect & "|" & "けんさくくん検索結果フォーム定義ファイル (*.KRD)|*.KRD"
            End If
            If booleanTcd Then
                stringSelect = stringSelect & "|" & "ちょうひょうくん接続定義ファイル (*.TCD)|*.TCD"
            End If
            If booleanTrd Then
                stringSelect = stringSelect & "|" & "ちょうひょうくん帳票定義ファイル (*.TRD)|*.TRD"
            End If

            ' Every entry starts with a separator, so Substring(1) drops the first one. With only
            ' .KCD enabled, for example, the result is the description, a bar and *.KCD. When no
            ' plugin matches, the string is empty and Substring raises, and the import handler
            ' reports it.
            stringResult = stringSelect.Substring(1)

            Return stringResult
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function


    ''' <summary>
    ''' Plugins signal the host through the menu bar. The type name of the event argument picks the
    ''' action, and only the three argument types below are acted on.
    ''' </summary>
    Private Sub OfficeMenuListBar1_OnPluginRaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles OfficeMenuListBar1.OnPluginRaiseEvent
        Dim integerBandNo As Integer

        Select Case CType(e, System.EventArgs).GetType().Name
            Case GetType(MenuReMakeEventArgs).Name
                '5.	メニューが作成されている場合    ・	所属権限が変更になった場合等
                '    1.	変更されている場合は再描画する。

                Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' Waits one second under the wait cursor before the message and the rebuild.
                System.Threading.Thread.Sleep(1000)
                Cursor = System.Windows.Forms.Cursors.Default

                SSMessageBox.Show("メニュー内容が更新されました。", "メニュー更新", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' The selected band is saved before Clear and passed to SetMenuList, so the user
                ' stays on the same band after the rebuild.
                integerBandNo = Me.OfficeMenuListBar1.SelectedBand
                Me.OfficeMenuListBar1.Clear()
                Me.SetMenuList(integerBandNo)
            Case GetType(MainDBCloseEventArgs).Name
                'MainDBを閉じる。
                If m_DBControlKibanDB.IsConnected = True Then
                    ' Closes the shared connection at a plugin's request. The open case below
                    ' restores it, and each case checks the current state first, so repeated
                    ' requests do no harm.
                    m_DBControlKibanDB.Close()
                End If
            Case GetType(MainDBOpenEventArgs).Name
                'MainDBを開く
                If m_DBControlKibanDB.IsConnected = False Then
                    m_DBControlKibanDB.Open()
                End If

        End Select
    End Sub

    Private Sub MenuItem_Plugin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_PluginInfo.Click
        Dim formPluginInfo As New Form_PluginInfo
        ' Passes the loaded plugin collection to the information form.
        formPluginInfo.CommandFormLoad(Me.m_plugins)
    End Sub

    Private Sub Form_Main_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter

        ' Only file drops are accepted, and any other data shows the no-drop cursor.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            ' ドロップされたものがファイルならドロップ効果をコピーにする
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub Form_Main_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim stringFile As String()
        stringFile = CType(CType(e.Data.GetData(DataFormats.FileDrop, False), Object), String())

    End Sub

#End Region


End Class
