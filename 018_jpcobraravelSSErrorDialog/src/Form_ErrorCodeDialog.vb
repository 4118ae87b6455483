''' <summary>
''' エラーコード付きのエラー情報画面：Form_ErrorDialogにエラーコードを表示します。
''' </summary>
Public Class Form_ErrorCodeDialog
    Inherits Form_ErrorDialog

    ''' <summary>
    ''' The exception is kept for the base dialog. For example, the code SAFM902-00001 becomes
    ''' 【エラーコード：SAFM902-00001】のエラーが発生しました。
    ''' </summary>
    Public Sub New(ByVal stringErrorCode As String, ByVal icon As Drawing.Icon, ByVal exception As Exception)
        MyBase.New()

        ' アイコンが渡されない時は既定のまま
        If Not icon Is Nothing Then
            Me.TittleIcon = icon
        End If
        Me.ExceptionInfo = exception
        Me.Label_Title.Text = "【エラーコード：" & stringErrorCode & "】のエラーが発生しました。"
    End Sub

End Class
