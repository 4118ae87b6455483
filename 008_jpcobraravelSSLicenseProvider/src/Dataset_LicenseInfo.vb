''' <summary>
''' ライセンス情報のデータセット (FAX印刷用) | 表 LicenseInfo の列0にライセンス情報の文字列を持つ
''' </summary>
Public Class Dataset_LicenseInfo
    Inherits System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "Dataset_LicenseInfo"
        Me.Tables.Add("LicenseInfo").Columns.Add("ライセンス情報", GetType(String))
    End Sub

End Class
