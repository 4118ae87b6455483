' Handles events and commands for a default-settings dialog. It saves, loads and deletes named
' colour schemes as XML files in a COLORSETTING folder beside the executable, previews them on
' sample controls, and reacts to login-type, font and layout changes. Colour data lives in
' Dataset_DefaultColorSettings. A load reads a file into it, attaches its tables to the six
' ColorSetting objects, and calls CommandSetDataColorSettingObject to repaint the samples.
' Clicking a sample puts its ColorSetting object in the property grid, each edit there repaints
' the samples, and saving writes the dataset back to a file. Commands log exceptions through
' OutputError and return False.
Imports System.IO
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.CustomComponent
Imports jp.co.braravel.SSMessageBox
Imports jp.co.braravel.SSErrorDialog

Partial Public Class Form_DefaultSettings
    Inherits System.Windows.Forms.Form

#Region "プライベート属性"

    '#資料 -------------------------------------------------------------

    '#メンバー -------------------------------------------------------------
    'ディレクトリパス：定型色設定ファイル

    'ログイン情報ファイルタイプ

    '得両へ属性

    'ログイン情報ファイルタイプ
    Private Enum LoginInfoType As Integer
        ''' <summary>
        ''' The radio-button handler stores one of these in enumLoginInfoType. WEB makes the login
        ''' URL box editable, and LocalFile (1) makes it read-only.
        ''' </summary>
        WEB = 0
        LocalFile = 1
    End Enum

#End Region

#Region "コマンド"

    ''' <summary>
    ''' 配色設定を保存します.
    ''' </summary>
    ''' <returns>成功：True、失敗：False</returns>
    ''' <remarks></remarks>
    Private Function CommandColorSettingSAVE() As Boolean
        Try
            ' The result starts as False, so every Exit Try and every caught exception returns
            ' False. Only reaching the final assignment returns True.
            CommandColorSettingSAVE = False
            Dim boolOverwrite As Boolean = False

            Dim stringSettingName As String = CustomTextBox_SettingName.Text
            ' The scheme name becomes the file name, so a name like Blue is written to
            ' <startup>\COLORSETTING\Blue.XML.
            Dim stringColorDirectory As String = Application.StartupPath & "\COLORSETTING"

            ' An empty name shows a warning and returns False without writing anything.
            If stringSettingName.Length = 0 Then
                SSMessageBox.Show("保存する設定名を入力してください。", "設定名未入力", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Try
            End If

            Dim boolNameExists As Boolean = False
            For Each objSettingName As Object In CustomComboBox_SettingNames.Items
                ' The comparison ignores case, so typing "blue" while "Blue" is listed counts as
                ' an overwrite. The loop keeps scanning but only ever sets the flag to True.
                If String.Equals(Convert.ToString(objSettingName), stringSettingName, StringComparison.OrdinalIgnoreCase) Then
                    boolNameExists = True
                End If
            Next
            If boolNameExists Then
                ' Cancel returns False with no file written. OK sets boolOverwrite so that the
                ' name is not added to the list a second time.
                Dim dgrOverwriteResult As DialogResult = SSMessageBox.Show("既存の配色設定に上書きしてよろしいですか？", "上書き保存", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                If dgrOverwriteResult = DialogResult.Cancel Then
                    Exit Try
                End If
                boolOverwrite = True
            End If

            'XML出力（配色オブジェクトはデータセットのテーブルそのものを編集している）

            Dataset_DefaultColorSettings.WriteXml(stringColorDirectory & "\" & stringSettingName & ".XML")

            '保存済み情報へ名前を登録
            If boolOverwrite = False Then
                ' Only new names are added, so the combo list holds one entry per name regardless
                ' of case.
                CustomComboBox_SettingNames.Items.Add(stringSettingName)
            End If

            SSMessageBox.Show("配色設定を保存しました。", "保存完了", MessageBoxButtons.OK, MessageBoxIcon.Information)

            '正常終了
            CommandColorSettingSAVE = True
        Catch ex As Exception
            ' A failure is logged and shown in an error dialog with code SAFM902-00001 and this
            ' form's icon, and the function returns False.
            Dim objOutputError As OutputError = New OutputError(ex, "")
            Dim fomrErrorDialog As Form_ErrorCodeDialog = New Form_ErrorCodeDialog("SAFM902-00001", Me.Icon, ex)
            fomrErrorDialog.ShowDialog()
        End Try
    End Function

    ''' <summary>
    ''' 指定された設定名の配色設定を読み込みます.
    ''' </summary>
    ''' <param name="stringSettingName">読み込み対象の設定名</param>
    ''' <returns>成功：True,失敗:False</returns>
    ''' <remarks></remarks>
    Private Function CommandColorSettingLOAD(ByVal stringSettingName As String) As Boolean
        Try
            CommandColorSettingLOAD = False

            Dim stringColorDirectory As String = Application.StartupPath & "\COLORSETTING"
            ' The dataset is cleared first because ReadXml adds rows to existing tables, and the
            ' previous scheme's rows would otherwise mix with the file's rows.
            Dataset_DefaultColorSettings.Clear()
            Dataset_DefaultColorSettings.ReadXml(stringColorDirectory & "\" & stringSettingName & ".XML")

            '配色オブジェクトの作成
            ColorSetting_InputBox.ColorData = Dataset_DefaultColorSettings.入力項目配色
            ' Each ColorSetting object is given one dataset table. Edits made in the property grid
            ' therefore change the dataset that CommandColorSettingSAVE writes out.
            ColorSetting_CautionLabel.ColorData = Dataset_DefaultColorSettings.注釈ラベル配色
            ColorSetting_Label.ColorData = Dataset_DefaultColorSettings.ラベル配色
            ColorSetting_Base.ColorData = Dataset_DefaultColorSettings.基本配色
            ColorSetting_DataGrid.ColorData = Dataset_DefaultColorSettings.データグリッド配色
            ColorSetting_Button.ColorData = Dataset_DefaultColorSettings.ボタン配色

            'サンプル反映
            If CommandSetDataColorSettingObject() = False Then
                ' If repainting the samples fails, the name box is not updated and the load
                ' returns False.
                Exit Try
            End If
            ' The name box is set only after a successful load, so a later save offers to
            ' overwrite the scheme that was loaded.
            CustomTextBox_SettingName.Text = stringSettingName

            '正常終了
            CommandColorSettingLOAD = True
        Catch ex As Exception
            ' A missing file or bad XML is only logged, with no dialog. The dataset may then be
            ' left cleared, and the function returns False.
            Dim objOutputError As OutputError = New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' ダイアログ上の全ての配色設定を適用します
    ''' </summary>
    ''' <returns>成功:True、失敗:False</returns>
    ''' <remarks></remarks>
    Private Function CommandSetDataColorSettingObject() As Boolean
        Try
            CommandSetDataColorSettingObject = False

            '---- 基本
            Panel_Sample.BackColor = ColorSetting_Base.背景色
            Panel_Sample.ForeColor = ColorSetting_Base.文字色

            '---- ラベル
            CustomLabel_Sample.BackColor = ColorSetting_Label.背景色
            CustomLabel_Sample.ForeColor = ColorSetting_Label.文字色

            '---- 注意書きラベル
            CustomLabelCaution_Sample.BackColor = ColorSetting_CautionLabel.背景色
            CustomLabelCaution_Sample.ForeColor = ColorSetting_CautionLabel.文字色

            '---- データグリッド
            DataGrid_Sample.BackColor = ColorSetting_DataGrid.背景色
            DataGrid_Sample.ForeColor = ColorSetting_DataGrid.文字色
            DataGrid_Sample.BackgroundColor = ColorSetting_DataGrid.データグリッドの背景色
            DataGrid_Sample.CaptionBackColor = ColorSetting_DataGrid.表題の背景色
            DataGrid_Sample.CaptionForeColor = ColorSetting_DataGrid.表題の文字色
            DataGrid_Sample.HeaderBackColor = ColorSetting_DataGrid.ヘッダの背景色
            DataGrid_Sample.HeaderForeColor = ColorSetting_DataGrid.ヘッダの文字色
            DataGrid_Sample.AlternatingBackColor = ColorSetting_DataGrid.偶数列の色

            '---- 入力項目　テキストボックス・コンボボックス
            'テキストボックス
            CustomTextBox_Sample.ForeColor = ColorSetting_InputBox.文字色
            CustomTextBox_Sample.BackColor = ColorSetting_InputBox.背景色
            ' The read-only colours show on the sample only while it is read-only. Here they are
            ' copied so an edit is kept for that state.
            CustomTextBox_Sample.ReadOnlyForeColor = ColorSetting_InputBox.無効時の文字色
            CustomTextBox_Sample.ReadOnlyBackColor = ColorSetting_InputBox.無効時の背景色

            'コンボボックス
            CustomComboBox_Sample.ForeColor = ColorSetting_InputBox.文字色
            ' The combo sample uses the same ColorSetting_InputBox as the text box, so one edit in
            ' the grid changes both samples.
            CustomComboBox_Sample.BackColor = ColorSetting_InputBox.背景色
            CustomComboBox_Sample.ReadOnlyForeColor = ColorSetting_InputBox.無効時の文字色
            CustomComboBox_Sample.ReadOnlyBackColor = ColorSetting_InputBox.無効時の背景色


            '---- ボタン
            CustomButton_Sample.BackColor = ColorSetting_Button.背景色
            CustomButton_Sample.ForeColor = ColorSetting_Button.文字色

            '正常終了
            CommandSetDataColorSettingObject = True
        Catch ex As Exception
            ' Any failure while assigning colours is logged and returns False. Callers stop on
            ' False, so the load leaves the name box unchanged.
            Dim objOutputError As OutputError = New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' 保存済み配色設定を削除します.
    ''' </summary>
    ''' <param name="stringSettingName">削除対象の設定名</param>
    ''' <returns>成功:True、失敗:False</returns>
    ''' <remarks></remarks>
    Private Function CommandColorSettingDelete(ByVal stringSettingName As String) As Boolean
        ' Unlike the other commands, this method has no outer Try. Only File.Delete is guarded.
        CommandColorSettingDelete = False

        ' The Default scheme is refused with a message but returns True, so the caller treats the
        ' attempt as handled.
        If stringSettingName = "Default" Then
            SSMessageBox.Show("デフォルト設定は削除できません。", "削除不可", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If

        Dim dgrDeleteCheck As DialogResult = SSMessageBox.Show("[" & stringSettingName & "]の配色設定を削除してよろしいですか？", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
        ' Cancelling also returns True, because it is not treated as a failure.
        If dgrDeleteCheck = DialogResult.Cancel Then
            Return True
        End If

        '削除処理
        Dim stringColorDirectory As String = Application.StartupPath & "\COLORSETTING"
        ' File.Delete does not throw when the file is already gone. Other IO errors are logged
        ' and shown here, and the delete returns False.
        Try
            File.Delete(stringColorDirectory & "\" & stringSettingName & ".XML")
        Catch ex As Exception
            Dim objOutputError As OutputError = New OutputError(ex, "")
            SSMessageBox.Show("配色設定の削除に失敗しました。", "削除失敗", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        ' The name is removed from the list only after the file delete succeeds. Selecting Default
        ' afterwards can raise SelectedIndexChanged, which loads Default.XML into the samples.
        CustomComboBox_SettingNames.Items.Remove(stringSettingName)
        ' The list then shows Default, so that what is shown and saved is a real scheme.
        CustomComboBox_SettingNames.SelectedItem = "Default"

        CommandColorSettingDelete = True
    End Function

#End Region

#Region "イベント"

    Private Sub Form_DefaultSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim boolParam As Boolean

        ' All setup of the form runs in CommandFormLoad.
        boolParam = CommandFormLoad()
    End Sub

    Private Sub Form_DefaultSettings_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub CustomButton_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Save.Click
        ' The success message appears only when CommandSave returns True.
        If CommandSave() = False Then
            Exit Sub
        End If
        Call SSMessageBox.Show("設定情報を保存しました。", "保存完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CustomButton_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Cancel.Click
        Me.Close()
    End Sub

    Private Sub TabPage_LoginSetting_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage_LoginSetting.Resize
        ' The panel is centred only when the tab is at least as large as it in both directions.
        ' For example, a tab of 800x600 and a panel of 400x300 give a location of (200,150).
        ' Otherwise the panel is pinned at 0,0 so it never gets a negative offset.
        If TabPage_LoginSetting.Width >= Panel_Center.Width And TabPage_LoginSetting.Height >= Panel_Center.Height Then
            Panel_Center.Location = New Point(CInt(TabPage_LoginSetting.Width / 2 - Panel_Center.Width / 2), CInt(TabPage_LoginSetting.Height / 2 - Panel_Center.Height / 2))
        Else
            Panel_Center.Location = New Point(0, 0)
        End If
    End Sub

    Private Sub RadioButton_LoginType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_LoginTypeLocalFile.CheckedChanged, RadioButton_LoginTypeWEB.CheckedChanged
        ' Both radios share this handler, and a switch fires it for the radio being unchecked and
        ' the one being checked. The branch therefore reads the current checked state rather than
        ' the sender.
        If RadioButton_LoginTypeWEB.Checked Then
            enumLoginInfoType = LoginInfoType.WEB
            CustomTextBox_LoginURL.ReadOnly = False
        ElseIf RadioButton_LoginTypeLocalFile.Checked Then
            enumLoginInfoType = LoginInfoType.LocalFile
            CustomTextBox_LoginURL.ReadOnly = True
        End If
    End Sub

    Private Sub CustomButton_LoginLocalFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_LoginLocalFilePath.Click
        Dim stringFilePath As String
        stringFilePath = CommandGetLoginLocalFilePath()
        ' An empty path means no file was chosen, and the current text is kept.
        If stringFilePath.Length > 0 Then
            CustomTextBox_LoginLocalFilePath.Text = stringFilePath
        End If
    End Sub

    Private Sub CustomButton_LoginIETest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_LoginIETest.Click
        CommandLoginIETest()
    End Sub

    Private Sub CustomFontComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomFontComboBox_Font.SelectedIndexChanged, CustomFontComboBox_DefaultFont.SelectedIndexChanged, CustomFontComboBox_GothicFont.SelectedIndexChanged, CustomFontComboBox_GothicDefaultFont.SelectedIndexChanged
        Try
            ' All four font combos share this handler. The Tag picks which sample text box gets
            ' the new font, and that box keeps its font size.
            Dim fontComboBox As CustomFontComboBox = sender
            Select Case fontComboBox.Tag
                Case "GothicDefaultFont"
                    CustomTextBox_GothicDefaultFont.Font = New Font(fontComboBox.Text, CustomTextBox_GothicDefaultFont.Font.Size)
                Case "GothicFont"
                    CustomTextBox_GothicFont.Font = New Font(fontComboBox.Text, CustomTextBox_GothicFont.Font.Size)
                Case "DefaultFont"
                    CustomTextBox_DefaultFont.Font = New Font(fontComboBox.Text, CustomTextBox_DefaultFont.Font.Size)
                Case "Font"
                    CustomTextBox_Font.Font = New Font(fontComboBox.Text, CustomTextBox_Font.Font.Size)
            End Select

            ' The font name and tag are passed on even when the Tag matches none of the four
            ' cases. An unusable font name throws inside the Try and is only logged.
            SetDefaultFontData(fontComboBox.Text, CStr(fontComboBox.Tag))
        Catch ex As Exception
            Dim objOutputError As OutputError = New OutputError(ex, "")
        End Try
    End Sub

    Private Sub TabPage_Font_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage_Font.Resize
        ' The same centring rule as the login tab applies to the font panel.
        If TabPage_Font.Width >= Panel_FontCenter.Width And TabPage_Font.Height >= Panel_FontCenter.Height Then
            Panel_FontCenter.Location = New Point(CInt(TabPage_Font.Width / 2 - Panel_FontCenter.Width / 2), CInt(TabPage_Font.Height / 2 - Panel_FontCenter.Height / 2))
        Else
            Panel_FontCenter.Location = New Point(0, 0)
        End If
    End Sub

#Region "配色設定タブ関連"

    ''' <summary>
    ''' データセットから配色情報をロードします.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InitDataSet_DefaultSettings_Color() As Boolean
        Try
            InitDataSet_DefaultSettings_Color = False

            ' With no file at stringColorSettingFilePath, the dataset keeps its current contents
            ' and AcceptChanges marks them unchanged. Otherwise the file's rows are read into it.
            If File.Exists(stringColorSettingFilePath) = False Then
                Dataset_DefaultColorSettings.AcceptChanges()
            Else
                Dataset_DefaultColorSettings.ReadXml(stringColorSettingFilePath)
            End If

            '正常終了
            InitDataSet_DefaultSettings_Color = True
        Catch ex As Exception
            Dim objOutputError As OutputError = New OutputError(ex, "")
        End Try
    End Function

    Private Sub CustomTextBox_Sample_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomTextBox_Sample.Enter
        ' The text box sample selects its settings on Enter, which means on gaining focus. The
        ' other samples select theirs on Click.
        PropertyGrid_Setting.SelectedObject = ColorSetting_InputBox
    End Sub

    Private Sub PropertyGrid_Setting_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid_Setting.PropertyValueChanged
        ' Every property edit in the grid repaints all sample controls from the ColorSetting
        ' objects.
        If CommandSetDataColorSettingObject() = False Then
            Exit Sub
        End If
    End Sub

    Private Sub CustomLabel_Sample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomLabel_Sample.Click
        PropertyGrid_Setting.SelectedObject = ColorSetting_Label
    End Sub

    Private Sub CustomLabelCaution_Sample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomLabelCaution_Sample.Click
        PropertyGrid_Setting.SelectedObject = ColorSetting_CautionLabel
    End Sub

    Private Sub DataGrid_Sample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid_Sample.Click
        PropertyGrid_Setting.SelectedObject = ColorSetting_DataGrid
    End Sub

    Private Sub CustomComboBox_Sample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomComboBox_Sample.Click
        PropertyGrid_Setting.SelectedObject = ColorSetting_InputBox
    End Sub

    Private Sub CustomButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_Sample.Click
        PropertyGrid_Setting.SelectedObject = ColorSetting_Button
    End Sub

    Private Sub Panel_Sample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel_Sample.Click
        PropertyGrid_Setting.SelectedObject = ColorSetting_Base
    End Sub

    Private Sub CustomButton_SettingSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_SettingSave.Click
        If CommandColorSettingSAVE() = False Then
            Exit Sub
        End If
    End Sub

    Private Sub CustomComboBox_SettingNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomComboBox_SettingNames.SelectedIndexChanged
        ' The scheme is loaded by the combo's Text. A failed load leaves the previous colours on
        ' the samples.
        If CommandColorSettingLOAD(CustomComboBox_SettingNames.Text) = False Then
            Exit Sub
        End If
    End Sub

    Private Sub CustomButton_SettingDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomButton_SettingDelete.Click
        ' The delete uses the combo's current Text as the scheme name.
        If CommandColorSettingDelete(CustomComboBox_SettingNames.Text) = False Then
            Exit Sub
        End If
    End Sub

#End Region

#Region "その他"

    Private Sub Form_DefaultSettings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'エンターキー押下時：次のコントロールへ移動
        If e.KeyCode = Keys.Enter Then
            'Shiftを押している時は逆にフォーカスを移動
            Dim forward As Boolean = Not e.Modifiers = Keys.Shift
            '次のコントロールにフォーカスを移す
            Me.SelectNextControl(Me.ActiveControl, forward, True, True, True)
            ' Only Shift on its own reverses the direction. Ctrl+Shift+Enter, for example, moves
            ' forward because Modifiers must equal exactly Keys.Shift. Keys other than Enter are
            ' left unhandled.
            e.Handled = True
        End If
    End Sub

#End Region

#Region "便約処理"

    Private Sub CheckBox_AutoLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_AutoLogin.CheckedChanged
        ' The auto-login options panel is enabled only while the auto-login check box is ticked.
        Panel_AutoLogin.Enabled = CheckBox_AutoLogin.Checked
    End Sub

#End Region
#End Region

#Region "Windowsフォーム デザイナで生成されたコード "

#End Region

End Class
