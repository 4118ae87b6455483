' Starts the application. It refuses to run when another copy is already running, then reads a
' database constant and a settings file to decide between the login screen and automatic login.
' Each pass of the loop either shows the login form or restores the last login from the encrypted
' LoginInfo.DAT, and on success runs Form_Main with the user's codes. The loop repeats only while
' Form_Main asks for a new login or an automatic login has failed. Two handlers send uncaught
' exceptions to the error dialog.
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.KibanSystemCommon
Imports System.Threading
Imports jp.co.braravel.SSErrorDialog

Public Class Main

#Region "Mainプロセス"
       ''' <summary>
       ''' メインプロセス
       ''' </summary>
       <STAThread()> Public Shared Sub Main(ByVal CmdArgs() As String)

           '未補足例外ハンドラーを追加する。
           AddHandler Application.ThreadException, AddressOf Application_ThreadException  'スレッド内にある補足されていない例外を捕捉してくれます。
           AddHandler Thread.GetDomain.UnhandledException, AddressOf Application_UnhandledException 'スレッドに関係なく、すべての補足されていない例外を捕捉してくれます。

           Dim DB As DBControl
           Dim SetCol As DBFields
           Dim CondCol As DBFields
           Dim dts As System.Data.DataSet
           Dim ReLogin As Boolean = True
           Dim run As Boolean = False
           Dim NeedLoginCheck As Boolean = True
           Dim AutoLoginFailed As Boolean = False
           Dim HojinCode As String = ""
           Dim WorkerCode As String = ""
           Dim WorkerName As String = ""
           Dim UserPower As String = ""
           Dim UserID As String = ""
           Dim UserPassWord As String = ""
           Dim stringLoginInfoFilePath As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "LoginInfo.DAT")

           ' ProcCnt ends as the number of other copies found. UBound of the same-named process
           ' list is its length minus one, so this process alone gives 0 and one more copy gives
           ' 1.
           Dim ProcCnt As Integer
           Dim Fm_Main As Form_Main
           'プロセスの多重起動防止
           ProcCnt = UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName))
           ' Under Mono every other copy goes by the runtime's name (mono-sgen): one that has this
           ' program's file loaded counts too.
           For Each proc As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName("mono-sgen")
               For Each procModule As System.Diagnostics.ProcessModule In proc.Modules
                   ' Only the file name is compared, without its folder, so a copy started from
                   ' another directory also counts.
                   If procModule.ModuleName.Equals(IO.Path.GetFileName(GetType(Main).Assembly.Location)) Then ProcCnt += 1
               Next
           Next
           ' Any other copy stops startup before the database is touched.
           If ProcCnt > 0 Then
               '既に起動している
               MsgBox("多重起動はできません。")
               Exit Sub
           End If

           'すでにDBオープンされているかをチェック
           DB = VBUtil.DBControl.GetInstance
           If Not DB.IsConnected() Then

               '未オープンならオープン
               Try
                   ' A failure to open is ignored here and startup goes on to the constant lookup.
                   DB.Open()
               Catch ex As Exception
                   'メッセージは後で
               End Try
           End If

           '抽出条件設定
           CondCol = New DBFields(DBFields.FieldType.ONLY_READ)
           ' The lookup reads the single コンスタント値 of the row in AAmstコンスタント whose コンスタントID is 0200.
           CondCol.AddField(New DBField("コンスタントID", "0200", True))

           '抽出項目設定
           SetCol = New DBFields(DBFields.FieldType.ONLY_READ)
           SetCol.AddField(New DBField("コンスタント値", "", True))
           While ReLogin
               run = False
               ' The constant is read again on every pass of the loop, and the connection is
               ' closed right after.
               dts = DB.SelectTable("AAmstコンスタント", SetCol, CondCol, "")
               Call DB.Close()   'DBクローズ
               If dts.Tables.Count > 0 Then
                   If dts.Tables(0).Rows.Count > 0 Then
                       ' A value of "1" always forces the login screen; any other value lets the
                       ' settings file decide.
                       If dts.Tables(0).Rows(0).Item(0).ToString.Equals("1") Then
                           NeedLoginCheck = True
                       Else
                           Dim ds As System.Data.DataSet = New System.Data.DataSet
                           ' The trailing backslash makes the startup path a folder URI, so a
                           ' relative SettingsFilePath is joined beneath it. For example, base
                           ' C:\App\ plus Settings.xml resolves to C:\App\Settings.xml, while
                           ' without the slash the App segment would be replaced.
                           ds.ReadXml(New Uri(New Uri(System.Windows.Forms.Application.StartupPath & "\"), System.Configuration.ConfigurationSettings.AppSettings("SettingsFilePath")).LocalPath)

                           'ログインチェックの設定
                           Try
                               ' Only "1" in 自動ログイン of the first row enables automatic login. A
                               ' missing table, row or column lands in the catch and keeps the
                               ' login check.
                               If (ds.Tables(0).Rows(0)("自動ログイン")).ToString.Equals("1") Then
                                   NeedLoginCheck = False
                               Else
                                   NeedLoginCheck = True
                               End If
                           Catch ex As Exception
                               NeedLoginCheck = True
                           End Try
                       End If
                   Else
                       'コンスタントIDなし
                       NeedLoginCheck = True
                   End If
               Else
                   NeedLoginCheck = True
               End If

               If Not IO.File.Exists(stringLoginInfoFilePath) Then
                   '生成前なので問答無用でログイン画面起動
                   NeedLoginCheck = True
               End If
               ' After a failed automatic login the login screen comes, not the same failure again.
               If AutoLoginFailed Then
                   NeedLoginCheck = True
               End If
               If NeedLoginCheck = True Then
                   '設定に「起動時にログインチェック」
                   Dim LoginForm As Form_Login = New Form_Login
                   ' Application.Run blocks until the login form closes; CheckRun then tells
                   ' whether the user actually logged in.
                   Application.Run(LoginForm)
                   ' Clearing ReLogin makes a cancelled login end the loop. A successful one
                   ' reaches the main form, whose ReLogin then decides.
                   ReLogin = False
                   If LoginForm.CheckRun = True Then

                       HojinCode = LoginForm.GetHojinCD()
                       WorkerCode = LoginForm.GetWorkerCD
                       WorkerName = LoginForm.GetWorkerName
                       UserPower = LoginForm.GetUserPower
                       UserID = LoginForm.GetUserID
                       UserPassWord = LoginForm.GetPass
                       run = True
                   End If
               Else
                   'ログイン情報から法人コードを取得
                   Dim CK As CryptFLSSKey = New CryptFLSSKey
                   Dim Pass As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "SSKEY.DAT")
                   ' Without SSKEY.DAT the saved login cannot be decoded. The program shows the
                   ' coded error dialog and exits instead of falling back to the login screen.
                   If Not System.IO.File.Exists(Pass) Then
                       Dim SSEX As Object = New SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00004", Nothing, New Exception("キーファイルが見つかりません。"))
                       SSEX.ShowDialog()
                       Application.Exit()
                       Exit Sub
                   End If

                   Dim CustDataSet As System.Data.DataSet = New System.Data.DataSet
                   Try
                       ' LoginInfo.DAT is read whole, decoded with the key file's path, and parsed
                       ' as XML; the first row supplies HojinCD, SyainCD and PassWord.
                       Dim sr As System.IO.StreamReader = System.IO.File.OpenText(stringLoginInfoFilePath)
                       Dim str As String = sr.ReadToEnd
                       sr.Close()
                       'データセットの作成

                       Dim stringreader As System.IO.StringReader = New System.IO.StringReader(CK.Decode(str, Pass))
                       CustDataSet.ReadXml(stringreader)
                       HojinCode = CustDataSet.Tables(0).Rows(0)("HojinCD")
                       UserID = CustDataSet.Tables(0).Rows(0)("SyainCD")
                       UserPassWord = CustDataSet.Tables(0).Rows(0)("PassWord")
                       Dim singletonLoginUser As LoginUser = LoginUser.GetInstance()
                       ' Automatic login needs SetLoginUser to succeed and the stored password to
                       ' equal the saved one. Either failure, or any exception while reading the
                       ' file, sets AutoLoginFailed so the next pass shows the login form.
                       If Not singletonLoginUser.SetLoginUser(HojinCode, UserID) Then
                           SSMessageBox.Show("ログイン情報に不備があるため、ログイン画面を開きます。", "データ異常", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning)
                           ReLogin = True
                           NeedLoginCheck = True
                           AutoLoginFailed = True
                           ' Exit Try skips run = True, so no main form opens on this pass and the
                           ' loop goes round again.
                           Exit Try
                       End If
                       If Not singletonLoginUser.ABmstPassWordData.PassWord.Equals(UserPassWord) Then
                           SSMessageBox.Show("ログイン情報に不備があるため、ログイン画面を開きます。", "データ異常", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning)
                           ReLogin = True
                           NeedLoginCheck = True
                           AutoLoginFailed = True
                           Exit Try
                       Else
                           WorkerCode = singletonLoginUser.ABmstSyainData.SyainCD
                           WorkerName = singletonLoginUser.ABmstSyainData.SyainCD
                           UserPower = singletonLoginUser.ABmstTantouData.SousaKengenID
                       End If
                       run = True
                   Catch ex As Exception
                       SSMessageBox.Show("ログイン情報に不備があるため、ログイン画面を開きます。", "データ異常", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning)
                       ReLogin = True
                       NeedLoginCheck = True
                       AutoLoginFailed = True
                   Finally
                   End Try
               End If
               ' run is set only after a successful login form or a saved login that passed both
               ' checks.
               If run Then
                   Fm_Main = New Form_Main
                   Fm_Main.HojinCode = HojinCode
                   Fm_Main.WorkerCode = WorkerCode
                   Fm_Main.WorkerName = WorkerName
                   '2008.02.22追加
                   Fm_Main.UserPower = UserPower
                   '2008.02.22追加
                   Fm_Main.UserID = UserID
                   Fm_Main.PassWord = UserPassWord
                   Application.Run(Fm_Main)
                   ' Form_Main's ReLogin decides the loop: True returns to the login decision,
                   ' False ends the program.
                   ReLogin = Fm_Main.ReLogin
               End If
           End While
       End Sub
#End Region

#Region "例外時処理ダイアログ表示"

       ''' <summary>
       ''' スレッド内にある補足されていない例外を捕捉してくれます。
       ''' </summary>
       Public Shared Sub Application_ThreadException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)

           ' Handles exceptions raised on the UI thread; the dialog is modal, and the message loop
           ' keeps running after it closes.
           Dim form As New Form_ErrorDialog
           form.ErrorProductName = "SSErrorDialogTEST"
           form.ExceptionInfo = e.Exception
           form.ShowDialog()
           'コンソールアプリケーションの場合は
           'Form_ErrorDialog.ShowDialog();
           'をコメントにする

       End Sub

       ''' <summary>
       ''' スレッドに関係なく、すべての補足されていない例外を捕捉してくれます。
       ''' </summary>
       Public Shared Sub Application_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)

           Dim form As Form_ErrorDialog
           ' ExceptionObject is typed Object and is converted to Exception here so the same error
           ' dialog can show it.
           Dim ex As Exception = e.ExceptionObject
           form = New Form_ErrorDialog
           form.ErrorProductName = "SSErrorDialogTEST"
           form.ExceptionInfo = ex
           form.ShowDialog()

       End Sub
#End Region
   End Class
