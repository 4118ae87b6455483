' Plugin that, when Run is called, validates its license, closes every MDI child form of the host
' window and shows a Form_SystemEnginerSettings inside that window. The host reads fixed metadata
' from read-only properties. The argument-taking Run overloads store a company code, user ID and
' password in fields and then call the parameterless Run, which opens the form. Host must be set
' beforehand, because Run takes HostForm from it.
Option Strict On

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports jp.co.braravel.SSLicenseProvider

''' <summary>
''' システムエンジニア様専用プラグイン
''' </summary>
<Guid("1ED227D8-1A86-4825-9F4D-353BC01547F0"), _
LicenseProvider(GetType(SSLicense_LicenseProviderRegistry))> _
Public Class PluginSystemEnginerSettings
    Implements Plugin.IPlugin

    ''' <summary>
    ''' Set by the host through Host; Run reads HostForm from it both for the forms to close and as
    ''' the new form's MDI parent.
    ''' </summary>
    Private _host As Plugin.IPluginHost
    Private _mainForm As Form_SystemEnginerSettings

#Region " プロパティ"
    ''' <summary>
    ''' Constant metadata handed back by the read-only properties; no code here reassigns it, so
    ''' ProcessFlag always returns False.
    ''' </summary>
    Dim _stringDescription As String = "システムエンジニア専用"
    Dim _stringname As String = "PluginSystemEnginerSettings"
    Dim _stringProcessID As String = "SAFM903"
    Dim _stringVersion As String = "1.0"
    Dim _stringClassLabel As String = ""
    Dim _stringMenuNo As String = ""
    Dim _booleanProcessFlag As Boolean = False

    ''' <summary>
    ''' Written only by the argument-taking Run overloads and kept across calls, so Run("C2") after
    ''' Run({"U1","C1","P1"}) leaves U1 and P1 in place.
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
            Me._license = LicenseManager.Validate(GetType(PluginSystemEnginerSettings), Me)

            ' Closing each host MDI child first leaves this plugin's form as the one open in the
            ' host area.
            For Each pluginForm As Form In Me._host.HostForm.MdiChildren
                pluginForm.Close()
            Next

            _mainForm = Form_SystemEnginerSettings.GetInstance

            ' Assigning MdiParent before Show places the form inside the host window instead of as
            ' a separate top-level window.
            Me._mainForm.MdiParent = Me._host.HostForm

            Me._mainForm.Show()
            ' Update repaints the form right away after it is shown.
            Me._mainForm.Update()

        Catch ex As Exception
            ' 何もしない
        Finally
            ' Read as (license Is Nothing) = False; the Finally releases the license at the end of
            ' every Run, whether or not an exception was caught, so it is held only during the
            ' call.
            If (Me._license Is Nothing = False) Then
                Me._license.Dispose()
                Me._license = Nothing
            End If

        End Try

    End Sub


    ''' <summary>
    ''' Replaces only the company code; the user ID and password stay as an earlier call left them.
    ''' </summary>
    Public Overloads Sub Run(ByVal stringHojinCD As String) Implements Plugin.IPlugin.Run
        Me._stringHojinCD = stringHojinCD
        Run()
    End Sub

    ''' <summary>
    ''' The order is the host's Options (Form_Main): user ID, then company code, then password.
    ''' A Nothing array throws before Run.
    ''' </summary>
    Public Overloads Sub Run(ByVal stringOptions() As String) Implements Plugin.IPlugin.Run
        ' Missing elements leave fields unchanged: {"U1","C1"} sets the user ID and company code
        ' but keeps the stored password, an empty array sets nothing, and elements after the third
        ' are ignored.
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
