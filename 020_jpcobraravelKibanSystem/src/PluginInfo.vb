Imports System.IO
Imports System.Reflection
Imports jp.co.braravel.Plugin

''' <summary>
''' プラグイン情報
''' One class found in a plug-in assembly that implements IPlugin.
''' </summary>
Public Class PluginInfo

    Private m_stringAssemblyPath As String   'アセンブリのパス
    Private m_stringClassName As String      'クラス名

    Public Sub New(ByVal stringAssemblyPath As String, ByVal stringClassName As String)
        m_stringAssemblyPath = stringAssemblyPath
        m_stringClassName = stringClassName
    End Sub

    ''' <summary>
    ''' 指定フォルダ内のDLLからIPluginを実装したクラスを探す
    ''' A DLL that cannot be loaded, or is no plug-in, is passed over.
    ''' </summary>
    Public Shared Function FindPlugins(ByVal stringFolder As String) As PluginInfo()
        Dim arrayPlugins As New ArrayList
        If Not Directory.Exists(stringFolder) Then
            Return New PluginInfo() {}
        End If
        For Each stringDll As String In Directory.GetFiles(stringFolder, "*.dll")
            Try
                For Each typePlugin As Type In [Assembly].LoadFrom(stringDll).GetTypes()
                    If typePlugin.IsClass AndAlso typePlugin.IsPublic AndAlso Not typePlugin.IsAbstract _
                     AndAlso GetType(IPlugin).IsAssignableFrom(typePlugin) Then
                        arrayPlugins.Add(New PluginInfo(stringDll, typePlugin.FullName))
                    End If
                Next
            Catch ex As Exception
                'プラグインでないDLL
            End Try
        Next
        Return CType(arrayPlugins.ToArray(GetType(PluginInfo)), PluginInfo())
    End Function

    ''' <summary>
    ''' プラグインのインスタンスを作成し、ホストを設定する
    ''' </summary>
    Public Function CreateInstance(ByVal host As IPluginHost) As IPlugin
        Dim plugin As IPlugin = CType([Assembly].LoadFrom(m_stringAssemblyPath).CreateInstance(m_stringClassName), IPlugin)
        plugin.Host = host
        Return plugin
    End Function

End Class
