Imports jp.co.braravel.CustomComponent

Partial Class Form_Main
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)

        'インスタンス破棄
        instance = Nothing
    End Sub

    ' Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CustomLabel_BackUpFolder As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomTextBox_BackUpFolder As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomButton_BackUpFolder As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomLabel_BackUpNumber As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomTextBox_BackUpNumber As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CheckBox_AutoBackUp As System.Windows.Forms.CheckBox
    Friend WithEvents CustomLabel_AutoBackUpDiv As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomTextBox_AutoBackUpDiv As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomComboBox_AutoBackUpUnit As jp.co.braravel.CustomComponent.CustomComboBox
    Friend WithEvents CustomButton_Save As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomLabel_BackUpFile As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents ListBox_BackUpFile As System.Windows.Forms.ListBox
    Friend WithEvents CustomButton_BackUp As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Restore As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Close As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents FolderBrowserDialog_BackUpFolder As System.Windows.Forms.FolderBrowserDialog

    ' 変更するには、Windows フォーム デザイナを使用してください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CustomLabel_BackUpFolder = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomTextBox_BackUpFolder = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomButton_BackUpFolder = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomLabel_BackUpNumber = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomTextBox_BackUpNumber = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CheckBox_AutoBackUp = New System.Windows.Forms.CheckBox
        Me.CustomLabel_AutoBackUpDiv = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomTextBox_AutoBackUpDiv = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomComboBox_AutoBackUpUnit = New jp.co.braravel.CustomComponent.CustomComboBox
        Me.CustomButton_Save = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomLabel_BackUpFile = New jp.co.braravel.CustomComponent.CustomLabel
        Me.ListBox_BackUpFile = New System.Windows.Forms.ListBox
        Me.CustomButton_BackUp = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_Restore = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_Close = New jp.co.braravel.CustomComponent.CustomButton
        Me.FolderBrowserDialog_BackUpFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.SuspendLayout()
        '
        'CustomLabel_BackUpFolder
        '
        Me.CustomLabel_BackUpFolder.AutoSize = True
        Me.CustomLabel_BackUpFolder.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_BackUpFolder.Location = New System.Drawing.Point(12, 16)
        Me.CustomLabel_BackUpFolder.Name = "CustomLabel_BackUpFolder"
        Me.CustomLabel_BackUpFolder.Size = New System.Drawing.Size(200, 19)
        Me.CustomLabel_BackUpFolder.TabIndex = 0
        Me.CustomLabel_BackUpFolder.Text = "バックアップフォルダ"
        '
        'CustomTextBox_BackUpFolder
        '
        Me.CustomTextBox_BackUpFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_BackUpFolder.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_BackUpFolder.Location = New System.Drawing.Point(12, 40)
        Me.CustomTextBox_BackUpFolder.Name = "CustomTextBox_BackUpFolder"
        Me.CustomTextBox_BackUpFolder.Size = New System.Drawing.Size(440, 23)
        Me.CustomTextBox_BackUpFolder.TabIndex = 1
        '
        'CustomButton_BackUpFolder
        '
        Me.CustomButton_BackUpFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_BackUpFolder.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_BackUpFolder.Location = New System.Drawing.Point(456, 39)
        Me.CustomButton_BackUpFolder.Name = "CustomButton_BackUpFolder"
        Me.CustomButton_BackUpFolder.Size = New System.Drawing.Size(32, 24)
        Me.CustomButton_BackUpFolder.TabIndex = 2
        Me.CustomButton_BackUpFolder.Text = "…"
        '
        'CustomLabel_BackUpNumber
        '
        Me.CustomLabel_BackUpNumber.AutoSize = True
        Me.CustomLabel_BackUpNumber.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_BackUpNumber.Location = New System.Drawing.Point(12, 76)
        Me.CustomLabel_BackUpNumber.Name = "CustomLabel_BackUpNumber"
        Me.CustomLabel_BackUpNumber.Size = New System.Drawing.Size(200, 19)
        Me.CustomLabel_BackUpNumber.TabIndex = 3
        Me.CustomLabel_BackUpNumber.Text = "バックアップ履歴保存回数"
        '
        'CustomTextBox_BackUpNumber
        '
        Me.CustomTextBox_BackUpNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_BackUpNumber.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number
        Me.CustomTextBox_BackUpNumber.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_BackUpNumber.Location = New System.Drawing.Point(220, 73)
        Me.CustomTextBox_BackUpNumber.Name = "CustomTextBox_BackUpNumber"
        Me.CustomTextBox_BackUpNumber.Size = New System.Drawing.Size(60, 23)
        Me.CustomTextBox_BackUpNumber.TabIndex = 4
        '
        'CheckBox_AutoBackUp
        '
        Me.CheckBox_AutoBackUp.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CheckBox_AutoBackUp.Location = New System.Drawing.Point(12, 108)
        Me.CheckBox_AutoBackUp.Name = "CheckBox_AutoBackUp"
        Me.CheckBox_AutoBackUp.Size = New System.Drawing.Size(260, 24)
        Me.CheckBox_AutoBackUp.TabIndex = 5
        Me.CheckBox_AutoBackUp.Text = "自動バックアップを行う"
        '
        'CustomLabel_AutoBackUpDiv
        '
        Me.CustomLabel_AutoBackUpDiv.AutoSize = True
        Me.CustomLabel_AutoBackUpDiv.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_AutoBackUpDiv.Location = New System.Drawing.Point(12, 142)
        Me.CustomLabel_AutoBackUpDiv.Name = "CustomLabel_AutoBackUpDiv"
        Me.CustomLabel_AutoBackUpDiv.Size = New System.Drawing.Size(200, 19)
        Me.CustomLabel_AutoBackUpDiv.TabIndex = 6
        Me.CustomLabel_AutoBackUpDiv.Text = "自動バックアップの間隔"
        '
        'CustomTextBox_AutoBackUpDiv
        '
        Me.CustomTextBox_AutoBackUpDiv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_AutoBackUpDiv.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.Number
        Me.CustomTextBox_AutoBackUpDiv.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_AutoBackUpDiv.Location = New System.Drawing.Point(220, 139)
        Me.CustomTextBox_AutoBackUpDiv.Name = "CustomTextBox_AutoBackUpDiv"
        Me.CustomTextBox_AutoBackUpDiv.Size = New System.Drawing.Size(60, 23)
        Me.CustomTextBox_AutoBackUpDiv.TabIndex = 7
        '
        'CustomComboBox_AutoBackUpUnit
        '
        Me.CustomComboBox_AutoBackUpUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomComboBox_AutoBackUpUnit.Items.AddRange(New Object() {"時", "日", "月"})
        Me.CustomComboBox_AutoBackUpUnit.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomComboBox_AutoBackUpUnit.Location = New System.Drawing.Point(288, 139)
        Me.CustomComboBox_AutoBackUpUnit.Name = "CustomComboBox_AutoBackUpUnit"
        Me.CustomComboBox_AutoBackUpUnit.Size = New System.Drawing.Size(60, 23)
        Me.CustomComboBox_AutoBackUpUnit.TabIndex = 8
        '
        'CustomButton_Save
        '
        Me.CustomButton_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Save.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Save.Location = New System.Drawing.Point(412, 174)
        Me.CustomButton_Save.Name = "CustomButton_Save"
        Me.CustomButton_Save.Size = New System.Drawing.Size(75, 24)
        Me.CustomButton_Save.TabIndex = 9
        Me.CustomButton_Save.Text = "保存"
        '
        'CustomLabel_BackUpFile
        '
        Me.CustomLabel_BackUpFile.AutoSize = True
        Me.CustomLabel_BackUpFile.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_BackUpFile.Location = New System.Drawing.Point(12, 212)
        Me.CustomLabel_BackUpFile.Name = "CustomLabel_BackUpFile"
        Me.CustomLabel_BackUpFile.Size = New System.Drawing.Size(200, 19)
        Me.CustomLabel_BackUpFile.TabIndex = 10
        Me.CustomLabel_BackUpFile.Text = "バックアップファイル"
        '
        'ListBox_BackUpFile
        '
        Me.ListBox_BackUpFile.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.ListBox_BackUpFile.Location = New System.Drawing.Point(12, 236)
        Me.ListBox_BackUpFile.Name = "ListBox_BackUpFile"
        Me.ListBox_BackUpFile.Size = New System.Drawing.Size(476, 184)
        Me.ListBox_BackUpFile.TabIndex = 11
        '
        'CustomButton_BackUp
        '
        Me.CustomButton_BackUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_BackUp.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_BackUp.Location = New System.Drawing.Point(12, 428)
        Me.CustomButton_BackUp.Name = "CustomButton_BackUp"
        Me.CustomButton_BackUp.Size = New System.Drawing.Size(96, 24)
        Me.CustomButton_BackUp.TabIndex = 12
        Me.CustomButton_BackUp.Text = "バックアップ"
        '
        'CustomButton_Restore
        '
        Me.CustomButton_Restore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Restore.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Restore.Location = New System.Drawing.Point(112, 428)
        Me.CustomButton_Restore.Name = "CustomButton_Restore"
        Me.CustomButton_Restore.Size = New System.Drawing.Size(96, 24)
        Me.CustomButton_Restore.TabIndex = 13
        Me.CustomButton_Restore.Text = "リストア"
        '
        'CustomButton_Close
        '
        Me.CustomButton_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Close.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Close.Location = New System.Drawing.Point(412, 428)
        Me.CustomButton_Close.Name = "CustomButton_Close"
        Me.CustomButton_Close.Size = New System.Drawing.Size(75, 24)
        Me.CustomButton_Close.TabIndex = 14
        Me.CustomButton_Close.Text = "閉じる"
        Me.CustomButton_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'FolderBrowserDialog_BackUpFolder
        '
        Me.FolderBrowserDialog_BackUpFolder.Description = "バックアップフォルダを選択してください。"
        '
        'Form_Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.CustomButton_Close
        Me.ClientSize = New System.Drawing.Size(500, 464)
        Me.Controls.Add(Me.CustomButton_Close)
        Me.Controls.Add(Me.CustomButton_Restore)
        Me.Controls.Add(Me.CustomButton_BackUp)
        Me.Controls.Add(Me.ListBox_BackUpFile)
        Me.Controls.Add(Me.CustomLabel_BackUpFile)
        Me.Controls.Add(Me.CustomButton_Save)
        Me.Controls.Add(Me.CustomComboBox_AutoBackUpUnit)
        Me.Controls.Add(Me.CustomTextBox_AutoBackUpDiv)
        Me.Controls.Add(Me.CustomLabel_AutoBackUpDiv)
        Me.Controls.Add(Me.CheckBox_AutoBackUp)
        Me.Controls.Add(Me.CustomTextBox_BackUpNumber)
        Me.Controls.Add(Me.CustomLabel_BackUpNumber)
        Me.Controls.Add(Me.CustomButton_BackUpFolder)
        Me.Controls.Add(Me.CustomTextBox_BackUpFolder)
        Me.Controls.Add(Me.CustomLabel_BackUpFolder)
        Me.Name = "Form_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "バックアップ/リストア"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
