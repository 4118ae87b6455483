Partial Class Form_SystemEnginerSettings
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
        instance = Nothing
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Panel_Button As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CustomButton_Save As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Cancel As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents OpenFileDialog_Login As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage_Menu As System.Windows.Forms.TabPage
    Friend WithEvents Panel_Parent As System.Windows.Forms.Panel
    Friend WithEvents CustomButton_ParentUp As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomLabel_Parent As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel_Children As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel_MenuItem As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents CustomTextBox_ParentName As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomLabel_MenuItem As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomButton_ChildrenDown As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_ChildrenUp As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_ChildrenDelete As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_ChildrenAdd As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomLabel_Children As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomButton_ParentDown As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_ParentDelete As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_ParentAdd As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents Panel_Power As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents ListBox_Children As System.Windows.Forms.ListBox
    Friend WithEvents ListBox_Parent As System.Windows.Forms.ListBox
    Friend WithEvents ListBox_MenuItem As System.Windows.Forms.ListBox
    Friend WithEvents CustomLabel_BoolTrue As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents ListBox_BoolTrue As System.Windows.Forms.ListBox
    Friend WithEvents ListBox_BoolFalse As System.Windows.Forms.ListBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents CustomButton_BoolTrue As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_BoolFalse As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomLabel_BoolFalse As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents Dataset_DefaultColorSettings As jp.co.braravel.KibanDefaultSettings.Dataset_DefaultColorSettings
    Friend WithEvents Dataset_DefaultSettings As jp.co.braravel.KibanDefaultSettings.Dataset_DefaultSettings

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage_Menu = New System.Windows.Forms.TabPage
        Me.Panel_Power = New System.Windows.Forms.Panel
        Me.ListBox_BoolFalse = New System.Windows.Forms.ListBox
        Me.CustomLabel_BoolFalse = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.CustomButton_BoolFalse = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_BoolTrue = New jp.co.braravel.CustomComponent.CustomButton
        Me.ListBox_BoolTrue = New System.Windows.Forms.ListBox
        Me.CustomLabel_BoolTrue = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.Panel_MenuItem = New System.Windows.Forms.Panel
        Me.ListBox_MenuItem = New System.Windows.Forms.ListBox
        Me.CustomLabel_MenuItem = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel_Children = New System.Windows.Forms.Panel
        Me.ListBox_Children = New System.Windows.Forms.ListBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.CustomButton_ChildrenDown = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_ChildrenUp = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_ChildrenDelete = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_ChildrenAdd = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomLabel_Children = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel_Parent = New System.Windows.Forms.Panel
        Me.ListBox_Parent = New System.Windows.Forms.ListBox
        Me.CustomTextBox_ParentName = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.CustomButton_ParentDown = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_ParentUp = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_ParentDelete = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_ParentAdd = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomLabel_Parent = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomButton_Save = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_Cancel = New jp.co.braravel.CustomComponent.CustomButton
        Me.Panel_Button = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.OpenFileDialog_Login = New System.Windows.Forms.OpenFileDialog
        Me.Dataset_DefaultColorSettings = New jp.co.braravel.KibanDefaultSettings.Dataset_DefaultColorSettings
        Me.Dataset_DefaultSettings = New jp.co.braravel.KibanDefaultSettings.Dataset_DefaultSettings
        Me.TabControl1.SuspendLayout()
        Me.TabPage_Menu.SuspendLayout()
        Me.Panel_Power.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel_MenuItem.SuspendLayout()
        Me.Panel_Children.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel_Parent.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel_Button.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Dataset_DefaultColorSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dataset_DefaultSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Menu)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(120, 21)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(820, 462)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPage_Menu
        '
        Me.TabPage_Menu.BackColor = System.Drawing.Color.FromArgb(255, 255, 204)
        Me.TabPage_Menu.Controls.Add(Me.Panel_Power)
        Me.TabPage_Menu.Controls.Add(Me.Splitter3)
        Me.TabPage_Menu.Controls.Add(Me.Panel_MenuItem)
        Me.TabPage_Menu.Controls.Add(Me.Splitter2)
        Me.TabPage_Menu.Controls.Add(Me.Panel_Children)
        Me.TabPage_Menu.Controls.Add(Me.Splitter1)
        Me.TabPage_Menu.Controls.Add(Me.Panel_Parent)
        Me.TabPage_Menu.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_Menu.Name = "TabPage_Menu"
        Me.TabPage_Menu.Size = New System.Drawing.Size(812, 433)
        Me.TabPage_Menu.TabIndex = 1
        Me.TabPage_Menu.Text = "メニュー"
        '
        'Panel_Power
        '
        Me.Panel_Power.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Power.Controls.Add(Me.ListBox_BoolFalse)
        Me.Panel_Power.Controls.Add(Me.CustomLabel_BoolFalse)
        Me.Panel_Power.Controls.Add(Me.Splitter4)
        Me.Panel_Power.Controls.Add(Me.Panel3)
        Me.Panel_Power.Controls.Add(Me.ListBox_BoolTrue)
        Me.Panel_Power.Controls.Add(Me.CustomLabel_BoolTrue)
        Me.Panel_Power.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Power.Location = New System.Drawing.Point(613, 0)
        Me.Panel_Power.Name = "Panel_Power"
        Me.Panel_Power.Size = New System.Drawing.Size(199, 433)
        Me.Panel_Power.TabIndex = 14
        '
        'ListBox_BoolFalse
        '
        Me.ListBox_BoolFalse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox_BoolFalse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox_BoolFalse.HorizontalScrollbar = True
        Me.ListBox_BoolFalse.ItemHeight = 16
        Me.ListBox_BoolFalse.Location = New System.Drawing.Point(0, 244)
        Me.ListBox_BoolFalse.Name = "ListBox_BoolFalse"
        Me.ListBox_BoolFalse.Size = New System.Drawing.Size(197, 178)
        Me.ListBox_BoolFalse.TabIndex = 4
        '
        'CustomLabel_BoolFalse
        '
        Me.CustomLabel_BoolFalse.BackColor = System.Drawing.Color.FromArgb(225, 255, 255)
        Me.CustomLabel_BoolFalse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel_BoolFalse.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomLabel_BoolFalse.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_BoolFalse.ForcusedRect = True
        Me.CustomLabel_BoolFalse.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_BoolFalse.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Caption
        Me.CustomLabel_BoolFalse.Location = New System.Drawing.Point(0, 221)
        Me.CustomLabel_BoolFalse.Name = "CustomLabel_BoolFalse"
        Me.CustomLabel_BoolFalse.Size = New System.Drawing.Size(197, 23)
        Me.CustomLabel_BoolFalse.TabIndex = 3
        Me.CustomLabel_BoolFalse.Text = "不可権限一覧"
        Me.CustomLabel_BoolFalse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Splitter4
        '
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter4.Location = New System.Drawing.Point(0, 218)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(197, 3)
        Me.Splitter4.TabIndex = 14
        Me.Splitter4.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CustomButton_BoolFalse)
        Me.Panel3.Controls.Add(Me.CustomButton_BoolTrue)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 185)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(197, 33)
        Me.Panel3.TabIndex = 2
        '
        'CustomButton_BoolFalse
        '
        Me.CustomButton_BoolFalse.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_BoolFalse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_BoolFalse.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_BoolFalse.ForcusedRect = True
        Me.CustomButton_BoolFalse.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_BoolFalse.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_BoolFalse.ForcusedRectWidth = 2
        Me.CustomButton_BoolFalse.Location = New System.Drawing.Point(116, 4)
        Me.CustomButton_BoolFalse.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_BoolFalse.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_BoolFalse.Name = "CustomButton_BoolFalse"
        Me.CustomButton_BoolFalse.Size = New System.Drawing.Size(60, 24)
        Me.CustomButton_BoolFalse.TabIndex = 1
        Me.CustomButton_BoolFalse.Text = "↓不可"
        '
        'CustomButton_BoolTrue
        '
        Me.CustomButton_BoolTrue.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_BoolTrue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_BoolTrue.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_BoolTrue.ForcusedRect = True
        Me.CustomButton_BoolTrue.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_BoolTrue.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_BoolTrue.ForcusedRectWidth = 2
        Me.CustomButton_BoolTrue.Location = New System.Drawing.Point(20, 4)
        Me.CustomButton_BoolTrue.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_BoolTrue.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_BoolTrue.Name = "CustomButton_BoolTrue"
        Me.CustomButton_BoolTrue.Size = New System.Drawing.Size(60, 24)
        Me.CustomButton_BoolTrue.TabIndex = 0
        Me.CustomButton_BoolTrue.Text = "↑可"
        '
        'ListBox_BoolTrue
        '
        Me.ListBox_BoolTrue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox_BoolTrue.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListBox_BoolTrue.HorizontalScrollbar = True
        Me.ListBox_BoolTrue.ItemHeight = 16
        Me.ListBox_BoolTrue.Location = New System.Drawing.Point(0, 23)
        Me.ListBox_BoolTrue.Name = "ListBox_BoolTrue"
        Me.ListBox_BoolTrue.Size = New System.Drawing.Size(197, 162)
        Me.ListBox_BoolTrue.TabIndex = 1
        '
        'CustomLabel_BoolTrue
        '
        Me.CustomLabel_BoolTrue.BackColor = System.Drawing.Color.FromArgb(225, 255, 255)
        Me.CustomLabel_BoolTrue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel_BoolTrue.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomLabel_BoolTrue.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_BoolTrue.ForcusedRect = True
        Me.CustomLabel_BoolTrue.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_BoolTrue.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Caption
        Me.CustomLabel_BoolTrue.Location = New System.Drawing.Point(0, 0)
        Me.CustomLabel_BoolTrue.Name = "CustomLabel_BoolTrue"
        Me.CustomLabel_BoolTrue.Size = New System.Drawing.Size(197, 23)
        Me.CustomLabel_BoolTrue.TabIndex = 0
        Me.CustomLabel_BoolTrue.Text = "許可権限一覧"
        Me.CustomLabel_BoolTrue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Splitter3
        '
        Me.Splitter3.Location = New System.Drawing.Point(610, 0)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(3, 433)
        Me.Splitter3.TabIndex = 15
        Me.Splitter3.TabStop = False
        '
        'Panel_MenuItem
        '
        Me.Panel_MenuItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_MenuItem.Controls.Add(Me.ListBox_MenuItem)
        Me.Panel_MenuItem.Controls.Add(Me.CustomLabel_MenuItem)
        Me.Panel_MenuItem.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_MenuItem.Location = New System.Drawing.Point(438, 0)
        Me.Panel_MenuItem.Name = "Panel_MenuItem"
        Me.Panel_MenuItem.Size = New System.Drawing.Size(172, 433)
        Me.Panel_MenuItem.TabIndex = 11
        '
        'ListBox_MenuItem
        '
        Me.ListBox_MenuItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox_MenuItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox_MenuItem.HorizontalScrollbar = True
        Me.ListBox_MenuItem.ItemHeight = 16
        Me.ListBox_MenuItem.Location = New System.Drawing.Point(0, 23)
        Me.ListBox_MenuItem.Name = "ListBox_MenuItem"
        Me.ListBox_MenuItem.Size = New System.Drawing.Size(170, 402)
        Me.ListBox_MenuItem.TabIndex = 1
        '
        'CustomLabel_MenuItem
        '
        Me.CustomLabel_MenuItem.BackColor = System.Drawing.Color.FromArgb(225, 255, 255)
        Me.CustomLabel_MenuItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel_MenuItem.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomLabel_MenuItem.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_MenuItem.ForcusedRect = True
        Me.CustomLabel_MenuItem.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_MenuItem.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Caption
        Me.CustomLabel_MenuItem.Location = New System.Drawing.Point(0, 0)
        Me.CustomLabel_MenuItem.Name = "CustomLabel_MenuItem"
        Me.CustomLabel_MenuItem.Size = New System.Drawing.Size(170, 23)
        Me.CustomLabel_MenuItem.TabIndex = 0
        Me.CustomLabel_MenuItem.Text = "メニュー項目"
        Me.CustomLabel_MenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Splitter2
        '
        Me.Splitter2.Location = New System.Drawing.Point(435, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 433)
        Me.Splitter2.TabIndex = 12
        Me.Splitter2.TabStop = False
        '
        'Panel_Children
        '
        Me.Panel_Children.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Children.Controls.Add(Me.ListBox_Children)
        Me.Panel_Children.Controls.Add(Me.Panel4)
        Me.Panel_Children.Controls.Add(Me.CustomLabel_Children)
        Me.Panel_Children.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Children.Location = New System.Drawing.Point(219, 0)
        Me.Panel_Children.Name = "Panel_Children"
        Me.Panel_Children.Size = New System.Drawing.Size(216, 433)
        Me.Panel_Children.TabIndex = 10
        '
        'ListBox_Children
        '
        Me.ListBox_Children.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox_Children.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox_Children.HorizontalScrollbar = True
        Me.ListBox_Children.ItemHeight = 16
        Me.ListBox_Children.Location = New System.Drawing.Point(0, 23)
        Me.ListBox_Children.Name = "ListBox_Children"
        Me.ListBox_Children.Size = New System.Drawing.Size(126, 402)
        Me.ListBox_Children.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.CustomButton_ChildrenDown)
        Me.Panel4.Controls.Add(Me.CustomButton_ChildrenUp)
        Me.Panel4.Controls.Add(Me.CustomButton_ChildrenDelete)
        Me.Panel4.Controls.Add(Me.CustomButton_ChildrenAdd)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(126, 23)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(88, 408)
        Me.Panel4.TabIndex = 2
        '
        'CustomButton_ChildrenDown
        '
        Me.CustomButton_ChildrenDown.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_ChildrenDown.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_ChildrenDown.ForcusedRect = True
        Me.CustomButton_ChildrenDown.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_ChildrenDown.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_ChildrenDown.ForcusedRectWidth = 2
        Me.CustomButton_ChildrenDown.Location = New System.Drawing.Point(8, 88)
        Me.CustomButton_ChildrenDown.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenDown.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenDown.Name = "CustomButton_ChildrenDown"
        Me.CustomButton_ChildrenDown.Size = New System.Drawing.Size(60, 24)
        Me.CustomButton_ChildrenDown.TabIndex = 3
        Me.CustomButton_ChildrenDown.Text = "下へ"
        '
        'CustomButton_ChildrenUp
        '
        Me.CustomButton_ChildrenUp.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_ChildrenUp.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_ChildrenUp.ForcusedRect = True
        Me.CustomButton_ChildrenUp.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_ChildrenUp.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_ChildrenUp.ForcusedRectWidth = 2
        Me.CustomButton_ChildrenUp.Location = New System.Drawing.Point(8, 60)
        Me.CustomButton_ChildrenUp.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenUp.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenUp.Name = "CustomButton_ChildrenUp"
        Me.CustomButton_ChildrenUp.Size = New System.Drawing.Size(60, 24)
        Me.CustomButton_ChildrenUp.TabIndex = 2
        Me.CustomButton_ChildrenUp.Text = "上へ"
        '
        'CustomButton_ChildrenDelete
        '
        Me.CustomButton_ChildrenDelete.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_ChildrenDelete.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_ChildrenDelete.ForcusedRect = True
        Me.CustomButton_ChildrenDelete.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_ChildrenDelete.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_ChildrenDelete.ForcusedRectWidth = 2
        Me.CustomButton_ChildrenDelete.Location = New System.Drawing.Point(8, 32)
        Me.CustomButton_ChildrenDelete.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenDelete.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenDelete.Name = "CustomButton_ChildrenDelete"
        Me.CustomButton_ChildrenDelete.Size = New System.Drawing.Size(60, 24)
        Me.CustomButton_ChildrenDelete.TabIndex = 1
        Me.CustomButton_ChildrenDelete.Text = "削除"
        '
        'CustomButton_ChildrenAdd
        '
        Me.CustomButton_ChildrenAdd.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_ChildrenAdd.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_ChildrenAdd.ForcusedRect = True
        Me.CustomButton_ChildrenAdd.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_ChildrenAdd.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_ChildrenAdd.ForcusedRectWidth = 2
        Me.CustomButton_ChildrenAdd.Location = New System.Drawing.Point(8, 4)
        Me.CustomButton_ChildrenAdd.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenAdd.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ChildrenAdd.Name = "CustomButton_ChildrenAdd"
        Me.CustomButton_ChildrenAdd.Size = New System.Drawing.Size(60, 24)
        Me.CustomButton_ChildrenAdd.TabIndex = 0
        Me.CustomButton_ChildrenAdd.Text = "←追加"
        '
        'CustomLabel_Children
        '
        Me.CustomLabel_Children.BackColor = System.Drawing.Color.FromArgb(225, 255, 255)
        Me.CustomLabel_Children.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel_Children.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomLabel_Children.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_Children.ForcusedRect = True
        Me.CustomLabel_Children.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Children.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Children.Location = New System.Drawing.Point(0, 0)
        Me.CustomLabel_Children.Name = "CustomLabel_Children"
        Me.CustomLabel_Children.Size = New System.Drawing.Size(214, 23)
        Me.CustomLabel_Children.TabIndex = 0
        Me.CustomLabel_Children.Text = "小項目"
        Me.CustomLabel_Children.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.FromArgb(255, 255, 204)
        Me.Splitter1.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Splitter1.Location = New System.Drawing.Point(216, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 433)
        Me.Splitter1.TabIndex = 9
        Me.Splitter1.TabStop = False
        '
        'Panel_Parent
        '
        Me.Panel_Parent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Parent.Controls.Add(Me.ListBox_Parent)
        Me.Panel_Parent.Controls.Add(Me.CustomTextBox_ParentName)
        Me.Panel_Parent.Controls.Add(Me.Panel2)
        Me.Panel_Parent.Controls.Add(Me.CustomLabel_Parent)
        Me.Panel_Parent.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Parent.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Parent.Name = "Panel_Parent"
        Me.Panel_Parent.Size = New System.Drawing.Size(216, 433)
        Me.Panel_Parent.TabIndex = 8
        '
        'ListBox_Parent
        '
        Me.ListBox_Parent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox_Parent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox_Parent.HorizontalScrollbar = True
        Me.ListBox_Parent.ItemHeight = 16
        Me.ListBox_Parent.Location = New System.Drawing.Point(0, 46)
        Me.ListBox_Parent.Name = "ListBox_Parent"
        Me.ListBox_Parent.Size = New System.Drawing.Size(150, 370)
        Me.ListBox_Parent.TabIndex = 2
        '
        'CustomTextBox_ParentName
        '
        Me.CustomTextBox_ParentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_ParentName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.NONE
        Me.CustomTextBox_ParentName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_ParentName.DataSource = Nothing
        Me.CustomTextBox_ParentName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.NONE
        Me.CustomTextBox_ParentName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.NONE
        Me.CustomTextBox_ParentName.DisplayMember = ""
        Me.CustomTextBox_ParentName.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomTextBox_ParentName.EnabledToVisibled = False
        Me.CustomTextBox_ParentName.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_ParentName.ForcusedRect = True
        Me.CustomTextBox_ParentName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_ParentName.Furigana = False
        Me.CustomTextBox_ParentName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.CustomTextBox_ParentName.InputListOnly = False
        Me.CustomTextBox_ParentName.IsInitial = False
        Me.CustomTextBox_ParentName.Location = New System.Drawing.Point(0, 23)
        Me.CustomTextBox_ParentName.MaxLength = 30
        Me.CustomTextBox_ParentName.MoveMaxLength = False
        Me.CustomTextBox_ParentName.Name = "CustomTextBox_ParentName"
        Me.CustomTextBox_ParentName.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ParentName.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ParentName.NumberFormat = Nothing
        Me.CustomTextBox_ParentName.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_ParentName.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_ParentName.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_ParentName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_ParentName.RevVisibleControl = Nothing
        Me.CustomTextBox_ParentName.SelectExact = False
        Me.CustomTextBox_ParentName.Size = New System.Drawing.Size(150, 23)
        Me.CustomTextBox_ParentName.TabIndex = 1
        Me.CustomTextBox_ParentName.Text = "CustomTextBox1"
        Me.CustomTextBox_ParentName.TextLink = False
        Me.CustomTextBox_ParentName.UseFloatNumber = False
        Me.CustomTextBox_ParentName.UseToolTip = Nothing
        Me.CustomTextBox_ParentName.UseToolTipText = ""
        Me.CustomTextBox_ParentName.ValueMember = ""
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.CustomButton_ParentDown)
        Me.Panel2.Controls.Add(Me.CustomButton_ParentUp)
        Me.Panel2.Controls.Add(Me.CustomButton_ParentDelete)
        Me.Panel2.Controls.Add(Me.CustomButton_ParentAdd)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(150, 23)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(64, 408)
        Me.Panel2.TabIndex = 3
        '
        'CustomButton_ParentDown
        '
        Me.CustomButton_ParentDown.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_ParentDown.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_ParentDown.ForcusedRect = True
        Me.CustomButton_ParentDown.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_ParentDown.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_ParentDown.ForcusedRectWidth = 2
        Me.CustomButton_ParentDown.Location = New System.Drawing.Point(8, 88)
        Me.CustomButton_ParentDown.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentDown.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentDown.Name = "CustomButton_ParentDown"
        Me.CustomButton_ParentDown.Size = New System.Drawing.Size(48, 24)
        Me.CustomButton_ParentDown.TabIndex = 3
        Me.CustomButton_ParentDown.Text = "下へ"
        '
        'CustomButton_ParentUp
        '
        Me.CustomButton_ParentUp.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_ParentUp.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_ParentUp.ForcusedRect = True
        Me.CustomButton_ParentUp.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_ParentUp.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_ParentUp.ForcusedRectWidth = 2
        Me.CustomButton_ParentUp.Location = New System.Drawing.Point(8, 60)
        Me.CustomButton_ParentUp.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentUp.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentUp.Name = "CustomButton_ParentUp"
        Me.CustomButton_ParentUp.Size = New System.Drawing.Size(48, 24)
        Me.CustomButton_ParentUp.TabIndex = 2
        Me.CustomButton_ParentUp.Text = "上へ"
        '
        'CustomButton_ParentDelete
        '
        Me.CustomButton_ParentDelete.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_ParentDelete.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_ParentDelete.ForcusedRect = True
        Me.CustomButton_ParentDelete.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_ParentDelete.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_ParentDelete.ForcusedRectWidth = 2
        Me.CustomButton_ParentDelete.Location = New System.Drawing.Point(8, 32)
        Me.CustomButton_ParentDelete.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentDelete.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentDelete.Name = "CustomButton_ParentDelete"
        Me.CustomButton_ParentDelete.Size = New System.Drawing.Size(48, 24)
        Me.CustomButton_ParentDelete.TabIndex = 1
        Me.CustomButton_ParentDelete.Text = "削除"
        '
        'CustomButton_ParentAdd
        '
        Me.CustomButton_ParentAdd.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_ParentAdd.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_ParentAdd.ForcusedRect = True
        Me.CustomButton_ParentAdd.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_ParentAdd.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_ParentAdd.ForcusedRectWidth = 2
        Me.CustomButton_ParentAdd.Location = New System.Drawing.Point(8, 4)
        Me.CustomButton_ParentAdd.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentAdd.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_ParentAdd.Name = "CustomButton_ParentAdd"
        Me.CustomButton_ParentAdd.Size = New System.Drawing.Size(48, 24)
        Me.CustomButton_ParentAdd.TabIndex = 0
        Me.CustomButton_ParentAdd.Text = "追加"
        '
        'CustomLabel_Parent
        '
        Me.CustomLabel_Parent.BackColor = System.Drawing.Color.FromArgb(225, 255, 255)
        Me.CustomLabel_Parent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel_Parent.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomLabel_Parent.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_Parent.ForcusedRect = True
        Me.CustomLabel_Parent.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Parent.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Parent.Location = New System.Drawing.Point(0, 0)
        Me.CustomLabel_Parent.Name = "CustomLabel_Parent"
        Me.CustomLabel_Parent.Size = New System.Drawing.Size(214, 23)
        Me.CustomLabel_Parent.TabIndex = 0
        Me.CustomLabel_Parent.Text = "大項目"
        Me.CustomLabel_Parent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomButton_Save
        '
        Me.CustomButton_Save.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Save.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomButton_Save.ForcusedRect = True
        Me.CustomButton_Save.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Save.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Save.ForcusedRectWidth = 2
        Me.CustomButton_Save.Location = New System.Drawing.Point(28, 12)
        Me.CustomButton_Save.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Save.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Save.Name = "CustomButton_Save"
        Me.CustomButton_Save.Size = New System.Drawing.Size(92, 28)
        Me.CustomButton_Save.TabIndex = 0
        Me.CustomButton_Save.Text = "保　存"
        '
        'CustomButton_Cancel
        '
        Me.CustomButton_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Cancel.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomButton_Cancel.ForcusedRect = True
        Me.CustomButton_Cancel.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Cancel.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Cancel.ForcusedRectWidth = 2
        Me.CustomButton_Cancel.Location = New System.Drawing.Point(16, 12)
        Me.CustomButton_Cancel.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Cancel.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Cancel.Name = "CustomButton_Cancel"
        Me.CustomButton_Cancel.Size = New System.Drawing.Size(92, 28)
        Me.CustomButton_Cancel.TabIndex = 0
        Me.CustomButton_Cancel.Text = "閉じる"
        '
        'Panel_Button
        '
        Me.Panel_Button.Controls.Add(Me.Panel1)
        Me.Panel_Button.Controls.Add(Me.CustomButton_Save)
        Me.Panel_Button.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Button.Location = New System.Drawing.Point(0, 462)
        Me.Panel_Button.Name = "Panel_Button"
        Me.Panel_Button.Size = New System.Drawing.Size(820, 47)
        Me.Panel_Button.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CustomButton_Cancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(688, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(132, 47)
        Me.Panel1.TabIndex = 1
        '
        'OpenFileDialog_Login
        '
        Me.OpenFileDialog_Login.Title = "ログイン画面に表示するファイルを選択してください。"
        '
        'Dataset_DefaultColorSettings
        '
        Me.Dataset_DefaultColorSettings.DataSetName = "Dataset_DefaultColorSettings"
        Me.Dataset_DefaultColorSettings.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'Dataset_DefaultSettings
        '
        Me.Dataset_DefaultSettings.DataSetName = "Dataset_DefaultSettings"
        Me.Dataset_DefaultSettings.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'Form_SystemEnginerSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.FromArgb(255, 255, 204)
        Me.ClientSize = New System.Drawing.Size(820, 509)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel_Button)
        Me.KeyPreview = True
        Me.Name = "Form_SystemEnginerSettings"
        Me.Text = "初期設定"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_Menu.ResumeLayout(False)
        Me.Panel_Power.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel_MenuItem.ResumeLayout(False)
        Me.Panel_Children.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel_Parent.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel_Button.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Dataset_DefaultColorSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dataset_DefaultSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
