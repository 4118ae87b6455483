' Exposes the backup-and-restore process to a plugin host through the IPlugin contract. The host
' reads the fixed name, description, process ID and version through read-only properties, assigns
' itself through Host, then calls one of the Run overloads. The overloads that take arguments
' store the corporation code, user ID and password in fields and then call the parameterless Run.
' That Run checks the license, closes the host's other MDI children and shows Form_Main inside the
' host window with those values. Host must be set before Run, because Run reads _host.HostForm,
' and the form's database open and close events are passed back to the host.
Imports jp.co.braravel.util
Imports jp.co.braravel.Plugin
Imports jp.co.braravel.SSLicenseProvider

''' <summary>
''' The LicenseProvider attribute names the provider that LicenseManager.Validate in Run consults
''' for this type.
''' </summary>
<System.Runtime.InteropServices.Guid("72133F0B-6C98-472D-B452-271444050DCA")> _
<System.ComponentModel.LicenseProvider(GetType(SSLicense_LicenseProviderRegistry))> Public Class PluginBackUpAndRestore    'クラス名                    'Class名は変更不可。

    Implements IPlugin                      'PluginのコントラクトであるIPluginは必ず実装する。

    ''' <summary>
    ''' Declared WithEvents so that PluginRaiseEvent can handle the form's database open and close
    ''' events; it holds the form last shown by Run.
    ''' </summary>
    Private WithEvents _mainForm As Form_Main

    ''' <summary>
    ''' Raised only by PluginRaiseEvent, carrying the sender and arguments of the form's event
    ''' unchanged.
    ''' </summary>
    Public Event OnPluginRaiseEvent(ByVal sender As Object, ByVal e As EventArgs) Implements IPlugin.OnPluginRaiseEvent

    Private _host As IPluginHost                                'Pluginを使用するシステム(ホスト)

    'プロセスの説明
    Private _stringDescription As String = "バックアップとリストアを行う"
    'プロセス名
    Private _stringname As String = "バックアップ/リストア"

    'プロセスID
    Private _stringProcessID As String = "SAFM901"
    'プロセスVersion
    Private _stringVersion As String = "1.0"
    'プロセスのクラスラベル
    Private _stringClassLabel As String = ""
    'プロセスのMenuNo
    Private _stringMenuNo As String = ""
    'プロセスの起動ステータス(trueの時起動)
    Private _booleanProcessFlag As Boolean = False
    '法人コード
    Private _stringHojinCD As String = ""
    'ユーザーID
    Private _stringUserID As String = ""
    'パスワード
    Private _stringPass As String = ""

    '//ライセンス
    Private _license As System.ComponentModel.License = Nothing

    '**********************************************************************************
    '機能：説明プロパティ（読み取りのみ）。     
    '       
    '戻り値: 文字列変数（String) 
    '   character string
    '補足：変数名「_stringDescription」の内容を返す。
    '　　　使用している場所→PIPluginHostのReadDescription関数 
    '**********************************************************************************
    Public ReadOnly Property Description() As String Implements IPlugin.Description
        Get
            Return _stringDescription
        End Get
    End Property

    '**********************************************************************************
    '機能：PluginHostプロパティ（読込み、書込み）。
    '　　　Formで宣言した"Friend WithEvents m_plugins As Plugins"を代入
    '       
    '戻り値: 
    '   Plugins型
    '補足：以下のイベントが起動する　プラグインAOYS.OnPluginRaiseEvent（ホストから呼ばれる）
    '　　　使用している場所→PIPluginHostのInitialize関数
    '**********************************************************************************
    Public Property Host() As IPluginHost Implements IPlugin.Host
        Get
            Return _host
        End Get
        Set(ByVal Value As IPluginHost)
            _host = Value
        End Set
    End Property

    '**********************************************************************************
    '機能：Nameプロパティ（読み取りのみ）
    '
    '戻り値: 文字列（String）
    '    character string
    '補足：変数名「_stringname」の内容を返す。
    '　　　使用している場所→PIPluginHostのReadDescription関数 
    '**********************************************************************************
    Public ReadOnly Property Name() As String Implements IPlugin.Name
        Get
            Return _stringname
        End Get
    End Property

    '**********************************************************************************
    '機能：ProcessIDプロパティ（読み取りのみ）
    '
    '戻り値: 文字列（String）
    '    character string
    '補足：変数名「_stringProcessID」の内容を返す。
    '　　　使用している場所→PIPluginHostのReadProcessID関数 
    '**********************************************************************************
    Public ReadOnly Property ProcessID() As String Implements IPlugin.ProcessID
        Get
            Return _stringProcessID
        End Get
    End Property

    '**********************************************************************************
    '機能：Versionプロパティ（読み取りのみ）
    '
    '戻り値: 文字列（String）
    '    character string
    '補足：変数名「_stringVersion」の内容を返す。
    '　　　使用している場所→PIPluginHostのCheckVersion関数 
    '**********************************************************************************
    Public ReadOnly Property Version() As String Implements IPlugin.Version
        Get
            Return _stringVersion
        End Get
    End Property

    '**********************************************************************************
    '機能：ClassLabelプロパティ（読み取りのみ）
    '
    '戻り値: 文字列（String）
    '    character string
    '補足：変数名「_stringClassLabel」の内容を返す。
    '　　　使用している場所→PIPluginHostのMenuItem関数 
    '**********************************************************************************
    Public ReadOnly Property ClassLabel() As String Implements IPlugin.ClassLabel
        Get
            Return _stringClassLabel
        End Get
    End Property

    '**********************************************************************************
    '機能：MenuNoプロパティ（読み取りのみ）
    '
    '戻り値: 文字列（String）
    '    character string
    '補足：変数名「_stringMenuNo」の内容を返す。
    '　　　使用している場所←なし 
    '**********************************************************************************
    Public ReadOnly Property MenuNo() As String Implements IPlugin.MenuNo
        Get
            Return _stringMenuNo
        End Get
    End Property
    '**********************************************************************************
    '機能：ProcessFlagプロパティ（読み取りのみ）
    '
    '戻り値: 真偽値（Boolean）
    '補足：変数名「_booleanProcessFlag」の内容を返す。
    '　　　使用している場所←PIPluginHostのExecutePlugin関数
    '**********************************************************************************
    Public ReadOnly Property ProcessFlag() As Boolean Implements IPlugin.ProcessFlag
        Get
            Return _booleanProcessFlag
        End Get
    End Property

    '**********************************************************************************
    '機能：Formを表示する関数。       
    '       
    '引数：なし
    '
    '戻り値: なし
    '
    '機能説明：メニュー選択で呼ばれ
    '           Formを表示する
    '補足説明：
    '
    '**********************************************************************************
    Public Sub Run() Implements IPlugin.Run

        ' Any exception from validation or from showing the form is caught with no handling, so
        ' Run returns normally to the host in every case; Finally releases the license whether or
        ' not validation succeeded.
        Try
            '//ライセンス
            _license = System.ComponentModel.LicenseManager.Validate(GetType(PluginBackUpAndRestore), Me)

            Dim child As Form
            ' Every MDI child currently open in the host window is closed first, so this form
            ' opens as the only child.
            For Each child In _host.HostForm.MdiChildren
                child.Close()
            Next

            ' The credentials are copied to the form before Show so they are in place when it
            ' first displays; they are whatever the Run overloads last stored, or empty strings if
            ' none did.
            _mainForm = Form_Main.GetInstance()
            _mainForm.MdiParent = _host.HostForm
            _mainForm.HojinCD = Me._stringHojinCD
            _mainForm.UserID = Me._stringUserID
            _mainForm.PassWord = Me._stringPass
            _mainForm.ProcessID = _stringProcessID
            _mainForm.Show()
            ' Update forces an immediate repaint of the newly shown form.
            _mainForm.Update()
        Catch
        Finally
            ' _license stays Nothing when Validate threw, so this check skips Dispose in that
            ' case.
            If _license IsNot Nothing Then
                _license.Dispose()
                _license = Nothing
            End If
        End Try

    End Sub


    Public Sub Run(ByVal stringHojinCD As String) Implements IPlugin.Run

        ' Only the corporation code is replaced; the user ID and password keep their earlier
        ' values.
        _stringHojinCD = stringHojinCD

        Run()

    End Sub

    Public Sub Run(ByVal stringOptions() As String) Implements IPlugin.Run

        ' Positions are fixed: index 0 is the user ID, 1 the corporation code, 2 the password. For
        ' example {"U01","H10"} sets the user ID and corporation code and leaves the password as
        ' it was; an empty array changes nothing before Run.
        If stringOptions.Length >= 2 Then
            _stringHojinCD = stringOptions(1)
        End If

        If stringOptions.Length >= 1 Then
            _stringUserID = stringOptions(0)
        End If
        If stringOptions.Length >= 3 Then
            _stringPass = stringOptions(2)
        End If

        Run()

    End Sub

    ''' <summary>
    ''' Both form events map to this one handler, so the host receives both through the single
    ''' OnPluginRaiseEvent and must tell them apart by sender or e.
    ''' </summary>
    Private Sub PluginRaiseEvent(ByVal sender As Object, ByVal e As EventArgs) Handles _mainForm.OnMainDBOpen, _mainForm.OnMainDBClose
        RaiseEvent OnPluginRaiseEvent(sender, e)

    End Sub

    ''' <summary>
    ''' Performs no cleanup, leaving _mainForm and _host as they are.
    ''' </summary>
    Public Sub Dispose() Implements IPlugin.Dispose
    End Sub

End Class
