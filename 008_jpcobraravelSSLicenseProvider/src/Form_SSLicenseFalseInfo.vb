' A dialog that shows a license message and lets the user email it or print it. The caller sets
' LicenseMessage before showing the form, and Load copies that text into the text box. The mail
' button builds a mailto URI with a fill-in template followed by the message, opens it with the
' system handler and waits for that process to exit. The fax button puts the message into a
' one-row dataset, binds it to the report and prints it. Any exception from either action is
' caught and ignored, so the user gets no error message.
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports SSMessageBox

Public Class Form_SSLicenseFalseInfo
    Inherits System.Windows.Forms.Form

#Region "メンバー定義"
    '*************************************************************
    '　機能：メンバー定義
    '　引数：なし
    '　戻値：なし
    '*************************************************************
    Protected m_stringLicenseMessage As String = ""
#End Region

#Region "ライセンス取得後の処理"
    '*************************************************************
    '　機能：ライセンス取得後の処理
    '　引数：なし
    '　戻値：なし
    '*************************************************************
    Public WriteOnly Property LicenseMessage() As String
        Set(ByVal Value As String)
            ' The value is only stored here. It must be set before the form loads, because Load
            ' reads it once and later assignments do not refresh the text box.
            m_stringLicenseMessage = Value
        End Set
    End Property
#End Region


#Region "ロード時の処理"
    '*************************************************************
    '　機能：ロード時の処理
    '　引数：sender：コントロール
    ' 　　：e：イベントオブジェクト
    '　戻値：なし
    '*************************************************************
    Private Sub Form_SSLicenseFalseInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Mail and Fax both read the stored field rather than this text box, so edits the user
        ' makes in the box are not sent or printed.
        TextBox_LicenseInfo.Text = m_stringLicenseMessage

    End Sub
#End Region

#Region "閉じるボタンクリック時の処理"
    '*************************************************************
    '　機能：閉じるボタンクリック時の処理
    '　引数：sender：コントロール
    '　　　：e：イベントオブジェクト
    '　戻値：なし
    '*************************************************************
    Private Sub Button_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub
#End Region

#Region "メール送信クリック時の処理"
    '*************************************************************
    '　機能：メール送信クリック時の処理
    '　引数：sender：コントロール
    ' 　　：e：イベントオブジェクト
    '　戻値：なし
    '*************************************************************
    Private Sub Button_Mail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Mail.Click

        Dim processMail As System.Diagnostics.Process

        Try
            Dim stringLicenseMessage As String = Me.m_stringLicenseMessage
            ' A mailto body cannot contain raw line breaks, so each Environment.NewLine becomes
            ' the percent-encoded CRLF "%0D%0A" (for example "A" CRLF "B" becomes "A%0D%0AB").
            ' Other characters are not escaped.
            stringLicenseMessage = stringLicenseMessage.Replace(Environment.NewLine, "%0D%0A")

            Dim stringMessage As String = ""
            stringMessage += "mailto:info@vendor.example"
            stringMessage += "?subject=【ライセンス登録】"
            stringMessage += "&body=貴社名：%0D%0A住所：%0D%0A担当部署：%0D%0A担当者氏名：%0D%0A連絡先：%0D%0A"
            stringMessage += "ライセンス送信方法（以下の中からお選びください。）%0D%0A"
            stringMessage += "　○Ｅメール%0D%0A　○郵送%0D%0A　○ＦＡＸ%0D%0A%0D%0A" + stringLicenseMessage

            ' Passing a mailto URI to Process.Start opens the registered mail handler. WaitForExit
            ' then blocks the UI thread until that process ends.
            processMail = System.Diagnostics.Process.Start(stringMessage)
            processMail.WaitForExit()

        Catch ex As Exception
            'エラー時は何もしない

        End Try

    End Sub
#End Region

#Region "FAX印刷クリック時の処理"
    '*************************************************************
    '　機能：FAX印刷クリック時の処理
    '　引数：sender：コントロール
    ' 　　：e：イベントオブジェクト
    '　戻値：なし
    '*************************************************************
    Private Sub Button_FaxPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_FaxPrint.Click
        Dim reportLicense As CrystalReport_LicenseReport = New CrystalReport_LicenseReport
        Dim datasetLicenseInfo As Dataset_LicenseInfo = New Dataset_LicenseInfo

        Try
            Dim datarowLicense As System.Data.DataRow
            ' The message goes into column 0 of a new row in the typed dataset's first table. It
            ' is the only row, so the report prints exactly this text.
            datarowLicense = datasetLicenseInfo.Tables(0).NewRow

            datarowLicense.BeginEdit()
            datarowLicense.Item(0) = Me.m_stringLicenseMessage
            datarowLicense.EndEdit()

            datasetLicenseInfo.Tables(0).Rows.Add(datarowLicense)
            reportLicense.SetDataSource(datasetLicenseInfo)

            ' The arguments ask for one copy, no collation, and start and end pages of 0, which
            ' means all pages.
            reportLicense.PrintToPrinter(1, False, 0, 0)

            ' The confirmation appears only when PrintToPrinter returns without throwing.
            SSMessageBox.Show("印刷を完了しました。", "印刷完了", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            'エラー時は何もしない

        End Try

    End Sub
#End Region

End Class
