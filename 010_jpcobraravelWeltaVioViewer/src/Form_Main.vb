' Main report viewer window: on load it lists the report definition XML files from the
' application's data folder, and selecting one builds a print document that is shown as a
' single-page preview. CreatePrintDocument is the shared step behind selection, preview, print and
' image saving: it loads the selected definition, opens the database connection that definition
' names, runs its named SQL and attaches the first result table. Each action builds a fresh
' document rather than reusing one, and each one takes the definition path from the selected list
' item. Menu items simply forward to the matching button handlers.
Option Explicit On 

Imports System.Drawing.Printing
Imports jp.co.braravel.WeltaVio
Imports jp.co.braravel.SSErrorDialog

''' <summary>
'''帳票表示メイン画面
''' </summary>
Public Class Form_Main

    Public Sub New()
        MyBase.New()

        'この呼び出しはWindows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    ''' <summary>
    ''' 画面を閉じる
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub CustomButton_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Close.Click
        ' Main終了でプロセス終了 
        Me.Close()
    End Sub

    ''' <summary>
    ''' フォントの一式変更
    ''' </summary>
    Private Sub SetFontInfo()
        ' The Gothic font name from the shared font instance replaces each control's face, while
        ' each control keeps its own size, style and unit.
        Dim KibanFont_ As KibanSystemCommon.KibanFont = KibanSystemCommon.KibanFont.GetInstance
        SetControlFontInfo(Me, KibanFont_.GetGothicFont)
    End Sub

    ''' <summary>
    ''' フォント情報の設定（再帰処理でフォームのコントロールを操作）
    ''' </summary>
    ''' <param name="ControlFontSet">対象のコントロールを指定</param>
    ''' <param name="stringFontName">フォント名を指定</param>
    Private Sub SetControlFontInfo(ByRef ControlFontSet As Control, ByVal stringFontName As String)
        Dim ControlWork As Control
        ' Only controls whose type name is exactly Panel are descended into, and that Panel's own
        ' font is left as is; every other control, container or not, gets the new font directly
        ' and its children are not visited here, and a class derived from Panel has a different
        ' type name so it takes the else branch.
        For Each ControlWork In ControlFontSet.Controls
            If ControlWork.GetType.Name.Equals(GetType(Panel).Name) = True Then
                SetControlFontInfo(ControlWork, stringFontName)

            Else
                'フォントの再設定
                ControlWork.Font = New System.Drawing.Font(stringFontName, ControlWork.Font.Size, ControlWork.Font.Style, ControlWork.Font.Unit)

            End If
        Next
    End Sub

    ''' <summary>
    ''' PrintDocumentの初期化
    ''' </summary>
    ''' <param name="ssPrintDocument">ssXMLPrintDocumentを指定</param>
    ''' <returns></returns>
    Private Function CreatePrintDocument(ByRef ssPrintDocument As SSXMLPrintDocument) As Boolean
        Try
            ' The result is set to False first, so any exception below leaves the function
            ' returning False after the error dialog has been shown, and every caller stops on
            ' False.
            CreatePrintDocument = False

            ' The caller's instance is replaced through ByRef, so the caller ends up holding this
            ' new document, not the one it passed in.
            ssPrintDocument = New SSXMLPrintDocument
            Dim reportsData As DataSet
            Dim dbc As SSXMLCommon.DBConnectDefine
            Dim dbFileName As String
            Dim SQLName As String

            ' XML読込
            Dim tmpXMLFileName As String
            ' The list items are file names without extension as loaded in Form_Main_Load, so
            ' selecting Sales reads Sales.XML from the report definition folder under the startup
            ' path.
            tmpXMLFileName = System.Windows.Forms.Application.StartupPath & "\DATA\ちょうひょうくん\帳票定義\" & Me.ListBox_ReportsList.SelectedItem & ".XML"
            ssPrintDocument.setXML(tmpXMLFileName)

            ' The connection definition name and the SQL name both come from the definition just
            ' loaded, so setXML must run before these properties are read.
            dbFileName = Windows.Forms.Application.StartupPath & "\DATA\ちょうひょうくん\接続定義\" & ssPrintDocument.DBConnectName & ".XML"
            SQLName = ssPrintDocument.SQLName

            ' DB接続
            dbc = New SSXMLCommon.DBConnectDefine(dbFileName)
            ' Using disposes the connection when the block ends, including when the SQL throws.
            Using dbc
                dbc.Open()

                ' SQLの実行
                reportsData = dbc.RunSQLName(SQLName)
                ' 実行結果の追加
                ssPrintDocument.AddData(reportsData.Tables(0))
            End Using

            CreatePrintDocument = True

        Catch ex As Exception
            ' Every failure in loading, connecting or querying is reported under this one error
            ' code with the exception attached.
            Dim ErrorDialog As New Form_ErrorCodeDialog("ZCFM001-00001", Me.Icon, ex)
            ErrorDialog.ShowDialog()

        End Try
    End Function

    ''' <summary>
    ''' 帳票プレビュー処理
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub CustomButton_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Preview.Click
        Dim ssPrintDocument As New SSXMLPrintDocument

        If Me.CreatePrintDocument(ssPrintDocument) = False Then
            Exit Sub
        End If

        ' The dialog is shown modelessly with Show, and a form shown that way is disposed when the
        ' user closes it, so it has to be recreated before it is shown again.
        If PrintPreviewDialog1.IsDisposed Then
            PrintPreviewDialog1 = New PrintPreviewDialog
        End If
        PrintPreviewDialog1.MdiParent = Me.MdiParent

        Me.PrintPreviewDialog1.Document = ssPrintDocument
        ' Zoom 1 shows the pages at 100 percent.
        PrintPreviewDialog1.PrintPreviewControl.Zoom = 1
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        PrintPreviewDialog1.Show()

    End Sub

    ''' <summary>
    ''' 帳票印刷処理
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub CustomButton_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Print.Click

        Dim ssPrintDocument As New SSXMLPrintDocument

        If Me.CreatePrintDocument(ssPrintDocument) = False Then
            Exit Sub
        End If

        Me.PrintDialog1.Document = ssPrintDocument
        ' Printing happens only when the user confirms the dialog, which works on the document's
        ' printer settings through its Document property.
        If Me.PrintDialog1.ShowDialog() = DialogResult.OK Then
            ssPrintDocument.Print()
        End If

    End Sub

    ''' <summary>
    ''' ファイルへの保存処理
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub CustomButton_SaveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_SaveImage.Click
        Dim clickImageButton As Boolean
        Dim formatImage As System.Drawing.Imaging.ImageFormat
        Dim i_page As Integer


        If Me.SaveFileDialog1.ShowDialog = DialogResult.Cancel Then
            Exit Sub
        End If

        Dim FilePath As String
        Dim FileName As String
        Dim FileExt As String

        ' The chosen path is split so a page number can go before the extension, e.g.
        ' C:\out\rep.bmp gives folder C:\out, name rep and extension .bmp, and pages are written
        ' as rep_1.bmp, rep_2.bmp and so on.
        FilePath = SaveFileDialog1.FileName
        FileExt = System.IO.Path.GetExtension(FilePath)
        FilePath = System.IO.Path.GetDirectoryName(FilePath)
        FileName = System.IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)

        i_page = 1

        ' ファイルの拡張子をKeyに対応する画面フォーマットを取得
        Select Case FileExt.ToUpper

            ' The extension is compared in upper case, so .bmp and .BMP both match; only these
            ' three exact extensions are accepted, so .jpeg or .tiff falls to the error case.
            Case ".BMP"
                formatImage = System.Drawing.Imaging.ImageFormat.Bmp

            Case ".JPG"
                formatImage = System.Drawing.Imaging.ImageFormat.Jpeg

            Case ".TIF"
                formatImage = System.Drawing.Imaging.ImageFormat.Tiff

            Case Else
                '未指定
                Dim ErrorDialog As New Form_ErrorCodeDialog("ZCFM001-00002", Me.Icon, New Exception)
                ' An unsupported extension is rejected here, before any report or database work is
                ' done.
                ErrorDialog.ShowDialog()
                Exit Sub

        End Select

        Dim ssPrintDocument As New SSXMLPrintDocument

        If Me.CreatePrintDocument(ssPrintDocument) = False Then
            Exit Sub
        End If

        Dim pic As New System.Windows.Forms.PictureBox

        clickImageButton = True

        ' BeginPrint is called once, before any page is rendered.
        ssPrintDocument.SSXMLPrintDocument_BeginPrint()

        ' The loop always renders at least one page; each pass draws the next page onto a fresh
        ' bitmap and saves it, and the loop ends after the pass in which PrintPage returns False.
        Do
            ' The previous page's bitmap is released before it is replaced.
            If pic.Image IsNot Nothing Then pic.Image.Dispose()
            ' PaperWidth and PaperHeight are turned into text and parsed back, so their string
            ' form must be a plain integer or Integer.Parse throws.
            pic.Image = New Bitmap(Integer.Parse(ssPrintDocument.PaperWidth.ToString), Integer.Parse(ssPrintDocument.PaperHeight.ToString))

            Dim gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(pic.Image)

            ' A new bitmap starts fully transparent, so it is painted white before the page is
            ' drawn on it.
            gr.FillRectangle(Brushes.White, 0, 0, Integer.Parse(ssPrintDocument.PaperWidth.ToString), Integer.Parse(ssPrintDocument.PaperHeight.ToString))

            clickImageButton = ssPrintDocument.SSXMLPrintDocument_PrintPage(gr)

            pic.Image.Save(FilePath & "\" & FileName & "_" & i_page.ToString & FileExt, formatImage)
            gr.Dispose()

            i_page += 1

        Loop While clickImageButton = True

        pic.Image.Dispose()
        pic.Dispose()

        ' i_page is incremented after every save, so it ends one past the last page; three saved
        ' pages leave it at 4 and report 3.
        Dim PageCount As Integer = i_page - 1

        SSMessageBox.Show(PageCount.ToString & "ページをファイルへ保存しました。", "保存完了", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' 帳票定義一覧が選択されたとき
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub ListBox_ReportsList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_ReportsList.SelectedIndexChanged

        ' Each selection rebuilds the document from the newly selected definition; on failure the
        ' error has already been shown and the buttons keep their previous state.
        Dim ssPrintDocument As New SSXMLPrintDocument

        If Me.CreatePrintDocument(ssPrintDocument) = False Then
            Exit Sub
        End If

        ' boolOnePage is set before the document reaches the preview control, which draws it on
        ' Refresh.
        ssPrintDocument.boolOnePage = True
        Me.PrintPreviewControl1.Document = ssPrintDocument
        Me.PrintPreviewControl1.Refresh()

        ' The three action buttons become usable only after a definition has loaded successfully,
        ' because each of them rebuilds the document from the selected item.
        Me.CustomButton_Preview.Enabled = True
        Me.CustomButton_Print.Enabled = True
        Me.CustomButton_SaveImage.Enabled = True

    End Sub

    ''' <summary>
    ''' フォームロード時
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '2004.09.24 フォントの一式設定
        SetFontInfo()
        '2004.09.27 フォームの色一式変更
        Dim objColor As New FormColorSettings.FormColorSetting
        ' Colors are applied after fonts, to the form's own Controls collection.
        objColor.SetControlsColor(Me.Controls)

        Dim strFilename As String
        Dim aryfilename() As String
        Dim fileCount As Integer

        ' The list is cleared first so the files are listed once even if the form loads again.
        Me.ListBox_ReportsList.Items.Clear()

        ' ディレクトリ直下の.xmlファイル一覧を取得
        aryfilename = IO.Directory.GetFiles(System.Windows.Forms.Application.StartupPath & "\DATA\ちょうひょうくん\帳票定義", "*.xml")

        For Each strFilename In aryfilename
            ' Names are stored without extension; CreatePrintDocument adds .XML back to build the
            ' definition path.
            Me.ListBox_ReportsList.Items.Add(System.IO.Path.GetFileNameWithoutExtension(strFilename))
        Next

        Me.WindowState = FormWindowState.Maximized

    End Sub

    ''' <summary>
    ''' プレビューが押されたとき
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub MenuItem_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Preview.Click
        ' The menu handler passes its own sender and arguments through, so it behaves exactly like
        ' the button.
        Call Me.CustomButton_Preview_Click(sender, e)
    End Sub

    ''' <summary>
    ''' 印刷(&P)が押されたとき
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub MenuItem_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Print.Click
        Call Me.CustomButton_Print_Click(sender, e)
    End Sub

    ''' <summary>
    ''' ファイルに保存(&S)が押されたとき
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub MenuItem_SaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_SaveFile.Click
        Call Me.CustomButton_SaveImage_Click(sender, e)
    End Sub

    ''' <summary>
    ''' 閉じる(&X)が押されたとき
    ''' </summary>
    ''' <param name="sender">対象のオブジェクトを指定</param>
    ''' <param name="e">イベントを指定</param>
    Private Sub MenuItem_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Close.Click
        Call Me.CustomButton_Close_Click(sender, e)
    End Sub

End Class
