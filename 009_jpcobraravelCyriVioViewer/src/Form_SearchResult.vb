' Shows search results one row at a time in a maximized form and lets the user page through them,
' edit the layout or print the current row. The caller sets Result, SettingName and UseReportName,
' then calls CreateForm, which passes the column set and the layout file to ControlSetting. The
' Load handler records the row count and shows row 0. Each navigation path goes through MoveRows,
' which copies the row into the TextField controls of Panel_Result and keeps intNowRows and the
' row-number box in step.
Imports System.Drawing.Printing
Imports System.IO
Imports jp.co.braravel.CustomComponent
Imports jp.co.braravel.FormColorSettings
Imports jp.co.braravel.KibanSystemCommon
Imports jp.co.braravel.SSXMLCommon
Imports jp.co.braravel.WeltaVio
Imports jp.co.braravel.CyriVioResultDesigner
Public Class Form_SearchResult

	#Region " Windows フォーム デザイナで生成されたコード "

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		'フォントを設定
		Call SetFontInfo()

		'フォームの色設定
		Dim objFormColorSetting As New FormColorSettings.FormColorSetting
		Call objFormColorSetting.SetControlsColor(Me.Controls)
	End Sub

	''' <summary>
	''' Applies the shared Gothic font name to every control on the form, keeping each control's own
	''' size, style and unit.
	''' </summary>
	Private Sub SetFontInfo()
		Dim objKibanFont As KibanFont = KibanFont.GetInstance

		Call SetControlFontInfo(Me, objKibanFont.GetGothicFont)
	End Sub

	Private Sub SetControlFontInfo(ByRef ControlFontSet As Control, ByVal stringFontName As String)
		Dim objControl As Control
		For Each objControl In ControlFontSet.Controls
			' The type name must equal Panel exactly, so only plain Panel containers are recursed
			' into; any other control gets the font itself and its children are not visited.
			If (objControl.GetType.Name.Equals(GetType(System.Windows.Forms.Panel).Name)) Then
				Call SetControlFontInfo(objControl, stringFontName)
			Else
				objControl.Font = New Font(stringFontName, objControl.Font.Size, _
						objControl.Font.Style, objControl.Font.Unit)
			End If
		Next

	End Sub

	#End Region

	#Region "パブリックプロパティ"

	'■説明
	'テーブルプロパティ
	'■備考
	'なし
	Public Property Result() As DataTable
		Get
			Return datatable_Results
		End Get
		Set(ByVal Value As DataTable)
			datatable_Results = Value
		End Set
	End Property

	'■説明
	'保存された単票定義情報ファイル名プロパティ
	'■備考
	'.Klsは不要
	Public Property SettingName() As String
		Get
			Return stringSettingName
		End Get
		Set(ByVal Value As String)
			stringSettingName = Value
		End Set
	End Property

	'■説明
	'使用する帳票定義情報ファイル名プロパティ
	'■備考
	'なし
	Public Property UseReportName() As String
		Get
			Return stringUseReportName
		End Get
		Set(ByVal Value As String)
			stringUseReportName = Value
		End Set
	End Property

	#End Region

	#Region "パブリックメソッド"

	'■説明
	'単票表示フォーム作成メソッド
	'■備考
	'なし
	Public Sub CreateForm(ByVal dataColumns_Result As DataColumnCollection)
		' The constructor is given this form, the column set and the layout path built from the
		' save directory, SettingName and ".KRD"; the instance is not kept in any field.
		Dim controlsettingFillSetting As New ControlSetting(Me, _
				Me.stringSaveDirName & Me.stringSettingName & ".KRD", dataColumns_Result)
	End Sub

	#End Region

	#Region "プライベートメソッド"

	'■説明
	'引数で指定された行へ移動するメソッド
	'■備考
	'なし
	Private Sub MoveRows(ByVal intMoveRows As Integer)
		'単票データを表示
		Call SetRowData(Me.datatable_Results.Rows(intMoveRows))
		' intNowRows holds a zero-based index while the box shows a one-based number, so index 2
		' displays as "3".
		Me.intNowRows = intMoveRows
		Me.CustomTextBox_RowNumber.Text = (intMoveRows + 1).ToString
	End Sub

	'■説明
	'指定された行のデータを表示するメソッド
	'■備考
	'なし
	Private Sub SetRowData(ByVal datarowNow As DataRow)
		'単票データを表示
		Dim objControl As Control
		Dim stringTemp As String
		Dim ctlNowTextBox As TextField
		For Each objControl In Me.Panel_Result.Controls
			' Only TextField controls are filled, and each one's Name is used as the column name,
			' so every TextField name must match a column of Result or the lookup fails.
			If (objControl.GetType.Name = "TextField") Then
				ctlNowTextBox = CType(objControl, TextField)
				stringTemp = datarowNow.Item(ctlNowTextBox.Name).ToString
				ctlNowTextBox.Text = stringTemp
			End If
		Next
	End Sub

	#End Region

	#Region "イベント処理"

	'閉じるボタンが押された時の処理
	Private Sub CustomButton_Exit_Click( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) _
			Handles CustomButton_Exit.Click
		Me.Close()
	End Sub

	'先頭ボタンが押された時の処理
	Private Sub CustomButton_First_Click( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) _
			Handles CustomButton_First.Click
		Call MoveRows(0)
	End Sub

	'一つ前へボタンが押された時の処理
	Private Sub CustomButton_Back_Click( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) _
			Handles CustomButton_Back.Click
		' Index 0 is the first row, so Back does nothing there.
		If (Me.intNowRows = 0) Then
			Exit Sub
		Else
			Call MoveRows(Me.intNowRows - 1)
		End If
	End Sub

	'一つ先へボタンが押された時の処理
	Private Sub CustomButton_Next_Click( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) _
			Handles CustomButton_Next.Click
		' With 5 rows, intMaxRows is 5 and the last index is 4; Next stops there.
		If (Me.intNowRows = Me.intMaxRows - 1) Then
			Exit Sub
		Else
			Call MoveRows(Me.intNowRows + 1)
		End If
	End Sub

	'最後へボタンが押された時の処理
	Private Sub CustomButton_Last_Click( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) _
			Handles CustomButton_Last.Click
		Call MoveRows(Me.intMaxRows - 1)
	End Sub

	'行番号テキストの内容が変更された時の処理
	Private Sub CustomTextBox_RowNumber_Validating( _
			ByVal sender As Object, _
			ByVal e As System.ComponentModel.CancelEventArgs) _
			Handles CustomTextBox_RowNumber.Validating
		'入力値チェック
		Dim intNowRow As Integer
		' A failed parse leaves intNowRow at 0, which falls outside the accepted range and shows
		' the warning.
		Integer.TryParse(Me.CustomTextBox_RowNumber.Text, intNowRow)
		' The box takes a one-based number: with 5 rows, "3" moves to index 2, while "0" or "6"
		' shows the warning.
		If (0 < intNowRow And intNowRow <= Me.intMaxRows) Then
			Call MoveRows(intNowRow - 1)
			Exit Sub
		Else
			SSMessageBox.Show("入力された値が有効な範囲ではありません。", _
					"入力値不正", _
					MessageBoxButtons.OK, _
					MessageBoxIcon.Warning)
		End If
	End Sub

	'このフォームが開かれた時の処理
	Private Sub Form_SearchResult_Load( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) _
			Handles MyBase.Load
		'行を表示
		Me.WindowState = FormWindowState.Maximized
		' intMaxRows must be set here, before MoveRows or any button handler uses it; an empty
		' Result has no row 0, so it must hold at least one row before the form loads.
		Me.CustomTextBox_RowNumber.Text = "1"
		Me.CustomLabel_MaxRow.Text = "/ " & Me.datatable_Results.Rows.Count.ToString
		Me.intMaxRows = Me.datatable_Results.Rows.Count
		'行番号を設定してデータを移動・表示
		Call MoveRows(0)
	End Sub

	'ツールバーがクリックされた時の処理
	Private Sub ToolBar_Search_ButtonClick( _
			ByVal sender As Object, _
			ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
			Handles ToolBar_Search.ButtonClick
		'インデックス値で場合分け
		Select Case Me.ToolBar_Search.Buttons.IndexOf(e.Button)
			Case 0  '検索結果一覧表示へ
				'処理を中断
				Me.Close()
				Exit Sub
			' Opens the layout designer on the same .KRD file this form was built from, under the
			' same MDI parent, then closes this form.
			Case 1  '単票設計モード表示へ
				'単票設計モードを表示
				Dim fname_Fileds As New CyriVioResultDesigner.MainFrame
				fname_Fileds.Open(Me.stringSaveDirName & Me.stringSettingName & _
						".KRD")
				fname_Fileds.MdiParent = Me.MdiParent
				fname_Fileds.Show()
				Me.Close()
			Case 2  '何もしない。

			Case 3 '単票印刷
				'帳票定義ファイル名を設定
				Dim printdocument_ResultReport As New SSXMLPrintDocument
				printdocument_ResultReport = New SSXMLPrintDocument
				Dim stringReportFileName As String = _
						Me.stringUseReportDirPath & _
						Me.stringUseReportName & ".TRD"
				'帳票定義ファイルが指定されていない場合、処理を中断
				If (Not (System.IO.File.Exists(stringReportFileName))) Then
					SSMessageBox.Show( _
							"以下の帳票定義ファイルが存在しません。" & System.Environment.NewLine & _
							stringReportFileName & System.Environment.NewLine & _
							"処理を中断します。", "存在しないファイル", _
							MessageBoxButtons.OK, MessageBoxIcon.Warning)
					Exit Sub
				End If

				'印刷プレビュー用定義ファイル名を設定
				printdocument_ResultReport.setXML(stringReportFileName)
				'印刷用紙設定(縦横反転印刷の処理付き)
				If (printdocument_ResultReport.Layout = SSXMLPrintDocument.LayoutType.Portrait) Then
					printdocument_ResultReport.DefaultPageSettings.Landscape = False
					printdocument_ResultReport.DefaultPageSettings.PaperSize = _
							New PaperSize("Custom", CInt(printdocument_ResultReport.PaperWidth), _
							CInt(printdocument_ResultReport.PaperHeight))
				Else
					printdocument_ResultReport.DefaultPageSettings.Landscape = True
					printdocument_ResultReport.DefaultPageSettings.PaperSize = _
							New PaperSize("Custom", CInt(printdocument_ResultReport.PaperHeight), _
							CInt(printdocument_ResultReport.PaperWidth))
				End If

				'印刷
				Dim headerSearchResult As New DataTable
				' Clone copies only the schema, so the table sent to the printer holds just the
				' row now on screen.
				headerSearchResult = Me.datatable_Results.Clone
				headerSearchResult.ImportRow( _
						Me.datatable_Results.Rows.Item(Me.intNowRows))
				' After AcceptChanges the imported row is marked unchanged before it is handed to
				' AddData.
				headerSearchResult.AcceptChanges()
				printdocument_ResultReport.AddData(headerSearchResult)
				'プリンタ選択ダイアログを表示
				Dim dialoguePrinter As New PrintDialog
				dialoguePrinter.Document = printdocument_ResultReport
				'OK が押された場合のみ印刷
				If (dialoguePrinter.ShowDialog() = DialogResult.OK) Then
					printdocument_ResultReport.Print()
				End If
		End Select
	End Sub

	#End Region

	#Region "プライベート変数定義"

	'検索数定義
	Private intMaxRows As Integer = 0
	''' <summary>
	''' Zero-based index of the row on screen; MoveRows is the only place it changes.
	''' </summary>
	Private intNowRows As Integer = 0
	'検索結果
	Private datatable_Results As DataTable
	'設定ファイル名
	Private stringSettingName As String = ""
	'保存ディレクトリ
	Private stringSaveDirName As String = Application.StartupPath & _
	"\\DATA\\けんさくくん\\単票表示定義\\"
	'使用する帳票定義ファイル
	Private stringUseReportName As String = ""
	Private stringUseReportDirPath As String = Application.StartupPath & _
			"\\DATA\\ちょうひょうくん\\帳票定義\\"
	#End Region

End Class
