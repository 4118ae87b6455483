Imports System.IO
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.KibanSystemCommon

''' <summary>
''' バックアップ/リストア画面 (SAFM901): backup settings saved to the BackUpInfoFilePath file, a
''' backup now, and a restore of a chosen backup over the database file. The host closes its
''' database on OnMainDBClose and reopens it on OnMainDBOpen.
''' </summary>
Public Class Form_Main

#Region "メンバー変数"
    ''' <summary>
    ''' Holds the one form that GetInstance hands out. Because the constructor is private, every
    ''' call after the first returns this same object.
    ''' </summary>
    Private Shared instance As Form_Main = Nothing

    Private m_stringHojinCD As String = ""
    Private m_stringUserID As String = ""
    Private m_stringPassWord As String = ""
    Private m_stringProcessID As String = ""

    ''' <summary>
    ''' Set only in CommandFormLoad. CommandBackUpFileLoad, the folder button and the restore button
    ''' all read it, so they rely on the form having loaded first.
    ''' </summary>
    Private m_BackUpInfo As Class_BackUp
#End Region

    ''' <summary>
    ''' OnMainDBClose is raised just before the backup or restore touches the database file, and
    ''' OnMainDBOpen is raised from a Finally block afterwards. The host is reopened whether the
    ''' work succeeded or threw.
    ''' </summary>
    Public Event OnMainDBOpen(ByVal sender As Object, ByVal e As EventArgs)
    Public Event OnMainDBClose(ByVal sender As Object, ByVal e As EventArgs)

#Region "コンストラクタ"
    Private Sub New()
        InitializeComponent()
    End Sub

    Public Shared Function GetInstance() As Form_Main
        If instance Is Nothing Then
            instance = New Form_Main()
        End If
        Return instance
    End Function
#End Region

#Region "プロパティ"
    Public Property HojinCD() As String
        Get
            Return m_stringHojinCD
        End Get
        Set(ByVal value As String)
            m_stringHojinCD = value
        End Set
    End Property

    Public Property UserID() As String
        Get
            Return m_stringUserID
        End Get
        Set(ByVal value As String)
            m_stringUserID = value
        End Set
    End Property

    Public Property PassWord() As String
        Get
            Return m_stringPassWord
        End Get
        Set(ByVal value As String)
            m_stringPassWord = value
        End Set
    End Property

    Public Property ProcessID() As String
        Get
            Return m_stringProcessID
        End Get
        Set(ByVal value As String)
            m_stringProcessID = value
        End Set
    End Property
#End Region

#Region "コマンド"
    ''' <summary>
    ''' バックアップ設定情報を読み込み画面に表示する
    ''' </summary>
    Public Sub CommandFormLoad()
        ' Each call builds a fresh Class_BackUp and replaces the previous one. CommandSave calls
        ' this method after writing, so the form then shows what is actually in the file.
        m_BackUpInfo = New Class_BackUp(Me)
        m_BackUpInfo.CommandCheckNewBackUpInfo()

        ' Only row 0 of the first table is read, so that table must hold at least one row after
        ' CommandCheckNewBackUpInfo returns.
        With m_BackUpInfo.dataset_BackUpInfo.Tables(0).Rows(0)
            CustomTextBox_BackUpFolder.Text = .Item("バックアップフォルダ").ToString
            CustomTextBox_BackUpNumber.Text = .Item("バックアップ履歴保存回数").ToString
            ' Any stored value other than exactly "false" ticks the box, for example "False" or an
            ' empty value. CommandSave writes lowercase text, so its own values round-trip.
            CheckBox_AutoBackUp.Checked = .Item("自動バックアップの使用可否").ToString <> "false"
            CustomTextBox_AutoBackUpDiv.Text = .Item("自動バックアップの間隔").ToString
            CustomComboBox_AutoBackUpUnit.Text = .Item("自動バックアップの間隔の単位").ToString
        End With

        CommandBackUpFileLoad()
    End Sub

    ''' <summary>
    ''' バックアップフォルダのバックアップファイルを一覧に表示する
    ''' </summary>
    Private Sub CommandBackUpFileLoad()
        ListBox_BackUpFile.Items.Clear()
        ' A missing folder leaves the list empty without an error.
        If Directory.Exists(m_BackUpInfo.stringBackUpFolderPath) Then
            Dim stringBackUpFiles() As String = Directory.GetFiles(m_BackUpInfo.stringBackUpFolderPath, "*.bak")
            ' Sorting and then reversing shows the files in descending name order, for example
            ' b.bak above a.bak. All paths share one folder, so this matches ordering by file
            ' name.
            Array.Sort(stringBackUpFiles)
            Array.Reverse(stringBackUpFiles)
            For Each stringBackUpFile As String In stringBackUpFiles
                ListBox_BackUpFile.Items.Add(Path.GetFileName(stringBackUpFile))
            Next
        End If
    End Sub

    ''' <summary>
    ''' バックアップ設定情報をBackUpInfoFilePathのファイルに保存する
    ''' </summary>
    Public Function CommandSave() As Boolean
        Try
            With m_BackUpInfo.dataset_BackUpInfo.Tables(0).Rows(0)
                .Item("バックアップフォルダ") = CustomTextBox_BackUpFolder.Text
                ' Integer.Parse normalises the text, so "007" is stored as "7". Non-numeric or
                ' empty text, such as "abc", throws into the Catch before WriteXml runs. The
                ' folder value already assigned above stays changed in memory but is not written.
                .Item("バックアップ履歴保存回数") = Integer.Parse(CustomTextBox_BackUpNumber.Text).ToString
                ' Boolean.ToString gives "True" or "False", and lowering it gives "true" or
                ' "false", which matches the test in CommandFormLoad.
                .Item("自動バックアップの使用可否") = CheckBox_AutoBackUp.Checked.ToString.ToLower
                .Item("自動バックアップの間隔") = Integer.Parse(CustomTextBox_AutoBackUpDiv.Text).ToString
                .Item("自動バックアップの間隔の単位") = CustomComboBox_AutoBackUpUnit.Text
            End With
            ' WriteXml writes the whole dataset and replaces any existing file.
            m_BackUpInfo.dataset_BackUpInfo.WriteXml(m_BackUpInfo.stringBackUpInfoFilePath)
            CommandFormLoad()
            Return True
        Catch objException As Exception
            Dim objOutputError As New OutputError(objException, "")
            SSMessageBox.Show("バックアップ設定情報を保存できませんでした。", "保存", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached only when the Catch ran.
        Return False
    End Function

    ''' <summary>
    ''' データベースを閉じてバックアップを行い、開き直す
    ''' </summary>
    Public Sub CommandBackUp()
        ' This is raised outside the Try, so an exception from a handler skips both the backup and
        ' the reopen.
        RaiseEvent OnMainDBClose(Me, New MainDBCloseEventArgs)
        Try
            ' The backup runs through its own Class_BackUp, separate from m_BackUpInfo.
            Dim backupper As New Class_BackUp(Me)
            backupper.CommandBackUp(False)
        Finally
            ' If the backup throws, the database is reopened first and the exception then
            ' propagates, which skips the list refresh below.
            RaiseEvent OnMainDBOpen(Me, New MainDBOpenEventArgs)
        End Try
        CommandBackUpFileLoad()
    End Sub

    ''' <summary>
    ''' データベースを閉じ、選択したバックアップ(cab)を展開してデータベースファイルを置き換え、開き直す
    ''' </summary>
    Public Function CommandRestore(ByVal stringBackUpFilePath As String) As Boolean
        Dim blnRestore As Boolean = False
        ' Only the file name data.mdb is used to locate the extracted copy.
        Dim stringMDBFilePath As String = Application.StartupPath & "\\data.mdb"
        Dim stringRestoreFolderPath As String = Path.Combine(Path.GetTempPath(), "Restore")

        RaiseEvent OnMainDBClose(Me, New MainDBCloseEventArgs)
        Try
            ' CreateDirectory does not fail when the folder already exists.
            Directory.CreateDirectory(stringRestoreFolderPath)

            Dim processStartInfo_Expand As New System.Diagnostics.ProcessStartInfo
            ' cabextract is started by name, so it must be found on the search path. If it is not
            ' found, Process.Start throws, the Catch handles it and the restore returns False.
            processStartInfo_Expand.FileName = "cabextract"
            processStartInfo_Expand.RedirectStandardOutput = True
            ' Redirecting standard output requires UseShellExecute to be False.
            processStartInfo_Expand.UseShellExecute = False
            processStartInfo_Expand.CreateNoWindow = True
            ' Both paths are quoted so that spaces survive. -q quiets output and -d sets the
            ' extraction folder.
            processStartInfo_Expand.Arguments = "-q -d """ & stringRestoreFolderPath & """ """ & stringBackUpFilePath & """"

            Dim process_Expand As Process = Process.Start(processStartInfo_Expand)
            ' The output is read to the end before WaitForExit, so a full pipe buffer cannot block
            ' the child process forever.
            Console.WriteLine(process_Expand.StandardOutput.ReadToEnd)
            process_Expand.WaitForExit()
            Dim intExitCode As Integer = process_Expand.ExitCode
            process_Expand.Dispose()
            ' A nonzero exit code is turned into an IOException, so the Catch leaves the result
            ' False.
            If intExitCode <> 0 Then
                Throw New IOException("cabextract: " & stringBackUpFilePath)
            End If

            ' The cabinet must put data.mdb at the top of the extraction folder. If it is absent,
            ' File.Copy throws and the current database is left untouched. If it is present,
            ' overwrite True replaces the current database.
            File.Copy(Path.Combine(stringRestoreFolderPath, Path.GetFileName(stringMDBFilePath)), stringMDBFilePath, True)
            blnRestore = True
        Catch objException As Exception
            ' The error is logged and not rethrown, so the caller sees only the False result.
            Dim objOutputError As New OutputError(objException, "")
        Finally
            ' The temporary folder and everything in it are removed after both success and
            ' failure.
            If Directory.Exists(stringRestoreFolderPath) Then
                Directory.Delete(stringRestoreFolderPath, True)
            End If
            RaiseEvent OnMainDBOpen(Me, New MainDBOpenEventArgs)
        End Try
        Return blnRestore
    End Function
#End Region

#Region "イベント"
    Private Sub Form_Main_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        CommandFormLoad()
    End Sub

    Private Sub CustomButton_BackUpFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomButton_BackUpFolder.Click
        ' The dialog starts at the folder from the loaded settings, not at unsaved text typed in
        ' the box.
        FolderBrowserDialog_BackUpFolder.SelectedPath = m_BackUpInfo.stringBackUpFolderPath
        If FolderBrowserDialog_BackUpFolder.ShowDialog(Me) = DialogResult.OK Then
            ' Only the text box changes here; nothing is stored until Save.
            CustomTextBox_BackUpFolder.Text = FolderBrowserDialog_BackUpFolder.SelectedPath
        End If
    End Sub

    Private Sub CustomButton_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomButton_Save.Click
        ' Failures already show their own message inside CommandSave.
        If CommandSave() Then
            SSMessageBox.Show("バックアップ設定情報を保存しました。", "保存", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CustomButton_BackUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomButton_BackUp.Click
        If SSMessageBox.Show("バックアップを行いますか？", "バックアップ", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            CommandBackUp()
        End If
    End Sub

    Private Sub CustomButton_Restore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomButton_Restore.Click
        If ListBox_BackUpFile.SelectedItem Is Nothing Then
            SSMessageBox.Show("リストアするバックアップファイルを選択してください。", "リストア", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If SSMessageBox.Show(ListBox_BackUpFile.SelectedItem.ToString & " からリストアしますか？" & vbCrLf & "現在のデータは失われます。", "リストア", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            ' The list holds bare file names, so the full path is rebuilt from the loaded settings
            ' folder.
            If CommandRestore(Path.Combine(m_BackUpInfo.stringBackUpFolderPath, ListBox_BackUpFile.SelectedItem.ToString)) Then
                SSMessageBox.Show("リストアが終了しました。", "リストア", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                SSMessageBox.Show("リストアに失敗しました。", "リストア", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub CustomButton_Close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomButton_Close.Click
        Me.Close()
    End Sub
#End Region

End Class
