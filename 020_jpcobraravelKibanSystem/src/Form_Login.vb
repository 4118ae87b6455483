Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.KibanSystemCommon

''' <summary>
''' ログイン画面
''' Company, employee code and password are checked the way the automatic login does: the user must
''' be found by LoginUser.SetLoginUser and the password must equal ABmstパスワード exactly.
''' </summary>
Public Class Form_Login

    ''' <summary>
    ''' Stays False until CheckLogin succeeds, and Button_Cancel_Click sets it back to False, so a
    ''' caller reading CheckRun after the dialog closes learns whether the last action was a
    ''' successful login.
    ''' </summary>
    Private m_booleanCheckRun As Boolean = False   'ログイン成功
    ''' <summary>
    ''' These fields are written only by a successful CheckLogin; until then each getter returns "".
    ''' </summary>
    Private m_stringHojinCD As String = ""
    Private m_stringWorkerCD As String = ""
    Private m_stringUserPower As String = ""
    Private m_stringUserID As String = ""
    Private m_stringPass As String = ""

    Public ReadOnly Property CheckRun() As Boolean
        Get
            Return m_booleanCheckRun
        End Get
    End Property
    Public Function GetHojinCD() As String
        Return m_stringHojinCD
    End Function
    Public Function GetWorkerCD() As String
        Return m_stringWorkerCD
    End Function
    ' ABmst社員 has no name column; the automatic login also shows the employee code.
    Public Function GetWorkerName() As String
        Return m_stringWorkerCD
    End Function
    Public Function GetUserPower() As String
        Return m_stringUserPower
    End Function
    Public Function GetUserID() As String
        Return m_stringUserID
    End Function
    Public Function GetPass() As String
        Return m_stringPass
    End Function

    ''' <summary>
    ''' DBControl is one shared instance, so the connection is opened only when no one else has
    ''' opened it; the company list needs it before SelectTable runs.
    ''' </summary>
    Private Sub Form_Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DB As DBControl = DBControl.GetInstance
        If Not DB.IsConnected Then
            DB.Open()
        End If
        '法人一覧
        Me.ComboBox_Hojin.DataSource = DB.SelectTable("ABmst法人", Nothing, Nothing, "法人CD ASC").Tables(0)
        ' The list shows company names, while SelectedValue yields the 法人CD that Button_OK_Click
        ' passes to CheckLogin.
        Me.ComboBox_Hojin.DisplayMember = "法人名"
        Me.ComboBox_Hojin.ValueMember = "法人CD"
    End Sub

    ''' <summary>
    ''' ログインチェック
    ''' </summary>
    Public Function CheckLogin(ByVal stringHojinCD As String, ByVal stringSyainCD As String, ByVal stringPassWord As String) As Boolean
        ' A blank value in any of the three inputs stops here, before any lookup, with one message
        ' that names all three.
        If stringHojinCD = "" Or stringSyainCD = "" Or stringPassWord = "" Then
            SSMessageBox.Show("法人、社員コード、パスワードを入力してください。", "入力不正", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        ' SetLoginUser runs first, and OrElse reads ABmstPassWordData only once the user has been
        ' found; an unknown user and a wrong password get the same message, so the dialog never
        ' says which part was wrong.
        Dim singletonLoginUser As LoginUser = LoginUser.GetInstance()
        If Not singletonLoginUser.SetLoginUser(stringHojinCD, stringSyainCD) _
         OrElse Not singletonLoginUser.ABmstPassWordData.PassWord.Equals(stringPassWord) Then
            SSMessageBox.Show("社員コードもしくはパスワードに誤りがあります。", "入力不正", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        ' The fields are set only after both checks pass, so a failed attempt leaves the values
        ' from any earlier successful attempt in place.
        m_stringHojinCD = stringHojinCD
        m_stringUserID = stringSyainCD
        m_stringPass = stringPassWord
        ' The worker code comes from the loaded employee row rather than the typed text, while
        ' m_stringUserID keeps the text as typed.
        m_stringWorkerCD = singletonLoginUser.ABmstSyainData.SyainCD
        m_stringUserPower = singletonLoginUser.ABmstTantouData.SousaKengenID
        m_booleanCheckRun = True
        Return True
    End Function

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        ' SelectedValue is Nothing when the company list is empty or nothing is selected; IIf
        ' turns that into "", so CheckLogin reports missing input instead of failing on the cast.
        If CheckLogin(CStr(IIf(Me.ComboBox_Hojin.SelectedValue Is Nothing, "", Me.ComboBox_Hojin.SelectedValue)), _
                      Me.TextBox_SyainCD.Text, Me.TextBox_PassWord.Text) Then
            ' The form closes only on success; on failure CheckLogin has already shown its message
            ' and the user can try again.
            Me.Close()
        End If
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        ' Clearing the flag makes Cancel report False even when an earlier CheckLogin in the same
        ' dialog succeeded.
        m_booleanCheckRun = False
        Me.Close()
    End Sub

End Class
