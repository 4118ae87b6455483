Imports System.IO
Imports jp.co.braravel
Imports jp.co.braravel.Plugin
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.KibanSystem
Imports jp.co.braravel.OfficeMenuListBar

''' <summary>
''' A plug-in for the loader and menu tests: Run records how it was run.
''' </summary>
Public Class TestPlugin
    Implements IPlugin
    ''' <summary>
    ''' Shared so a test can read what the instance built by the menu bar received. The menu test
    ''' sets it to Nothing before clicking, so a value left over from an earlier run can't pass the
    ''' assertion.
    ''' </summary>
    Public Shared LastRun As String
    Public Event OnPluginRaiseEvent As PluginRaiseEventHandler Implements IPlugin.OnPluginRaiseEvent
    Public Property Host As IPluginHost Implements IPlugin.Host
    Public ReadOnly Property Name As String Implements IPlugin.Name
        Get
            Return "Test"
        End Get
    End Property
    Public ReadOnly Property ProcessID As String Implements IPlugin.ProcessID
        Get
            ' PluginInfoFindsThePluginClasses checks this value on the instance that
            ' CreateInstance returns.
            Return "SAFM902"
        End Get
    End Property
    ''' <summary>
    ''' These read-only auto-properties are never assigned, so they return Nothing, or False for
    ''' ProcessFlag.
    ''' </summary>
    Public ReadOnly Property MenuNo As String Implements IPlugin.MenuNo
    Public ReadOnly Property ClassLabel As String Implements IPlugin.ClassLabel
    Public ReadOnly Property ProcessFlag As Boolean Implements IPlugin.ProcessFlag
    Public ReadOnly Property Version As String Implements IPlugin.Version
    Public ReadOnly Property Description As String Implements IPlugin.Description
    Public Sub Run() Implements IPlugin.Run
        ' An empty string rather than Nothing, so a run with no options can be told apart from no
        ' run at all after a test resets LastRun to Nothing.
        LastRun = ""
    End Sub
    Public Sub Run(ByVal stringOption As String) Implements IPlugin.Run
        LastRun = stringOption
    End Sub
    Public Sub Run(ByVal stringOptions() As String) Implements IPlugin.Run
        ' Joins the options with commas: {"0001","0001","pass"} becomes "0001,0001,pass", the
        ' value the menu bar test expects.
        LastRun = String.Join(",", stringOptions)
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

''' <summary>
''' In the DataBase collection with the connect tests, so xUnit runs these one at a time. They share
''' the DBControl instance and the files under StartupPath.
''' </summary>
<Collection("DataBase")>
Public Class KibanSystemTests

    ' Runs the action while a timer on this thread closes the message boxes it shows (their text
    ' is returned), other dialogs (their type is returned) and the main and login windows, handing
    ' each window to the check first.
    Private Shared Function WithDialogs(ByVal action As Action, Optional ByVal check As Action(Of Form) = Nothing) As String
        ' Each label text or dialog type name is followed by a line feed. An empty result means no
        ' message box and no other modal dialog appeared.
        Dim messages As String = ""
        ' A Windows Forms timer ticks on this thread through whatever message loop is running,
        ' such as a modal dialog's or Application.Run's. That lets it close forms the action is
        ' blocked on. Using stops and disposes it once the action returns.
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' OpenForms is copied first because closing a form while
                                        ' enumerating that collection would change it mid-loop.
                                        Dim forms As New List(Of Form)
                                        For Each f As Form In Application.OpenForms
                                            forms.Add(f)
                                        Next
                                        For Each f As Form In forms
                                            If TypeOf f Is SSMessageBox Then
                                                For Each c As Control In f.Controls
                                                    ' A message box's text is read from its labels
                                                    ' before it is closed.
                                                    If TypeOf c Is Label Then messages &= c.Text & vbLf
                                                Next
                                                f.Close()
                                            ElseIf (TypeOf f Is Form_Main OrElse TypeOf f Is Form_Login) AndAlso f.Visible Then
                                                ' The check runs before Close, so it sees the window
                                                ' while it is still open.
                                                If check IsNot Nothing Then check(f)
                                                f.Close()
                                            ElseIf f.Modal Then
                                                ' Any other dialog (an error) is closed and reported.
                                                messages &= f.GetType().Name & vbLf
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            ' Runs synchronously on this thread. The timer only gets to tick while the action
            ' pumps messages.
            action()
        End Using
        Return messages
    End Function

    <Fact>
    Public Sub LoginAcceptsTheSeedUserAndRefusesAWrongPasswordOrAnEmptyField()
        Using login As New Form_Login
            ' "Pass" differs from the seed password "pass" only in case and is refused; the
            ' message shown must contain 誤り.
            Assert.Contains("誤り", WithDialogs(Sub() Assert.False(login.CheckLogin("0001", "0001", "Pass"))))
            ' An empty second field is refused with a message containing 入力.
            Assert.Contains("入力", WithDialogs(Sub() Assert.False(login.CheckLogin("0001", "", "pass"))))
            ' Neither failed attempt sets CheckRun.
            Assert.False(login.CheckRun)
            ' Called without WithDialogs, so a successful login must show no modal box, or the
            ' test would block here.
            Assert.True(login.CheckLogin("0001", "0001", "pass"))
            Assert.True(login.CheckRun)
            Assert.Equal("0001", login.GetWorkerCD)
            ' The seed user's power "11" is also the power the menu bar test uses for its allowed
            ' item.
            Assert.Equal("11", login.GetUserPower)
        End Using
    End Sub

    <Fact>
    Public Sub AutomaticLoginOpensTheMainWindowAndAFailedOneTheLoginScreen()
        Dim keyPath As String = Path.Combine(Application.StartupPath, "SSKEY.DAT")
        Dim infoPath As String = Path.Combine(Application.StartupPath, "LoginInfo.DAT")
        Dim settingsPath As String = Path.Combine(Application.StartupPath, "Settings.XML")
        Dim colorPath As String = Path.Combine(Application.StartupPath, "COLORSETTING")
        ' The default colour settings are copied next to the startup path; Finally removes the
        ' whole folder.
        Directory.CreateDirectory(colorPath)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COLORSETTING", "Default.XML"), Path.Combine(colorPath, "Default.XML"), True)
        ' Key file: even-position bytes sum to 1574, odd-position bytes are the key.
        File.WriteAllBytes(keyPath, New Byte() {197, 1, 197, 2, 197, 3, 197, 4, 197, 5, 197, 6, 197, 7, 195, 8, 10})
        ' Turns automatic login on by setting 自動ログイン to 1.
        File.WriteAllText(settingsPath, "<Dataset_DefaultSettings><ログイン画面><自動ログイン>1</自動ログイン></ログイン画面></Dataset_DefaultSettings>")
        ' Encodes the stored login (HojinCD, SyainCD, password) with the key file as the String
        ' type and writes LoginInfo.DAT. It is called once per case, so the second run sees the
        ' wrong password.
        Dim writeLoginInfo = Sub(password As String) File.WriteAllText(infoPath, New CryptFLSSKey().Encode( _
            "<LoginInfo_DS><LoginInfo><HojinCD>0001</HojinCD><SyainCD>0001</SyainCD><PassWord>" & password & "</PassWord></LoginInfo></LoginInfo_DS>", _
            keyPath, CryptFLSSKey.CryptFLType.String))
        Try
            Dim shown As New List(Of String)
            ' Called by WithDialogs for each visible main or login window. A main window adds its
            ' HojinCode and UserPower, giving "Form_Main:0001:11" in the first case.
            Dim record = Sub(f As Form)
                             shown.Add(f.GetType().Name & If(TypeOf f Is Form_Main, ":" & CType(f, Form_Main).HojinCode & ":" & CType(f, Form_Main).UserPower, ""))
                         End Sub
            writeLoginInfo("pass")
            ' Runs the whole start-up. An empty return means automatic login showed no message box
            ' or other modal dialog.
            Assert.Equal("", WithDialogs(Sub() Main.Main(New String() {}), record))
            Assert.Equal(New String() {"Form_Main:0001:11"}, shown.ToArray())

            shown.Clear()
            writeLoginInfo("wrong")
            ' With the wrong stored password, a message containing ログイン画面を開きます appears and the
            ' login screen opens instead of the main window.
            Assert.Contains("ログイン画面を開きます", WithDialogs(Sub() Main.Main(New String() {}), record))
            Assert.Equal(New String() {"Form_Login"}, shown.ToArray())
        Finally
            File.Delete(keyPath)
            File.Delete(infoPath)
            File.Delete(settingsPath)
            Directory.Delete(colorPath, True)
        End Try
    End Sub

    <Fact>
    Public Sub ASecondCopyIsRefusedAndTheFirstGoesOn()
        ' Starts a separate copy of the application under mono from the test output folder, run
        ' directly rather than through the shell.
        Dim first As Process = Process.Start(New ProcessStartInfo("mono", "jpcobraravelKibanSystem.exe") With {.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False})
        Try
            ' Gives the first copy time to start before this process calls Main.
            Threading.Thread.Sleep(3000)
            Dim shown As New List(Of String)
            ' This process's Main must refuse to start: a MessageBoxForm is reported by its type
            ' name because it is modal and not an SSMessageBox. No main or login window reaches
            ' the check.
            Assert.Contains("MessageBoxForm", WithDialogs(Sub() Main.Main(New String() {}), Sub(f) shown.Add(f.Name)))
            Assert.Empty(shown)
            Assert.False(first.HasExited)
        Finally
            ' The first copy never closes by itself, so it is killed and awaited.
            first.Kill()
            first.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub PluginInfoFindsThePluginClassesOfTheFolderAndSkipsOtherFiles()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Try
            ' The folder holds the test assembly with TestPlugin, the assembly that defines
            ' IPlugin, and a text file named as a dll. Exactly one PluginInfo is expected, so the
            ' last two contribute none and the broken file raises no exception.
            File.Copy(GetType(TestPlugin).Assembly.Location, Path.Combine(dir, "TestPlugins.dll"))
            File.Copy(GetType(IPlugin).Assembly.Location, Path.Combine(dir, "jpcobraravelPlugin.dll"))
            File.WriteAllText(Path.Combine(dir, "broken.dll"), "no assembly")
            Dim infos As PluginInfo() = PluginInfo.FindPlugins(dir)
            Assert.Single(infos)
            Using host As New Form_Main
                ' The host passed to CreateInstance must come back as the same object through the
                ' plug-in's Host property.
                Dim plugin As IPlugin = infos(0).CreateInstance(host)
                Assert.Equal("SAFM902", plugin.ProcessID)
                Assert.Same(host, plugin.Host)
            End Using
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub TheSmartInstallerPutsAPackagesListedFilesIntoPluginsAndAMismatchedOneNothing()
        Dim keyPath As String = Path.Combine(Application.StartupPath, "SSKEY.DAT")
        Dim plugins As String = Path.Combine(Application.StartupPath, "Plugins")
        Dim work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' Puts the out folder, four levels above the test output, ahead of the existing PATH
        ' entries, so executables there are found first by name.
        Environment.SetEnvironmentVariable("PATH", Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../out")) & ":" & Environment.GetEnvironmentVariable("PATH"))
        Directory.CreateDirectory(work)
        Directory.CreateDirectory(plugins)
        ' The same key file as the automatic-login test; the package list below is encoded with
        ' it.
        File.WriteAllBytes(keyPath, New Byte() {197, 1, 197, 2, 197, 3, 197, 4, 197, 5, 197, 6, 197, 7, 195, 8, 10})
        ' The file to install is a copy of the IPlugin assembly, so the installed bytes can be
        ' compared with it.
        File.Copy(GetType(IPlugin).Assembly.Location, Path.Combine(work, "SmartTest.dll"))
        ' A .PLG: the file and its list (name, version, size), made by the cabinet tool as the packager does.
        Dim makePackage = Function(name As String, size As Long) As String
                              ' Encodes the list with the Normal type, not the String type used
                              ' for the login info.
                              File.WriteAllText(Path.Combine(work, "PluginSmartInstaller.DAT"), New CryptFLSSKey().Encode( _
                                  "<Dataset_PluginSmartInstaller><PluginFileList><FileName>SmartTest.dll</FileName><Version>0.0.0.0</Version><FileSize>" & _
                                  size & "</FileSize></PluginFileList></Dataset_PluginSmartInstaller>", keyPath, CryptFLSSKey.CryptFLType.Normal))
                              ' gcab -c -n creates the cabinet in work without folder paths in its
                              ' entries. WaitForExit makes sure the .PLG exists before its path is
                              ' returned.
                              Process.Start(New ProcessStartInfo("gcab", "-c -n " & name & " SmartTest.dll PluginSmartInstaller.DAT") With {.WorkingDirectory = work, .UseShellExecute = False}).WaitForExit()
                              Return Path.Combine(work, name)
                          End Function
        Try
            ' A listed size of 1 byte doesn't match the dll, so the install returns False and
            ' nothing reaches Plugins.
            Assert.False(New PluginSmartInstaller().PluginSmartInstall(makePackage("bad.PLG", 1)))
            Assert.False(File.Exists(Path.Combine(plugins, "SmartTest.dll")))
            ' With the real length listed, the install succeeds and the installed file is
            ' byte-identical to its source.
            Assert.True(New PluginSmartInstaller().PluginSmartInstall(makePackage("good.PLG", New FileInfo(Path.Combine(work, "SmartTest.dll")).Length)))
            Assert.Equal(File.ReadAllBytes(GetType(IPlugin).Assembly.Location), File.ReadAllBytes(Path.Combine(plugins, "SmartTest.dll")))
            ' No PluginSmartInstaller folder is left under StartupPath after installing.
            Assert.False(Directory.Exists(Path.Combine(Application.StartupPath, "PluginSmartInstaller")))
        Finally
            File.Delete(keyPath)
            Directory.Delete(work, True)
            Directory.Delete(plugins, True)
        End Try
    End Sub

    <Fact>
    Public Sub MenuBarRunsAnAllowedItemAndHidesItFromAUserWithoutThePermission()
        Dim db As DBControl = DBControl.GetInstance()
        db.Open()
        ' The menu, process and process-permission tables from the seeded database, with menus in
        ' menu-number order.
        Dim menu As DataSet = db.SelectTable("AAmst業務メニュー", Nothing, Nothing, "メニュー番号 ASC")
        Dim items As DataSet = db.SelectTable("AAmst処理", Nothing, Nothing, "")
        Dim power As DataSet = db.SelectTable("AAmst処理権限", Nothing, Nothing, "")
        Dim plugins As New IPluginCollection
        plugins.Add(New TestPlugin)
        Using f As New Form
            Dim bar As New OfficeMenuListBar With {.Dock = DockStyle.Fill, .Plugins = plugins}
            f.Controls.Add(bar)
            f.Show()
            ' Power "11" with the login values. The array is what the clicked item passes on to
            ' TestPlugin's Run.
            bar.SetMenuList(menu, items, power, "11", New String() {"0001", "0001", "pass"})
            Dim itemButton As Button = Nothing
            ' Item buttons sit one level down, inside the controls the bar adds, and are found by
            ' the caption 設定情報.
            For Each panel As Control In bar.Controls
                For Each c As Control In panel.Controls
                    If c.Text = "設定情報" Then itemButton = CType(c, Button)
                Next
            Next
            TestPlugin.LastRun = Nothing
            itemButton.PerformClick()
            Assert.Equal("0001,0001,pass", TestPlugin.LastRun)

            ' Power "99" leaves the bar with no controls at all. This also shows that SetMenuList
            ' removes what the previous call built.
            bar.SetMenuList(menu, items, power, "99", New String() {})
            Assert.Empty(bar.Controls)
        End Using
    End Sub

    <Fact>
    Public Sub EraCheckAddsTheMissingEraAndClosesThePreviousOne()
        Dim db As DBControl = DBControl.GetInstance()
        db.Open()
        Dim era As New DBFields(1)
        era.AddField(New DBField("コード名称", "令和"))
        ' The 令和 row is deleted so that the check has an era to add.
        Assert.True(db.DeleteQuery("AAmstコード", era))
        ' The table as it stood before the era began: 平成 first and open-ended.
        Dim heisei As New DBFields(1)
        heisei.AddField(New DBField("コード名称", "平成"))
        Dim open As New DBFields(2)
        open.AddField(New DBField("表示順", 1))
        open.AddField(New DBField("終了年月日", 99991231))
        Assert.True(db.UpdateQuery("AAmstコード", open, heisei))
        Using f As New Form_Main
            ' CheckNewNengo is non-public, so it is invoked by reflection on a Form_Main that is
            ' never shown.
            GetType(Form_Main).GetMethod("CheckNewNengo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
        End Using
        Dim kind As New DBFields(1)
        kind.AddField(New DBField("コード種別", "AA0001"))
        ' Rows of code kind AA0001 in display order: the added era must come first and 平成 must
        ' move to second place.
        Dim rows As DataRowCollection = db.SelectTable("AAmstコード", Nothing, kind, "表示順 ASC").Tables(0).Rows
        Assert.Equal("令和", rows(0)("コード名称"))
        ' The era letter is read in the Japanese culture the program runs under.
        Assert.Equal("R", rows(0)("コード用途"))
        ' Start and end values are yyyyMMdd numbers, compared as strings. 平成's new end value is
        ' the day before 令和's start value.
        Assert.Equal("20190501", rows(0)("開始年月日").ToString)
        Assert.Equal("平成", rows(1)("コード名称"))
        Assert.Equal("2", rows(1)("表示順").ToString)
        Assert.Equal("20190430", rows(1)("終了年月日").ToString)
    End Sub

    <Fact>
    Public Sub OptimiseCompactsTheDatabaseAndKeepsItsData()
        Dim db As DBControl = DBControl.GetInstance()
        Try
            Using f As New Form_Main
                ' The fourth item of the first menu runs the optimisation, and its message box
                ' must contain 成功.
                Assert.Contains("成功", WithDialogs(Sub() f.Menu.MenuItems(0).MenuItems(3).PerformClick()))
            End Using
            ' Afterwards the shared connection is open again and ABmst法人 still holds its single
            ' row.
            Assert.True(db.IsConnected)
            Assert.Equal(1, db.SelectTable("ABmst法人", Nothing, Nothing, "").Tables(0).Rows.Count)
            ' GetFiles needs the Optimize folder to exist, and it must be empty. Finally then
            ' deletes it.
            Assert.Empty(Directory.GetFiles(Path.Combine(Application.StartupPath, "Optimize")))
        Finally
            Directory.Delete(Path.Combine(Application.StartupPath, "Optimize"), True)
        End Try
    End Sub

End Class
