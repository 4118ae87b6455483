' Records an exception as trace output when an instance is constructed, and all the work is done
' in the constructor. Three configured switches and three app settings drive it. With file output
' on, it finds the newest numbered log under Log\Trace beside the executable and rolls to the next
' number once that file passes the size limit, deleting the oldest when the count is at its
' maximum. It attaches a file listener only for this write. The trace level decides how much of
' the exception is written, and a further switch passes it to Trace.Fail.
Imports System.Configuration
Imports System.IO
Imports System.Windows.Forms

Public Class OutputError
    ''' <summary>
    ''' エラー出力
    ''' </summary>
    ''' <param name="ex">Exceptionオブジェクト</param>
    ''' <param name="StringErrorInfo">備考</param>
    ''' <remarks>
    ''' エラー内容をファイルに記録し、必要に応じてメッセージボックスに出力します。
    ''' </remarks>
    Public Sub New(ByVal ex As Exception, Optional ByVal StringErrorInfo As String = "")
        ' Switches are read from the configuration file, and one not set there is off. With no
        ' settings only the Off case below writes, no log file is made here and Trace.Fail is not
        ' called.
        Dim SwitchTr As New TraceSwitch("TraceLevel", "")  '冗長レベルスイッチを生成
        Dim SwitchBl As New BooleanSwitch("TraceOutputToDialog", "") 'メッセージスイッチを生成
        Dim SwitchFile As New BooleanSwitch("FileOutput", "")   'ファイル出力スイッチを生成
        Dim Tw As TextWriterTraceListener  'テキストライタートレースリスナー

        If SwitchFile.Enabled Then
            Dim StringStarUpPath As String = Application.StartupPath    '実行ファイルの場所を取得
            Dim StringTraceFiledDirectryPath As String = StringStarUpPath + "\Log\Trace" 'トレースログファイル保存ディレクトリ

            If Directory.Exists(StringTraceFiledDirectryPath) = False Then
                Dim DirectryInfo As DirectoryInfo = Directory.CreateDirectory(StringTraceFiledDirectryPath)     'ディレクトリを作成
            End If


            ' The search below matches every .log file that starts with the configured name, not
            ' just numbered ones, and each match counts towards the limit.
            Dim StringTraceFilePathBase As String = ConfigurationSettings.AppSettings.Item("NowEditTraceFileName") & "01.log"
            Dim StringTraceFilePath As String = StringTraceFilePathBase
            Dim StringCreateOldTraceFilePath As String = StringTraceFilePath
            Dim intFileCount As Integer = 0
            Dim StringFile As String
            ' By creation time, StringTraceFilePath ends on the oldest matching file and
            ' StringCreateOldTraceFilePath on the newest, which is the file written to. The first file found
            ' starts the search for the oldest, as the 01 file may already have been deleted.
            For Each StringFile In Directory.GetFiles(StringTraceFiledDirectryPath, ConfigurationSettings.AppSettings.Item("NowEditTraceFileName") & "*.log")   '日付比較指定
                ' DateDiff(second, a, b) is b minus a in whole seconds, so this keeps a file
                ' created no later than the oldest so far. Path.Combine returns its second
                ' argument unchanged once that is a full path from GetFiles.
                If intFileCount = 0 OrElse 0 <= DateDiff(DateInterval.Second, File.GetCreationTime(StringFile), File.GetCreationTime(Path.Combine(StringTraceFiledDirectryPath, StringTraceFilePath))) Then
                    StringTraceFilePath = StringFile
                End If

                ' The arguments are swapped here, so a file created at or after the newest so far
                ' replaces it. On the first pass the bare 01 name is checked. If that file does
                ' not exist, GetCreationTime returns a fixed early time, so the first file found
                ' is taken.
                If 0 <= DateDiff(DateInterval.Second, File.GetCreationTime(Path.Combine(StringTraceFiledDirectryPath, StringCreateOldTraceFilePath)), File.GetCreationTime(StringFile)) Then
                    StringCreateOldTraceFilePath = StringFile
                End If

                intFileCount = intFileCount + 1
            Next
            ' With no log yet the name has no folder: the log goes in Log\Trace all the same.
            StringCreateOldTraceFilePath = Path.Combine(StringTraceFiledDirectryPath, StringCreateOldTraceFilePath)
            StringTraceFilePathBase = StringCreateOldTraceFilePath
            ' With no log yet, no size check is made and the listener writes to the 01 file.
            If File.Exists(StringTraceFilePathBase) Then
                Dim FileInfoTraceFile As New FileInfo(StringTraceFilePathBase)   'トレースログの存在確認
                Dim StringMaxFileSize As String = ConfigurationSettings.AppSettings.Item("TraceFileMaxSize")
                ' TraceFileMaxSize is in bytes and is compared with FileInfo.Length. A roll
                ' happens only once a file is already past the limit, so a log can exceed it by
                ' one entry.
                If CLng(StringMaxFileSize) < FileInfoTraceFile.Length Then     'サイズチェック
                    ' The two characters before .log are the file number. For a path ending in
                    ' 07.log, Right gives 07.log, Left gives 07, and the next file is 08. After 99
                    ' the number wraps to 01.
                    Dim StringTraceFileNumPath As String = Right(StringCreateOldTraceFilePath, 6)
                    Dim StringTraceFileNum As String = Left(StringTraceFileNumPath, 2)
                    If StringTraceFileNum = "99" Then
                        StringTraceFileNum = "01"
                    Else
                        StringTraceFileNum = Format(CInt(StringTraceFileNum) + 1, "00")
                    End If
                    Dim StringTraceFileNumMax As String = ConfigurationSettings.AppSettings.Item("TraceFileMaxNum")
                    ' Deletion needs the count to equal TraceFileMaxNum exactly and happens only
                    ' on a roll. The count includes the current file, so once the new file is
                    ' written the folder holds that many logs again.
                    If intFileCount = CInt(StringTraceFileNumMax) Then
                        File.Delete(StringTraceFilePath)
                    End If
                    StringCreateOldTraceFilePath = StringTraceFiledDirectryPath & "\" & ConfigurationSettings.AppSettings.Item("NowEditTraceFileName") & StringTraceFileNum & ".log"
                End If
            End If

            Tw = New TextWriterTraceListener(StringCreateOldTraceFilePath, "LogFile")     'ファイルの場所を指定してテキストライタートレースリスナーを生成
            System.Diagnostics.Trace.Listeners.Add(Tw)   'トレースリスナーにリスナーを追加
        End If

        'エラー情報出力
        System.Diagnostics.Trace.AutoFlush = True    '自動フラッシュをON
        ' Each level below writes everything the level above writes, plus more. The second
        ' WriteLine argument is a category written before the text with a colon, e.g. ex.Message:
        ' followed by the message.
        Select Case SwitchTr.Level
            ' Off still writes one line holding the time, in the full date and time pattern F, and
            ' the message.
            Case TraceLevel.Off
                System.Diagnostics.Trace.WriteLine(Format(Now, "F") + ": " + ex.Message)
                System.Diagnostics.Trace.Write(vbCrLf)
            Case TraceLevel.Error
                System.Diagnostics.Trace.WriteLine(Format(Now, "F"), "ErrorTime")
                System.Diagnostics.Trace.WriteLine(ex.Message, "ex.Message")
                System.Diagnostics.Trace.Write(vbCrLf)
            Case TraceLevel.Warning
                System.Diagnostics.Trace.WriteLine(Format(Now, "F"), "WarningTime")
                System.Diagnostics.Trace.WriteLine(ex.Message, "ex.Message")
                System.Diagnostics.Trace.WriteLine(ex.HelpLink, "ex.HelpLink")
                System.Diagnostics.Trace.WriteLine(ex.Source, "ex.Source")
                System.Diagnostics.Trace.WriteLine(ex.StackTrace, "ex.StackTrace")
                System.Diagnostics.Trace.WriteLine(ex.GetType.ToString, "ex.GetType")
                System.Diagnostics.Trace.Write(vbCrLf)
            Case TraceLevel.Info
                System.Diagnostics.Trace.WriteLine(Format(Now, "F"), "WarningTime")
                System.Diagnostics.Trace.WriteLine(ex.Message, "ex.Message")
                System.Diagnostics.Trace.WriteLine(ex.HelpLink, "ex.HelpLink")
                System.Diagnostics.Trace.WriteLine(ex.Source, "ex.Source")
                System.Diagnostics.Trace.WriteLine(ex.StackTrace, "ex.StackTrace")
                System.Diagnostics.Trace.WriteLine(ex.GetType.ToString, "ex.GetType")
                System.Diagnostics.Trace.WriteLine(ex.ToString, "ex.ToString")
                System.Diagnostics.Trace.Write(vbCrLf)
            ' Only this level writes the caller's remark to the log.
            Case TraceLevel.Verbose
                System.Diagnostics.Trace.WriteLine(Format(Now, "F"), "WarningTime")
                System.Diagnostics.Trace.WriteLine(ex.Message, "ex.Message")
                System.Diagnostics.Trace.WriteLine(ex.HelpLink, "ex.HelpLink")
                System.Diagnostics.Trace.WriteLine(ex.Source, "ex.Source")
                System.Diagnostics.Trace.WriteLine(ex.StackTrace, "ex.StackTrace")
                System.Diagnostics.Trace.WriteLine(ex.GetType.ToString, "ex.GetType")
                System.Diagnostics.Trace.WriteLine(ex.ToString, "ex.ToString")
                System.Diagnostics.Trace.WriteLine(StringErrorInfo, "StringErrorInfo")
                System.Diagnostics.Trace.Write(vbCrLf)
        End Select

        '出力を開放
        If Not Tw Is Nothing Then
            ' Closing releases the log file. Only this listener is then removed, so the default
            ' listener and those added elsewhere stay.
            Tw.Close()
        End If

        'トレースリスナー コレクションから外す
        System.Diagnostics.Trace.Listeners.Remove(Tw)

        'メッセージボックスに出力
        If SwitchBl.Enabled Then
            ' This runs after the file listener has been removed, so the failure reaches only the
            ' listeners left. The default listener shows a dialog when its assert UI is enabled.
            Trace.Fail(ex.ToString, StringErrorInfo)
        End If
    End Sub

End Class
