Partial Class Form_SearchResults
    Inherits System.Windows.Forms.Form

    '/*---------------------------------------------------
    '   Method:Dispose(bool)
    '   Description:フォームオブジェクトを破棄する 
    '---------------------------------------------------*/
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)

    End Sub

    '/*
    '  Control variables:コントロール変数
    '*/
    Friend WithEvents ToolBar_SearchResult As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList_SearchResults As System.Windows.Forms.ImageList
    Friend WithEvents Panel_Button As System.Windows.Forms.Panel
    Friend WithEvents DataGrid_Results As System.Windows.Forms.DataGrid
    Friend WithEvents CustomButton_Print As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_SearchResult As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Export As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Exit As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents Panel_Exit As System.Windows.Forms.Panel
    Friend WithEvents ToolBarButton_Search As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Sep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Print As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Export As System.Windows.Forms.ToolBarButton
    Friend WithEvents PrintPreviewDialog_Report As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents CustomButton_Preview As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents RadioButton_AllRecord As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_SelectRecord As System.Windows.Forms.RadioButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ToolBarButton_Preview As System.Windows.Forms.ToolBarButton
    'コンポーネント保持用
    Private components As System.ComponentModel.IContainer

    '/*---------------------------------------------------
    '   Method:InitializeComponent
    '   Description:フォームの初期化を行う
    '---------------------------------------------------*/
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_SearchResults))
        Me.ToolBar_SearchResult = New System.Windows.Forms.ToolBar
        Me.ToolBarButton_Search = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Sep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Print = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Preview = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Export = New System.Windows.Forms.ToolBarButton
        Me.ImageList_SearchResults = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel_Button = New System.Windows.Forms.Panel
        Me.CustomButton_Preview = New jp.co.braravel.CustomComponent.CustomButton
        Me.RadioButton_SelectRecord = New System.Windows.Forms.RadioButton
        Me.RadioButton_AllRecord = New System.Windows.Forms.RadioButton
        Me.Panel_Exit = New System.Windows.Forms.Panel
        Me.CustomButton_Exit = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_Export = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_SearchResult = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_Print = New jp.co.braravel.CustomComponent.CustomButton
        Me.DataGrid_Results = New System.Windows.Forms.DataGrid
        Me.PrintPreviewDialog_Report = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.Panel_Button.SuspendLayout()
        Me.Panel_Exit.SuspendLayout()
        CType(Me.DataGrid_Results, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolBar_SearchResult
        '
        Me.ToolBar_SearchResult.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_Search, Me.ToolBarButton_Sep1, Me.ToolBarButton_Print, Me.ToolBarButton_Preview, Me.ToolBarButton_Export})
        Me.ToolBar_SearchResult.DropDownArrows = True
        Me.ToolBar_SearchResult.ImageList = Me.ImageList_SearchResults
        Me.ToolBar_SearchResult.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar_SearchResult.Name = "ToolBar_SearchResult"
        Me.ToolBar_SearchResult.ShowToolTips = True
        Me.ToolBar_SearchResult.Size = New System.Drawing.Size(588, 28)
        Me.ToolBar_SearchResult.TabIndex = 0
        '
        'ToolBarButton_Search
        '
        Me.ToolBarButton_Search.ImageIndex = 1
        Me.ToolBarButton_Search.ToolTipText = "単票表示へ"
        '
        'ToolBarButton_Sep1
        '
        Me.ToolBarButton_Sep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Print
        '
        Me.ToolBarButton_Print.ImageIndex = 0
        Me.ToolBarButton_Print.ToolTipText = "印刷"
        '
        'ToolBarButton_Preview
        '
        Me.ToolBarButton_Preview.ImageIndex = 3
        Me.ToolBarButton_Preview.ToolTipText = "プレビュー"
        '
        'ToolBarButton_Export
        '
        Me.ToolBarButton_Export.ImageIndex = 2
        Me.ToolBarButton_Export.ToolTipText = "CSVエクスポート"
        '
        'ImageList_SearchResults
        '
        Me.ImageList_SearchResults.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList_SearchResults.ImageStream = CType(resources.GetObject("ImageList_SearchResults.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_SearchResults.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel_Button
        '
        Me.Panel_Button.Controls.Add(Me.CustomButton_Preview)
        Me.Panel_Button.Controls.Add(Me.RadioButton_SelectRecord)
        Me.Panel_Button.Controls.Add(Me.RadioButton_AllRecord)
        Me.Panel_Button.Controls.Add(Me.Panel_Exit)
        Me.Panel_Button.Controls.Add(Me.CustomButton_Export)
        Me.Panel_Button.Controls.Add(Me.CustomButton_SearchResult)
        Me.Panel_Button.Controls.Add(Me.CustomButton_Print)
        Me.Panel_Button.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Button.Location = New System.Drawing.Point(0, 393)
        Me.Panel_Button.Name = "Panel_Button"
        Me.Panel_Button.Size = New System.Drawing.Size(588, 60)
        Me.Panel_Button.TabIndex = 2
        '
        'CustomButton_Preview
        '
        Me.CustomButton_Preview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Preview.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Preview.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Preview.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Preview.Location = New System.Drawing.Point(108, 32)
        Me.CustomButton_Preview.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Preview.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Preview.Name = "CustomButton_Preview"
        Me.CustomButton_Preview.Size = New System.Drawing.Size(92, 24)
        Me.CustomButton_Preview.TabIndex = 3
        Me.CustomButton_Preview.Text = "プレビュー"
        '
        'RadioButton_SelectRecord
        '
        Me.RadioButton_SelectRecord.Location = New System.Drawing.Point(8, 32)
        Me.RadioButton_SelectRecord.Name = "RadioButton_SelectRecord"
        Me.RadioButton_SelectRecord.Size = New System.Drawing.Size(96, 24)
        Me.RadioButton_SelectRecord.TabIndex = 1
        Me.RadioButton_SelectRecord.Text = "選択レコード"
        '
        'RadioButton_AllRecord
        '
        Me.RadioButton_AllRecord.Checked = True
        Me.RadioButton_AllRecord.Location = New System.Drawing.Point(8, 4)
        Me.RadioButton_AllRecord.Name = "RadioButton_AllRecord"
        Me.RadioButton_AllRecord.Size = New System.Drawing.Size(96, 24)
        Me.RadioButton_AllRecord.TabIndex = 0
        Me.RadioButton_AllRecord.TabStop = True
        Me.RadioButton_AllRecord.Text = "全レコード"
        '
        'Panel_Exit
        '
        Me.Panel_Exit.Controls.Add(Me.CustomButton_Exit)
        Me.Panel_Exit.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel_Exit.Location = New System.Drawing.Point(484, 0)
        Me.Panel_Exit.Name = "Panel_Exit"
        Me.Panel_Exit.Size = New System.Drawing.Size(104, 60)
        Me.Panel_Exit.TabIndex = 6
        '
        'CustomButton_Exit
        '
        Me.CustomButton_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CustomButton_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Exit.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Exit.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Exit.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Exit.Location = New System.Drawing.Point(4, 4)
        Me.CustomButton_Exit.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Exit.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Exit.Name = "CustomButton_Exit"
        Me.CustomButton_Exit.Size = New System.Drawing.Size(92, 24)
        Me.CustomButton_Exit.TabIndex = 0
        Me.CustomButton_Exit.Text = "閉じる"
        '
        'CustomButton_Export
        '
        Me.CustomButton_Export.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Export.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Export.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Export.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Export.Location = New System.Drawing.Point(300, 4)
        Me.CustomButton_Export.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Export.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Export.Name = "CustomButton_Export"
        Me.CustomButton_Export.Size = New System.Drawing.Size(92, 24)
        Me.CustomButton_Export.TabIndex = 5
        Me.CustomButton_Export.Text = "エクスポート"
        '
        'CustomButton_SearchResult
        '
        Me.CustomButton_SearchResult.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_SearchResult.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_SearchResult.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_SearchResult.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_SearchResult.Location = New System.Drawing.Point(204, 4)
        Me.CustomButton_SearchResult.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SearchResult.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SearchResult.Name = "CustomButton_SearchResult"
        Me.CustomButton_SearchResult.Size = New System.Drawing.Size(92, 24)
        Me.CustomButton_SearchResult.TabIndex = 4
        Me.CustomButton_SearchResult.Text = "単票表示"
        '
        'CustomButton_Print
        '
        Me.CustomButton_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Print.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Print.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Print.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Print.Location = New System.Drawing.Point(108, 4)
        Me.CustomButton_Print.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Print.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Print.Name = "CustomButton_Print"
        Me.CustomButton_Print.Size = New System.Drawing.Size(92, 24)
        Me.CustomButton_Print.TabIndex = 2
        Me.CustomButton_Print.Text = "印    刷"
        '
        'DataGrid_Results
        '
        Me.DataGrid_Results.AllowSorting = False
        Me.DataGrid_Results.DataMember = ""
        Me.DataGrid_Results.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid_Results.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid_Results.Location = New System.Drawing.Point(0, 28)
        Me.DataGrid_Results.Name = "DataGrid_Results"
        Me.DataGrid_Results.ReadOnly = True
        Me.DataGrid_Results.Size = New System.Drawing.Size(588, 365)
        Me.DataGrid_Results.TabIndex = 1
        '
        'PrintPreviewDialog_Report
        '
        Me.PrintPreviewDialog_Report.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog_Report.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog_Report.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog_Report.Enabled = True
        Me.PrintPreviewDialog_Report.Icon = CType(resources.GetObject("PrintPreviewDialog_Report.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog_Report.Location = New System.Drawing.Point(44, 44)
        Me.PrintPreviewDialog_Report.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog_Report.Name = "PrintPreviewDialog_Report"
        Me.PrintPreviewDialog_Report.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog_Report.Visible = False
        '
        'Form_SearchResults
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.CustomButton_Exit
        Me.ClientSize = New System.Drawing.Size(588, 453)
        Me.Controls.Add(Me.DataGrid_Results)
        Me.Controls.Add(Me.Panel_Button)
        Me.Controls.Add(Me.ToolBar_SearchResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_SearchResults"
        Me.Text = "検索結果一覧"
        Me.Panel_Button.ResumeLayout(False)
        Me.Panel_Exit.ResumeLayout(False)
        CType(Me.DataGrid_Results, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
