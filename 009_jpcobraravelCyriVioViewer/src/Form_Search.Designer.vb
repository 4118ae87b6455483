Partial Class Form_Search
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageListToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton_Open As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar_Viewer As System.Windows.Forms.ToolBar
    Friend WithEvents OpenFileDialog_OpenDoc As System.Windows.Forms.OpenFileDialog
    Friend WithEvents panel_Button As System.Windows.Forms.Panel
    Friend WithEvents panel_Exit As System.Windows.Forms.Panel
    Friend WithEvents panel_Search As System.Windows.Forms.Panel
    Friend WithEvents customButton_Close As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Search As jp.co.braravel.CustomComponent.CustomButton
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Search))
        Me.ToolBar_Viewer = New System.Windows.Forms.ToolBar
        Me.ToolBarButton_Open = New System.Windows.Forms.ToolBarButton
        Me.ImageListToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog_OpenDoc = New System.Windows.Forms.OpenFileDialog
        Me.panel_Button = New System.Windows.Forms.Panel
        Me.panel_Exit = New System.Windows.Forms.Panel
        Me.customButton_Close = New jp.co.braravel.CustomComponent.CustomButton
        Me.panel_Search = New System.Windows.Forms.Panel
        Me.CustomButton_Search = New jp.co.braravel.CustomComponent.CustomButton
        Me.panel_Button.SuspendLayout()
        Me.panel_Exit.SuspendLayout()
        Me.panel_Search.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBar_Viewer
        '
        Me.ToolBar_Viewer.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_Open})
        Me.ToolBar_Viewer.DropDownArrows = True
        Me.ToolBar_Viewer.ImageList = Me.ImageListToolBar
        Me.ToolBar_Viewer.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar_Viewer.Name = "ToolBar_Viewer"
        Me.ToolBar_Viewer.ShowToolTips = True
        Me.ToolBar_Viewer.Size = New System.Drawing.Size(458, 28)
        Me.ToolBar_Viewer.TabIndex = 0
        Me.ToolBar_Viewer.Visible = False
        '
        'ToolBarButton_Open
        '
        Me.ToolBarButton_Open.ImageIndex = 0
        '
        'ImageListToolBar
        '
        Me.ImageListToolBar.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListToolBar.ImageStream = CType(resources.GetObject("ImageListToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListToolBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'OpenFileDialog_OpenDoc
        '
        Me.OpenFileDialog_OpenDoc.Filter = "XML ファイル|*.xml"
        '
        'panel_Button
        '
        Me.panel_Button.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel_Button.Controls.Add(Me.panel_Exit)
        Me.panel_Button.Controls.Add(Me.panel_Search)
        Me.panel_Button.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panel_Button.Location = New System.Drawing.Point(0, 215)
        Me.panel_Button.Name = "panel_Button"
        Me.panel_Button.Size = New System.Drawing.Size(458, 48)
        Me.panel_Button.TabIndex = 94
        '
        'panel_Exit
        '
        Me.panel_Exit.Controls.Add(Me.customButton_Close)
        Me.panel_Exit.Dock = System.Windows.Forms.DockStyle.Right
        Me.panel_Exit.Location = New System.Drawing.Point(360, 0)
        Me.panel_Exit.Name = "panel_Exit"
        Me.panel_Exit.Size = New System.Drawing.Size(96, 46)
        Me.panel_Exit.TabIndex = 98
        '
        'customButton_Close
        '
        Me.customButton_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.customButton_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.customButton_Close.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.customButton_Close.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.customButton_Close.ForcusedRectColor = System.Drawing.Color.Red
        Me.customButton_Close.Location = New System.Drawing.Point(8, 12)
        Me.customButton_Close.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.customButton_Close.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.customButton_Close.Name = "customButton_Close"
        Me.customButton_Close.Size = New System.Drawing.Size(80, 24)
        Me.customButton_Close.TabIndex = 99
        Me.customButton_Close.Text = "閉じる"
        '
        'panel_Search
        '
        Me.panel_Search.Controls.Add(Me.CustomButton_Search)
        Me.panel_Search.Dock = System.Windows.Forms.DockStyle.Left
        Me.panel_Search.Location = New System.Drawing.Point(0, 0)
        Me.panel_Search.Name = "panel_Search"
        Me.panel_Search.Size = New System.Drawing.Size(92, 46)
        Me.panel_Search.TabIndex = 95
        '
        'CustomButton_Search
        '
        Me.CustomButton_Search.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Search.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Search.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Search.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Search.Location = New System.Drawing.Point(6, 11)
        Me.CustomButton_Search.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Search.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Search.Name = "CustomButton_Search"
        Me.CustomButton_Search.Size = New System.Drawing.Size(80, 24)
        Me.CustomButton_Search.TabIndex = 94
        Me.CustomButton_Search.Text = "検索"
        '
        'Form_Search
        '
        Me.AcceptButton = Me.CustomButton_Search
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.customButton_Close
        Me.ClientSize = New System.Drawing.Size(458, 263)
        Me.Controls.Add(Me.panel_Button)
        Me.Controls.Add(Me.ToolBar_Viewer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "Form_Search"
        Me.Text = "検索フォーム"
        Me.panel_Button.ResumeLayout(False)
        Me.panel_Exit.ResumeLayout(False)
        Me.panel_Search.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
