<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SSLicenseFalseInfo
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label_LicenseMessage As System.Windows.Forms.Label
    Friend WithEvents TextBox_LicenseInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label_SincereInfo As System.Windows.Forms.Label
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Button_FaxPrint As System.Windows.Forms.Button
    Friend WithEvents Button_Mail As System.Windows.Forms.Button
    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox_LicenseInfo = New System.Windows.Forms.TextBox
        Me.Label_LicenseMessage = New System.Windows.Forms.Label
        Me.Label_SincereInfo = New System.Windows.Forms.Label
        Me.Button_Close = New System.Windows.Forms.Button
        Me.Button_FaxPrint = New System.Windows.Forms.Button
        Me.Button_Mail = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBox_LicenseInfo
        '
        Me.TextBox_LicenseInfo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_LicenseInfo.Location = New System.Drawing.Point(14, 40)
        Me.TextBox_LicenseInfo.Multiline = True
        Me.TextBox_LicenseInfo.Name = "TextBox_LicenseInfo"
        Me.TextBox_LicenseInfo.ReadOnly = True
        Me.TextBox_LicenseInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_LicenseInfo.Size = New System.Drawing.Size(364, 108)
        Me.TextBox_LicenseInfo.TabIndex = 3
        Me.TextBox_LicenseInfo.Text = ""
        '
        'Label_LicenseMessage
        '
        Me.Label_LicenseMessage.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_LicenseMessage.Location = New System.Drawing.Point(8, 8)
        Me.Label_LicenseMessage.Name = "Label_LicenseMessage"
        Me.Label_LicenseMessage.Size = New System.Drawing.Size(376, 32)
        Me.Label_LicenseMessage.TabIndex = 4
        Me.Label_LicenseMessage.Text = "本ランタイムのライセンスが登録されていません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "当社よりライセンスを取得してください。"
        '
        'Label_SincereInfo
        '
        Me.Label_SincereInfo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_SincereInfo.Location = New System.Drawing.Point(8, 156)
        Me.Label_SincereInfo.Name = "Label_SincereInfo"
        Me.Label_SincereInfo.Size = New System.Drawing.Size(376, 76)
        Me.Label_SincereInfo.TabIndex = 5
        Me.Label_SincereInfo.Text = "開発元：サンプルソフトウェア株式会社" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "住所　：〒000-0000　東京都千代田区サンプル町1-1" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TEL   ：(000)-000-0000" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FAX  " & _
            " ：(000)-000-0001" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "URL   ：http://www.vendor.example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "E-Mail：info@" & _
            "vendor.example"
        '
        'Button_Close
        '
        Me.Button_Close.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_Close.Location = New System.Drawing.Point(157, 240)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.TabIndex = 6
        Me.Button_Close.Text = "閉じる"
        '
        'Button_FaxPrint
        '
        Me.Button_FaxPrint.Location = New System.Drawing.Point(116, 240)
        Me.Button_FaxPrint.Name = "Button_FaxPrint"
        Me.Button_FaxPrint.Size = New System.Drawing.Size(96, 23)
        Me.Button_FaxPrint.TabIndex = 8
        Me.Button_FaxPrint.Text = "FAX用紙印刷"
        Me.Button_FaxPrint.Visible = False
        '
        'Button_Mail
        '
        Me.Button_Mail.Location = New System.Drawing.Point(16, 240)
        Me.Button_Mail.Name = "Button_Mail"
        Me.Button_Mail.Size = New System.Drawing.Size(96, 23)
        Me.Button_Mail.TabIndex = 7
        Me.Button_Mail.Text = "メール送信"
        Me.Button_Mail.Visible = False
        '
        'Form_SSLicenseFalseInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 12)
        Me.ClientSize = New System.Drawing.Size(388, 271)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Button_FaxPrint)
        Me.Controls.Add(Me.Button_Mail)
        Me.Controls.Add(Me.Label_SincereInfo)
        Me.Controls.Add(Me.Label_LicenseMessage)
        Me.Controls.Add(Me.TextBox_LicenseInfo)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Form_SSLicenseFalseInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ライセンス認証"
        Me.ResumeLayout(False)

    End Sub

End Class
