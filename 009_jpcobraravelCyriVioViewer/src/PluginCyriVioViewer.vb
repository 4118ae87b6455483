Imports jp.co.braravel.Plugin
Imports System.Windows.Forms
Imports jp.co.braravel.SSMessageBox
Imports Microsoft.VisualBasic.FileIO

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports jp.co.braravel.SSLicenseProvider


''' <summary>
''' Plugs a search screen into a host application. The host assigns Host, reads the fixed metadata
''' properties and calls a Run overload. Every overload ends in Run(String). That overload closes
''' each MDI child of the host form and opens a new Form_Search as an MDI child. It then loads the
''' named form definition file from the DATA folder under the application start path and shows the
''' form only when that load succeeds.
''' </summary>
<LicenseProvider(GetType(SSLicense_LicenseProviderRegistry))> _
<System.Runtime.InteropServices.Guid("0C639E61-699B-4D49-81C3-1F224AE1B74A")> _
Public Class PluginCyriVioViewer
    Implements IPlugin

    ''' <summary>IPlugin.OnPluginRaiseEventを実装します。</summary>
    Event OnPluginRaiseEvent As PluginRaiseEventHandler _
        Implements IPlugin.OnPluginRaiseEvent

    ''' <summary>
    ''' Must be set through Host before any Run call, because Run reads HostForm from it.
    ''' </summary>
    Private _host As IPluginHost

    ''' <summary>
    ''' Holds only the search form opened most recently; the next Run closes it along with the other
    ''' MDI children.
    ''' </summary>
    Private _mainForm As Form_Search

    ' メタデータ
    Private _stringDescription As String = "検索フォーム表示"
    Private _stringname As String = "検索フォーム表示"

    Private _stringProcessID As String = "ZBFM001"
    Private _stringVersion As String = "1.0"
    Private _stringClassLabel As String = "PluginCyriVioViewer"
    Private _stringMenuNo As String = ""
    Private _booleanProcessFlag As Boolean = False
    Private _stringFileName As String = ""

    ''' <summary>IPlugin.Disposeを実装します。</summary>
    Sub Dispose() Implements jp.co.braravel.Plugin.IPlugin.Dispose

    End Sub

    ''' <summary>IPlugin.Descriptionを実装します。</summary>
    ReadOnly Property Description() As String Implements IPlugin.Description
        Get
            Return _stringDescription
        End Get
    End Property

    ''' <summary>IPlugin.Hostを実装します。</summary>
    Property Host() As IPluginHost Implements IPlugin.Host
        Get
            Return Me._host
        End Get
        Set(ByVal Value As IPluginHost)
            _host = Value
        End Set
    End Property
    ''' <summary>IPlugin.Nameを実装します。</summary>
    ReadOnly Property Name() As String Implements IPlugin.Name
        Get
            Return _stringname
        End Get
    End Property

    ''' <summary>IPlugin.プロセスIDを実装します。</summary>
    ReadOnly Property ProcessID() As String Implements IPlugin.ProcessID
        Get
            Return _stringProcessID
        End Get
    End Property

    ''' <summary>IPlugin.バージョンを実装します。</summary>
    ReadOnly Property Version() As String Implements IPlugin.Version
        Get
            Return _stringVersion
        End Get
    End Property

    ''' <summary>IPlugin.クラスラベルを実装します。</summary>
    ReadOnly Property ClassLabel() As String Implements IPlugin.ClassLabel
        Get
            Return _stringClassLabel
        End Get
    End Property

    ''' <summary>IPlugin.メニュー番号を実装します。</summary>
    ReadOnly Property MenuNo() As String Implements IPlugin.MenuNo
        Get
            Return _stringMenuNo
        End Get
    End Property

    ''' <summary>
    ''' Returns a field that starts False and is not changed anywhere in this class.
    ''' </summary>
    ReadOnly Property ProcessFlag() As Boolean Implements IPlugin.ProcessFlag
        Get
            Return _booleanProcessFlag
        End Get
    End Property

    ''' <summary>IPlugin.Runを実装します。</summary>
    Public Sub Run() Implements IPlugin.Run
        ' With an empty name, the file looked for is just ".KFD" inside the form-definition
        ' folder.
        Call Run("")
    End Sub

    ''' <summary>IPlugin.Runを実装します。</summary>
    Public Sub Run(ByVal stringTemp As String) Implements IPlugin.Run
        Dim childForm As Form

        For Each childForm In _host.HostForm.MdiChildren
            childForm.Close()
        Next

        _mainForm = New Form_Search
        _mainForm.MdiParent = _host.HostForm
        ' Example: Run("Sales") looks for Sales.KFD in the form-definition folder under DATA
        ' beneath Application.StartupPath.
        _stringFileName = Application.StartupPath + "\\DATA\\けんさくくん\\検索フォーム定義\\" + stringTemp + ".KFD"
        ' If the definition cannot be opened, the new form stays hidden and this method returns
        ' without raising anything itself.
        If _mainForm.CommandOpenDoc(_stringFileName) = False Then
            Exit Sub
        End If
        _mainForm.Show()
        _mainForm.Update()
    End Sub

    ''' <summary>IPlugin.Runを実装します。</summary>
    Public Sub Run(ByVal stringOptions() As String) Implements IPlugin.Run
        ' Only the first option is used; an empty array makes this index throw.
        Call Run(stringOptions(0))
    End Sub

End Class
