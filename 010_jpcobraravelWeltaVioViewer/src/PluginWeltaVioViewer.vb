''' <summary>
''' Lets a plugin host open a document in a viewer window, and reports fixed identifying values
''' through read-only properties. The host must assign Host before any Run overload is called,
''' because Run reads the host's form. Every Run overload ends in Run(String). That method closes
''' all open MDI children of the host form, builds a new Form_View, loads the given argument through
''' OpenDoc, then attaches the form to the host and shows it.
''' </summary>
<System.runtime.InteropServices.Guid("369CB2D2-A253-419A-839F-EB43100274D3"), _
System.ComponentModel.LicenseProvider(GetType(jp.co.braravel.SSLicenseProvider.SSLicense_LicenseProviderRegistry))> _
Public Class PluginWeltaVioViewer
    Implements Plugin.IPlugin

    Public Event OnPluginRaiseEvent As Plugin.PluginRaiseEventHandler Implements Plugin.IPlugin.OnPluginRaiseEvent

    Private _host As Plugin.IPluginHost  'プラグインがアクセスするアプリケーションのホストください。プラグイン登録を行った段階で UI 等を設定します

    ''' <summary>
    ''' Holds the viewer from the latest Run call and is replaced on each later call.
    ''' </summary>
    Private _mainForm As Form_View

    Private _stringDescription As String = "帳票表示"
    Private _stringname As String = "帳票表示"
    Private _stringProcessID As String = "ZCFM001"
    Private _stringVersion As String = "1.0"
    Private _stringClassLabel As String = "PluginWeltaVioViewer"
    Private _stringMenuNo As String = ""
    ''' <summary>
    ''' Stays False, because nothing in this class assigns it after initialization.
    ''' </summary>
    Private _booleanProcessFlag As Boolean = False

    Public Sub Dispose() Implements Plugin.IPlugin.Dispose
    End Sub

    Public ReadOnly Property Description() As String Implements Plugin.IPlugin.Description
        Get
            Return Me._stringDescription
        End Get
    End Property

    ''' <summary>
    ''' Must be set before Run, which reads HostForm from this value.
    ''' </summary>
    Public Property Host() As Plugin.IPluginHost Implements Plugin.IPlugin.Host
        Get
            Return Me._host
        End Get

        Set(ByVal Value As Plugin.IPluginHost)
            Me._host = Value
        End Set
    End Property

    Public ReadOnly Property Name() As String Implements Plugin.IPlugin.Name
        Get
            Return Me._stringname
        End Get
    End Property

    Public ReadOnly Property ProcessID() As String Implements Plugin.IPlugin.ProcessID
        Get
            Return Me._stringProcessID
        End Get
    End Property

    Public Overloads ReadOnly Property Version() As String Implements Plugin.IPlugin.Version
        Get
            Return Me._stringVersion
        End Get
    End Property

    Public ReadOnly Property ClassLabel() As String Implements Plugin.IPlugin.ClassLabel
        Get
            Return Me._stringClassLabel
        End Get
    End Property

    Public ReadOnly Property MenuNo() As String Implements Plugin.IPlugin.MenuNo
        Get
            Return Me._stringMenuNo
        End Get
    End Property

    Public ReadOnly Property ProcessFlag() As Boolean Implements Plugin.IPlugin.ProcessFlag
        Get
            Return Me._booleanProcessFlag
        End Get
    End Property

    Public Overloads Sub Run() Implements Plugin.IPlugin.Run
        ' Gives OpenDoc an empty string when the caller supplies no argument.
        Run("")
    End Sub

    Public Overloads Sub Run(ByVal stringTemp As String) Implements Plugin.IPlugin.Run
        ' Closes every existing MDI child window, so the new viewer is the only child left open.
        For Each objChild As Form In _host.HostForm.MdiChildren
            objChild.Close()
        Next

        _mainForm = New Form_View
        ' Loads the document before the form is parented and shown.
        _mainForm.OpenDoc(stringTemp)
        _mainForm.MdiParent = _host.HostForm
        _mainForm.Show()
        ' Forces an immediate repaint so the loaded content appears at once.
        _mainForm.Update()
    End Sub

    Public Overloads Sub Run(ByVal stringOptions() As String) Implements Plugin.IPlugin.Run
        ' Uses only the first option, so an empty array raises IndexOutOfRangeException.
        Run(stringOptions(0))
    End Sub

End Class
