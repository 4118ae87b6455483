' Shows a caught exception's message and stack trace in a read-only report and lets the user close
' it or open a prefilled error-report mail. Callers set the write-only ExceptionInfo and
' ErrorProductName before showing the form. The Load handler builds the text box contents from the
' stored exception, and the mail button rebuilds the same two sections as a mailto URI body, with
' the product name in the subject.
Partial Public Class Form_ErrorDialog
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#Region " プロパティ "
    ' タイトルアイコン
    Public WriteOnly Property TittleIcon() As Drawing.Icon
        Set(ByVal Value As Drawing.Icon)
            Me.Icon = Value
        End Set
    End Property

    ' タイトルバーメッセージ
    Private stringTittleMessage As String

    ' 例外オブジェクト
    Dim ex As Exception
    ''' <summary>
    ''' Must be set before the form loads, because both the Load handler and the mail button read
    ''' ex.Message and ex.StackTrace without checking for Nothing.
    ''' </summary>
    Public WriteOnly Property ExceptionInfo() As Exception
        Set(ByVal Value As Exception)
            ex = Value
        End Set
    End Property

    Dim stringProductName As String
    ''' <summary>
    ''' Used only in the mail subject, inserted as given without URI escaping.
    ''' </summary>
    Public WriteOnly Property ErrorProductName() As String
        Set(ByVal Value As String)
            stringProductName = Value
        End Set
    End Property


#End Region

#Region " ローカル変数 "
    ' エラーメッセージ
    Dim stringErrorMessage As String

#End Region

#Region " イベント "

    ' フォームロード
    Private Sub Form_ErrorDialog_Load(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs _
                    ) Handles MyBase.Load

        ' The field starts as Nothing, and VB string concatenation treats Nothing as empty, so the
        ' first append yields just the heading.
        stringErrorMessage = stringErrorMessage & "【エラー内容】" & System.Environment.NewLine & System.Environment.NewLine
        stringErrorMessage = stringErrorMessage & ex.Message & System.Environment.NewLine & System.Environment.NewLine

        stringErrorMessage = stringErrorMessage & "【スタックトレース】" & System.Environment.NewLine & System.Environment.NewLine
        stringErrorMessage = stringErrorMessage & ex.StackTrace

        Me.TextBox_ErrorMessage.Text = stringErrorMessage
    End Sub

    ' 閉じるボタンクリック
    Private Sub Button_Close_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                    Handles Button_Close.Click

        Me.Close()
    End Sub

    ' メール送信ボタンクリック
    Private Sub Button_Mail_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                    Handles Button_Mail.Click

        Try
            Dim proc As Diagnostics.Process
            Dim mailString As String = ""

            mailString = mailString & "mailto:support@errorreport.example"
            mailString = mailString & "?subject=【エラー報告：" & stringProductName & "】"
            mailString = mailString & "&body="
            mailString = mailString & "【エラー内容】" & "%0D%0A" & "%0D%0A"
            ' Appending "" turns a Nothing message into an empty string before escaping, so spaces
            ' and line breaks become percent-encoded and cannot end the URI body early.
            mailString = mailString & Uri.EscapeDataString(ex.Message & "") & "%0D%0A" & "%0D%0A"
            mailString = mailString & "【スタックトレース】" & "%0D%0A" & "%0D%0A"
            mailString = mailString & Uri.EscapeDataString(ex.StackTrace & "")

            ' Starting a mailto string hands it to the system's registered mail handler, which
            ' opens a draft instead of sending it.
            proc = Diagnostics.Process.Start(mailString)
            ' The shell may hand the URI to a running client and return no process.
            If proc IsNot Nothing Then proc.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    ' FAX用紙印刷ボタンクリック
    Private Sub Button_FaxPrint_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles Button_FaxPrint.Click


    End Sub

#End Region


End Class
