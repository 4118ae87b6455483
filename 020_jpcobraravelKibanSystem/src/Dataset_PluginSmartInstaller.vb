''' <summary>
''' プラグインスマートインストーラーのファイルリスト (PluginSmartInstaller.DAT):
''' table PluginFileList with FileName, Version, FileSize.
''' </summary>
Public Class Dataset_PluginSmartInstaller
    Inherits DataSet

    Public Sub New()
        MyBase.New("Dataset_PluginSmartInstaller")
        With Me.Tables.Add("PluginFileList").Columns
            .Add("FileName")
            .Add("Version")
            .Add("FileSize")
        End With
    End Sub

End Class
