Partial Class Form_Login
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label_Hojin As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Hojin As System.Windows.Forms.ComboBox
    Friend WithEvents Label_SyainCD As System.Windows.Forms.Label
    Friend WithEvents TextBox_SyainCD As System.Windows.Forms.TextBox
    Friend WithEvents Label_PassWord As System.Windows.Forms.Label
    Friend WithEvents TextBox_PassWord As System.Windows.Forms.TextBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label_Hojin = New System.Windows.Forms.Label
        Me.ComboBox_Hojin = New System.Windows.Forms.ComboBox
        Me.Label_SyainCD = New System.Windows.Forms.Label
        Me.TextBox_SyainCD = New System.Windows.Forms.TextBox
        Me.Label_PassWord = New System.Windows.Forms.Label
        Me.TextBox_PassWord = New System.Windows.Forms.TextBox
        Me.Button_OK = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label_Hojin.Location = New System.Drawing.Point(12, 15)
        Me.Label_Hojin.Size = New System.Drawing.Size(90, 20)
        Me.Label_Hojin.Text = "法人"
        Me.ComboBox_Hojin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Hojin.Location = New System.Drawing.Point(108, 12)
        Me.ComboBox_Hojin.Size = New System.Drawing.Size(180, 20)
        Me.ComboBox_Hojin.TabIndex = 0
        Me.Label_SyainCD.Location = New System.Drawing.Point(12, 45)
        Me.Label_SyainCD.Size = New System.Drawing.Size(90, 20)
        Me.Label_SyainCD.Text = "社員コード"
        Me.TextBox_SyainCD.Location = New System.Drawing.Point(108, 42)
        Me.TextBox_SyainCD.Size = New System.Drawing.Size(180, 20)
        Me.TextBox_SyainCD.TabIndex = 1
        Me.Label_PassWord.Location = New System.Drawing.Point(12, 75)
        Me.Label_PassWord.Size = New System.Drawing.Size(90, 20)
        Me.Label_PassWord.Text = "パスワード"
        Me.TextBox_PassWord.Location = New System.Drawing.Point(108, 72)
        Me.TextBox_PassWord.PasswordChar = "*"c
        Me.TextBox_PassWord.Size = New System.Drawing.Size(180, 20)
        Me.TextBox_PassWord.TabIndex = 2
        Me.Button_OK.Location = New System.Drawing.Point(132, 106)
        Me.Button_OK.Size = New System.Drawing.Size(75, 24)
        Me.Button_OK.TabIndex = 3
        Me.Button_OK.Text = "OK"
        Me.Button_Cancel.Location = New System.Drawing.Point(213, 106)
        Me.Button_Cancel.Size = New System.Drawing.Size(75, 24)
        Me.Button_Cancel.TabIndex = 4
        Me.Button_Cancel.Text = "キャンセル"
        Me.AcceptButton = Me.Button_OK
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(300, 142)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label_Hojin, Me.ComboBox_Hojin, Me.Label_SyainCD, Me.TextBox_SyainCD, Me.Label_PassWord, Me.TextBox_PassWord, Me.Button_OK, Me.Button_Cancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ログイン"
        Me.ResumeLayout(False)
    End Sub

End Class
