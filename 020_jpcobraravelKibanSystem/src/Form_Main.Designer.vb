Partial Class Form_Main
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents MainMenu_Main As System.Windows.Forms.MainMenu
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem_End As System.Windows.Forms.MenuItem
    Public WithEvents ToolBar_Kiban As System.Windows.Forms.ToolBar
    Friend WithEvents ilsIconsLarge As System.Windows.Forms.ImageList
    Friend WithEvents ilsIconsSmall As System.Windows.Forms.ImageList
    Friend WithEvents TreeView_Menu As System.Windows.Forms.TreeView
    Friend WithEvents DockPanel_Menu As DockPanel.DockPanel
    Friend WithEvents OfficeMenuListBar1 As jp.co.braravel.OfficeMenuListBar.OfficeMenuListBar
    Friend WithEvents MenuItem_File As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Inport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Export As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_BackUp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_LogOFF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Optimize As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_PluginInfo As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Main))
        Me.MainMenu_Main = New System.Windows.Forms.MainMenu
        Me.MenuItem_File = New System.Windows.Forms.MenuItem
        Me.MenuItem_BackUp = New System.Windows.Forms.MenuItem
        Me.MenuItem_Inport = New System.Windows.Forms.MenuItem
        Me.MenuItem_Export = New System.Windows.Forms.MenuItem
        Me.MenuItem_Optimize = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem_LogOFF = New System.Windows.Forms.MenuItem
        Me.MenuItem_End = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit = New System.Windows.Forms.MenuItem
        Me.MenuItem_PluginInfo = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.ToolBar_Kiban = New System.Windows.Forms.ToolBar
        Me.ilsIconsLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.ilsIconsSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeView_Menu = New System.Windows.Forms.TreeView
        Me.DockPanel_Menu = New DockPanel.DockPanel
        Me.OfficeMenuListBar1 = New jp.co.braravel.OfficeMenuListBar.OfficeMenuListBar
        Me.SuspendLayout()
        '
        'MainMenu_Main
        '
        Me.MainMenu_Main.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File, Me.MenuItem_Edit})
        '
        'MenuItem_File
        '
        Me.MenuItem_File.Index = 0
        Me.MenuItem_File.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_BackUp, Me.MenuItem_Inport, Me.MenuItem_Export, Me.MenuItem_Optimize, Me.MenuItem4, Me.MenuItem_LogOFF, Me.MenuItem_End})
        Me.MenuItem_File.Text = "ファイル(&F)"
        '
        'MenuItem_BackUp
        '
        Me.MenuItem_BackUp.Enabled = False
        Me.MenuItem_BackUp.Index = 0
        Me.MenuItem_BackUp.Text = "バックアップ"
        '
        'MenuItem_Inport
        '
        Me.MenuItem_Inport.Enabled = False
        Me.MenuItem_Inport.Index = 1
        Me.MenuItem_Inport.Text = "インポート"
        '
        'MenuItem_Export
        '
        Me.MenuItem_Export.Enabled = False
        Me.MenuItem_Export.Index = 2
        Me.MenuItem_Export.Text = "エクスポート"
        '
        'MenuItem_Optimize
        '
        Me.MenuItem_Optimize.Index = 3
        Me.MenuItem_Optimize.Text = "最適化"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'MenuItem_LogOFF
        '
        Me.MenuItem_LogOFF.Index = 5
        Me.MenuItem_LogOFF.MergeOrder = 91
        Me.MenuItem_LogOFF.Text = "ログオフ"
        '
        'MenuItem_End
        '
        Me.MenuItem_End.Index = 6
        Me.MenuItem_End.MergeOrder = 99
        Me.MenuItem_End.Text = "終了"
        '
        'MenuItem_Edit
        '
        Me.MenuItem_Edit.Index = 1
        Me.MenuItem_Edit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_PluginInfo})
        Me.MenuItem_Edit.Text = "ツール(&T)"
        Me.MenuItem_Edit.Visible = False
        '
        'MenuItem_PluginInfo
        '
        Me.MenuItem_PluginInfo.Index = 0
        Me.MenuItem_PluginInfo.Text = "プラグイン情報"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 701)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(1018, 22)
        Me.StatusBar1.TabIndex = 3
        Me.StatusBar1.Text = "StatusBar1"
        '
        'ToolBar_Kiban
        '
        Me.ToolBar_Kiban.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar_Kiban.ButtonSize = New System.Drawing.Size(16, 16)
        Me.ToolBar_Kiban.DropDownArrows = True
        Me.ToolBar_Kiban.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar_Kiban.Name = "ToolBar_Kiban"
        Me.ToolBar_Kiban.ShowToolTips = True
        Me.ToolBar_Kiban.Size = New System.Drawing.Size(1018, 22)
        Me.ToolBar_Kiban.TabIndex = 9
        '
        'ilsIconsLarge
        '
        Me.ilsIconsLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilsIconsLarge.ImageSize = New System.Drawing.Size(32, 32)
        Me.ilsIconsLarge.ImageStream = CType(resources.GetObject("ilsIconsLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilsIconsLarge.TransparentColor = System.Drawing.Color.Transparent
        '
        'ilsIconsSmall
        '
        Me.ilsIconsSmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilsIconsSmall.ImageStream = CType(resources.GetObject("ilsIconsSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilsIconsSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'TreeView_Menu
        '
        Me.TreeView_Menu.ImageIndex = -1
        Me.TreeView_Menu.Location = New System.Drawing.Point(12, 544)
        Me.TreeView_Menu.Name = "TreeView_Menu"
        Me.TreeView_Menu.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("システム情報保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("メッセージ保守"), New System.Windows.Forms.TreeNode("パスワード保守"), New System.Windows.Forms.TreeNode("パスワード設定保守"), New System.Windows.Forms.TreeNode("コード系情報保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("パラメータ種別保守"), New System.Windows.Forms.TreeNode("コンスタント保守"), New System.Windows.Forms.TreeNode("コード種別保守")}), New System.Windows.Forms.TreeNode("連絡連携保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("お知らせ保守")}), New System.Windows.Forms.TreeNode("システム監視", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("ログインユーザ保守"), New System.Windows.Forms.TreeNode("排他強制解除"), New System.Windows.Forms.TreeNode("処理状況表示")}), New System.Windows.Forms.TreeNode("SE用保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("処理構成保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("処理保守"), New System.Windows.Forms.TreeNode("処理権限保守"), New System.Windows.Forms.TreeNode("実行可能処理一覧保守"), New System.Windows.Forms.TreeNode("画面遷移IO用語保守"), New System.Windows.Forms.TreeNode("画面遷移IO定義保守")}), New System.Windows.Forms.TreeNode("権限保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("権限グループ保守"), New System.Windows.Forms.TreeNode("所属権限保守"), New System.Windows.Forms.TreeNode("職員権限保守")}), New System.Windows.Forms.TreeNode("メニュー／目次保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("業務メニュー保守"), New System.Windows.Forms.TreeNode("目次処理保守")}), New System.Windows.Forms.TreeNode("システム構成保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("システム保守"), New System.Windows.Forms.TreeNode("システム構成保守"), New System.Windows.Forms.TreeNode("サブシステム保守"), New System.Windows.Forms.TreeNode("所属体系保守")})})}), New System.Windows.Forms.TreeNode("ユーザ情報保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("職員基本情報保守"), New System.Windows.Forms.TreeNode("職員保守"), New System.Windows.Forms.TreeNode("所属保守"), New System.Windows.Forms.TreeNode("庁舎保守"), New System.Windows.Forms.TreeNode("担当保守"), New System.Windows.Forms.TreeNode("担当者保守"), New System.Windows.Forms.TreeNode("業務区分保守"), New System.Windows.Forms.TreeNode("所属区分保守"), New System.Windows.Forms.TreeNode("役職保守"), New System.Windows.Forms.TreeNode("業務役職保守"), New System.Windows.Forms.TreeNode("端末保守", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("端末保守"), New System.Windows.Forms.TreeNode("端末利用権限保守")}), New System.Windows.Forms.TreeNode("長区分保守"), New System.Windows.Forms.TreeNode("補職保守"), New System.Windows.Forms.TreeNode("部門保守"), New System.Windows.Forms.TreeNode("部門所属保守")}), New System.Windows.Forms.TreeNode("金融機関保守")})
        Me.TreeView_Menu.SelectedImageIndex = -1
        Me.TreeView_Menu.Size = New System.Drawing.Size(121, 140)
        Me.TreeView_Menu.TabIndex = 13
        Me.TreeView_Menu.Visible = False
        '
        'DockPanel_Menu
        '
        Me.DockPanel_Menu.ChildControl = Me.OfficeMenuListBar1
        Me.DockPanel_Menu.ClosingSize = 10
        Me.DockPanel_Menu.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockPanel_Menu.DockPadding.All = 2
        Me.DockPanel_Menu.Location = New System.Drawing.Point(0, 22)
        Me.DockPanel_Menu.Name = "DockPanel_Menu"
        Me.DockPanel_Menu.Size = New System.Drawing.Size(200, 679)
        Me.DockPanel_Menu.TabIndex = 15
        '
        'OfficeMenuListBar1
        '
        Me.OfficeMenuListBar1.ButtonHeight = 25
        Me.OfficeMenuListBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OfficeMenuListBar1.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OfficeMenuListBar1.Location = New System.Drawing.Point(0, 0)
        Me.OfficeMenuListBar1.Name = "OfficeMenuListBar1"
        Me.OfficeMenuListBar1.SelectedBand = 0
        Me.OfficeMenuListBar1.Size = New System.Drawing.Size(196, 651)
        Me.OfficeMenuListBar1.TabIndex = 17
        '
        'Form_Main
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1018, 723)
        Me.Controls.Add(Me.DockPanel_Menu)
        Me.Controls.Add(Me.TreeView_Menu)
        Me.Controls.Add(Me.ToolBar_Kiban)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Menu = Me.MainMenu_Main
        Me.Name = "Form_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "基盤システム"
        Me.ResumeLayout(False)

    End Sub

End Class
