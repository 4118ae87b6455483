Option Explicit On 

Imports jp.co.braravel.CustomComponent

Partial Public Class Form_DefaultSettings
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_DefaultSettings))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage_LoginSetting = New System.Windows.Forms.TabPage
        Me.Panel_Center = New System.Windows.Forms.Panel
        Me.CheckBox_AutoLogin = New System.Windows.Forms.CheckBox
        Me.CustomButton_LoginLocalFilePath = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomLabel5 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel4 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel_LoginLocalFilePath = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomTextBox_LoginLocalFilePath = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel_LoginURL = New jp.co.braravel.CustomComponent.CustomLabel
        Me.RadioButton_LoginTypeLocalFile = New System.Windows.Forms.RadioButton
        Me.RadioButton_LoginTypeWEB = New System.Windows.Forms.RadioButton
        Me.CustomTextBox_LoginURL = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomButton_LoginIETest = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomLabel1 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.TabPage_Font = New System.Windows.Forms.TabPage
        Me.Panel_FontCenter = New System.Windows.Forms.Panel
        Me.CustomTextBox_Font = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomTextBox_DefaultFont = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomTextBox_GothicFont = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomTextBox_GothicDefaultFont = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel7 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel10 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel11 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel12 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomFontComboBox_Font = New jp.co.braravel.CustomComponent.CustomFontComboBox
        Me.CustomFontComboBox_DefaultFont = New jp.co.braravel.CustomComponent.CustomFontComboBox
        Me.CustomLabel6 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomFontComboBox_GothicFont = New jp.co.braravel.CustomComponent.CustomFontComboBox
        Me.CustomFontComboBox_GothicDefaultFont = New jp.co.braravel.CustomComponent.CustomFontComboBox
        Me.CustomLabel9 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel8 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel3 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel2 = New jp.co.braravel.CustomComponent.CustomLabel
        Me.TabPage_FormColor = New System.Windows.Forms.TabPage
        Me.PropertyGrid_Setting = New System.Windows.Forms.PropertyGrid
        Me.Panel_Sample = New System.Windows.Forms.Panel
        Me.CustomButton_Sample = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomComboBox_ReadOnlySample = New jp.co.braravel.CustomComponent.CustomComboBox
        Me.CustomTextBox_ReadOnlySample = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel_CaptionSample = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomComboBox_Sample = New jp.co.braravel.CustomComponent.CustomComboBox
        Me.CustomTextBox_Sample = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel_Sample = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabelCaution_Sample = New jp.co.braravel.CustomComponent.CustomLabel
        Me.DataGrid_Sample = New System.Windows.Forms.DataGrid
        Me.Panel_SettingName = New System.Windows.Forms.Panel
        Me.CustomTextBox_SettingName = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomButton_SettingDelete = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_SettingSave = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomComboBox_SettingNames = New jp.co.braravel.CustomComponent.CustomComboBox
        Me.CustomLabel_SettingName = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomButton_Save = New jp.co.braravel.CustomComponent.CustomButton
        Me.CustomButton_Cancel = New jp.co.braravel.CustomComponent.CustomButton
        Me.Panel_Button = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.OpenFileDialog_Login = New System.Windows.Forms.OpenFileDialog
        Me.Dataset_DefaultColorSettings = New Dataset_DefaultColorSettings
        Me.Dataset_DefaultSettings = New Dataset_DefaultSettings
        Me.CustomLabel_Company = New jp.co.braravel.CustomComponent.CustomLabel
        Me.Panel_AutoLogin = New System.Windows.Forms.Panel
        Me.FlatComboBox_Company = New jp.co.braravel.CustomComponent.CustomComboBox
        Me.CustomTextBox_UserName = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.CustomLabel_UserName = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomLabel_Password = New jp.co.braravel.CustomComponent.CustomLabel
        Me.CustomTextBox_Password = New jp.co.braravel.CustomComponent.CustomTextBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage_LoginSetting.SuspendLayout()
        Me.Panel_Center.SuspendLayout()
        Me.TabPage_Font.SuspendLayout()
        Me.Panel_FontCenter.SuspendLayout()
        Me.TabPage_FormColor.SuspendLayout()
        Me.Panel_Sample.SuspendLayout()
        CType(Me.DataGrid_Sample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_SettingName.SuspendLayout()
        Me.Panel_Button.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Dataset_DefaultColorSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dataset_DefaultSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_AutoLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_LoginSetting)
        Me.TabControl1.Controls.Add(Me.TabPage_Font)
        Me.TabControl1.Controls.Add(Me.TabPage_FormColor)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(120, 21)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(820, 486)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPage_LoginSetting
        '
        Me.TabPage_LoginSetting.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.TabPage_LoginSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage_LoginSetting.Controls.Add(Me.Panel_Center)
        Me.TabPage_LoginSetting.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage_LoginSetting.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_LoginSetting.Name = "TabPage_LoginSetting"
        Me.TabPage_LoginSetting.Size = New System.Drawing.Size(812, 457)
        Me.TabPage_LoginSetting.TabIndex = 0
        Me.TabPage_LoginSetting.Text = "ログイン画面"
        '
        'Panel_Center
        '
        Me.Panel_Center.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Center.Controls.Add(Me.CheckBox_AutoLogin)
        Me.Panel_Center.Controls.Add(Me.CustomButton_LoginLocalFilePath)
        Me.Panel_Center.Controls.Add(Me.CustomLabel5)
        Me.Panel_Center.Controls.Add(Me.CustomLabel4)
        Me.Panel_Center.Controls.Add(Me.CustomLabel_LoginLocalFilePath)
        Me.Panel_Center.Controls.Add(Me.CustomTextBox_LoginLocalFilePath)
        Me.Panel_Center.Controls.Add(Me.CustomLabel_LoginURL)
        Me.Panel_Center.Controls.Add(Me.RadioButton_LoginTypeLocalFile)
        Me.Panel_Center.Controls.Add(Me.RadioButton_LoginTypeWEB)
        Me.Panel_Center.Controls.Add(Me.CustomTextBox_LoginURL)
        Me.Panel_Center.Controls.Add(Me.CustomButton_LoginIETest)
        Me.Panel_Center.Controls.Add(Me.CustomLabel1)
        Me.Panel_Center.Controls.Add(Me.Panel_AutoLogin)
        Me.Panel_Center.Location = New System.Drawing.Point(84, 16)
        Me.Panel_Center.Name = "Panel_Center"
        Me.Panel_Center.Size = New System.Drawing.Size(488, 436)
        Me.Panel_Center.TabIndex = 0
        '
        'CheckBox_AutoLogin
        '
        Me.CheckBox_AutoLogin.Checked = True
        Me.CheckBox_AutoLogin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_AutoLogin.Location = New System.Drawing.Point(12, 12)
        Me.CheckBox_AutoLogin.Name = "CheckBox_AutoLogin"
        Me.CheckBox_AutoLogin.Size = New System.Drawing.Size(232, 24)
        Me.CheckBox_AutoLogin.TabIndex = 11
        Me.CheckBox_AutoLogin.Text = "自動ログインを有効にする"
        '
        'CustomButton_LoginLocalFilePath
        '
        Me.CustomButton_LoginLocalFilePath.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_LoginLocalFilePath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_LoginLocalFilePath.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomButton_LoginLocalFilePath.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_LoginLocalFilePath.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_LoginLocalFilePath.Location = New System.Drawing.Point(420, 300)
        Me.CustomButton_LoginLocalFilePath.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_LoginLocalFilePath.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_LoginLocalFilePath.Name = "CustomButton_LoginLocalFilePath"
        Me.CustomButton_LoginLocalFilePath.Size = New System.Drawing.Size(32, 23)
        Me.CustomButton_LoginLocalFilePath.TabIndex = 7
        Me.CustomButton_LoginLocalFilePath.Text = "…"
        '
        'CustomLabel5
        '
        Me.CustomLabel5.AutoSize = True
        Me.CustomLabel5.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel5.ForcusedRect = False
        Me.CustomLabel5.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel5.ForeColor = System.Drawing.Color.Red
        Me.CustomLabel5.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
        Me.CustomLabel5.Location = New System.Drawing.Point(32, 356)
        Me.CustomLabel5.Name = "CustomLabel5"
        Me.CustomLabel5.Size = New System.Drawing.Size(385, 19)
        Me.CustomLabel5.TabIndex = 9
        Me.CustomLabel5.Text = "　　ローカルファイルパスの内容が表示されます。"
        '
        'CustomLabel4
        '
        Me.CustomLabel4.AutoSize = True
        Me.CustomLabel4.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel4.ForcusedRect = False
        Me.CustomLabel4.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel4.ForeColor = System.Drawing.Color.Red
        Me.CustomLabel4.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
        Me.CustomLabel4.Location = New System.Drawing.Point(32, 332)
        Me.CustomLabel4.Name = "CustomLabel4"
        Me.CustomLabel4.Size = New System.Drawing.Size(344, 19)
        Me.CustomLabel4.TabIndex = 8
        Me.CustomLabel4.Text = "注：WEBページへのアクセスに失敗した場合、"
        '
        'CustomLabel_LoginLocalFilePath
        '
        Me.CustomLabel_LoginLocalFilePath.AutoSize = True
        Me.CustomLabel_LoginLocalFilePath.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_LoginLocalFilePath.ForcusedRect = False
        Me.CustomLabel_LoginLocalFilePath.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_LoginLocalFilePath.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
        Me.CustomLabel_LoginLocalFilePath.Location = New System.Drawing.Point(8, 272)
        Me.CustomLabel_LoginLocalFilePath.Name = "CustomLabel_LoginLocalFilePath"
        Me.CustomLabel_LoginLocalFilePath.Size = New System.Drawing.Size(352, 19)
        Me.CustomLabel_LoginLocalFilePath.TabIndex = 5
        Me.CustomLabel_LoginLocalFilePath.Text = "ログイン画面に表示するローカルファイルパス"
        '
        'CustomTextBox_LoginLocalFilePath
        '
        Me.CustomTextBox_LoginLocalFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_LoginLocalFilePath.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_LoginLocalFilePath.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_LoginLocalFilePath.DataSource = Nothing
        Me.CustomTextBox_LoginLocalFilePath.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_LoginLocalFilePath.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_LoginLocalFilePath.DisplayMember = ""
        Me.CustomTextBox_LoginLocalFilePath.EnabledToVisibled = False
        Me.CustomTextBox_LoginLocalFilePath.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_LoginLocalFilePath.ForcusedRect = True
        Me.CustomTextBox_LoginLocalFilePath.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_LoginLocalFilePath.Furigana = False
        Me.CustomTextBox_LoginLocalFilePath.InputListOnly = False
        Me.CustomTextBox_LoginLocalFilePath.IsInitial = False
        Me.CustomTextBox_LoginLocalFilePath.Location = New System.Drawing.Point(28, 300)
        Me.CustomTextBox_LoginLocalFilePath.MoveMaxLength = False
        Me.CustomTextBox_LoginLocalFilePath.Name = "CustomTextBox_LoginLocalFilePath"
        Me.CustomTextBox_LoginLocalFilePath.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_LoginLocalFilePath.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_LoginLocalFilePath.NumberFormat = Nothing
        Me.CustomTextBox_LoginLocalFilePath.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_LoginLocalFilePath.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_LoginLocalFilePath.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_LoginLocalFilePath.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_LoginLocalFilePath.RevVisibleControl = Nothing
        Me.CustomTextBox_LoginLocalFilePath.SelectExact = False
        Me.CustomTextBox_LoginLocalFilePath.Size = New System.Drawing.Size(392, 23)
        Me.CustomTextBox_LoginLocalFilePath.TabIndex = 6
        Me.CustomTextBox_LoginLocalFilePath.Text = ""
        Me.CustomTextBox_LoginLocalFilePath.TextLink = False
        Me.CustomTextBox_LoginLocalFilePath.UseFloatNumber = False
        Me.CustomTextBox_LoginLocalFilePath.UseToolTip = Nothing
        Me.CustomTextBox_LoginLocalFilePath.UseToolTipText = ""
        Me.CustomTextBox_LoginLocalFilePath.ValueMember = ""
        '
        'CustomLabel_LoginURL
        '
        Me.CustomLabel_LoginURL.AutoSize = True
        Me.CustomLabel_LoginURL.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_LoginURL.ForcusedRect = False
        Me.CustomLabel_LoginURL.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_LoginURL.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
        Me.CustomLabel_LoginURL.Location = New System.Drawing.Point(8, 212)
        Me.CustomLabel_LoginURL.Name = "CustomLabel_LoginURL"
        Me.CustomLabel_LoginURL.Size = New System.Drawing.Size(303, 19)
        Me.CustomLabel_LoginURL.TabIndex = 3
        Me.CustomLabel_LoginURL.Text = "ログイン画面に表示するWEBページのURL"
        '
        'RadioButton_LoginTypeLocalFile
        '
        Me.RadioButton_LoginTypeLocalFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_LoginTypeLocalFile.Location = New System.Drawing.Point(132, 180)
        Me.RadioButton_LoginTypeLocalFile.Name = "RadioButton_LoginTypeLocalFile"
        Me.RadioButton_LoginTypeLocalFile.Size = New System.Drawing.Size(159, 24)
        Me.RadioButton_LoginTypeLocalFile.TabIndex = 2
        Me.RadioButton_LoginTypeLocalFile.Text = "ローカルファイル"
        '
        'RadioButton_LoginTypeWEB
        '
        Me.RadioButton_LoginTypeWEB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_LoginTypeWEB.Location = New System.Drawing.Point(132, 152)
        Me.RadioButton_LoginTypeWEB.Name = "RadioButton_LoginTypeWEB"
        Me.RadioButton_LoginTypeWEB.Size = New System.Drawing.Size(60, 24)
        Me.RadioButton_LoginTypeWEB.TabIndex = 1
        Me.RadioButton_LoginTypeWEB.Text = "WEB"
        '
        'CustomTextBox_LoginURL
        '
        Me.CustomTextBox_LoginURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_LoginURL.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_LoginURL.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_LoginURL.DataSource = Nothing
        Me.CustomTextBox_LoginURL.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_LoginURL.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_LoginURL.DisplayMember = ""
        Me.CustomTextBox_LoginURL.EnabledToVisibled = False
        Me.CustomTextBox_LoginURL.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_LoginURL.ForcusedRect = True
        Me.CustomTextBox_LoginURL.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_LoginURL.Furigana = False
        Me.CustomTextBox_LoginURL.InputListOnly = False
        Me.CustomTextBox_LoginURL.IsInitial = False
        Me.CustomTextBox_LoginURL.Location = New System.Drawing.Point(28, 240)
        Me.CustomTextBox_LoginURL.MoveMaxLength = False
        Me.CustomTextBox_LoginURL.Name = "CustomTextBox_LoginURL"
        Me.CustomTextBox_LoginURL.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_LoginURL.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_LoginURL.NumberFormat = Nothing
        Me.CustomTextBox_LoginURL.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_LoginURL.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_LoginURL.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_LoginURL.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_LoginURL.RevVisibleControl = Nothing
        Me.CustomTextBox_LoginURL.SelectExact = False
        Me.CustomTextBox_LoginURL.Size = New System.Drawing.Size(424, 23)
        Me.CustomTextBox_LoginURL.TabIndex = 4
        Me.CustomTextBox_LoginURL.Text = ""
        Me.CustomTextBox_LoginURL.TextLink = False
        Me.CustomTextBox_LoginURL.UseFloatNumber = False
        Me.CustomTextBox_LoginURL.UseToolTip = Nothing
        Me.CustomTextBox_LoginURL.UseToolTipText = ""
        Me.CustomTextBox_LoginURL.ValueMember = ""
        '
        'CustomButton_LoginIETest
        '
        Me.CustomButton_LoginIETest.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_LoginIETest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_LoginIETest.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomButton_LoginIETest.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_LoginIETest.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_LoginIETest.Location = New System.Drawing.Point(180, 392)
        Me.CustomButton_LoginIETest.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_LoginIETest.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_LoginIETest.Name = "CustomButton_LoginIETest"
        Me.CustomButton_LoginIETest.Size = New System.Drawing.Size(112, 28)
        Me.CustomButton_LoginIETest.TabIndex = 10
        Me.CustomButton_LoginIETest.Text = "テスト表示"
        '
        'CustomLabel1
        '
        Me.CustomLabel1.AutoSize = True
        Me.CustomLabel1.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel1.ForcusedRect = False
        Me.CustomLabel1.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel1.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
        Me.CustomLabel1.Location = New System.Drawing.Point(8, 124)
        Me.CustomLabel1.Name = "CustomLabel1"
        Me.CustomLabel1.Size = New System.Drawing.Size(286, 19)
        Me.CustomLabel1.TabIndex = 0
        Me.CustomLabel1.Text = "ログイン画面に表示する情報のタイプ"
        '
        'TabPage_Font
        '
        Me.TabPage_Font.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.TabPage_Font.Controls.Add(Me.Panel_FontCenter)
        Me.TabPage_Font.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_Font.Name = "TabPage_Font"
        Me.TabPage_Font.Size = New System.Drawing.Size(812, 433)
        Me.TabPage_Font.TabIndex = 2
        Me.TabPage_Font.Text = "フォント"
        '
        'Panel_FontCenter
        '
        Me.Panel_FontCenter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_FontCenter.Controls.Add(Me.CustomTextBox_Font)
        Me.Panel_FontCenter.Controls.Add(Me.CustomTextBox_DefaultFont)
        Me.Panel_FontCenter.Controls.Add(Me.CustomTextBox_GothicFont)
        Me.Panel_FontCenter.Controls.Add(Me.CustomTextBox_GothicDefaultFont)
        Me.Panel_FontCenter.Controls.Add(Me.CustomLabel7)
        Me.Panel_FontCenter.Controls.Add(Me.CustomLabel10)
        Me.Panel_FontCenter.Controls.Add(Me.CustomLabel11)
        Me.Panel_FontCenter.Controls.Add(Me.CustomLabel12)
        Me.Panel_FontCenter.Controls.Add(Me.CustomFontComboBox_Font)
        Me.Panel_FontCenter.Controls.Add(Me.CustomFontComboBox_DefaultFont)
        Me.Panel_FontCenter.Controls.Add(Me.CustomLabel6)
        Me.Panel_FontCenter.Controls.Add(Me.CustomFontComboBox_GothicFont)
        Me.Panel_FontCenter.Controls.Add(Me.CustomFontComboBox_GothicDefaultFont)
        Me.Panel_FontCenter.Controls.Add(Me.CustomLabel9)
        Me.Panel_FontCenter.Controls.Add(Me.CustomLabel8)
        Me.Panel_FontCenter.Controls.Add(Me.CustomLabel3)
        Me.Panel_FontCenter.Controls.Add(Me.CustomLabel2)
        Me.Panel_FontCenter.Location = New System.Drawing.Point(4, 88)
        Me.Panel_FontCenter.Name = "Panel_FontCenter"
        Me.Panel_FontCenter.Size = New System.Drawing.Size(560, 278)
        Me.Panel_FontCenter.TabIndex = 0
        '
        'CustomTextBox_Font
        '
        Me.CustomTextBox_Font.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_Font.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_Font.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_Font.DataSource = Nothing
        Me.CustomTextBox_Font.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_Font.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_Font.DisplayMember = ""
        Me.CustomTextBox_Font.EnabledToVisibled = False
        Me.CustomTextBox_Font.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_Font.ForcusedRect = True
        Me.CustomTextBox_Font.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_Font.Furigana = False
        Me.CustomTextBox_Font.InputListOnly = False
        Me.CustomTextBox_Font.IsInitial = False
        Me.CustomTextBox_Font.Location = New System.Drawing.Point(368, 202)
        Me.CustomTextBox_Font.MoveMaxLength = False
        Me.CustomTextBox_Font.Name = "CustomTextBox_Font"
        Me.CustomTextBox_Font.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_Font.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_Font.NumberFormat = Nothing
        Me.CustomTextBox_Font.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_Font.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_Font.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_Font.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_Font.RevVisibleControl = Nothing
        Me.CustomTextBox_Font.SelectExact = False
        Me.CustomTextBox_Font.Size = New System.Drawing.Size(180, 23)
        Me.CustomTextBox_Font.TabIndex = 16
        Me.CustomTextBox_Font.Tag = "Font"
        Me.CustomTextBox_Font.Text = "学校備品システム"
        Me.CustomTextBox_Font.TextLink = False
        Me.CustomTextBox_Font.UseFloatNumber = False
        Me.CustomTextBox_Font.UseToolTip = Nothing
        Me.CustomTextBox_Font.UseToolTipText = ""
        Me.CustomTextBox_Font.ValueMember = ""
        '
        'CustomTextBox_DefaultFont
        '
        Me.CustomTextBox_DefaultFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_DefaultFont.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_DefaultFont.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_DefaultFont.DataSource = Nothing
        Me.CustomTextBox_DefaultFont.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_DefaultFont.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_DefaultFont.DisplayMember = ""
        Me.CustomTextBox_DefaultFont.EnabledToVisibled = False
        Me.CustomTextBox_DefaultFont.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_DefaultFont.ForcusedRect = True
        Me.CustomTextBox_DefaultFont.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_DefaultFont.Furigana = False
        Me.CustomTextBox_DefaultFont.InputListOnly = False
        Me.CustomTextBox_DefaultFont.IsInitial = False
        Me.CustomTextBox_DefaultFont.Location = New System.Drawing.Point(368, 176)
        Me.CustomTextBox_DefaultFont.MoveMaxLength = False
        Me.CustomTextBox_DefaultFont.Name = "CustomTextBox_DefaultFont"
        Me.CustomTextBox_DefaultFont.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_DefaultFont.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_DefaultFont.NumberFormat = Nothing
        Me.CustomTextBox_DefaultFont.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_DefaultFont.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_DefaultFont.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_DefaultFont.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_DefaultFont.RevVisibleControl = Nothing
        Me.CustomTextBox_DefaultFont.SelectExact = False
        Me.CustomTextBox_DefaultFont.Size = New System.Drawing.Size(180, 23)
        Me.CustomTextBox_DefaultFont.TabIndex = 13
        Me.CustomTextBox_DefaultFont.Tag = "DefaultFont"
        Me.CustomTextBox_DefaultFont.Text = "学校備品システム"
        Me.CustomTextBox_DefaultFont.TextLink = False
        Me.CustomTextBox_DefaultFont.UseFloatNumber = False
        Me.CustomTextBox_DefaultFont.UseToolTip = Nothing
        Me.CustomTextBox_DefaultFont.UseToolTipText = ""
        Me.CustomTextBox_DefaultFont.ValueMember = ""
        '
        'CustomTextBox_GothicFont
        '
        Me.CustomTextBox_GothicFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_GothicFont.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_GothicFont.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_GothicFont.DataSource = Nothing
        Me.CustomTextBox_GothicFont.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_GothicFont.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_GothicFont.DisplayMember = ""
        Me.CustomTextBox_GothicFont.EnabledToVisibled = False
        Me.CustomTextBox_GothicFont.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_GothicFont.ForcusedRect = True
        Me.CustomTextBox_GothicFont.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_GothicFont.Furigana = False
        Me.CustomTextBox_GothicFont.InputListOnly = False
        Me.CustomTextBox_GothicFont.IsInitial = False
        Me.CustomTextBox_GothicFont.Location = New System.Drawing.Point(184, 202)
        Me.CustomTextBox_GothicFont.MoveMaxLength = False
        Me.CustomTextBox_GothicFont.Name = "CustomTextBox_GothicFont"
        Me.CustomTextBox_GothicFont.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_GothicFont.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_GothicFont.NumberFormat = Nothing
        Me.CustomTextBox_GothicFont.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_GothicFont.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_GothicFont.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_GothicFont.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_GothicFont.RevVisibleControl = Nothing
        Me.CustomTextBox_GothicFont.SelectExact = False
        Me.CustomTextBox_GothicFont.Size = New System.Drawing.Size(180, 23)
        Me.CustomTextBox_GothicFont.TabIndex = 15
        Me.CustomTextBox_GothicFont.Tag = "GothicFont"
        Me.CustomTextBox_GothicFont.Text = "学校備品システム"
        Me.CustomTextBox_GothicFont.TextLink = False
        Me.CustomTextBox_GothicFont.UseFloatNumber = False
        Me.CustomTextBox_GothicFont.UseToolTip = Nothing
        Me.CustomTextBox_GothicFont.UseToolTipText = ""
        Me.CustomTextBox_GothicFont.ValueMember = ""
        '
        'CustomTextBox_GothicDefaultFont
        '
        Me.CustomTextBox_GothicDefaultFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_GothicDefaultFont.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_GothicDefaultFont.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_GothicDefaultFont.DataSource = Nothing
        Me.CustomTextBox_GothicDefaultFont.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_GothicDefaultFont.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_GothicDefaultFont.DisplayMember = ""
        Me.CustomTextBox_GothicDefaultFont.EnabledToVisibled = False
        Me.CustomTextBox_GothicDefaultFont.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_GothicDefaultFont.ForcusedRect = True
        Me.CustomTextBox_GothicDefaultFont.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_GothicDefaultFont.Furigana = False
        Me.CustomTextBox_GothicDefaultFont.InputListOnly = False
        Me.CustomTextBox_GothicDefaultFont.IsInitial = False
        Me.CustomTextBox_GothicDefaultFont.Location = New System.Drawing.Point(184, 176)
        Me.CustomTextBox_GothicDefaultFont.MoveMaxLength = False
        Me.CustomTextBox_GothicDefaultFont.Name = "CustomTextBox_GothicDefaultFont"
        Me.CustomTextBox_GothicDefaultFont.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_GothicDefaultFont.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_GothicDefaultFont.NumberFormat = Nothing
        Me.CustomTextBox_GothicDefaultFont.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_GothicDefaultFont.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_GothicDefaultFont.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_GothicDefaultFont.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_GothicDefaultFont.RevVisibleControl = Nothing
        Me.CustomTextBox_GothicDefaultFont.SelectExact = False
        Me.CustomTextBox_GothicDefaultFont.Size = New System.Drawing.Size(180, 23)
        Me.CustomTextBox_GothicDefaultFont.TabIndex = 12
        Me.CustomTextBox_GothicDefaultFont.Tag = "GothicDefaultFont"
        Me.CustomTextBox_GothicDefaultFont.Text = "学校備品システム"
        Me.CustomTextBox_GothicDefaultFont.TextLink = False
        Me.CustomTextBox_GothicDefaultFont.UseFloatNumber = False
        Me.CustomTextBox_GothicDefaultFont.UseToolTip = Nothing
        Me.CustomTextBox_GothicDefaultFont.UseToolTipText = ""
        Me.CustomTextBox_GothicDefaultFont.ValueMember = ""
        '
        'CustomLabel7
        '
        Me.CustomLabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel7.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CustomLabel7.ForcusedRect = False
        Me.CustomLabel7.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel7.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel7.Location = New System.Drawing.Point(8, 202)
        Me.CustomLabel7.Name = "CustomLabel7"
        Me.CustomLabel7.Size = New System.Drawing.Size(172, 23)
        Me.CustomLabel7.TabIndex = 14
        Me.CustomLabel7.Text = "代替フォント"
        Me.CustomLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomLabel10
        '
        Me.CustomLabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel10.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CustomLabel10.ForcusedRect = False
        Me.CustomLabel10.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel10.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel10.Location = New System.Drawing.Point(368, 150)
        Me.CustomLabel10.Name = "CustomLabel10"
        Me.CustomLabel10.Size = New System.Drawing.Size(180, 23)
        Me.CustomLabel10.TabIndex = 10
        Me.CustomLabel10.Text = "明朝体"
        Me.CustomLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomLabel11
        '
        Me.CustomLabel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel11.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CustomLabel11.ForcusedRect = False
        Me.CustomLabel11.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel11.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel11.Location = New System.Drawing.Point(8, 176)
        Me.CustomLabel11.Name = "CustomLabel11"
        Me.CustomLabel11.Size = New System.Drawing.Size(172, 23)
        Me.CustomLabel11.TabIndex = 11
        Me.CustomLabel11.Text = "デフォルトフォント"
        Me.CustomLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomLabel12
        '
        Me.CustomLabel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel12.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CustomLabel12.ForcusedRect = False
        Me.CustomLabel12.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel12.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel12.Location = New System.Drawing.Point(184, 150)
        Me.CustomLabel12.Name = "CustomLabel12"
        Me.CustomLabel12.Size = New System.Drawing.Size(180, 23)
        Me.CustomLabel12.TabIndex = 9
        Me.CustomLabel12.Text = "ゴシック体"
        Me.CustomLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomFontComboBox_Font
        '
        Me.CustomFontComboBox_Font.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.NONE
        Me.CustomFontComboBox_Font.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CustomFontComboBox_Font.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomFontComboBox_Font.EnabledToVisibled = False
        Me.CustomFontComboBox_Font.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomFontComboBox_Font.ForcusedRect = True
        Me.CustomFontComboBox_Font.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomFontComboBox_Font.InputListOnly = False
        Me.CustomFontComboBox_Font.ItemHeight = 19
        Me.CustomFontComboBox_Font.Location = New System.Drawing.Point(368, 90)
        Me.CustomFontComboBox_Font.MaximumListFavourites = 3
        Me.CustomFontComboBox_Font.Name = "CustomFontComboBox_Font"
        Me.CustomFontComboBox_Font.NonFocus = False
        Me.CustomFontComboBox_Font.NonReadableFontNamesFonts = New String() {"CommercialPi BT", "GreekC", "GreekS", "Marlett", "Monotype Corsiva", "MS Outlook", "Nokia PC Composer", "UniversalMath1 BT", "Symusic", "Symeteo", "Symbol", "Symath", "Symap", "Syastro", "Webdings", "Wingdings", "Wingdings 2", "Wingdings 3"}
        Me.CustomFontComboBox_Font.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomFontComboBox_Font.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomFontComboBox_Font.OnEnterBoldedControl = Nothing
        Me.CustomFontComboBox_Font.OnVisibledLinkControl = Nothing
        Me.CustomFontComboBox_Font.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomFontComboBox_Font.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomFontComboBox_Font.RevVisibleControl = Nothing
        Me.CustomFontComboBox_Font.SelectExact = True
        Me.CustomFontComboBox_Font.Size = New System.Drawing.Size(180, 25)
        Me.CustomFontComboBox_Font.TabIndex = 7
        Me.CustomFontComboBox_Font.Tag = "Font"
        Me.CustomFontComboBox_Font.TextLink = False
        Me.CustomFontComboBox_Font.UseToolTip = Nothing
        Me.CustomFontComboBox_Font.UseToolTipText = ""
        '
        'CustomFontComboBox_DefaultFont
        '
        Me.CustomFontComboBox_DefaultFont.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.NONE
        Me.CustomFontComboBox_DefaultFont.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CustomFontComboBox_DefaultFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomFontComboBox_DefaultFont.EnabledToVisibled = False
        Me.CustomFontComboBox_DefaultFont.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomFontComboBox_DefaultFont.ForcusedRect = True
        Me.CustomFontComboBox_DefaultFont.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomFontComboBox_DefaultFont.InputListOnly = False
        Me.CustomFontComboBox_DefaultFont.ItemHeight = 19
        Me.CustomFontComboBox_DefaultFont.Location = New System.Drawing.Point(368, 64)
        Me.CustomFontComboBox_DefaultFont.MaximumListFavourites = 3
        Me.CustomFontComboBox_DefaultFont.Name = "CustomFontComboBox_DefaultFont"
        Me.CustomFontComboBox_DefaultFont.NonFocus = False
        Me.CustomFontComboBox_DefaultFont.NonReadableFontNamesFonts = New String() {"CommercialPi BT", "GreekC", "GreekS", "Marlett", "Monotype Corsiva", "MS Outlook", "Nokia PC Composer", "UniversalMath1 BT", "Symusic", "Symeteo", "Symbol", "Symath", "Symap", "Syastro", "Webdings", "Wingdings", "Wingdings 2", "Wingdings 3"}
        Me.CustomFontComboBox_DefaultFont.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomFontComboBox_DefaultFont.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomFontComboBox_DefaultFont.OnEnterBoldedControl = Nothing
        Me.CustomFontComboBox_DefaultFont.OnVisibledLinkControl = Nothing
        Me.CustomFontComboBox_DefaultFont.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomFontComboBox_DefaultFont.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomFontComboBox_DefaultFont.RevVisibleControl = Nothing
        Me.CustomFontComboBox_DefaultFont.SelectExact = True
        Me.CustomFontComboBox_DefaultFont.Size = New System.Drawing.Size(180, 25)
        Me.CustomFontComboBox_DefaultFont.TabIndex = 4
        Me.CustomFontComboBox_DefaultFont.Tag = "DefaultFont"
        Me.CustomFontComboBox_DefaultFont.TextLink = False
        Me.CustomFontComboBox_DefaultFont.UseToolTip = Nothing
        Me.CustomFontComboBox_DefaultFont.UseToolTipText = ""
        '
        'CustomLabel6
        '
        Me.CustomLabel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel6.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CustomLabel6.ForcusedRect = False
        Me.CustomLabel6.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel6.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel6.Location = New System.Drawing.Point(8, 124)
        Me.CustomLabel6.Name = "CustomLabel6"
        Me.CustomLabel6.Size = New System.Drawing.Size(540, 23)
        Me.CustomLabel6.TabIndex = 8
        Me.CustomLabel6.Text = "表示サンプル"
        Me.CustomLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomFontComboBox_GothicFont
        '
        Me.CustomFontComboBox_GothicFont.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.NONE
        Me.CustomFontComboBox_GothicFont.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CustomFontComboBox_GothicFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomFontComboBox_GothicFont.EnabledToVisibled = False
        Me.CustomFontComboBox_GothicFont.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomFontComboBox_GothicFont.ForcusedRect = True
        Me.CustomFontComboBox_GothicFont.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomFontComboBox_GothicFont.InputListOnly = False
        Me.CustomFontComboBox_GothicFont.ItemHeight = 19
        Me.CustomFontComboBox_GothicFont.Location = New System.Drawing.Point(184, 90)
        Me.CustomFontComboBox_GothicFont.MaximumListFavourites = 3
        Me.CustomFontComboBox_GothicFont.Name = "CustomFontComboBox_GothicFont"
        Me.CustomFontComboBox_GothicFont.NonFocus = False
        Me.CustomFontComboBox_GothicFont.NonReadableFontNamesFonts = New String() {"CommercialPi BT", "GreekC", "GreekS", "Marlett", "Monotype Corsiva", "MS Outlook", "Nokia PC Composer", "UniversalMath1 BT", "Symusic", "Symeteo", "Symbol", "Symath", "Symap", "Syastro", "Webdings", "Wingdings", "Wingdings 2", "Wingdings 3"}
        Me.CustomFontComboBox_GothicFont.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomFontComboBox_GothicFont.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomFontComboBox_GothicFont.OnEnterBoldedControl = Nothing
        Me.CustomFontComboBox_GothicFont.OnVisibledLinkControl = Nothing
        Me.CustomFontComboBox_GothicFont.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomFontComboBox_GothicFont.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomFontComboBox_GothicFont.RevVisibleControl = Nothing
        Me.CustomFontComboBox_GothicFont.SelectExact = True
        Me.CustomFontComboBox_GothicFont.Size = New System.Drawing.Size(180, 25)
        Me.CustomFontComboBox_GothicFont.TabIndex = 6
        Me.CustomFontComboBox_GothicFont.Tag = "GothicFont"
        Me.CustomFontComboBox_GothicFont.TextLink = False
        Me.CustomFontComboBox_GothicFont.UseToolTip = Nothing
        Me.CustomFontComboBox_GothicFont.UseToolTipText = ""
        '
        'CustomFontComboBox_GothicDefaultFont
        '
        Me.CustomFontComboBox_GothicDefaultFont.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.NONE
        Me.CustomFontComboBox_GothicDefaultFont.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CustomFontComboBox_GothicDefaultFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomFontComboBox_GothicDefaultFont.EnabledToVisibled = False
        Me.CustomFontComboBox_GothicDefaultFont.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomFontComboBox_GothicDefaultFont.ForcusedRect = True
        Me.CustomFontComboBox_GothicDefaultFont.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomFontComboBox_GothicDefaultFont.InputListOnly = False
        Me.CustomFontComboBox_GothicDefaultFont.ItemHeight = 19
        Me.CustomFontComboBox_GothicDefaultFont.Location = New System.Drawing.Point(184, 64)
        Me.CustomFontComboBox_GothicDefaultFont.MaximumListFavourites = 3
        Me.CustomFontComboBox_GothicDefaultFont.Name = "CustomFontComboBox_GothicDefaultFont"
        Me.CustomFontComboBox_GothicDefaultFont.NonFocus = False
        Me.CustomFontComboBox_GothicDefaultFont.NonReadableFontNamesFonts = New String() {"CommercialPi BT", "GreekC", "GreekS", "Marlett", "Monotype Corsiva", "MS Outlook", "Nokia PC Composer", "UniversalMath1 BT", "Symusic", "Symeteo", "Symbol", "Symath", "Symap", "Syastro", "Webdings", "Wingdings", "Wingdings 2", "Wingdings 3"}
        Me.CustomFontComboBox_GothicDefaultFont.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomFontComboBox_GothicDefaultFont.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomFontComboBox_GothicDefaultFont.OnEnterBoldedControl = Nothing
        Me.CustomFontComboBox_GothicDefaultFont.OnVisibledLinkControl = Nothing
        Me.CustomFontComboBox_GothicDefaultFont.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomFontComboBox_GothicDefaultFont.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomFontComboBox_GothicDefaultFont.RevVisibleControl = Nothing
        Me.CustomFontComboBox_GothicDefaultFont.SelectExact = True
        Me.CustomFontComboBox_GothicDefaultFont.Size = New System.Drawing.Size(180, 25)
        Me.CustomFontComboBox_GothicDefaultFont.TabIndex = 3
        Me.CustomFontComboBox_GothicDefaultFont.Tag = "GothicDefaultFont"
        Me.CustomFontComboBox_GothicDefaultFont.TextLink = False
        Me.CustomFontComboBox_GothicDefaultFont.UseToolTip = Nothing
        Me.CustomFontComboBox_GothicDefaultFont.UseToolTipText = ""
        '
        'CustomLabel9
        '
        Me.CustomLabel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel9.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CustomLabel9.ForcusedRect = False
        Me.CustomLabel9.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel9.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel9.Location = New System.Drawing.Point(8, 90)
        Me.CustomLabel9.Name = "CustomLabel9"
        Me.CustomLabel9.Size = New System.Drawing.Size(172, 23)
        Me.CustomLabel9.TabIndex = 5
        Me.CustomLabel9.Text = "代替フォント"
        Me.CustomLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomLabel8
        '
        Me.CustomLabel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel8.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CustomLabel8.ForcusedRect = False
        Me.CustomLabel8.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel8.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel8.Location = New System.Drawing.Point(368, 38)
        Me.CustomLabel8.Name = "CustomLabel8"
        Me.CustomLabel8.Size = New System.Drawing.Size(180, 23)
        Me.CustomLabel8.TabIndex = 1
        Me.CustomLabel8.Text = "明朝体"
        Me.CustomLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomLabel3
        '
        Me.CustomLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel3.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CustomLabel3.ForcusedRect = False
        Me.CustomLabel3.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel3.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel3.Location = New System.Drawing.Point(8, 64)
        Me.CustomLabel3.Name = "CustomLabel3"
        Me.CustomLabel3.Size = New System.Drawing.Size(172, 23)
        Me.CustomLabel3.TabIndex = 2
        Me.CustomLabel3.Text = "デフォルトフォント"
        Me.CustomLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomLabel2
        '
        Me.CustomLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel2.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CustomLabel2.ForcusedRect = False
        Me.CustomLabel2.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel2.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel2.Location = New System.Drawing.Point(184, 38)
        Me.CustomLabel2.Name = "CustomLabel2"
        Me.CustomLabel2.Size = New System.Drawing.Size(180, 23)
        Me.CustomLabel2.TabIndex = 0
        Me.CustomLabel2.Text = "ゴシック体"
        Me.CustomLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage_FormColor
        '
        Me.TabPage_FormColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.TabPage_FormColor.Controls.Add(Me.PropertyGrid_Setting)
        Me.TabPage_FormColor.Controls.Add(Me.Panel_Sample)
        Me.TabPage_FormColor.Controls.Add(Me.Panel_SettingName)
        Me.TabPage_FormColor.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_FormColor.Name = "TabPage_FormColor"
        Me.TabPage_FormColor.Size = New System.Drawing.Size(812, 433)
        Me.TabPage_FormColor.TabIndex = 3
        Me.TabPage_FormColor.Text = "配    色"
        '
        'PropertyGrid_Setting
        '
        Me.PropertyGrid_Setting.CommandsBackColor = System.Drawing.Color.White
        Me.PropertyGrid_Setting.CommandsVisibleIfAvailable = True
        Me.PropertyGrid_Setting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid_Setting.HelpBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.PropertyGrid_Setting.HelpVisible = False
        Me.PropertyGrid_Setting.LargeButtons = False
        Me.PropertyGrid_Setting.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.PropertyGrid_Setting.Location = New System.Drawing.Point(380, 44)
        Me.PropertyGrid_Setting.Name = "PropertyGrid_Setting"
        Me.PropertyGrid_Setting.Size = New System.Drawing.Size(432, 389)
        Me.PropertyGrid_Setting.TabIndex = 2
        Me.PropertyGrid_Setting.Text = "PropertyGrid1"
        Me.PropertyGrid_Setting.ToolbarVisible = False
        Me.PropertyGrid_Setting.ViewBackColor = System.Drawing.SystemColors.Window
        Me.PropertyGrid_Setting.ViewForeColor = System.Drawing.SystemColors.WindowText
        '
        'Panel_Sample
        '
        Me.Panel_Sample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Sample.Controls.Add(Me.CustomButton_Sample)
        Me.Panel_Sample.Controls.Add(Me.CustomComboBox_ReadOnlySample)
        Me.Panel_Sample.Controls.Add(Me.CustomTextBox_ReadOnlySample)
        Me.Panel_Sample.Controls.Add(Me.CustomLabel_CaptionSample)
        Me.Panel_Sample.Controls.Add(Me.CustomComboBox_Sample)
        Me.Panel_Sample.Controls.Add(Me.CustomTextBox_Sample)
        Me.Panel_Sample.Controls.Add(Me.CustomLabel_Sample)
        Me.Panel_Sample.Controls.Add(Me.CustomLabelCaution_Sample)
        Me.Panel_Sample.Controls.Add(Me.DataGrid_Sample)
        Me.Panel_Sample.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Sample.Location = New System.Drawing.Point(0, 44)
        Me.Panel_Sample.Name = "Panel_Sample"
        Me.Panel_Sample.Size = New System.Drawing.Size(380, 389)
        Me.Panel_Sample.TabIndex = 1
        '
        'CustomButton_Sample
        '
        Me.CustomButton_Sample.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Sample.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Sample.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Sample.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Sample.Location = New System.Drawing.Point(160, 200)
        Me.CustomButton_Sample.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Sample.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Sample.Name = "CustomButton_Sample"
        Me.CustomButton_Sample.Size = New System.Drawing.Size(84, 23)
        Me.CustomButton_Sample.TabIndex = 7
        Me.CustomButton_Sample.Text = "ボタン"
        '
        'CustomComboBox_ReadOnlySample
        '
        Me.CustomComboBox_ReadOnlySample.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.CustomComboBox_ReadOnlySample.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.NONE
        Me.CustomComboBox_ReadOnlySample.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CustomComboBox_ReadOnlySample.EnabledToVisibled = False
        Me.CustomComboBox_ReadOnlySample.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomComboBox_ReadOnlySample.ForcusedRect = True
        Me.CustomComboBox_ReadOnlySample.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomComboBox_ReadOnlySample.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomComboBox_ReadOnlySample.InputListOnly = False
        Me.CustomComboBox_ReadOnlySample.Items.AddRange(New Object() {"学校備品システム", "サンプル１", "サンプル２", "サンプル３"})
        Me.CustomComboBox_ReadOnlySample.Location = New System.Drawing.Point(24, 136)
        Me.CustomComboBox_ReadOnlySample.Name = "CustomComboBox_ReadOnlySample"
        Me.CustomComboBox_ReadOnlySample.NonFocus = False
        Me.CustomComboBox_ReadOnlySample.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomComboBox_ReadOnlySample.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomComboBox_ReadOnlySample.OnEnterBoldedControl = Nothing
        Me.CustomComboBox_ReadOnlySample.OnVisibledLinkControl = Nothing
        Me.CustomComboBox_ReadOnlySample.ReadOnly = True
        Me.CustomComboBox_ReadOnlySample.ReadOnlyBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.CustomComboBox_ReadOnlySample.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomComboBox_ReadOnlySample.RevVisibleControl = Nothing
        Me.CustomComboBox_ReadOnlySample.SelectExact = True
        Me.CustomComboBox_ReadOnlySample.Size = New System.Drawing.Size(220, 24)
        Me.CustomComboBox_ReadOnlySample.TabIndex = 4
        Me.CustomComboBox_ReadOnlySample.TabStop = False
        Me.CustomComboBox_ReadOnlySample.Text = "学校備品システム"
        Me.CustomComboBox_ReadOnlySample.TextLink = False
        Me.CustomComboBox_ReadOnlySample.UseToolTip = Nothing
        Me.CustomComboBox_ReadOnlySample.UseToolTipText = ""
        '
        'CustomTextBox_ReadOnlySample
        '
        Me.CustomTextBox_ReadOnlySample.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.CustomTextBox_ReadOnlySample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_ReadOnlySample.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_ReadOnlySample.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_ReadOnlySample.DataSource = Nothing
        Me.CustomTextBox_ReadOnlySample.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_ReadOnlySample.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_ReadOnlySample.DisplayMember = ""
        Me.CustomTextBox_ReadOnlySample.EnabledToVisibled = False
        Me.CustomTextBox_ReadOnlySample.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_ReadOnlySample.ForcusedRect = True
        Me.CustomTextBox_ReadOnlySample.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_ReadOnlySample.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_ReadOnlySample.Furigana = False
        Me.CustomTextBox_ReadOnlySample.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CustomTextBox_ReadOnlySample.InputListOnly = False
        Me.CustomTextBox_ReadOnlySample.IsInitial = False
        Me.CustomTextBox_ReadOnlySample.Location = New System.Drawing.Point(24, 104)
        Me.CustomTextBox_ReadOnlySample.MaxLength = 255
        Me.CustomTextBox_ReadOnlySample.MoveMaxLength = False
        Me.CustomTextBox_ReadOnlySample.Name = "CustomTextBox_ReadOnlySample"
        Me.CustomTextBox_ReadOnlySample.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ReadOnlySample.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_ReadOnlySample.NumberFormat = Nothing
        Me.CustomTextBox_ReadOnlySample.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_ReadOnlySample.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_ReadOnlySample.ReadOnly = True
        Me.CustomTextBox_ReadOnlySample.ReadOnlyBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.CustomTextBox_ReadOnlySample.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_ReadOnlySample.RevVisibleControl = Nothing
        Me.CustomTextBox_ReadOnlySample.SelectExact = False
        Me.CustomTextBox_ReadOnlySample.Size = New System.Drawing.Size(220, 23)
        Me.CustomTextBox_ReadOnlySample.TabIndex = 3
        Me.CustomTextBox_ReadOnlySample.TabStop = False
        Me.CustomTextBox_ReadOnlySample.Text = "学校備品システム"
        Me.CustomTextBox_ReadOnlySample.TextLink = False
        Me.CustomTextBox_ReadOnlySample.UseFloatNumber = False
        Me.CustomTextBox_ReadOnlySample.UseToolTip = Nothing
        Me.CustomTextBox_ReadOnlySample.UseToolTipText = ""
        Me.CustomTextBox_ReadOnlySample.ValueMember = ""
        '
        'CustomLabel_CaptionSample
        '
        Me.CustomLabel_CaptionSample.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel_CaptionSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel_CaptionSample.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomLabel_CaptionSample.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_CaptionSample.ForcusedRect = False
        Me.CustomLabel_CaptionSample.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_CaptionSample.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel_CaptionSample.Location = New System.Drawing.Point(0, 0)
        Me.CustomLabel_CaptionSample.Name = "CustomLabel_CaptionSample"
        Me.CustomLabel_CaptionSample.Size = New System.Drawing.Size(378, 23)
        Me.CustomLabel_CaptionSample.TabIndex = 0
        Me.CustomLabel_CaptionSample.Text = "サンプル"
        Me.CustomLabel_CaptionSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomComboBox_Sample
        '
        Me.CustomComboBox_Sample.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.NONE
        Me.CustomComboBox_Sample.EnabledToVisibled = False
        Me.CustomComboBox_Sample.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomComboBox_Sample.ForcusedRect = True
        Me.CustomComboBox_Sample.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomComboBox_Sample.InputListOnly = False
        Me.CustomComboBox_Sample.Items.AddRange(New Object() {"学校備品システム", "サンプル１", "サンプル２", "サンプル３"})
        Me.CustomComboBox_Sample.Location = New System.Drawing.Point(24, 72)
        Me.CustomComboBox_Sample.Name = "CustomComboBox_Sample"
        Me.CustomComboBox_Sample.NonFocus = False
        Me.CustomComboBox_Sample.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomComboBox_Sample.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomComboBox_Sample.OnEnterBoldedControl = Nothing
        Me.CustomComboBox_Sample.OnVisibledLinkControl = Nothing
        Me.CustomComboBox_Sample.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomComboBox_Sample.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomComboBox_Sample.RevVisibleControl = Nothing
        Me.CustomComboBox_Sample.SelectExact = True
        Me.CustomComboBox_Sample.Size = New System.Drawing.Size(220, 24)
        Me.CustomComboBox_Sample.TabIndex = 2
        Me.CustomComboBox_Sample.Text = "学校備品システム"
        Me.CustomComboBox_Sample.TextLink = False
        Me.CustomComboBox_Sample.UseToolTip = Nothing
        Me.CustomComboBox_Sample.UseToolTipText = ""
        '
        'CustomTextBox_Sample
        '
        Me.CustomTextBox_Sample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_Sample.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_Sample.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_Sample.DataSource = Nothing
        Me.CustomTextBox_Sample.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_Sample.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_Sample.DisplayMember = ""
        Me.CustomTextBox_Sample.EnabledToVisibled = False
        Me.CustomTextBox_Sample.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_Sample.ForcusedRect = True
        Me.CustomTextBox_Sample.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_Sample.Furigana = False
        Me.CustomTextBox_Sample.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CustomTextBox_Sample.InputListOnly = False
        Me.CustomTextBox_Sample.IsInitial = False
        Me.CustomTextBox_Sample.Location = New System.Drawing.Point(24, 40)
        Me.CustomTextBox_Sample.MaxLength = 255
        Me.CustomTextBox_Sample.MoveMaxLength = False
        Me.CustomTextBox_Sample.Name = "CustomTextBox_Sample"
        Me.CustomTextBox_Sample.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_Sample.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_Sample.NumberFormat = Nothing
        Me.CustomTextBox_Sample.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_Sample.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_Sample.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_Sample.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_Sample.RevVisibleControl = Nothing
        Me.CustomTextBox_Sample.SelectExact = False
        Me.CustomTextBox_Sample.Size = New System.Drawing.Size(220, 23)
        Me.CustomTextBox_Sample.TabIndex = 1
        Me.CustomTextBox_Sample.Text = "学校備品システム"
        Me.CustomTextBox_Sample.TextLink = False
        Me.CustomTextBox_Sample.UseFloatNumber = False
        Me.CustomTextBox_Sample.UseToolTip = Nothing
        Me.CustomTextBox_Sample.UseToolTipText = ""
        Me.CustomTextBox_Sample.ValueMember = ""
        '
        'CustomLabel_Sample
        '
        Me.CustomLabel_Sample.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel_Sample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel_Sample.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_Sample.ForcusedRect = False
        Me.CustomLabel_Sample.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Sample.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel_Sample.Location = New System.Drawing.Point(24, 168)
        Me.CustomLabel_Sample.Name = "CustomLabel_Sample"
        Me.CustomLabel_Sample.Size = New System.Drawing.Size(112, 23)
        Me.CustomLabel_Sample.TabIndex = 5
        Me.CustomLabel_Sample.Text = "ラベル"
        Me.CustomLabel_Sample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomLabelCaution_Sample
        '
        Me.CustomLabelCaution_Sample.BackColor = System.Drawing.Color.Red
        Me.CustomLabelCaution_Sample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabelCaution_Sample.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabelCaution_Sample.ForcusedRect = False
        Me.CustomLabelCaution_Sample.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabelCaution_Sample.ForeColor = System.Drawing.SystemColors.Window
        Me.CustomLabelCaution_Sample.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.AnnotationLabel
        Me.CustomLabelCaution_Sample.Location = New System.Drawing.Point(24, 200)
        Me.CustomLabelCaution_Sample.Name = "CustomLabelCaution_Sample"
        Me.CustomLabelCaution_Sample.Size = New System.Drawing.Size(112, 23)
        Me.CustomLabelCaution_Sample.TabIndex = 6
        Me.CustomLabelCaution_Sample.Text = "注意ラベル"
        Me.CustomLabelCaution_Sample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGrid_Sample
        '
        Me.DataGrid_Sample.CaptionText = "サンプル"
        Me.DataGrid_Sample.DataMember = ""
        Me.DataGrid_Sample.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid_Sample.Location = New System.Drawing.Point(24, 236)
        Me.DataGrid_Sample.Name = "DataGrid_Sample"
        Me.DataGrid_Sample.Size = New System.Drawing.Size(328, 124)
        Me.DataGrid_Sample.TabIndex = 8
        '
        'Panel_SettingName
        '
        Me.Panel_SettingName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_SettingName.Controls.Add(Me.CustomTextBox_SettingName)
        Me.Panel_SettingName.Controls.Add(Me.CustomButton_SettingDelete)
        Me.Panel_SettingName.Controls.Add(Me.CustomButton_SettingSave)
        Me.Panel_SettingName.Controls.Add(Me.CustomComboBox_SettingNames)
        Me.Panel_SettingName.Controls.Add(Me.CustomLabel_SettingName)
        Me.Panel_SettingName.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_SettingName.Location = New System.Drawing.Point(0, 0)
        Me.Panel_SettingName.Name = "Panel_SettingName"
        Me.Panel_SettingName.Size = New System.Drawing.Size(812, 44)
        Me.Panel_SettingName.TabIndex = 0
        '
        'CustomTextBox_SettingName
        '
        Me.CustomTextBox_SettingName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_SettingName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_SettingName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_SettingName.DataSource = Nothing
        Me.CustomTextBox_SettingName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_SettingName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_SettingName.DisplayMember = ""
        Me.CustomTextBox_SettingName.EnabledToVisibled = False
        Me.CustomTextBox_SettingName.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_SettingName.ForcusedRect = True
        Me.CustomTextBox_SettingName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_SettingName.Furigana = False
        Me.CustomTextBox_SettingName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CustomTextBox_SettingName.InputListOnly = False
        Me.CustomTextBox_SettingName.IsInitial = False
        Me.CustomTextBox_SettingName.Location = New System.Drawing.Point(144, 12)
        Me.CustomTextBox_SettingName.MaxLength = 255
        Me.CustomTextBox_SettingName.MoveMaxLength = False
        Me.CustomTextBox_SettingName.Name = "CustomTextBox_SettingName"
        Me.CustomTextBox_SettingName.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_SettingName.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_SettingName.NumberFormat = Nothing
        Me.CustomTextBox_SettingName.OnEnterBoldedControl = Nothing
        Me.CustomTextBox_SettingName.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_SettingName.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_SettingName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_SettingName.RevVisibleControl = Nothing
        Me.CustomTextBox_SettingName.SelectExact = False
        Me.CustomTextBox_SettingName.Size = New System.Drawing.Size(220, 23)
        Me.CustomTextBox_SettingName.TabIndex = 1
        Me.CustomTextBox_SettingName.Text = ""
        Me.CustomTextBox_SettingName.TextLink = False
        Me.CustomTextBox_SettingName.UseFloatNumber = False
        Me.CustomTextBox_SettingName.UseToolTip = Nothing
        Me.CustomTextBox_SettingName.UseToolTipText = ""
        Me.CustomTextBox_SettingName.ValueMember = ""
        '
        'CustomButton_SettingDelete
        '
        Me.CustomButton_SettingDelete.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SettingDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_SettingDelete.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomButton_SettingDelete.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_SettingDelete.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_SettingDelete.Location = New System.Drawing.Point(708, 8)
        Me.CustomButton_SettingDelete.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SettingDelete.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SettingDelete.Name = "CustomButton_SettingDelete"
        Me.CustomButton_SettingDelete.Size = New System.Drawing.Size(92, 28)
        Me.CustomButton_SettingDelete.TabIndex = 4
        Me.CustomButton_SettingDelete.Text = "削　除"
        '
        'CustomButton_SettingSave
        '
        Me.CustomButton_SettingSave.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SettingSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_SettingSave.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomButton_SettingSave.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_SettingSave.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_SettingSave.Location = New System.Drawing.Point(608, 8)
        Me.CustomButton_SettingSave.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SettingSave.MouseHoverOnColor = System.Drawing.SystemColors.Control
        Me.CustomButton_SettingSave.Name = "CustomButton_SettingSave"
        Me.CustomButton_SettingSave.Size = New System.Drawing.Size(92, 28)
        Me.CustomButton_SettingSave.TabIndex = 3
        Me.CustomButton_SettingSave.Text = "保　存"
        '
        'CustomComboBox_SettingNames
        '
        Me.CustomComboBox_SettingNames.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.NONE
        Me.CustomComboBox_SettingNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomComboBox_SettingNames.EnabledToVisibled = False
        Me.CustomComboBox_SettingNames.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomComboBox_SettingNames.ForcusedRect = True
        Me.CustomComboBox_SettingNames.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomComboBox_SettingNames.InputListOnly = False
        Me.CustomComboBox_SettingNames.Location = New System.Drawing.Point(376, 12)
        Me.CustomComboBox_SettingNames.MaxLength = 32
        Me.CustomComboBox_SettingNames.Name = "CustomComboBox_SettingNames"
        Me.CustomComboBox_SettingNames.NonFocus = False
        Me.CustomComboBox_SettingNames.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomComboBox_SettingNames.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomComboBox_SettingNames.OnEnterBoldedControl = Nothing
        Me.CustomComboBox_SettingNames.OnVisibledLinkControl = Nothing
        Me.CustomComboBox_SettingNames.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomComboBox_SettingNames.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomComboBox_SettingNames.RevVisibleControl = Nothing
        Me.CustomComboBox_SettingNames.SelectExact = True
        Me.CustomComboBox_SettingNames.Size = New System.Drawing.Size(220, 24)
        Me.CustomComboBox_SettingNames.TabIndex = 2
        Me.CustomComboBox_SettingNames.TextLink = False
        Me.CustomComboBox_SettingNames.UseToolTip = Nothing
        Me.CustomComboBox_SettingNames.UseToolTipText = ""
        '
        'CustomLabel_SettingName
        '
        Me.CustomLabel_SettingName.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel_SettingName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomLabel_SettingName.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_SettingName.ForcusedRect = False
        Me.CustomLabel_SettingName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_SettingName.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.NONE
        Me.CustomLabel_SettingName.Location = New System.Drawing.Point(24, 12)
        Me.CustomLabel_SettingName.Name = "CustomLabel_SettingName"
        Me.CustomLabel_SettingName.Size = New System.Drawing.Size(112, 23)
        Me.CustomLabel_SettingName.TabIndex = 0
        Me.CustomLabel_SettingName.Text = "設定名"
        Me.CustomLabel_SettingName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomButton_Save
        '
        Me.CustomButton_Save.BackColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Save.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomButton_Save.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Save.ForcusedRectColor = System.Drawing.Color.Red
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
        Me.CustomButton_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CustomButton_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Cancel.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomButton_Cancel.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Cancel.ForcusedRectColor = System.Drawing.Color.Red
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
        Me.Panel_Button.Location = New System.Drawing.Point(0, 486)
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
        'CustomLabel_Company
        '
        Me.CustomLabel_Company.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel_Company.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_Company.ForcusedRect = False
        Me.CustomLabel_Company.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Company.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
        Me.CustomLabel_Company.Location = New System.Drawing.Point(8, 4)
        Me.CustomLabel_Company.Name = "CustomLabel_Company"
        Me.CustomLabel_Company.Size = New System.Drawing.Size(116, 23)
        Me.CustomLabel_Company.TabIndex = 13
        Me.CustomLabel_Company.Text = "法 人 名"
        Me.CustomLabel_Company.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_AutoLogin
        '
        Me.Panel_AutoLogin.Controls.Add(Me.CustomTextBox_UserName)
        Me.Panel_AutoLogin.Controls.Add(Me.CustomLabel_UserName)
        Me.Panel_AutoLogin.Controls.Add(Me.CustomLabel_Password)
        Me.Panel_AutoLogin.Controls.Add(Me.CustomTextBox_Password)
        Me.Panel_AutoLogin.Controls.Add(Me.FlatComboBox_Company)
        Me.Panel_AutoLogin.Controls.Add(Me.CustomLabel_Company)
        Me.Panel_AutoLogin.Location = New System.Drawing.Point(20, 32)
        Me.Panel_AutoLogin.Name = "Panel_AutoLogin"
        Me.Panel_AutoLogin.Size = New System.Drawing.Size(472, 84)
        Me.Panel_AutoLogin.TabIndex = 14
        '
        'FlatComboBox_Company
        '
        Me.FlatComboBox_Company.CountType = jp.co.braravel.CustomComponent.CustomComboBox.ListCountType.NONE
        Me.FlatComboBox_Company.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FlatComboBox_Company.EnabledToVisibled = False
        Me.FlatComboBox_Company.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FlatComboBox_Company.ForcusedRect = True
        Me.FlatComboBox_Company.ForcusedRectColor = System.Drawing.Color.Red
        Me.FlatComboBox_Company.InputListOnly = False
        Me.FlatComboBox_Company.Location = New System.Drawing.Point(128, 4)
        Me.FlatComboBox_Company.Name = "FlatComboBox_Company"
        Me.FlatComboBox_Company.NonFocus = False
        Me.FlatComboBox_Company.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.FlatComboBox_Company.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.FlatComboBox_Company.OnEnterBoldedControl = Nothing
        Me.FlatComboBox_Company.OnVisibledLinkControl = Nothing
        Me.FlatComboBox_Company.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.FlatComboBox_Company.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.FlatComboBox_Company.RevVisibleControl = Nothing
        Me.FlatComboBox_Company.SelectExact = True
        Me.FlatComboBox_Company.Size = New System.Drawing.Size(308, 24)
        Me.FlatComboBox_Company.TabIndex = 14
        Me.FlatComboBox_Company.TextLink = False
        Me.FlatComboBox_Company.UseToolTip = Nothing
        Me.FlatComboBox_Company.UseToolTipText = ""
        '
        'CustomTextBox_UserName
        '
        Me.CustomTextBox_UserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_UserName.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_UserName.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_UserName.DataSource = Nothing
        Me.CustomTextBox_UserName.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_UserName.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_UserName.DisplayMember = ""
        Me.CustomTextBox_UserName.EnabledToVisibled = False
        Me.CustomTextBox_UserName.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_UserName.ForcusedRect = True
        Me.CustomTextBox_UserName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_UserName.Furigana = False
        Me.CustomTextBox_UserName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CustomTextBox_UserName.InputListOnly = False
        Me.CustomTextBox_UserName.IsInitial = False
        Me.CustomTextBox_UserName.Location = New System.Drawing.Point(128, 28)
        Me.CustomTextBox_UserName.MoveMaxLength = False
        Me.CustomTextBox_UserName.Name = "CustomTextBox_UserName"
        Me.CustomTextBox_UserName.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_UserName.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_UserName.NumberFormat = Nothing
        Me.CustomTextBox_UserName.OnEnterBoldedControl = Me.CustomLabel_UserName
        Me.CustomTextBox_UserName.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_UserName.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_UserName.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_UserName.RevVisibleControl = Nothing
        Me.CustomTextBox_UserName.SelectExact = False
        Me.CustomTextBox_UserName.Size = New System.Drawing.Size(308, 23)
        Me.CustomTextBox_UserName.TabIndex = 16
        Me.CustomTextBox_UserName.Text = ""
        Me.CustomTextBox_UserName.TextLink = False
        Me.CustomTextBox_UserName.UseFloatNumber = False
        Me.CustomTextBox_UserName.UseToolTip = Nothing
        Me.CustomTextBox_UserName.UseToolTipText = ""
        Me.CustomTextBox_UserName.ValueMember = ""
        '
        'CustomLabel_UserName
        '
        Me.CustomLabel_UserName.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel_UserName.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_UserName.ForcusedRect = False
        Me.CustomLabel_UserName.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_UserName.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
        Me.CustomLabel_UserName.Location = New System.Drawing.Point(8, 28)
        Me.CustomLabel_UserName.Name = "CustomLabel_UserName"
        Me.CustomLabel_UserName.Size = New System.Drawing.Size(116, 23)
        Me.CustomLabel_UserName.TabIndex = 15
        Me.CustomLabel_UserName.Text = "ユーザＩＤ"
        Me.CustomLabel_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomLabel_Password
        '
        Me.CustomLabel_Password.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomLabel_Password.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomLabel_Password.ForcusedRect = False
        Me.CustomLabel_Password.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Password.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
        Me.CustomLabel_Password.Location = New System.Drawing.Point(8, 52)
        Me.CustomLabel_Password.Name = "CustomLabel_Password"
        Me.CustomLabel_Password.Size = New System.Drawing.Size(116, 23)
        Me.CustomLabel_Password.TabIndex = 17
        Me.CustomLabel_Password.Text = "パスワード"
        Me.CustomLabel_Password.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomTextBox_Password
        '
        Me.CustomTextBox_Password.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomTextBox_Password.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
        Me.CustomTextBox_Password.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.NONE
        Me.CustomTextBox_Password.DataSource = Nothing
        Me.CustomTextBox_Password.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
        Me.CustomTextBox_Password.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
        Me.CustomTextBox_Password.DisplayMember = ""
        Me.CustomTextBox_Password.EnabledToVisibled = False
        Me.CustomTextBox_Password.Font = New System.Drawing.Font("ＦＡ ゴシック", 12.0!)
        Me.CustomTextBox_Password.ForcusedRect = True
        Me.CustomTextBox_Password.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomTextBox_Password.Furigana = False
        Me.CustomTextBox_Password.InputListOnly = False
        Me.CustomTextBox_Password.IsInitial = False
        Me.CustomTextBox_Password.Location = New System.Drawing.Point(128, 52)
        Me.CustomTextBox_Password.MoveMaxLength = False
        Me.CustomTextBox_Password.Name = "CustomTextBox_Password"
        Me.CustomTextBox_Password.NonReadOnlyBackColor = System.Drawing.Color.Empty
        Me.CustomTextBox_Password.NonReadOnlyForeColor = System.Drawing.Color.Empty
        Me.CustomTextBox_Password.NumberFormat = Nothing
        Me.CustomTextBox_Password.OnEnterBoldedControl = Me.CustomLabel_Password
        Me.CustomTextBox_Password.OnVisibledLinkControl = Nothing
        Me.CustomTextBox_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.CustomTextBox_Password.ReadOnlyBackColor = System.Drawing.SystemColors.Control
        Me.CustomTextBox_Password.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.CustomTextBox_Password.RevVisibleControl = Nothing
        Me.CustomTextBox_Password.SelectExact = False
        Me.CustomTextBox_Password.Size = New System.Drawing.Size(308, 23)
        Me.CustomTextBox_Password.TabIndex = 18
        Me.CustomTextBox_Password.Text = ""
        Me.CustomTextBox_Password.TextLink = False
        Me.CustomTextBox_Password.UseFloatNumber = False
        Me.CustomTextBox_Password.UseToolTip = Nothing
        Me.CustomTextBox_Password.UseToolTipText = ""
        Me.CustomTextBox_Password.ValueMember = ""
        '
        'Form_DefaultSettings
        '
        Me.AcceptButton = Me.CustomButton_Save
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.CancelButton = Me.CustomButton_Cancel
        Me.ClientSize = New System.Drawing.Size(820, 533)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel_Button)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Form_DefaultSettings"
        Me.Text = "設定"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_LoginSetting.ResumeLayout(False)
        Me.Panel_Center.ResumeLayout(False)
        Me.TabPage_Font.ResumeLayout(False)
        Me.Panel_FontCenter.ResumeLayout(False)
        Me.TabPage_FormColor.ResumeLayout(False)
        Me.Panel_Sample.ResumeLayout(False)
        CType(Me.DataGrid_Sample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_SettingName.ResumeLayout(False)
        Me.Panel_Button.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Dataset_DefaultColorSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dataset_DefaultSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_AutoLogin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
