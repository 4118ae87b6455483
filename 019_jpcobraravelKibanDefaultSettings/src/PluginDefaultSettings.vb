' Plugin that, when the host calls Run, validates its license, closes all of the host window's MDI
' child forms and shows a Form_DefaultSettings inside that window. Read-only properties give the
' host fixed metadata. The Run overloads that take arguments first store a company code, user ID
' and password in fields, then call the parameterless Run, which hands those three values to the
' form. Host has to be set before Run, because Run reads HostForm from it.
Option Strict On

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports jp.co.braravel.SSLicenseProvider


''' <summary>
''' 運用基盤マスタ定義体管理プラグイン
''' </summary>
<LicenseProvider(GetType(SSLicense_LicenseProviderRegistry)), _
Guid("1ED227D8-1A86-4825-9F4D-353BC01547F0")> _
Public Class PluginDefaultSettings
    Implements Plugin.IPlugin

    ''' <summary>
    ''' Supplied by the host through the Host property; Run uses its HostForm both as the source of
    ''' the child forms to close and as the new form's MDI parent.
    ''' </summary>
    Private _host As Plugin.IPluginHost
    Private _mainForm As Form_DefaultSettings

#Region " プロパティ"
    ''' <summary>
    ''' Fixed metadata returned unchanged by the read-only properties below; nothing in this class
    ''' reassigns it, so ProcessFlag always reports False.
    ''' </summary>
    Dim _stringDescription As String = "設定情報"
    Dim _stringname As String = "PluginDefaultSettings"
    Dim _stringProcessID As String = "SAFM902"
    Dim _stringVersion As String = "1.0"
    Dim _stringClassLabel As String = ""
    Dim _stringMenuNo As String = ""
    Dim _booleanProcessFlag As Boolean = False

    ''' <summary>
    ''' Start empty and are written only by the argument-taking Run overloads; they persist between
    ''' calls, so Run("C2") after Run({"U1","C1","P1"}) still hands U1 and P1 to the form.
    ''' </summary>
    Dim _stringHojinCD As String = ""
    Dim _stringUserID As String = ""
    Dim _stringPass As String = ""


#End Region

    ''' <summary>
    ''' ライセンス参照変数
    ''' </summary>
    Dim _license As License = Nothing

    ''' <summary>
    ''' プラグイン側からのイベントを発生する
    ''' </summary>
    Public Event OnPluginRaiseEvent As Plugin.PluginRaiseEventHandler Implements Plugin.IPlugin.OnPluginRaiseEvent

    ''' <summary>
    ''' リソースを解放する
    ''' </summary>
    Public Sub Dispose() Implements Plugin.IPlugin.Dispose

    End Sub

    Public ReadOnly Property Description() As System.String Implements Plugin.IPlugin.Description
        Get
            Return Me._stringDescription
        End Get
    End Property

    Public Property Host() As Plugin.IPluginHost Implements Plugin.IPlugin.Host
        Get
            Return Me._host
        End Get
        Set(ByVal Value As Plugin.IPluginHost)
            Me._host = Value
        End Set
    End Property

    Public ReadOnly Property Name() As System.String Implements Plugin.IPlugin.Name
        Get
            Return Me._stringname
        End Get
    End Property

    Public ReadOnly Property ProcessID() As System.String Implements Plugin.IPlugin.ProcessID
        Get
            Return Me._stringProcessID
        End Get
    End Property

    Public ReadOnly Property Version() As System.String Implements Plugin.IPlugin.Version
        Get
            Return Me._stringVersion
        End Get
    End Property

    Public ReadOnly Property ClassLabel() As System.String Implements Plugin.IPlugin.ClassLabel
        Get
            Return Me._stringClassLabel
        End Get
    End Property

    Public ReadOnly Property MenuNo() As System.String Implements Plugin.IPlugin.MenuNo
        Get
            Return Me._stringMenuNo
        End Get
    End Property

    Public ReadOnly Property ProcessFlag() As System.Boolean Implements Plugin.IPlugin.ProcessFlag
        Get
            Return Me._booleanProcessFlag
        End Get
    End Property

    Public Overloads Sub Run() Implements Plugin.IPlugin.Run
        Try
            '===================================================
            ' ライセンスチェック
            '===================================================
            Me._license = LicenseManager.Validate(GetType(PluginDefaultSettings), Me)

            ' Every form in the host's MDI area is closed first, so the settings form is the one
            ' left open there.
            For Each pluginForm As Form In Me._host.HostForm.MdiChildren
                pluginForm.Close()
            Next

            _mainForm = Form_DefaultSettings.GetInstance()

            ' Setting MdiParent before Show makes the form open as a child inside the host window
            ' rather than as a separate top-level window.
            Me._mainForm.MdiParent = Me._host.HostForm

            Me._mainForm.HojinCD = Me._stringHojinCD 'プラグイン実行する際、法人コードをフォームに渡す
            Me._mainForm.SyainCD = Me._stringUserID  'プラグイン実行する際、ユーザーＩＤをフォームに渡す
            Me._mainForm.PassWord = Me._stringPass 'プラグイン実行する際、パスワードをフォームに渡す

            Me._mainForm.Show()
            ' Update forces an immediate repaint of the form right after Show.
            Me._mainForm.Update()

        Catch ex As Exception
            ' 何もしない
        Finally
            ' Evaluated as (license Is Nothing) = False, that is, a license is held; it is
            ' released at the end of every Run, whether setup succeeded or an exception was
            ' caught, so it lives only for the call.
            If (Me._license Is Nothing = False) Then
                Me._license.Dispose()
                Me._license = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Changes only the company code; the user ID and password keep whatever an earlier call
    ''' stored.
    ''' </summary>
    Public Overloads Sub Run(ByVal stringHojinCD As String) Implements Plugin.IPlugin.Run
        Me._stringHojinCD = stringHojinCD
        Run()
    End Sub

    Public Overloads Sub Run(ByVal stringOptions() As String) Implements Plugin.IPlugin.Run
        ' Each element is copied only if present, so a shorter array leaves the later fields as
        ' they were: {"U1"} sets the user ID alone, and an empty array changes nothing before Run.
        ' Elements past the third are ignored, and a Nothing array throws here before Run is
        ' reached.
        If stringOptions.Length >= 1 Then
            Me._stringUserID = stringOptions(0)
        End If
        If stringOptions.Length >= 2 Then
            Me._stringHojinCD = stringOptions(1)
        End If
        If stringOptions.Length >= 3 Then
            Me._stringPass = stringOptions(2)
        End If
        Run()
    End Sub

End Class
