' Shows a search result DataSet in a grid and lets the user open the same rows in a single-record
' form, print them, preview them or hand them to the CSV export form. SetResultsData must run
' before any button is used, because every handler casts the grid's DataSource back to a
' DataTable. Print and Preview read SettingName and UseReportName through their backing fields and
' build the template path from UseReportName. Each then loads that template into a print document,
' sizes the page and feeds it all rows or only the selected ones. The toolbar routes its buttons
' to the same handlers.
Imports jp.co.braravel.CyriVio
Imports jp.co.braravel.WeltaVio
Imports jp.co.braravel.CustomComponent

'/*
'  Class:検索結果一覧画面クラス
'  Description:検索結果の一覧表示を行う画面
'*/
Public Class Form_SearchResults

    '/*---------------------------------------------------
    '   Constructor:コンストラクタ
    '   Description:フォームの初期生成時に呼ばれる
    '---------------------------------------------------*/
    Public Sub New()
        ' InitializeComponent must run before the font and color steps, since both walk
        ' Me.Controls, which is empty until the designer code has created the controls.
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'フォント設定を読み込む
        SetFontInfo()
        '色設定を読み込む
        Dim colorSetting As New FormColorSettings.FormColorSetting()
        colorSetting.SetControlsColor(Me.Controls)
    End Sub

    '/*---------------------------------------------------
    '   Method:SetFontInfo
    '   Description:検索結果要素欄に対してフォント情報を設定する 
    '---------------------------------------------------*/
    Private Sub SetFontInfo()
        'フォント情報読み込み
        Dim kibanFont As KibanSystemCommon.KibanFont = KibanSystemCommon.KibanFont.GetInstance()
        ' Only the font family from the shared font object is applied; each control keeps its own
        ' size and style.
        Me.SetControlFontInfo(Me, kibanFont.GetGothicFont())
    End Sub

    '/*---------------------------------------------------
    '   Method:SetControlFontInfo(ref Control, string)
    '   Description:コントロールを引数にフォント設定を行う
    '---------------------------------------------------*/
    Private Sub SetControlFontInfo(ByRef ControlFontSet As Control, ByVal stringFontName As String)
        Dim cntrl As Control

        ' Recursion follows only controls whose runtime type name is exactly Panel, so a class
        ' derived from Panel, or another container, gets its own font replaced and its children
        ' are not visited.
        For Each cntrl In ControlFontSet.Controls
            If cntrl.GetType.Name.Equals(GetType(Panel).Name) = True Then
                SetControlFontInfo(cntrl, stringFontName)
            Else
                ' Size, style and unit are copied from the current font, so a 9 pt bold label
                ' becomes a 9 pt bold label in the new family.
                cntrl.Font = New Font(stringFontName, cntrl.Font.Size, cntrl.Font.Style, cntrl.Font.Unit)
            End If
        Next
    End Sub

    '/*
    '  Class methods:クラス変数
    '*/
    '設定名
    Private stringSettingName As String = ""
    Private stringUseReportName As String = ""

    '帳票定義保存先
    Private stringUseReportDirPath As String = Application.StartupPath + "\\DATA\\ちょうひょうくん\\帳票定義\\"

    '/*---------------------------------------------------
    '   Method:SetResultsData(dataSet)
    '   Description:検索結果一覧取得データを設定する
    '---------------------------------------------------*/
    Public Sub SetResultsData(ByVal datasetResults As DataSet)
        ' Only the first table of the DataSet is bound; any further tables are ignored, and a
        ' DataSet with no tables fails here.
        DataGrid_Results.DataSource = datasetResults.Tables(0)
    End Sub

    '/*--------------------------------------------------------
    '   Property:SettingName(get/set)
    '   Description:設定名を取得/設定する
    '---------------------------------------------------------*/
    Public Property SettingName() As String
        Get
            Return stringSettingName
        End Get
        Set(ByVal Value As String)
            stringSettingName = Value
        End Set
    End Property

    '/*--------------------------------------------------------
    '   Property:UseReportName(get/set)
    '   Description:使用帳票名を取得/設定する
    '---------------------------------------------------------*/
    Public Property UseReportName() As String
        Get
            Return stringUseReportName
        End Get
        Set(ByVal Value As String)
            stringUseReportName = Value
        End Set
    End Property

    '/*---------------------------------------------------
    '    Event Method:CustomButton_Exit_Click(object,eventArgs)
    '    Description:[閉じる]ボタンをクリックしたときに呼ばれる
    '---------------------------------------------------*/
    Private Sub CustomButton_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Exit.Click
        Me.Close()
    End Sub

    '/*---------------------------------------------------
    '    Event Method:CustomButton_SearchResult_Click(object,eventArgs)
    '    Description:[単票表示]ボタンをクリックしたときに呼ばれる
    '---------------------------------------------------*/
    Private Sub CustomButton_SearchResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_SearchResult.Click
        Dim customFormSearchResult As New Form_SearchResult

        ' The single-record form gets the same DataTable object the grid is bound to, not a copy,
        ' so edits there show up in this grid.
        customFormSearchResult.Result = CType(DataGrid_Results.DataSource, DataTable)
        customFormSearchResult.SettingName = Me.stringSettingName
        customFormSearchResult.UseReportName = Me.stringUseReportName

        ' Copying MdiParent keeps the new form inside the same MDI container as this list.
        customFormSearchResult.MdiParent = Me.MdiParent
        ' CreateForm reads Result.Columns, so Result has to be set on the line above first.
        customFormSearchResult.CreateForm(customFormSearchResult.Result.Columns)
        customFormSearchResult.Show()
    End Sub

    '/*---------------------------------------------------
    '    Event Method:CustomButton_Print_Click(object,eventArgs)
    '    Description:[印刷]ボタンをクリックしたときに呼ばれる
    '---------------------------------------------------*/
    Private Sub CustomButton_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Print.Click
        '帳票出力処理
        Dim printDocument As New SSXMLPrintDocument
        Dim templatePath As String

        printDocument = New SSXMLPrintDocument
        ' The template file is found by appending the report name and the .TRD extension to the
        ' fixed report-definition folder under the application's startup directory.
        templatePath = stringUseReportDirPath + stringUseReportName + ".TRD"

        ' A missing template stops the handler before any data is bound or any print dialog is
        ' opened.
        If System.IO.File.Exists(templatePath) = False Then
            'ファイルが存在しない場合、エラーを表示してメソッドから抜ける
            SSMessageBox.Show("以下の帳票定義ファイルが存在しません。" + Environment.NewLine + templatePath + Environment.NewLine + "処理を中断します。", "存在しないファイル", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        printDocument.setXML(templatePath)

        'ページサイズはセットされた帳票定義XML情報にしたがう

        '縦印刷か。
        If printDocument.Layout = SSXMLPrintDocument.LayoutType.Portrait Then
            '縦印刷の場合は幅と高さをそのまま設定する
            printDocument.DefaultPageSettings.Landscape = False
            ' PaperSize takes whole numbers, so CInt rounds the template's dimensions to the
            ' nearest integer, for example 826.8 becomes 827.
            printDocument.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("Custom", CInt(printDocument.PaperWidth), CInt(printDocument.PaperHeight))
        Else
            '横印刷の場合は高さと幅を入れ替える
            printDocument.DefaultPageSettings.Landscape = True
            ' For landscape the height is passed as the paper width and the width as the paper
            ' height. A template of 1169 by 827 therefore gives a PaperSize of 827 by 1169, with
            ' Landscape set to True.
            printDocument.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("Custom", CInt(printDocument.PaperHeight), CInt(printDocument.PaperWidth))
        End If


        ' The radio button decides the data source: all rows pass the bound table itself,
        ' otherwise a new table is filled with the selected rows.
        If RadioButton_AllRecord.Checked Then
            '全レコード印刷が指定された場合

            '帳票変換を行う
            printDocument.AddData(CType(DataGrid_Results.DataSource, DataTable))
        Else
            '選択レコードのみ印刷が指定された場合

            Dim dataTableOutput As DataTable
            Dim iRowIndex As Integer
            Dim drowTarget As DataRow
            Dim dataViewTarget As DataView
            Dim rowCount As Integer

            '印刷対象のデータテーブルを生成する
            dataTableOutput = CType(DataGrid_Results.DataSource, DataTable).Clone()

            ' The row count comes from the grid's currency manager for the bound source, so it
            ' matches the number of rows the grid can show.
            rowCount = DataGrid_Results.BindingContext(DataGrid_Results.DataSource, DataGrid_Results.DataMember).Count

            ' Each grid row index is checked for selection, so the output keeps grid order and
            ' contains each selected row once. With no selection the table keeps its columns but
            ' has no rows.
            For iRowIndex = 0 To rowCount - 1
                If (DataGrid_Results.IsSelected(iRowIndex)) Then
                    dataViewTarget = New DataView(CType(DataGrid_Results.DataSource, DataTable))
                    ' The row is taken from a new DataView over the table at the same index the
                    ' grid reported as selected.
                    drowTarget = dataViewTarget.Item(iRowIndex).Row

                    ' Clone above copied only the schema; ImportRow copies the values and the row
                    ' state into that empty table.
                    dataTableOutput.ImportRow(drowTarget)
                End If
            Next

            ' Accepting changes marks every copied row as unchanged before the table is handed to
            ' the print document.
            dataTableOutput.AcceptChanges()

            '帳票変換を行う
            printDocument.AddData(dataTableOutput)
        End If

        PrintDialog1 = New PrintDialog
        PrintDialog1.Document = printDocument

        ' Printing starts only when the user confirms the dialog; cancelling discards the prepared
        ' document.
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            printDocument.Print()
        End If
    End Sub

    '/*---------------------------------------------------
    '    Event Method:CustomButton_Export_Click(object,eventArgs)
    '    Description:[ｴｸｽﾎﾟｰﾄ]ボタンをクリックしたときに呼ばれる
    '---------------------------------------------------*/
    Private Sub CustomButton_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Export.Click
        Dim customFormCSVExport As Form_CSVExport
        customFormCSVExport = Form_CSVExport.GetInstance()
        ' The export form receives the bound table object itself, so it exports all rows
        ' regardless of the grid selection.
        customFormCSVExport.ExportDataTable = CType(DataGrid_Results.DataSource, DataTable)
        customFormCSVExport.CommandFormLoad(10)
        customFormCSVExport.MdiParent = MyBase.MdiParent
        customFormCSVExport.Show()
    End Sub

    '/*---------------------------------------------------
    '   Event Method:ToolBar_SearchResult_ButtonClick(object,eventArgs)
    '   Description:ツールバーをクリックされた時に呼ばれる
    '---------------------------------------------------*/
    Private Sub ToolBar_SearchResult_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar_SearchResult.ButtonClick

        ' Buttons are matched by their position in the toolbar, so reordering the buttons changes
        ' which handler runs. Index 1 is a separator and does nothing.
        Select Case Me.ToolBar_SearchResult.Buttons.IndexOf(e.Button)
            Case 0 '単票表示
                ' The toolbar reuses the button handlers with no sender, so both paths share one
                ' implementation.
                Me.CustomButton_SearchResult_Click(Nothing, New System.EventArgs)
            Case 1 'セパレータ
                'セパレータは、クリックされても何も処理を行わない。
            Case 2 '印刷
                Me.CustomButton_Print_Click(Nothing, New System.EventArgs)
            Case 3 'プレビュー
                Me.CustomButton_Preview_Click(Nothing, New System.EventArgs)
            Case 4 'エクスポート
                Me.CustomButton_Export_Click(Nothing, New System.EventArgs)
        End Select
    End Sub

    ''' <summary>
    ''' The form always opens maximized, whatever size the designer set.
    ''' </summary>
    Private Sub Form_SearchResults_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'WindowStateプロパティを最大化に設定する
        Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Builds the same document as the print handler, including the missing-template check, page
    ''' sizing and row selection, but shows it in a preview window instead of printing.
    ''' </summary>
    Private Sub CustomButton_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Preview.Click
        '帳票出力処理
        Dim printDocument As New SSXMLPrintDocument
        Dim templatePath As String

        printDocument = New SSXMLPrintDocument
        templatePath = stringUseReportDirPath + stringUseReportName + ".TRD"

        If System.IO.File.Exists(templatePath) = False Then
            'ファイルが存在しない場合、エラーを表示してメソッドから抜ける
            SSMessageBox.Show("以下の帳票定義ファイルが存在しません。" + Environment.NewLine + templatePath + Environment.NewLine + "処理を中断します。", "存在しないファイル", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        printDocument.setXML(templatePath)

        'ページサイズはセットされた帳票定義XML情報にしたがう
        If printDocument.Layout = SSXMLPrintDocument.LayoutType.Portrait Then
            printDocument.DefaultPageSettings.Landscape = False
            printDocument.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("Custom", CInt(printDocument.PaperWidth), CInt(printDocument.PaperHeight))
        Else
            printDocument.DefaultPageSettings.Landscape = True
            printDocument.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("Custom", CInt(printDocument.PaperHeight), CInt(printDocument.PaperWidth))
        End If

        If RadioButton_AllRecord.Checked Then
            '全レコード印刷が指定された場合

            '帳票変換を行う
            printDocument.AddData(CType(DataGrid_Results.DataSource, DataTable))
        Else
            '選択レコードのみ印刷が指定された場合

            Dim dataTableOutput As DataTable
            Dim iRowIndex As Integer
            Dim drowTarget As DataRow
            Dim dataViewTarget As DataView
            Dim rowCount As Integer

            '印刷対象のデータテーブルを生成する
            dataTableOutput = CType(DataGrid_Results.DataSource, DataTable).Clone()

            rowCount = DataGrid_Results.BindingContext(DataGrid_Results.DataSource, DataGrid_Results.DataMember).Count

            For iRowIndex = 0 To rowCount - 1
                If (DataGrid_Results.IsSelected(iRowIndex)) Then
                    dataViewTarget = New DataView(CType(DataGrid_Results.DataSource, DataTable))
                    drowTarget = dataViewTarget.Item(iRowIndex).Row

                    dataTableOutput.ImportRow(drowTarget)
                End If
            Next

            dataTableOutput.AcceptChanges()

            '帳票変換を行う
            printDocument.AddData(dataTableOutput)
        End If

        PrintPreviewDialog_Report = New PrintPreviewDialog
        PrintPreviewDialog_Report.Document = printDocument
        ' A zoom of 1.0 shows the page at 100 percent.
        PrintPreviewDialog_Report.PrintPreviewControl.Zoom = 1#
        ' The preview is opened without blocking, as a maximized child of the same MDI parent, so
        ' the results list stays usable while it is open.
        PrintPreviewDialog_Report.MdiParent = Me.MdiParent
        PrintPreviewDialog_Report.WindowState = FormWindowState.Maximized
        PrintPreviewDialog_Report.Show()
    End Sub

End Class
