' Hosts a search screen whose input controls come from a definition file, and runs the search that
' the user enters there. A definition file is opened from the toolbar or through the public
' CommandOpenDoc, and a ControlSetting built with this form and the file path does the loading.
' The search button hands the work to searchRunner: check the input, build the SQL, connect, and
' run it. The resulting DataSet opens in a new Form_SearchResults window, which receives this
' form's SettingName, UseReportName and MDI parent. The constructor sets fonts and colours, and
' Enter moves focus between controls.
Imports System.Data.SqlClient
Imports system.Math
Imports jp.co.braravel
Imports jp.co.braravel.Plugin
Imports jp.co.braravel.InterfaceForm
Imports jp.co.braravel.ProgressDialog
Imports jp.co.braravel.XMLCommon
Imports jp.co.braravel.XMLSearch
Imports jp.co.braravel.ResultsDesigner
Imports jp.co.braravel.XMLReport
Imports jp.co.braravel.KibanSystemCommon
Imports jp.co.braravel.CustomComponent
Imports jp.co.braravel.FormColorSettings


Public Class Form_Search

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' InitializeComponent must run first, because SetFontInfo and SetControlsColor only reach the
    ''' controls that already sit in Me.Controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        SetFontInfo()
        Dim setting As FormColorSetting = New FormColorSetting
        setting.SetControlsColor(Me.Controls)

    End Sub

    ''' <summary>
    '''コントロールのフォント情報をキバン定義に変換する。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFontInfo()

        ' GetGothicFont is used as a font family name and passed down as a string, so each control
        ' keeps its own size and style.
        Dim font As KibanFont = KibanFont.GetInstance()
        Me.SetControlFontInfo(Me, font.GetGothicFont())

    End Sub

    ''' <summary>
    '''コントロールのフォントをキバンフォントに設定する
    ''' </summary>
    ''' <param name="ControlFontSet"></param>
    ''' <param name="stringFontName"></param>
    ''' <remarks></remarks>
    Private Sub SetControlFontInfo(ByRef ControlFontSet As System.Windows.Forms.Control, ByVal stringFontName As String)

        ' Only controls whose type name is exactly "Panel" are walked into, and the panels
        ' themselves keep their font. Any other container, including a Panel subclass, has its own
        ' font replaced but its children are not visited here.
        Dim control As System.Windows.Forms.Control
        For Each control In ControlFontSet.Controls
            If control.GetType.Name.Equals(GetType(Panel).Name) Then
                SetControlFontInfo(control, stringFontName)
            Else
                ' Only the family changes. For example, a 9pt Bold control stays 9pt Bold in the
                ' same unit.
                control.Font = New System.Drawing.Font(stringFontName, control.Font.Size, control.Font.Style, control.Font.Unit)
            End If
        Next

    End Sub

#End Region

#Region "プロパティ"
    Private stringDBConnect As String = ""
    Private stringSQLName As String = ""
    Private stringDataTableName As String = ""
    ''' <summary>
    ''' Field initialisers run before the constructor body, so SearchRun receives this form before
    ''' InitializeComponent has created any controls.
    ''' </summary>
    Private searchRunner As SearchRun = New SearchRun(Me)
    ''' <summary>
    ''' Compared case-sensitively with "Easy" when searching; any other value makes CreateSQL
    ''' receive False.
    ''' </summary>
    Private stringSQLMODE As String = "Easy"
    Private stringSQL As String = ""
    Private stringSettingName As String = ""
    Private stringUseReportName As String = ""

    Public Property SettingName() As String
        Get
            Return stringSettingName
        End Get
        Set(ByVal Value As String)
            stringSettingName = Value
        End Set
    End Property

    Public Property SQLStrig() As String
        Get
            Return stringSQL
        End Get
        Set(ByVal Value As String)
            stringSQL = Value
        End Set
    End Property

    Public Property SQLMODE() As String
        Get
            Return stringSQLMODE
        End Get
        Set(ByVal Value As String)
            stringSQLMODE = Value
        End Set
    End Property

    Public Property DBConnect() As String
        Get
            Return stringDBConnect
        End Get
        Set(ByVal Value As String)
            stringDBConnect = Value
        End Set
    End Property

    Public Property SQLName() As String
        Get
            Return stringSQLName
        End Get
        Set(ByVal Value As String)
            stringSQLName = Value
        End Set
    End Property

    Public Property DataTableName() As String
        Get
            Return stringDataTableName
        End Get
        Set(ByVal Value As String)
            stringDataTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' 使用するレポートの名称。空の場合はデフォルトの設定を使用する。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property UseReportName() As String
        Get
            Return stringUseReportName
        End Get
        Set(ByVal Value As String)
            stringUseReportName = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Only the first toolbar button has an action; clicks on any other index are ignored.
    ''' </summary>
    Private Sub ToolBar_Viewer_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar_Viewer.ButtonClick
        Dim ButtonIndex As Integer = ToolBar_Viewer.Buttons.IndexOf(e.Button)

        If ButtonIndex = 0 Then
            CommandOpenDoc()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only if the ControlSetting constructor finishes without throwing. On an
    ''' exception it shows a warning and returns False. The ControlSetting object itself is not
    ''' kept.
    ''' </summary>
    Public Function CommandOpenDoc(ByVal stringFileName As String) As Boolean
        Try
            CommandOpenDoc = False

            Dim setting As ControlSetting = New ControlSetting(Me, stringFileName)

            CommandOpenDoc = True
        Catch ex As Exception
            SSMessageBox.Show("検索フォーム定義のロードに失敗しました。" & vbCrLf & "定義が正しいか確認してください。", _
                "検索フォーム生成失敗", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


    End Function

    ''' <summary>
    ''' Does nothing if the dialog is cancelled. It has no Try block, so an exception from
    ''' ControlSetting propagates to the toolbar handler.
    ''' </summary>
    Private Sub CommandOpenDoc()

        If OpenFileDialog_OpenDoc.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim setting As ControlSetting = New ControlSetting(Me, OpenFileDialog_OpenDoc.FileName)
        End If

    End Sub

    Private Sub Button_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Search.Click
        ' Created before the Try so that the Catch can close it. It is shown only on the A_Group
        ' path.
        Dim progress As ProgressWindowDialog = New ProgressWindowDialog()

        Try
            ' Only a single filled-in group (A_Group) runs a search. None, Failed and Multi_Group
            ' each show a message and stop.
            Select Case Me.searchRunner.IsInputCheck()
                Case SearchRun.enumInputCheck.None
                    SSMessageBox.Show("検索内容が入力されていません。", "未入力", MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning)
                Case SearchRun.enumInputCheck.Failed
                    SSMessageBox.Show("グループのチェックに失敗しました。", "検査失敗", MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)
                Case SearchRun.enumInputCheck.A_Group
                    progress.Title = "検索を実行しています"
                    progress.Minimum = 0
                    ' The range is 0 to 4, but only steps 1 to 3 are reached before the dialog
                    ' closes.
                    progress.Maximum = 4
                    progress.Value = 0
                    progress.Show(Me)
                    progress.Value = 1
                    progress.Message = "検索文字列を取得中です"
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                    Dim strSQL As String
                    If SQLMODE = "Easy" Then
                        strSQL = searchRunner.CreateSQL(True)
                    Else
                        strSQL = searchRunner.CreateSQL(False)
                    End If

                    progress.Value = 2
                    progress.Message = "データベースに接続しています"
                    ' Each early Return below closes the progress dialog first. The Finally block
                    ' still restores the cursor.
                    If searchRunner.Connect() = False Then
                        progress.Close()
                        SSMessageBox.Show("データベースに接続できません。", "接続失敗", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If

                    progress.Value = 3
                    progress.Message = "検索を実行しています"

                    ' Nothing means the query failed. A DataSet with no tables, or with an empty
                    ' first table, is reported as "no data" instead.
                    Dim ds As DataSet = searchRunner.RunSQL(strSQL)
                    If ds Is Nothing Then
                        progress.Close()
                        SSMessageBox.Show("検索に失敗しました。", "検索失敗", MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
                        Return
                    End If

                    If ds.Tables.Count = 0 Then
                        progress.Close()
                        SSMessageBox.Show("検索されるデータがありません。", "データ無し", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    If ds.Tables(0).Rows.Count = 0 Then
                        progress.Close()
                        SSMessageBox.Show("検索されるデータがありません。", "データ無し", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    If Not progress Is Nothing Then
                        progress.Close()
                    End If

                    ' Each search opens its own results window. Copying MdiParent places it in the
                    ' same MDI container as this form, or makes it top-level if this form has
                    ' none.
                    Dim results As Form_SearchResults = New Form_SearchResults()
                    results.SettingName = SettingName
                    results.UseReportName = UseReportName
                    results.SetResultsData(ds)
                    results.MdiParent = MdiParent
                    results.Show()
                Case SearchRun.enumInputCheck.Multi_Group
                    If Not progress Is Nothing Then
                        progress.Close()
                    End If
                    SSMessageBox.Show("複数の検索グループが入力されています。" & vbCrLf & "単一の検索グループのみ入力してください。", _
                        "複数グループ入力", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Select

        Catch ex As Exception
            ' The Finally block resets the cursor again, so the cursor is restored on every exit
            ' path, including the early Returns.
            Me.Cursor = System.Windows.Forms.Cursors.Default  '矢印表示のカーソルにする
            progress.Close()
            SSMessageBox.Show("検索に失敗しました。", "検索失敗", MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default  '矢印表示のカーソルにする
        End Try

    End Sub

    ''' <summary>
    ''' With the panel docked at the bottom it becomes a 48-pixel band, with Search on the left and
    ''' Exit on the right. Docked at the right, it becomes a 96-pixel strip with both buttons
    ''' stacked at the top. Any other dock value leaves the sizes and child docking unchanged.
    ''' </summary>
    Private Sub panel_Button_DockChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles panel_Button.DockChanged
        Select Case panel_Button.Dock
            Case DockStyle.Bottom
                Me.panel_Button.Height = 48
                Me.panel_Search.Dock = DockStyle.Left
                Me.panel_Exit.Dock = DockStyle.Right
            Case DockStyle.Right
                Me.panel_Button.Width = 96
                Me.panel_Exit.Dock = DockStyle.Top
                Me.panel_Search.Dock = DockStyle.Top
        End Select
    End Sub

    Private Sub customButton_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles customButton_Close.Click
        'フォームクローズ
        Me.Close()
    End Sub

    Private Sub Form_Search_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every time the form loads, it opens maximised regardless of its designer size.
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' シフトを押しながらの時は逆順制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then

            'シフトが押されているか
            Dim forcusdir As Boolean
            ' Focus moves backward only when Shift alone is held. Enter with Ctrl+Shift, or with
            ' no modifier, moves forward.
            forcusdir = Not (e.Modifiers = Keys.Shift)

            'コントロールグループの移動
            Me.SelectNextControl(ActiveControl, forcusdir, True, True, True)

            ' Marking the key handled stops Enter from reaching the focused control after focus
            ' has moved.
            e.Handled = True
        End If
    End Sub


End Class
