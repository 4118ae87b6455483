' Shows a modal grid of the installed plugins and lets the user install more plugin files. The
' caller passes a plugin collection to CommandFormLoad. It applies the Gothic font and the shared
' color settings, then fills the first table of the form's data set with one row per named plugin.
' Finally it binds the grid to that table read-only and opens the form as a dialog. The install
' button hands the chosen .PLG files to the installer and reports the result in a message box.
Imports jp.co.braravel.SSErrorDialog
Imports jp.co.braravel.Plugin
Imports jp.co.braravel.KibanSystemCommon

Public Class Form_PluginInfo

#Region "コンストラクタ(既定値)"
	''' <summary>
	''' コンストラクタ
	''' </summary>
	Public Sub New()
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化を追加します。
	End Sub
#End Region

#Region "プラグイン情報表示処理"
	''' <summary>
	''' プラグイン情報表示処理
	''' </summary>
	Public Sub CommandFormLoad(ByVal pluginsCollection As IPluginCollection)
		Call SetFontInfo()

		'フォームの色を設定
		Dim FCS As FormColorSettings.FormColorSetting
		Dim DataGridTableStyle As System.Windows.Forms.DataGridTableStyle

		' The grid must already have at least one table style from the designer, since Item(0) is
		' read without a check.
		DataGridTableStyle = Me.DataGrid_PluginInfo.TableStyles.Item(0)

		FCS = New FormColorSettings.FormColorSetting
		With FCS
			'画面
			Call .SetControlsColor(CType(Me.Controls, System.Windows.Forms.Control.ControlCollection))
		End With
		Call FCS.SetDataGridTableStyleColor(DataGridTableStyle)

		'レコードセット
		Dim iPlugin As IPlugin
		Dim NewRow As System.Data.DataRow
		For Each iPlugin In pluginsCollection
			' Plugins whose name is empty or only spaces get no row; for example, a name of "  "
			' trims to "" and is skipped.
			If Not iPlugin.Name.Trim().Equals("") Then
				NewRow = Me.m_DataSet_PluginInfo.Tables.Item(0).NewRow()
				NewRow.BeginEdit()

				' Cells are filled by position (0 name, 1 version, 2 description), so the table's
				' column order must match.
				NewRow.Item(0) = iPlugin.Name
				NewRow.Item(1) = iPlugin.Version
				NewRow.Item(2) = iPlugin.Description

				NewRow.EndEdit()
				Me.m_DataSet_PluginInfo.Tables.Item(0).Rows.Add(NewRow)
			End If
		Next

		' AcceptChanges marks the added rows as unchanged, so the bound table starts with no
		' pending edits.
		Me.m_DataSet_PluginInfo.AcceptChanges()
		Me.DataGrid_PluginInfo.ReadOnly = True
		Me.DataGrid_PluginInfo.DataSource = Me.m_DataSet_PluginInfo.Tables.Item(0)

		' ShowDialog blocks, so CommandFormLoad returns only after the user closes the list.
		ShowDialog()

	End Sub
#End Region

	''' <summary>
	''' フォントの変更
	''' </summary>
	Private Sub SetFontInfo()
		Dim singletonKibanFont As KibanFont = KibanFont.GetInstance()

		Call SetControlFontInfo(Me, singletonKibanFont.GetGothicFont())
	End Sub

	''' <summary>
	''' PanelコントロールおよびPanelコントロール上のコントロールすべてにフォントを設定する
	''' </summary>
	''' <param name="stringFontName">変換するフォントの名前</param>
	Private Sub SetControlFontInfo(ByRef ControlFontSet As System.Windows.Forms.Control, ByVal stringFontName As String)
		Dim FormControl As System.Windows.Forms.Control

		For Each FormControl In ControlFontSet.Controls
			' Only controls whose exact type name is "Panel" are searched recursively. A subclass
			' of Panel counts as a leaf and gets the font itself, while its children keep theirs.
			' Only the face changes; size, style and unit are copied from each control's current
			' font.
			If FormControl.GetType().Name = "Panel" Then
				'FormControlがPanelコントロールであった場合（PanelコントロールのControlsプロパティにも対応）
				Call SetControlFontInfo(FormControl, stringFontName)
			Else
				'FormControlがPanelコントロール以外であった場合
				FormControl.Font = New System.Drawing.Font( _
					stringFontName, _
					FormControl.Font.Size, _
					FormControl.Font.Style, _
					FormControl.Font.Unit)
			End If
		Next
	End Sub

#Region "[閉じる]ボタン押下"
	''' <summary>
	''' [閉じる]ボタン押下
	''' </summary>
	''' <param name="sender">このメソッドを呼び出す起因となったオブジェクト</param>
	''' <param name="e">イベントに関連付くオブジェクト</param>
	Private Sub CustomButton_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Close.Click
		Call Me.Close()
	End Sub
#End Region

	Private Sub CustomButton_Install_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Install.Click
		'選択したプラグインファイル(.PLG)をインストールする
		Dim dialogPLG As New System.Windows.Forms.OpenFileDialog
		dialogPLG.Filter = "プラグインファイル (*.PLG)|*.PLG;*.plg"
		' Several files can be picked and go to the installer in one call, which returns a single
		' success or failure for the whole set.
		dialogPLG.Multiselect = True
		If dialogPLG.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
			If New PluginSmartInstaller().PluginSmartInstall(dialogPLG.FileNames) Then
				SSMessageBox.Show("インストールが完了しました。", "インストール")
			Else
				SSMessageBox.Show("インストールできませんでした。", "インストール")
			End If
		End If
	End Sub

End Class
