' Installs plug-ins delivered as .PLG files. Each file is unpacked with the system expand.exe into
' a work folder under the startup path; an encrypted list inside it is decrypted and loaded; every
' listed file is checked against its recorded version and size; then the files are copied into the
' Plugins folder. CheckDoInstall stores the list in a field that the copy loop reads afterwards,
' so the steps must run in the order PluginSmartInstall calls them. A failed check returns False
' and leaves the work folder in place.
Imports System.IO

Public Class PluginSmartInstaller

    'プラグインスマートインストーラー作業フォルダ
    Private m_stringPluginSmartInstallerFolder = Path.Combine(System.Windows.Forms.Application.StartupPath, "PluginSmartInstaller")
    'プラグインスマートインストーラー拡張子
    Private Const m_stringExtName As String = ".PLG"


    'プラグインファイルリスト
    Private m_datasetPluginSmartInstaller As Dataset_PluginSmartInstaller


    ''' <summary>
    ''' Installs the files in order and stops at the first failure. Files installed before that
    ''' failure stay installed, and later files are not tried; an empty array returns True.
    ''' </summary>
    Public Function PluginSmartInstall(ByVal stringFilePaths() As String) As Boolean
        For intCount As Integer = 0 To stringFilePaths.Length - 1
            If PluginSmartInstall(stringFilePaths(intCount)) = False Then
                Return False
            End If
        Next
        Return True

    End Function

    ''' <summary>
    ''' The steps run in a fixed order: validate the path, unpack, then decrypt, load and verify the
    ''' list. A check that returns False ends the install before anything reaches Plugins.
    ''' </summary>
    Public Function PluginSmartInstall(ByVal stringFilePath As String) As Boolean

        If CheckForInstall(stringFilePath) = False Then
            Return False
        End If

        If ExpandPLGFile(stringFilePath) = False Then
            Return False
        End If

        If CheckDoInstall() = False Then
            Return False
        End If

        ' Each file the list names goes into the plug-in folder, replacing one of the same name.
        For Each datarowPluginFile As DataRow In m_datasetPluginSmartInstaller.Tables("PluginFileList").Rows
            File.Copy(Path.Combine(m_stringPluginSmartInstallerFolder, datarowPluginFile("FileName")), Path.Combine(System.Windows.Forms.Application.StartupPath, "Plugins", datarowPluginFile("FileName")), True)
        Next

        ' The work folder and its contents are deleted only on this path, so files extracted by a
        ' failed attempt stay there until a later install succeeds.
        System.IO.Directory.Delete(m_stringPluginSmartInstallerFolder, True)
        Return True

    End Function


    'インストールするかどうか(マージが可能であれば行う)
    Private Function CheckDoInstall() As Boolean
        Dim streamreaderDAT As StreamReader = Nothing
        Dim streamreaderOpenFile As StringReader = Nothing
        Try

            'dataset_PluginSmartInstaller読み込み
            Dim stringPluginSmartInstallerDAT As String = Path.Combine(m_stringPluginSmartInstallerFolder, "PluginSmartInstaller.DAT")


            ' A missing list file, for example when expand produced nothing, counts as a failed
            ' install rather than an error.
            If System.IO.File.Exists(stringPluginSmartInstallerDAT) = False Then
                Return False
            End If

            streamreaderDAT = File.OpenText(stringPluginSmartInstallerDAT)
            Dim stringEncode As String = streamreaderDAT.ReadToEnd
            ' After showing its own dialog, OpenFile returns Nothing when the key file is missing
            ' or decoding fails. The StringReader constructor then throws ArgumentNullException,
            ' which is rethrown to the caller.
            Dim stringResult As String = OpenFile(stringEncode)

            streamreaderOpenFile = New StringReader(stringResult)

            m_datasetPluginSmartInstaller = New Dataset_PluginSmartInstaller
            m_datasetPluginSmartInstaller.ReadXml(streamreaderOpenFile)

            'バージョンチェック
            For Each datarowPluginFile As DataRow In m_datasetPluginSmartInstaller.Tables("PluginFileList").Rows

                ' Version and size are compared as text, and a single mismatched file rejects the
                ' whole package before any copy happens.
                If CheckPluginFile(Path.Combine(m_stringPluginSmartInstallerFolder, datarowPluginFile("FileName")), datarowPluginFile("Version").ToString, datarowPluginFile("FileSize").ToString) = False Then

                    Return False
                End If

            Next

        Catch ex As Exception
            Throw ex
        Finally
            If streamreaderDAT IsNot Nothing Then
                streamreaderDAT.Close()
            End If
            If streamreaderOpenFile IsNot Nothing Then
                streamreaderOpenFile.Close()
            End If
        End Try

        Return True

    End Function

    'バージョンチェック
    Private Function CheckPluginFile(ByVal stringTargetFilePath As String, ByVal stringVersion As String, ByVal stringFileSize As String) As Boolean

        ' ProductVersion is read from the file's version resource. For a file without one it is
        ' Nothing, and Equals(Nothing) is False, so such a file never passes.
        Dim myFileVersionInfo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(stringTargetFilePath)

        Dim stringFileVersion As String = myFileVersionInfo.ProductVersion

        Dim myFileInfo As FileInfo = New FileInfo(stringTargetFilePath)
        Dim stringTargetFileSize As String = myFileInfo.Length.ToString

        '同一でない場合、アップデートを行う
        If stringVersion.Equals(stringFileVersion) = False Then
            Return False
        End If

        If stringFileSize.Equals(stringTargetFileSize) = False Then
            Return False
        End If

        'バージョンが同じであればスルーする
        Return True

    End Function


    Private Function OpenFile(ByVal stringEncodeData As String) As String
        Try
            ' The decoder is declared As Object, so Decode is bound at run time.
            Dim objCryptFLSSKey As Object = New CryptFLSSKey

            'キーファイル名
            Dim stringKeyFilePath As String = Path.Combine(System.Windows.Forms.Application.StartupPath, "SSKEY.DAT")

            If System.IO.File.Exists(stringKeyFilePath) = False Then
                Dim form_ErrorCodeDialog As New jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZAMD001-10004", Nothing, New System.Exception("キーファイルが見つかりません。"))
                form_ErrorCodeDialog.ShowDialog()
                Return Nothing
            End If

            Return objCryptFLSSKey.Decode(stringEncodeData, stringKeyFilePath, CryptFLSSKey.CryptFLType.Normal)

        Catch ex As Exception

            ' Any exception raised while creating or running the decoder becomes a dialog and a
            ' Nothing result instead of propagating.
            Dim form_ErrorCodeDialog As New jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZAMD001-10006", Nothing, New System.Exception("キーファイルが見つかりません。"))
            form_ErrorCodeDialog.ShowDialog()
            Return Nothing
        End Try
    End Function 'OpenFile

    Private Function ExpandPLGFile(ByVal stringFilePath As String) As Boolean
        Try
            'Process生成のための情報を取得する
            Dim objPsi As New System.Diagnostics.ProcessStartInfo

            '起動するファイルのパスを指定する
            'ここではEXPANDのパスを取得している
            objPsi.FileName = System.IO.Path.Combine(System.Environment.SystemDirectory, "expand.exe")

            objPsi.RedirectStandardInput = False
            ' Output is read to the end before WaitForExit so the child cannot block on a full
            ' pipe; the text itself is never examined.
            objPsi.RedirectStandardOutput = True
            objPsi.UseShellExecute = False
            objPsi.CreateNoWindow = True

            '起動時の引数を指定する
            objPsi.Arguments = "-F:* """ & stringFilePath & """ """ & m_stringPluginSmartInstallerFolder & """"

            'アプリケーションを起動する
            Dim objProc As System.Diagnostics.Process = _
            System.Diagnostics.Process.Start(objPsi)

            Dim stringResult As String = objProc.StandardOutput.ReadToEnd()

            'プロセス終了まで待機する
            objProc.WaitForExit()
            objProc.Dispose()

        Catch ex As Exception
            Throw ex
        End Try

        ' True is returned whatever expand.exe reported. Whether extraction worked is judged only
        ' when CheckDoInstall looks for PluginSmartInstaller.DAT.
        Return True

    End Function

    'インストール処理の初期段階
    Private Function CheckForInstall(ByVal stringFilePath As String) As Boolean
        Try
            ' The work folder is created here if it is absent, so it exists even when the file is
            ' rejected afterwards.
            If CheckPluginSmartInstallerFolder() = False Then
                Return False
            End If

            If System.IO.File.Exists(stringFilePath) = False Then
                Return False
            End If


            'プラグインスマートインストール拡張子でなければ、falseを返す
            If System.IO.Path.GetExtension(stringFilePath).ToUpper.Equals(m_stringExtName) = False Then
                ' The extension is upper-cased before the comparison, so "pack.plg" and "pack.Plg"
                ' both match ".PLG".
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try


    End Function

    'インストール用作業フォルダチェック
    Private Function CheckPluginSmartInstallerFolder() As Boolean
        Try
            If System.IO.Directory.Exists(m_stringPluginSmartInstallerFolder) = False Then
                System.IO.Directory.CreateDirectory(m_stringPluginSmartInstallerFolder)
            End If

            Return True
        Catch ex As Exception
            Throw ex

        End Try

    End Function

End Class
