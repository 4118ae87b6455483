Partial Public Class Form_ErrorDialog
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナ で生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    '編集には Windows フォーム デザイナを使用してください。
    '次の方法での編集はできません。コード エディタは使用しないでください。
    Friend WithEvents TextBox_ErrorMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label_Title As System.Windows.Forms.Label
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Button_Mail As System.Windows.Forms.Button
    Friend WithEvents Button_FaxPrint As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button_Mail = New System.Windows.Forms.Button
        Me.Button_FaxPrint = New System.Windows.Forms.Button
        Me.Button_Close = New System.Windows.Forms.Button
        Me.TextBox_ErrorMessage = New System.Windows.Forms.TextBox
        Me.Label_Title = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Button_Mail
        '
        Me.Button_Mail.Location = New System.Drawing.Point(8, 248)
        Me.Button_Mail.Name = "Button_Mail"
        Me.Button_Mail.Size = New System.Drawing.Size(96, 23)
        Me.Button_Mail.TabIndex = 0
        Me.Button_Mail.Text = "メール送信"
        Me.Button_Mail.Visible = False
        '
        'Button_FaxPrint
        '
        Me.Button_FaxPrint.Location = New System.Drawing.Point(108, 248)
        Me.Button_FaxPrint.Name = "Button_FaxPrint"
        Me.Button_FaxPrint.Size = New System.Drawing.Size(96, 23)
        Me.Button_FaxPrint.TabIndex = 1
        Me.Button_FaxPrint.Text = "FAX用紙印刷"
        Me.Button_FaxPrint.Visible = False
        '
        'Button_Close
        '
        Me.Button_Close.Location = New System.Drawing.Point(192, 248)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.TabIndex = 2
        Me.Button_Close.Text = "閉じる"
        '
        'TextBox_ErrorMessage
        '
        Me.TextBox_ErrorMessage.Location = New System.Drawing.Point(8, 52)
        Me.TextBox_ErrorMessage.Multiline = True
        Me.TextBox_ErrorMessage.Name = "TextBox_ErrorMessage"
        Me.TextBox_ErrorMessage.ReadOnly = True
        Me.TextBox_ErrorMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_ErrorMessage.Size = New System.Drawing.Size(440, 188)
        Me.TextBox_ErrorMessage.TabIndex = 3
        Me.TextBox_ErrorMessage.Text = ""
        '
        'Label_Title
        '
        Me.Label_Title.Location = New System.Drawing.Point(8, 12)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(444, 36)
        Me.Label_Title.TabIndex = 4
        Me.Label_Title.Text = "【予期しないエラー】が発生しました。"
        '
        'Form_ErrorDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(454, 277)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_Title)
        Me.Controls.Add(Me.TextBox_ErrorMessage)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Button_FaxPrint)
        Me.Controls.Add(Me.Button_Mail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_ErrorDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エラー情報"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
