' Backs up the application's data.mdb into a folder set in the backup settings. It loads or
' creates those settings, decides whether an automatic backup is due, then compacts the database,
' compresses it with makecab, renames the result with a timestamp and prunes old copies.
' CommandBackUp is the entry point and runs these steps in that fixed order, updating a progress
' dialog and stopping at the first step that returns False. The settings DataSet and the resolved
' folder path are shared state filled by CommandCheckNewBackUpInfo, which must run before the due
' check and the pruning read them. Each step reports exceptions through OutputError instead of
' rethrowing.
Imports System
Imports System.IO
Imports System.Data
Imports System.Windows.Forms
Imports jp.co.braravel.SSErrorDialog
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.AccessUtil
Imports System.Configuration

Public Class Class_BackUp

#Region "メンバー変数"
    ''' <summary>
    ''' Holds the backup settings as a single-row table. Other methods read Tables(0).Rows(0) by
    ''' column name, so the table must exist with at least one row before they run.
    ''' </summary>
    Friend dataset_BackUpInfo As New DataSet
    Friend stringBackUpInfoFilePath As String
    ''' <summary>
    ''' Absolute form of the configured backup folder, set by CommandCheckNewBackUpInfo. makecab
    ''' writes into it, and the due check and the pruning scan it.
    ''' </summary>
    Friend stringBackUpFolderPath As String
#End Region
    ''' <summary>
    ''' Parent for the progress dialog; it stays Nothing when the parameterless constructor is used.
    ''' </summary>
    Dim owner As System.Windows.Forms.Form

#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByRef ownerForm As Form)
        MyBase.New()
        owner = ownerForm
    End Sub
#End Region

#Region "バックアップ情報存在チェック"
    ''' <summary>
    ''' Fills the settings from the XML file when it exists, otherwise builds one default row from
    ''' the app settings. The defaults are held only in memory, since nothing here writes the XML
    ''' back.
    ''' </summary>
    Friend Sub CommandCheckNewBackUpInfo()
        Try
            'バックアップ設定情報存在チェック
            stringBackUpInfoFilePath = _
                                    New Uri(New Uri(Application.StartupPath & "\"), _
                                            ConfigurationSettings.AppSettings("BackUpInfoFilePath").ToString _
                                           ).LocalPath
            ' The base Uri ends in a backslash so it is treated as a folder. A relative setting
            ' therefore resolves under the startup folder, while an absolute one replaces it.
            If File.Exists(stringBackUpInfoFilePath) Then
                '存在する場合

                'バックアップ設定情報読込
                dataset_BackUpInfo.ReadXml(stringBackUpInfoFilePath)
            Else
                '存在しない場合

                'バックアップ設定情報のテーブル、カラム作成
                dataset_BackUpInfo.Tables.Add("バックアップ設定情報")
                dataset_BackUpInfo.Tables(0).Columns.Add("バックアップフォルダ")
                dataset_BackUpInfo.Tables(0).Columns.Add("バックアップ履歴保存回数")
                dataset_BackUpInfo.Tables(0).Columns.Add("自動バックアップの使用可否")
                dataset_BackUpInfo.Tables(0).Columns.Add("自動バックアップの間隔")
                dataset_BackUpInfo.Tables(0).Columns.Add("自動バックアップの間隔の単位")

                'デフォルト情報設定
                Dim datarowNewRow As DataRow
                datarowNewRow = dataset_BackUpInfo.Tables(0).NewRow
                datarowNewRow.BeginEdit()
                datarowNewRow("バックアップフォルダ") _
                                = ConfigurationSettings.AppSettings("BackUpFolderPath_Default").ToString
                datarowNewRow("バックアップ履歴保存回数") _
                                = ConfigurationSettings.AppSettings("BackUpNumber_Default").ToString
                datarowNewRow("自動バックアップの使用可否") _
                                = ConfigurationSettings.AppSettings("AutoBackUp_Default").ToString
                datarowNewRow("自動バックアップの間隔") _
                                = ConfigurationSettings.AppSettings("AutoBackUpDiv_Default").ToString
                datarowNewRow("自動バックアップの間隔の単位") _
                                = ConfigurationSettings.AppSettings("AutoBackUpUnit_Default").ToString
                datarowNewRow.EndEdit()
                dataset_BackUpInfo.Tables(0).Rows.Add(datarowNewRow)
                ' AcceptChanges marks the default row as unchanged, the same state a row read from
                ' XML would have.
                dataset_BackUpInfo.AcceptChanges()

            End If
            'バックアップフォルダ(相対パスは起動フォルダから)
            stringBackUpFolderPath = New Uri(New Uri(Application.StartupPath & "\"), _
                                             dataset_BackUpInfo.Tables(0).Rows(0).Item("バックアップフォルダ").ToString _
                                            ).LocalPath
            ' CreateDirectory does nothing when the folder already exists, and on a first run it
            ' ensures the later GetFiles scans have a folder to read.
            Directory.CreateDirectory(stringBackUpFolderPath)


        Catch objException As Exception

            ' Errors are reported and swallowed, so callers continue with whatever state the
            ' fields had reached.
            Dim objOutputError As New OutputError(objException, "")
        End Try
    End Sub
#End Region


#Region "バックアップするか判定メソッド"
    ''' <summary>
    ''' Returns True when auto backup is enabled and either no .bak file exists, or the configured
    ''' interval has passed since the newest one and the user agrees. Any stored value other than
    ''' "false" counts as enabled.
    ''' </summary>
    Private Function CommandCheckBackUpDo() As Boolean
        Dim blnBackUpDo As Boolean = False

        Dim datetime_Set As DateTime
        Dim datetime_Last As DateTime
        Dim longYmd As Long = 0
        Dim longHms As Long = 0

        If dataset_BackUpInfo.Tables(0).Rows(0).Item("自動バックアップの使用可否").ToString <> "false" Then

            ' Finds the newest backup by parsing names shaped data_yyyyMMdd_HHmmss.bak. After
            ' splitting on underscores, the second part is the date number and the first six
            ' characters of the third part are the time number. A later date resets the time, and
            ' an equal date keeps the larger time.
            For Each stringBackUpFile As String In Directory.GetFiles(stringBackUpFolderPath, "*.bak")
                Dim stringSplit_BackUp() As String = Split(Path.GetFileName(stringBackUpFile), "_")

                If longYmd = Long.Parse(stringSplit_BackUp(1)) Then
                    longYmd = Long.Parse(stringSplit_BackUp(1))

                    Dim stringBackUpFile_HMS As String = stringSplit_BackUp(2).Substring(0, 6)

                    If longHms < Long.Parse(stringBackUpFile_HMS) Then
                        longHms = Long.Parse(stringBackUpFile_HMS)
                    End If
                ElseIf longYmd < Long.Parse(stringSplit_BackUp(1)) Then
                    longYmd = Long.Parse(stringSplit_BackUp(1))
                    Dim stringBackUpFile_HMS As String = stringSplit_BackUp(2).Substring(0, 6)
                    longHms = Long.Parse(stringBackUpFile_HMS)
                End If
            Next

            ' Both values still zero means no backup file was found, so a first backup is due
            ' without asking the user.
            If longYmd = 0 And longHms = 0 Then
                blnBackUpDo = True
                Return blnBackUpDo
            End If

            Dim stringIntervalDiv As String = dataset_BackUpInfo.Tables(0).Rows(0).Item("自動バックアップの間隔").ToString
            datetime_Last = Now
            ' Padding restores leading zeros lost in the Long values. For example, a time of 93000
            ' becomes 093000, so the fixed substrings yield hour 9, minute 30 and second 0.
            Dim stringYmdHms As String = longYmd.ToString("D8") & longHms.ToString("D6")
            Dim datetime_Last_DB As DateTime = New DateTime( _
                                                            Integer.Parse(stringYmdHms.Substring(0, 4)),
                                                            Integer.Parse(stringYmdHms.Substring(4, 2)),
                                                            Integer.Parse(stringYmdHms.Substring(6, 2)),
                                                            Integer.Parse(stringYmdHms.Substring(8, 2)),
                                                            Integer.Parse(stringYmdHms.Substring(10, 2)),
                                                            Integer.Parse(stringYmdHms.Substring(12)))

            datetime_Set = datetime_Last_DB     '前回バックアップ日時設定
            ' Adds the interval to the last backup time; for example, unit 日 with interval 3 gives
            ' a time three days later. An unrecognized unit leaves the time unchanged, so a backup
            ' is due at once.
            Select Case dataset_BackUpInfo.Tables(0).Rows(0).Item("自動バックアップの間隔の単位").ToString

                Case "時"
                    '時間加算
                    datetime_Set = DateAdd(DateInterval.Hour, Double.Parse(stringIntervalDiv), datetime_Set)
                Case "日"
                    datetime_Set = DateAdd(DateInterval.Day, Double.Parse(stringIntervalDiv), datetime_Set)
                Case "月"
                    datetime_Set = DateAdd(DateInterval.Month, Double.Parse(stringIntervalDiv), datetime_Set)
            End Select
            If datetime_Last >= datetime_Set Then
                Dim dialogresultUserDo As DialogResult = SSMessageBox.Show("バックアップを行いますか？", "自動バックアップ", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                ' Any answer other than No counts as consent.
                If dialogresultUserDo <> DialogResult.No Then
                    blnBackUpDo = True
                End If
            End If
        End If
        Return blnBackUpDo
    End Function
#End Region

#Region "バックアップ処理メソッド"
    ''' <summary>
    ''' Passing False skips both the due check and the prompt, so the backup runs unconditionally.
    ''' </summary>
    Public Sub CommandBackUp(Optional ByVal booleanCheckBackUpDo As Boolean = True)
        Dim objProgressWindowDialog As ProgressDialog.ProgressWindowDialog = Nothing
        Try
            '設定情報存在チェック
            CommandCheckNewBackUpInfo()

            'バックアップするか判定
            If booleanCheckBackUpDo AndAlso CommandCheckBackUpDo() = False Then
                Exit Sub
            End If

            'フォームをロードし表示
            objProgressWindowDialog = New ProgressDialog.ProgressWindowDialog
            objProgressWindowDialog.Title = "フォームをロードしています。"
            objProgressWindowDialog.Minimum = 0
            ' A Maximum of 6 matches the six step values set below.
            objProgressWindowDialog.Maximum = 6
            objProgressWindowDialog.Value = 0
            objProgressWindowDialog.Show(owner)

            'ロード情報取得
            objProgressWindowDialog.Value = 1

            Dim stringBackUpFilePath As String
            Dim stringMDBFilePath As String = ""

            stringBackUpFilePath = stringBackUpFolderPath
            ' The database is expected to sit beside the executable.
            stringMDBFilePath = Application.StartupPath & "\\data.mdb"

            '最適化処理
            objProgressWindowDialog.Value = 2
            objProgressWindowDialog.Message = "最適化の実行中..."

            Dim booleanOptimize As Boolean = CommandOptimize(stringMDBFilePath)

            If booleanOptimize = False Then
                ' Exit Sub inside the Try still runs the Finally block, so the progress dialog is
                ' closed after any failed step.
                Exit Sub
            End If

            'cab圧縮
            objProgressWindowDialog.Value = 3
            objProgressWindowDialog.Message = "ファイル圧縮の実行中..."
            ' makecab writes data.md_ into the backup folder, and CommandRename expects exactly
            ' that name.
            Dim booleanCompress As Boolean = CommandCompress(stringMDBFilePath, stringBackUpFilePath)
            If booleanCompress = False Then
                Exit Sub
            End If

            'リネーム
            objProgressWindowDialog.Value = 4
            objProgressWindowDialog.Message = "リネームの実行中..."
            Dim booleanRename As Boolean = CommandRename(stringBackUpFilePath)
            If booleanRename = False Then
                Exit Sub
            End If

            'バックアップファイル削除
            objProgressWindowDialog.Value = 5
            objProgressWindowDialog.Message = "履歴保存回数のチェック中..."
            ' The history count from the settings must parse as an integer; otherwise the
            ' exception ends the backup through the catch below.
            Dim booleanDeleteOverBackUp As Boolean = _
                                    CommandDeleteOverBackUpFile _
                                        (Integer.Parse(dataset_BackUpInfo.Tables(0).Rows(0).Item("バックアップ履歴保存回数").ToString), _
                                         stringBackUpFilePath)

            If booleanDeleteOverBackUp = False Then
                Exit Sub
            End If

            objProgressWindowDialog.Value = 6
            objProgressWindowDialog.Message = "バックアップの終了処理中..."

        Catch objException As Exception
            Dim objOutputError As New OutputError(objException, "")
        Finally
            If Not objProgressWindowDialog Is Nothing Then
                objProgressWindowDialog.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the compaction reports success. A missing database shows error
    ''' SAFM901-00001 and returns False.
    ''' </summary>
    Private Function CommandOptimize(ByVal stringMDBFilePath As String) As Boolean
        Dim blnOptimize As Boolean
        Try
            blnOptimize = False

            '最適化ファイル存在チェック
            If File.Exists(stringMDBFilePath) = False Then
                Dim dialog_ErrorCode As New Form_ErrorCodeDialog("SAFM901-00001", Nothing, New Exception)
                dialog_ErrorCode.ShowDialog()
                Exit Function
            End If

            ' The .ldb sibling path is built by replacing the last four characters (.mdb). If that
            ' file exists, it is deleted and the method returns False, so that run's backup stops
            ' before compaction.
            If File.Exists(stringMDBFilePath.Substring(0, Len(stringMDBFilePath) - 4) & ".ldb") Then
                File.Delete(stringMDBFilePath.Substring(0, Len(stringMDBFilePath) - 4) & ".ldb")
                Exit Function
            End If

            Dim con As String = ";Jet OLEDB:System database=""security.mdw"";" _
                                               & "User ID=<db-user>;Password=<db-password>;"

            Dim booleanOptimize As Boolean = AccessUtil.CompactDataBase( _
                                    Application.StartupPath, _
                                    stringMDBFilePath, _
                                    con)

            'コンパクト用ファイルがあれば削除する。
            For Each stringPath_Deletefile As String In Directory.GetFiles(Application.StartupPath & "\Optimize")
                File.Delete(stringPath_Deletefile)
            Next
            blnOptimize = booleanOptimize

        Catch objException As Exception
            Dim objOutputError As New OutputError(objException, "")
        End Try
        Return blnOptimize
    End Function

    ''' <summary>
    ''' Runs makecab with the source file and a /L destination folder, so the output keeps the
    ''' source name with its last character replaced by an underscore.
    ''' </summary>
    Private Function CommandCompress(ByVal stringMDBFilePath As String, ByVal stringBackUpFilePath As String) As Boolean
        Dim blnCompress As Boolean

        Try
            blnCompress = False

            Dim process_Compress As Process
            Dim processStartInfo_Compress As New System.Diagnostics.ProcessStartInfo

            processStartInfo_Compress.FileName = "makecab.exe"

            processStartInfo_Compress.RedirectStandardInput = False
            processStartInfo_Compress.RedirectStandardOutput = True
            processStartInfo_Compress.UseShellExecute = False
            processStartInfo_Compress.CreateNoWindow = True

            processStartInfo_Compress.Arguments = """" _
                                            & stringMDBFilePath & """ /l """ _
                                            & stringBackUpFilePath & """"

            process_Compress = Process.Start(processStartInfo_Compress)

            Dim stringresult As String = ""
            ' Reading the redirected output to the end before WaitForExit keeps makecab from
            ' blocking on a full output pipe.
            stringresult = process_Compress.StandardOutput.ReadToEnd
            Console.WriteLine(stringresult)

            process_Compress.WaitForExit()
            process_Compress.Dispose()

            blnCompress = True
        Catch objException As Exception
            Dim objOutputError As New OutputError(objException, "")
        End Try
        Return blnCompress
    End Function

    Private Function CommandRename(ByVal stringBackUpFilePath As String) As Boolean
        Dim blnBackUp As Boolean

        Try
            blnBackUp = False
            ' The timestamp format produces the data_yyyyMMdd_HHmmss.bak shape that
            ' CommandCheckBackUpDo parses. A second backup within the same second collides with
            ' the existing name, File.Move throws, and the method returns False.
            Dim stringData_New_MD_Date As String = "data_" & String.Format("{0:yyyyMMdd_HHmmss}", DateTime.Now) & ".bak"
            Dim stringMD_Old As String = stringBackUpFilePath & "\data.md_"

            File.Move(stringMD_Old, Path.Combine(stringBackUpFilePath, stringData_New_MD_Date))

            blnBackUp = True

        Catch objException As Exception
            Dim objOutputError As New OutputError(objException, "")
        End Try
        Return blnBackUp
    End Function

    ''' <summary>
    ''' Keeps at most intBackUpFileNum files in the folder by repeatedly deleting the one with the
    ''' earliest creation time and rescanning. Every file in the folder counts, not only .bak files.
    ''' With a limit of 3 and five files, two passes remove the two oldest.
    ''' </summary>
    Private Function CommandDeleteOverBackUpFile(ByVal intBackUpFileNum As Integer, ByVal stringBackUpFilePath As String) As Boolean
        Dim blnDelete As Boolean

        Try
            blnDelete = False

            Dim stringBackUpFileList As String() = Directory.GetFiles(stringBackUpFilePath)

            Do While stringBackUpFileList.Length > intBackUpFileNum

                Dim stringCreateLastFilePath As String = ""
                ' Starting from the latest representable date makes any real file's creation time
                ' compare as earlier.
                Dim dateCreateLast As New DateTime(9999, 12, 31)

                For Each stringBackUpFilePathList As String In stringBackUpFileList
                    Dim filedate_file As DateTime = File.GetCreationTime(stringBackUpFilePathList)

                    If filedate_file < dateCreateLast Then
                        stringCreateLastFilePath = stringBackUpFilePathList
                        dateCreateLast = filedate_file
                    End If

                Next

                File.Delete(stringCreateLastFilePath)

                ' Rescanning after each deletion lets the loop condition see the reduced file
                ' count.
                stringBackUpFileList = Directory.GetFiles(stringBackUpFilePath)
            Loop

            blnDelete = True
        Catch objException As Exception
            Dim objOutputError As New OutputError(objException, "")
        End Try

        Return blnDelete
    End Function

#End Region

End Class
