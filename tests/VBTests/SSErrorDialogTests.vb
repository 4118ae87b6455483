Imports jp.co.braravel.SSErrorDialog

Public Class SSErrorDialogTests
    <Fact>
    Public Sub ErrorCodeDialogShowsCodeAndException()
        ' Built with an error code, Nothing and an exception. The title must show the code, and
        ' the message box the exception's text.
        Dim dialog As New Form_ErrorCodeDialog("ZBMD001-00004", Nothing, New Exception("キーファイルが見つかりません。"))
        Try
            dialog.Show()
            ' Lets the non-modal dialog process its pending messages before its state is checked.
            Application.DoEvents()
            Assert.True(dialog.Visible)
            Assert.Contains("ZBMD001-00004", dialog.Controls.Find("Label_Title", False)(0).Text)
            Assert.Contains("キーファイルが見つかりません。", dialog.Controls.Find("TextBox_ErrorMessage", False)(0).Text)
            CType(dialog.Controls.Find("Button_Close", False)(0), Button).PerformClick()
            Assert.False(dialog.Visible)
        Finally
            dialog.Dispose()
        End Try
    End Sub
End Class
