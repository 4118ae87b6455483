Partial Class Form_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents ListBox_ReportsList As System.Windows.Forms.ListBox
    Friend WithEvents CustomLabel_ListTitle As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CustomButton_SaveImage As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Print As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Close As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Preview As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem_File As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Preview As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_SaveFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Close As System.Windows.Forms.MenuItem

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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないで下さい。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Main))
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl
        Me.ListBox_ReportsList = New System.Windows.Forms.ListBox
        Me.CustomLabel_ListTitle = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CustomButton_SaveImage = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_Print = New jp.co.braravel.CustomComponent.CustomButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.CustomButton_Close = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_Preview = New jp.co.braravel.CustomComponent.CustomButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.MenuItem_File = New System.Windows.Forms.MenuItem
        Me.MenuItem_Preview = New System.Windows.Forms.MenuItem
        Me.MenuItem_Print = New System.Windows.Forms.MenuItem
        Me.MenuItem_SaveFile = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Close = New System.Windows.Forms.MenuItem
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(203, 0)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(373, 333)
        Me.PrintPreviewControl1.TabIndex = 1
        Me.PrintPreviewControl1.Zoom = 1
        '
        'ListBox_ReportsList
        '
        Me.ListBox_ReportsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox_ReportsList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox_ReportsList.ItemHeight = 12
        Me.ListBox_ReportsList.Location = New System.Drawing.Point(0, 23)
        Me.ListBox_ReportsList.Name = "ListBox_ReportsList"
        Me.ListBox_ReportsList.Size = New System.Drawing.Size(200, 302)
        Me.ListBox_ReportsList.TabIndex = 1
        '
        'CustomLabel_ListTitle
        '
        Me.CustomLabel_ListTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.CustomLabel_ListTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel_ListTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomLabel_ListTitle.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_ListTitle.ForcusedRect = False
        Me.CustomLabel_ListTitle.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_ListTitle.ForeColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_ListTitle.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Caption
        Me.CustomLabel_ListTitle.Location = New System.Drawing.Point(0, 0)
        Me.CustomLabel_ListTitle.Name = "CustomLabel_ListTitle"
        Me.CustomLabel_ListTitle.Size = New System.Drawing.Size(200, 23)
        Me.CustomLabel_ListTitle.TabIndex = 0
        Me.CustomLabel_ListTitle.Text = "帳票定義一覧"
        Me.CustomLabel_ListTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CustomButton_SaveImage)
        Me.Panel1.Controls.Add(Me.CustomButton_Print)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.CustomButton_Preview)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 333)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(576, 44)
        Me.Panel1.TabIndex = 2
        '
        'CustomButton_SaveImage
        '
        Me.CustomButton_SaveImage.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SaveImage.Enabled = False
        Me.CustomButton_SaveImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_SaveImage.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_SaveImage.ForcusedRect = True
        Me.CustomButton_SaveImage.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_SaveImage.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_SaveImage.ForcusedRectWidth = 2
        Me.CustomButton_SaveImage.Location = New System.Drawing.Point(280, 8)
        Me.CustomButton_SaveImage.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SaveImage.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SaveImage.Name = "CustomButton_SaveImage"
        Me.CustomButton_SaveImage.Size = New System.Drawing.Size(116, 24)
        Me.CustomButton_SaveImage.TabIndex = 2
        Me.CustomButton_SaveImage.Text = "ファイルに保存"
        '
        'CustomButton_Print
        '
        Me.CustomButton_Print.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Print.Enabled = False
        Me.CustomButton_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Print.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Print.ForcusedRect = True
        Me.CustomButton_Print.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Print.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Print.ForcusedRectWidth = 2
        Me.CustomButton_Print.Location = New System.Drawing.Point(148, 8)
        Me.CustomButton_Print.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Print.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Print.Name = "CustomButton_Print"
        Me.CustomButton_Print.Size = New System.Drawing.Size(116, 24)
        Me.CustomButton_Print.TabIndex = 1
        Me.CustomButton_Print.Text = "印刷"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CustomButton_Close)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(448, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(128, 44)
        Me.Panel3.TabIndex = 3
        '
        'CustomButton_Close
        '
        Me.CustomButton_Close.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Close.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Close.ForcusedRect = True
        Me.CustomButton_Close.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Close.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Close.ForcusedRectWidth = 2
        Me.CustomButton_Close.Location = New System.Drawing.Point(8, 8)
        Me.CustomButton_Close.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Close.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Close.Name = "CustomButton_Close"
        Me.CustomButton_Close.Size = New System.Drawing.Size(104, 24)
        Me.CustomButton_Close.TabIndex = 0
        Me.CustomButton_Close.Text = "閉じる"
        '
        'CustomButton_Preview
        '
        Me.CustomButton_Preview.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Preview.Enabled = False
        Me.CustomButton_Preview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Preview.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Preview.ForcusedRect = True
        Me.CustomButton_Preview.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Preview.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Preview.ForcusedRectWidth = 2
        Me.CustomButton_Preview.Location = New System.Drawing.Point(16, 8)
        Me.CustomButton_Preview.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Preview.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Preview.Name = "CustomButton_Preview"
        Me.CustomButton_Preview.Size = New System.Drawing.Size(116, 24)
        Me.CustomButton_Preview.TabIndex = 0
        Me.CustomButton_Preview.Text = "プレビュー"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ListBox_ReportsList)
        Me.Panel2.Controls.Add(Me.CustomLabel_ListTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(200, 333)
        Me.Panel2.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(200, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 333)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(242, 242)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "BMP ファイル|*.bmp|JPEG ファイル|*.jpg|TIFF ファイル|*.tif"
        Me.SaveFileDialog1.FilterIndex = 3
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File})
        '
        'MenuItem_File
        '
        Me.MenuItem_File.Index = 0
        Me.MenuItem_File.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Preview, Me.MenuItem_Print, Me.MenuItem_SaveFile, Me.MenuItem4, Me.MenuItem_Close})
        Me.MenuItem_File.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.MenuItem_File.Text = "ファイル(&F)"
        '
        'MenuItem_Preview
        '
        Me.MenuItem_Preview.Index = 0
        Me.MenuItem_Preview.Text = "プレビュー"
        '
        'MenuItem_Print
        '
        Me.MenuItem_Print.Index = 1
        Me.MenuItem_Print.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.MenuItem_Print.Text = "印刷(&P)"
        '
        'MenuItem_SaveFile
        '
        Me.MenuItem_SaveFile.Index = 2
        Me.MenuItem_SaveFile.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuItem_SaveFile.Text = "ファイルに保存(&S)"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'MenuItem_Close
        '
        Me.MenuItem_Close.Index = 4
        Me.MenuItem_Close.Text = "閉じる(&X)"
        '
        'Form_Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(576, 377)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.Name = "Form_Main"
        Me.Text = "帳票表示画面"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
