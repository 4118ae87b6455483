''' <summary>
''' 機能設定情報（SettingsFilePath の XML）のデータセット
''' テーブル「ログイン画面」：タイプ（WEB/LocalFile）、URL、ローカルファイルパス、自動ログイン（1：する）
''' </summary>
Public Class Dataset_DefaultSettings
    Inherits DataSet

    ''' <summary>
    ''' This creates one table with four String columns and no rows. DataSetName becomes the XML
    ''' root element.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "Dataset_DefaultSettings"
        Dim tableLogin As DataTable = Me.Tables.Add("ログイン画面")
        For Each stringColumnName As String In New String() {"タイプ", "URL", "ローカルファイルパス", "自動ログイン"}
            tableLogin.Columns.Add(stringColumnName)
        Next
    End Sub

End Class
