Imports System.IO
Imports System.Reflection
Imports jp.co.braravel
Imports jp.co.braravel.CustomComponent
Imports jp.co.braravel.FormColorSettings
Imports jp.co.braravel.KibanDefaultSettings
Imports jp.co.braravel.KibanSystemCommon
Imports jp.co.braravel.VBUtil

''' <summary>
''' 019's screens, opened directly (their plug-ins check the licence first). Each test puts
''' SSKEY.DAT and COLORSETTING\Default.XML into StartupPath and removes what it wrote after;
''' the database comes from DataBaseFixture. Message boxes are answered OK by a timer.
''' </summary>
<Collection("DataBase")>
Public Class KibanDefaultSettingsTests
    Implements IDisposable

    Private ReadOnly m_startup As String = Application.StartupPath
    Private ReadOnly m_colorDirectory As String = Path.Combine(Application.StartupPath, "COLORSETTING")
    ''' <summary>
    ''' WithEvents ties Tick to m_timerAnswer_Tick. Started in the constructor and stopped in
    ''' Dispose, it answers every message box the screens show during a test.
    ''' </summary>
    Private WithEvents m_timerAnswer As New Timer With {.Interval = 100}

    Public Sub New()
        ' Key file: even-position bytes sum to 1574, odd-position bytes are the key.
        File.WriteAllBytes(Path.Combine(m_startup, "SSKEY.DAT"), New Byte() {197, 1, 197, 2, 197, 3, 197, 4, 197, 5, 197, 6, 197, 7, 195, 8, 10})
        Directory.CreateDirectory(m_colorDirectory)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COLORSETTING", "Default.XML"), Path.Combine(m_colorDirectory, "Default.XML"), True)
        m_timerAnswer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timerAnswer.Stop()
        ' The files the screens write into StartupPath. File.Delete does nothing for one that was
        ' never written.
        For Each stringName As String In New String() {"SSKEY.DAT", "LoginInfo.DAT", "Settings.XML"}
            File.Delete(Path.Combine(m_startup, stringName))
        Next
        Directory.Delete(m_colorDirectory, True)
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form ends its ShowDialog, so a blocked button handler can go
    ''' on. ToArray copies OpenForms because closing changes the collection.
    ''' </summary>
    Private Sub m_timerAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timerAnswer.Tick
        For Each formOpen As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If formOpen.Modal Then
                formOpen.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    ''' <summary>
    ''' Searches child containers as well. It throws when no control has the name, because index 0
    ''' of an empty array does not exist.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal formTarget As Form, ByVal stringName As String) As T
        Return CType(formTarget.Controls.Find(stringName, True)(0), T)
    End Function

    <Fact>
    Public Sub AutoLoginSaveIsReadByTheStartAndTurningItOffRemovesLoginInfo()
        Dim formSettings As Form_DefaultSettings = Form_DefaultSettings.GetInstance()
        ' Set before Show, so the company combo opens on 0001.
        formSettings.HojinCD = "0001"
        formSettings.SyainCD = "0001"
        formSettings.Show()
        Try
            Dim stringLoginInfo As String = Path.Combine(m_startup, "LoginInfo.DAT")
            Assert.Equal("0001", Find(Of ComboBox)(formSettings, "FlatComboBox_Company").SelectedValue)
            Find(Of CheckBox)(formSettings, "CheckBox_AutoLogin").Checked = True
            Find(Of TextBox)(formSettings, "CustomTextBox_UserName").Text = "0001"
            Find(Of TextBox)(formSettings, "CustomTextBox_Password").Text = "pass"
            Find(Of RadioButton)(formSettings, "RadioButton_LoginTypeWEB").Checked = True
            ' With auto login on, saving writes both Settings.XML and LoginInfo.DAT.
            Find(Of Button)(formSettings, "CustomButton_Save").PerformClick()

            ' As Main.vb reads them at start: Settings.XML, then LoginInfo.DAT with the 2-argument Decode.
            Dim dataSetSettings As New DataSet
            dataSetSettings.ReadXml(Path.Combine(m_startup, "Settings.XML"))
            Assert.Equal("1", dataSetSettings.Tables(0).Rows(0)("自動ログイン"))
            Assert.Equal("WEB", dataSetSettings.Tables(0).Rows(0)("タイプ"))
            Dim dataSetLogin As New DataSet
            ' Decoded with the key file the constructor wrote.
            dataSetLogin.ReadXml(New StringReader(New CryptFLSSKey().Decode(File.ReadAllText(stringLoginInfo), Path.Combine(m_startup, "SSKEY.DAT"))))
            Assert.Equal("0001", dataSetLogin.Tables(0).Rows(0)("HojinCD"))
            Assert.Equal("0001", dataSetLogin.Tables(0).Rows(0)("SyainCD"))
            Assert.Equal("pass", dataSetLogin.Tables(0).Rows(0)("PassWord"))

            Find(Of CheckBox)(formSettings, "CheckBox_AutoLogin").Checked = False
            Find(Of Button)(formSettings, "CustomButton_Save").PerformClick()
            ' Saving with auto login off deletes LoginInfo.DAT.
            Assert.False(File.Exists(stringLoginInfo))
        Finally
            formSettings.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AFontSavedIsTheOneKibanFontReads()
        Dim formSettings As Form_DefaultSettings = Form_DefaultSettings.GetInstance()
        formSettings.Show()
        Try
            ' The Gothic default font is chosen by its text, then saved.
            Find(Of ComboBox)(formSettings, "CustomFontComboBox_GothicDefaultFont").Text = "IPA Pゴシック"
            Find(Of Button)(formSettings, "CustomButton_Save").PerformClick()
        Finally
            formSettings.Close()
        End Try
        ' KibanFont loads once: drop the instance so that it reads the database again.
        GetType(KibanFont).GetField("m_instance", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Assert.Equal("IPA Pゴシック", KibanFont.GetInstance().GetGothicFont())
    End Sub

    <Fact>
    Public Sub AColourSchemeIsSavedAppliedLoadedAndDeletedButNotDefault()
        Dim formSettings As Form_DefaultSettings = Form_DefaultSettings.GetInstance()
        formSettings.Show()
        Try
            Dim tabControl As TabControl = Find(Of TabControl)(formSettings, "TabControl1")
            tabControl.SelectedTab = Find(Of TabPage)(formSettings, "TabPage_FormColor")
            Dim comboNames As ComboBox = Find(Of ComboBox)(formSettings, "CustomComboBox_SettingNames")
            Dim labelSample As Label = Find(Of Label)(formSettings, "CustomLabel_Sample")
            ' What the property grid does with the label sample's colours.
            Dim objectLabel As Object = GetType(Form_DefaultSettings).GetField("ColorSetting_Label", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(formSettings)
            objectLabel.背景色 = Color.Blue
            Find(Of TextBox)(formSettings, "CustomTextBox_SettingName").Text = "UnitTest"
            ' SettingSave writes COLORSETTING\UnitTest.XML.
            Find(Of Button)(formSettings, "CustomButton_SettingSave").PerformClick()
            Dim dataSetSaved As New DataSet
            dataSetSaved.ReadXml(Path.Combine(m_colorDirectory, "UnitTest.XML"))
            Assert.Equal("Blue", dataSetSaved.Tables("ラベル配色").Rows(0)("背景"))
            ' Only the label background was changed, so the annotation label keeps Red from the
            ' scheme it started from.
            Assert.Equal("Red", dataSetSaved.Tables("注釈ラベル配色").Rows(0)("背景"))

            ' An edit after that, then 保存: the scheme on screen goes where 014 reads it (ColorSettingsFilePath).
            objectLabel.文字色 = Color.Yellow
            Find(Of Button)(formSettings, "CustomButton_Save").PerformClick()
            Dim labelApplied As New CustomLabel With {.LabelType = CustomLabel.enumLabelType.ItemNameLabel}
            Using formApplied As New Form
                formApplied.Controls.Add(labelApplied)
                Call New FormColorSetting().SetControlsColor(formApplied.Controls)
            End Using
            ' A fresh item-name label gets both the saved Blue and the later Yellow.
            Assert.Equal(Color.Blue.ToArgb, labelApplied.BackColor.ToArgb)
            Assert.Equal(Color.Yellow.ToArgb, labelApplied.ForeColor.ToArgb)

            ' Reloading UnitTest brings back Blue but not Yellow, because Yellow was never saved
            ' into that scheme.
            comboNames.SelectedItem = "UnitTest"
            Assert.Equal(Color.Blue.ToArgb, labelSample.BackColor.ToArgb)
            Assert.NotEqual(Color.Yellow.ToArgb, labelSample.ForeColor.ToArgb)

            ' Deleting Default is refused, while UnitTest.XML is removed.
            For Each stringName As String In New String() {"Default", "UnitTest"}
                comboNames.SelectedItem = stringName
                Find(Of Button)(formSettings, "CustomButton_SettingDelete").PerformClick()
            Next
            Assert.True(File.Exists(Path.Combine(m_colorDirectory, "Default.XML")))
            Assert.False(File.Exists(Path.Combine(m_colorDirectory, "UnitTest.XML")))
            Assert.Equal(New Object() {"Default"}, comboNames.Items.Cast(Of Object).ToArray())
            ' After a delete Default is shown, and 保存 then writes a whole scheme for 014.
            Assert.Equal("Default", comboNames.Text)
            Find(Of Button)(formSettings, "CustomButton_Save").PerformClick()
            Dim dataSetAfterDelete As New DataSet
            dataSetAfterDelete.ReadXml(Path.Combine(m_colorDirectory, "Default.XML"))
            ' Saving after the delete writes a whole scheme to Default.XML, with one ラベル配色 row.
            Assert.Equal(1, dataSetAfterDelete.Tables("ラベル配色").Rows.Count)
        Finally
            formSettings.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AMenuAddedMovedAndAPermissionFlippedAreSaved()
        ' A process with no permission rows yet: the screen adds its rows (不可), and ↑可 is saved.
        Dim db As DBControl = DBControl.GetInstance()
        Dim fieldsProcess As New DBFields(2)
        fieldsProcess.AddField(New DBField("処理ID", "ZZFM999", True))
        fieldsProcess.AddField(New DBField("処理名", "テスト", True))
        db.Open()
        Assert.True(db.InsertQuery("AAmst処理", fieldsProcess))
        Dim formSE As Form_SystemEnginerSettings = Form_SystemEnginerSettings.GetInstance()
        formSE.Show()
        Try
            Dim listChildren As ListBox = Find(Of ListBox)(formSE, "ListBox_Children")
            Find(Of ListBox)(formSE, "ListBox_Parent").SelectedValue = "40010000"
            Find(Of ListBox)(formSE, "ListBox_MenuItem").SelectedValue = "ZZFM999"
            ' ZZFM999 is added as the last child of parent 40010000. It becomes 40010004, which
            ' the steps below select.
            Find(Of Button)(formSE, "CustomButton_ChildrenAdd").PerformClick()
            ' Two saved children trade numbers; the last child of 4001 stays last (no move into 4002).
            listChildren.SelectedValue = "40010002"
            ' Up on 40010002 swaps it with 40010001, so SAFM902 ends at 40010001 and SAFM901 at
            ' 40010002.
            Find(Of Button)(formSE, "CustomButton_ChildrenUp").PerformClick()
            listChildren.SelectedValue = "40010004"
            ' Down on 40010004, the last child of 4001, changes nothing. 40020003 keeps ZBFM003.
            Find(Of Button)(formSE, "CustomButton_ChildrenDown").PerformClick()
            listChildren.SelectedValue = "40010004"
            Dim listFalse As ListBox = Find(Of ListBox)(formSE, "ListBox_BoolFalse")
            ' The new child's single permission row is in the not-allowed list.
            Assert.Equal(1, listFalse.Items.Count)
            listFalse.SelectedIndex = 0
            Find(Of Button)(formSE, "CustomButton_BoolTrue").PerformClick()
            Find(Of Button)(formSE, "CustomButton_Save").PerformClick()

            Dim tableMenu As DataTable = db.SelectTable("AAmst業務メニュー", Nothing, Nothing, "").Tables(0)
            Assert.Equal(New Object() {"SAFM902", "SAFM901", "SAFM903", "ZZFM999", "ZBFM003"}, _
                         (From stringNo In New String() {"40010001", "40010002", "40010003", "40010004", "40020003"} _
                          Select tableMenu.Select("メニュー番号='" & stringNo & "'")(0)("処理ID")).ToArray())
            Dim tablePower As DataTable = db.SelectTable("AAmst処理権限", Nothing, Nothing, "").Tables(0)
            ' The row moved to allowed is saved with 処理権限0 set to 1 for 操作権限 11.
            Assert.Equal("1", tablePower.Select("処理ID='ZZFM999' AND 操作権限='11'")(0)("処理権限0"))
            ' A parent deleted and saved takes its children with it.
            Find(Of TextBox)(formSE, "CustomTextBox_ParentName").Text = "テスト"
            ' The new parent gets 40150000. After its child is added and saved, two rows start
            ' with 4015.
            Find(Of Button)(formSE, "CustomButton_ParentAdd").PerformClick()
            Find(Of ListBox)(formSE, "ListBox_Parent").SelectedValue = "40150000"
            Find(Of ListBox)(formSE, "ListBox_MenuItem").SelectedValue = "ZZFM999"
            Find(Of Button)(formSE, "CustomButton_ChildrenAdd").PerformClick()
            Find(Of Button)(formSE, "CustomButton_Save").PerformClick()
            Assert.Equal(2, db.SelectTable("AAmst業務メニュー", Nothing, Nothing, "").Tables(0).Select("メニュー番号 LIKE '4015%'").Length)
            Find(Of ListBox)(formSE, "ListBox_Parent").SelectedValue = "40150000"
            ' Deleting the parent and saving removes both 4015 rows.
            Find(Of Button)(formSE, "CustomButton_ParentDelete").PerformClick()
            Find(Of Button)(formSE, "CustomButton_Save").PerformClick()
            Assert.Empty(db.SelectTable("AAmst業務メニュー", Nothing, Nothing, "").Tables(0).Select("メニュー番号 LIKE '4015%'"))
        Finally
            formSE.Close()
            ' Runs even on failure: the test process and its permission rows are deleted by 処理ID.
            Dim fieldsKey As New DBFields(1)
            fieldsKey.AddField(New DBField("処理ID", "ZZFM999"))
            db.DeleteQuery("AAmst処理", fieldsKey)
            db.DeleteQuery("AAmst処理権限", fieldsKey)
        End Try
    End Sub
End Class
