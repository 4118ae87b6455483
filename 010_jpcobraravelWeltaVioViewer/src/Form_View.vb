' Windows Forms viewer that loads a report definition by name, optionally binds it to rows from a
' database or CSV connection, and shows it in an embedded preview, a separate preview window, a
' printer, or numbered image files. OpenDoc stores the definition name, and each later action
' (preview, print, save image) calls CreatePrintDocument again with that name, so every action
' rebuilds the document and re-runs the query instead of reusing the one on screen.
' CreatePrintDocument reports its own errors in a dialog and returns False, and every caller stops
' on False. Menu items forward to the matching button handlers.
Imports System.Drawing.Printing
Imports jp.co.braravel.WeltaVio
Imports jp.co.braravel.SSErrorDialog
Imports jp.co.braravel.SSXMLCommon
Imports jp.co.braravel.FormColorSettings

Public Class Form_View

    ''' <summary>
    ''' Definition name without folder or extension, set by OpenDoc and read by CreatePrintDocument
    ''' to build the .TRD path; OpenDoc must run before the action buttons can work.
    ''' </summary>
    Private stringXMLName As String = ""

    Public Sub New()
        MyBase.New()

        'この呼び出しは、windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub CustomButton_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                         Handles CustomButton_Close.Click
        Me.Close()
    End Sub

    '----------------------------------------------------------
    ' 機能    : フォントの設定
    ' 返り値  : なし
    ' 機能説明: フォームの全コントロールコレクションをframework
    '         : kibanで定義されているゴシックフォントに設定する
    ' 備考    :
    '---------------------------------------------------------- 
    Private Sub SetFontInfo()

        Dim kibanFontInstance As jp.co.braravel.KibanSystemCommon.KibanFont
        kibanFontInstance = jp.co.braravel.KibanSystemCommon.KibanFont.GetInstance()

        ' Starts the recursive font pass at the form itself; the value from GetGothicFont is used
        ' as a font family name, not a Font object.
        Me.SetControlFontInfo(Me, kibanFontInstance.GetGothicFont)

    End Sub

    '----------------------------------------------------------
    ' 機能    : フォントの設定
    ' 返り値  : なし
    ' 機能説明: 与えられたフォントに統一する
    ' 備考    :
    '---------------------------------------------------------- 
    Private Sub SetControlFontInfo(ByRef ControlFontSet As System.Windows.Forms.Control, ByVal _
                                   stringFontName As String)
        Dim childControl As Control
        For Each childControl In ControlFontSet.Controls
            ' Only controls whose runtime type name is exactly "Panel" are descended into, so a
            ' Panel subclass or another container gets its own font changed but its children are
            ' not visited. Replacement fonts keep size, style and unit, so only the family
            ' changes.
            If childControl.GetType.Name.Equals(GetType(Panel).Name) Then
                ' パネルの場合は再帰呼び出し
                SetControlFontInfo(childControl, stringFontName)
            Else
                '文字の大きさは維持サイズ単位も維持
                childControl.Font = New Font(stringFontName, childControl.Font.Size, _
                                         childControl.Font.Style, childControl.Font.Unit)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the document once for the embedded preview at 100% zoom; if the build fails, the
    ''' preview, print and save buttons are not enabled here.
    ''' </summary>
    Public Sub OpenDoc(ByVal stringXMLName As String)
        Me.stringXMLName = stringXMLName
        Dim ssPrintDocument As New WeltaVio.SSXMLPrintDocument
        If CreatePrintDocument(ssPrintDocument) = False Then
            Exit Sub
        End If

        ssPrintDocument.boolOnePage = True
        PrintPreviewControl1.Document = ssPrintDocument
        PrintPreviewControl1.Zoom = 1
        CustomButton_Preview.Enabled = True
        CustomButton_Print.Enabled = True
        CustomButton_SaveImage.Enabled = True
    End Sub

    ''' <summary>
    ''' The ByRef parameter is replaced by a new instance, so the object the caller created is
    ''' discarded and the caller ends up holding the built one. The progress bar runs from 0 to 4 in
    ''' fixed steps. The result stays False on every path except a full successful build.
    ''' </summary>
    Private Function CreatePrintDocument(ByRef ssPrintDocument As WeltaVio.SSXMLPrintDocument) _
                    As Boolean
        'プログレスウィンドウ初期化
        Dim progressWindow As New jp.co.braravel.ProgressDialog.ProgressWindowDialog()
        Try
            'カーソルをビジー状態にする
            Cursor = Cursors.WaitCursor
            progressWindow.Title = "帳票を作成しています"
            progressWindow.Minimum = CInt(0)
            progressWindow.Maximum = CInt(4)
            progressWindow.Value = CInt(0)
            progressWindow.Show(Me)

            progressWindow.Value = CInt(1)
            progressWindow.Message = "帳票定義をロードしています"

            ''''''''''''''''''''''''''''''''''''''
            ' PrintDocument オブジェクトを生成する
            CreatePrintDocument = False
            ssPrintDocument = New WeltaVio.SSXMLPrintDocument
            ' Example: a name of "A" gives "<StartupPath>\DATA\ちょうひょうくん\帳票定義\A.TRD".
            Dim XMLFileName As String = Application.StartupPath + _
                "\DATA\ちょうひょうくん\帳票定義\" + stringXMLName + ".TRD"

            'XML定義の読み込み
            ssPrintDocument.setXML(XMLFileName)
            'ユーザー定義情報に従いデフォルト設定の変更
            If ssPrintDocument.Layout = 0 Then
                ' Layout 0 is portrait: PaperSize takes PaperWidth by PaperHeight, each rounded by
                ' CInt. PaperSize units are hundredths of an inch.
                ssPrintDocument.DefaultPageSettings.Landscape = False
                ssPrintDocument.DefaultPageSettings.PaperSize = New PaperSize("Custom", _
                                        CInt(ssPrintDocument.PaperWidth), CInt(ssPrintDocument. _
                                        PaperHeight))
            Else
                ' Any other Layout value is landscape and swaps the two sides. Example: PaperWidth
                ' 827 and PaperHeight 1169 give a PaperSize of 1169 by 827.
                ssPrintDocument.DefaultPageSettings.Landscape = True
                ssPrintDocument.DefaultPageSettings.PaperSize = New PaperSize("Custom", _
                                        CInt(ssPrintDocument.PaperHeight), CInt(ssPrintDocument. _
                                        PaperWidth))
            End If

            ' データの準備
            ''''''''''''''''''''''''''''''''''''''''
            ' データベース接続情報のロード
            Dim stringDBFileName As String = Application.StartupPath + _
                    "\DATA\ちょうひょうくん\接続定義\" + _
                    ssPrintDocument.DBConnectName + ".TCD"
            ' The connection path is built even when DBConnectName is empty, but it is only used
            ' when a name is given. With no name the document is built without data and progress
            ' jumps from 1 to 4. SQLName is ignored for CSV connections.
            Dim stringSQLName As String = ssPrintDocument.SQLName

            'データベース接続ファイル指定がない場合、バインディングは行わない
            If ssPrintDocument.DBConnectName.Equals(String.Empty) = False Then
                progressWindow.Value = CInt(2)
                progressWindow.Message = "データベースに接続しています"

                'データの取得
                Dim targetDataSet As DataSet
                ' Using disposes the connection on every exit from this block, including the Exit
                ' Function paths below.
                Using DBConnect As New SSXMLCommon.DBConnectDefine(stringDBFileName)
                    DBConnect.Open()

                    'クエリの実行
                    progressWindow.Value = CInt(3)
                    progressWindow.Message = "検索を実行しています。"
                    ' Case-sensitive match: only the exact text "CSV" reads CSV data; any other
                    ' connection type runs the named SQL.
                    If DBConnect.ConnectType.Equals("CSV") Then
                        targetDataSet = DBConnect.GetCSVData
                    Else
                        targetDataSet = DBConnect.RunSQLName(stringSQLName)
                    End If

                    '取得データが取得出来なかった場合にはエラーダイアログ表示
                    If targetDataSet.Tables.Count = 0 Then
                        ' The modeless progress window is closed before the modal error dialog
                        ' opens, so it does not stay on screen behind it. Leaving here returns
                        ' False, and Finally still restores the cursor.
                        progressWindow.Close()
                        'vb.net用のエラーダイアログ作成
                        Dim ex As Exception
                        ex = New Exception()
                        '処理中断ファイルオープン
                        Dim errorDialog As New SSErrorDialog.Form_ErrorCodeDialog("ZCFM001-00003", _
                                    Me.Icon, ex)
                        errorDialog.ShowDialog()
                        Exit Function
                    End If

                    ' An empty first table is handled the same way as having no table and shows
                    ' the same error code. Only Tables(0) is passed to AddData; any further tables
                    ' are ignored.
                    If targetDataSet.Tables(0).Rows.Count = 0 Then
                        ''''''''''''''''''''''''''''''''''
                        'データが0件の場合は処理中断
                        ''''''''''''''''''''''''''''''''''
                        progressWindow.Close()
                        'vb.net用のエラーダイアログ作成
                        Dim ex As Exception
                        ex = New Exception()
                        '処理中断ファイルオープン
                        Dim errorDialog As New SSErrorDialog.Form_ErrorCodeDialog("ZCFM001-00003", _
                                    Me.Icon, ex)
                        errorDialog.ShowDialog()
                        Exit Function
                    End If

                    'PrintDocumentのメソッドAddDataを実行
                    ssPrintDocument.AddData((targetDataSet.Tables(0)))
                End Using
            End If
            progressWindow.Value = CInt(4)
            progressWindow.Message = "帳票を作成しています"
            If Not progressWindow Is Nothing Then
                progressWindow.Close()
            End If
            ' The only place the result becomes True.
            CreatePrintDocument = True
        Catch ex As Exception
            If Not progressWindow Is Nothing Then
                progressWindow.Close()
            End If
            'vb.net用のエラーダイアログ作成
            '処理中断ファイルオープン
            Dim errorDialog As New SSErrorDialog.Form_ErrorCodeDialog("ZCFM001-00001", Me.Icon, ex)
            ' Any exception thrown while loading, connecting or querying ends up here and shows
            ' error code ZCFM001-00001 with the exception attached; the result stays False.
            errorDialog.ShowDialog()
        Finally
            'カーソルをビジー状態から元に戻す
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Each click creates a fresh preview dialog and a freshly queried document. The dialog shares
    ''' this form's MDI parent and is shown modeless and maximized.
    ''' </summary>
    Private Sub CustomButton_Preview_Click(ByVal sender As System.Object, ByVal e As System. _
                                           EventArgs) Handles CustomButton_Preview.Click
        PrintPreviewDialog1 = New PrintPreviewDialog

        Dim ssPrintDocument As New WeltaVio.SSXMLPrintDocument
        If CreatePrintDocument(ssPrintDocument) = False Then
            Exit Sub
        End If

        PrintPreviewDialog1.MdiParent = Me.MdiParent
        PrintPreviewDialog1.Document = ssPrintDocument
        PrintPreviewDialog1.PrintPreviewControl.Zoom = 1
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        PrintPreviewDialog1.Show()
    End Sub

    Private Sub CustomButton_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                         Handles CustomButton_Print.Click
        ' Selection and page ranges are turned off, so the user can only print all pages. Printing
        ' starts only when the printer dialog returns OK.
        PrintDialog1 = New PrintDialog
        Dim ssPrintDocument As New WeltaVio.SSXMLPrintDocument

        If CreatePrintDocument(ssPrintDocument) = False Then
            Exit Sub
        End If

        PrintDialog1.Document = ssPrintDocument
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowSomePages = False

        'プリンタを選択する画面を表示します
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            ssPrintDocument.Print()
        End If
    End Sub

    ''' <summary>
    ''' Writes each page to its own image file, with the format chosen by the chosen file's
    ''' extension. Example: "C:\out\rep.jpg" produces rep_1.jpg, rep_2.jpg and so on in C:\out.
    ''' </summary>
    Private Sub CustomButton_SaveImage_Click(ByVal sender As System.Object, ByVal e As System. _
                                             EventArgs) Handles CustomButton_SaveImage.Click
        Dim stringFileName As String
        Dim stringFileNameWithoutExt As String
        Dim stringFileNameExt As String
        Dim stringDirectory As String
        Dim reportPageCounter As Integer

        '保存先選択ダイアログ表示
        If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then
            ' Cancelling exits before any document is built, so no query runs.
            Exit Sub
        End If

        stringFileName = SaveFileDialog1.FileName
        stringDirectory = System.IO.Path.GetDirectoryName(stringFileName)
        stringFileNameWithoutExt = System.IO.Path.GetFileNameWithoutExtension(stringFileName)
        stringFileNameExt = System.IO.Path.GetExtension(stringFileName)

        Dim bitImage As Boolean
        Dim saveFormat As System.Drawing.Imaging.ImageFormat
        Dim counter As Integer = 1

        '拡張子によって保管の方式を選択

        Select Case stringFileNameExt.ToUpper
            ' The comparison is case-insensitive through ToUpper. Only .BMP, .JPG and .TIF are
            ' accepted; ".jpeg" or ".tiff" fall to Case Else. The extension check also happens
            ' before the build, so a rejected name never queries the database.
            Case ".BMP"
                saveFormat = System.Drawing.Imaging.ImageFormat.Bmp
            Case ".JPG"
                saveFormat = System.Drawing.Imaging.ImageFormat.Jpeg
            Case ".TIF"
                saveFormat = System.Drawing.Imaging.ImageFormat.Tiff
            Case Else
                'vb.net用のエラーダイアログ作成
                Dim ex As Exception
                ex = New Exception()
                '処理中断ファイルオープン
                Dim errorDialog As New SSErrorDialog.Form_ErrorCodeDialog("ZCFM001-00002", Me. _
                            Icon, ex)
                errorDialog.ShowDialog()
                Exit Sub
        End Select

        Dim ssPrintDocument As New WeltaVio.SSXMLPrintDocument

        If CreatePrintDocument(ssPrintDocument) = False Then
            Exit Sub
        End If

        '1枚ずつイメージを作ってはセーブ

        Dim pictureBoxDest As New System.Windows.Forms.PictureBox
        Dim gp As Graphics

        bitImage = True
        ' BeginPrint must be called before the first PrintPage so that page generation starts from
        ' the first page.
        ssPrintDocument.SSXMLPrintDocument_BeginPrint()

        ' PrintPage returns whether more pages follow. The page drawn on the call that returns
        ' False is still saved, so the last page is written before the loop ends.
        Do While bitImage
            pictureBoxDest.Image = New Bitmap( _
                                    Integer.Parse(ssPrintDocument.PaperWidth.ToString), _
                                    Integer.Parse(ssPrintDocument.PaperHeight.ToString))
            ' The bitmap is sized in pixels from PaperWidth and PaperHeight as they stand,
            ' converted through ToString and Integer.Parse.
            gp = Graphics.FromImage(pictureBoxDest.Image)
            Using whiteBrush As New SolidBrush(Color.White)
                ' A new Bitmap starts out transparent, so filling it with white gives the saved
                ' page a white background.
                gp.FillRectangle(whiteBrush, 0, 0, _
                                 Integer.Parse(ssPrintDocument.PaperWidth.ToString), _
                                 Integer.Parse(ssPrintDocument.PaperHeight.ToString))
            End Using
            bitImage = ssPrintDocument.SSXMLPrintDocument_PrintPage(gp)

            ' File names are the chosen name plus "_" and the page number, with the chosen
            ' extension kept as typed.
            pictureBoxDest.Image.Save(stringDirectory + System.IO.Path.DirectorySeparatorChar + stringFileNameWithoutExt + _
                    "_" + counter.ToString + stringFileNameExt, saveFormat)
            counter = counter + 1
            ' The Graphics and the bitmap are disposed on each pass, so GDI resources are released
            ' page by page.
            gp.Dispose()
            pictureBoxDest.Image.Dispose()

        Loop
        ' The counter starts at 1 and is incremented after each save, so the page count is counter
        ' minus 1. Example: three pages leave the counter at 4, and the message reports 3.
        reportPageCounter = counter - 1
        SSMessageBox.Show(reportPageCounter.ToString & "ページをファイルへ保存しました。", "保存完了", _
                          MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ListBox_ReportsList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As _
                                System.EventArgs)

    End Sub

    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                MyBase.Load
        '起動時にフォームを最大化
        Me.WindowState = FormWindowState.Maximized
        ' Fonts are set before colors. Both passes only reach the controls that exist when Load
        ' runs.
        SetFontInfo()

        'カラーセット
        Dim formColor As New FormColorSetting
        formColor.SetControlsColor(Me.Controls)
    End Sub

    ''' <summary>
    ''' Each menu item calls its button handler with the same sender and arguments, so menu and
    ''' button behave identically.
    ''' </summary>
    Private Sub MenuItem_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                       Handles MenuItem_Preview.Click
        CustomButton_Preview_Click(sender, e)
    End Sub

    Private Sub MenuItem_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                     Handles MenuItem_Print.Click
        CustomButton_Print_Click(sender, e)
    End Sub

    Private Sub MenuItem_SaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles MenuItem_SaveFile.Click
        CustomButton_SaveImage_Click(sender, e)
    End Sub

    Private Sub MenuItem_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                     Handles MenuItem_Close.Click
        CustomButton_Close_Click(sender, e)
    End Sub
End Class
