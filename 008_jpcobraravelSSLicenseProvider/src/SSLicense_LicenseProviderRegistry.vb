' A LicenseProvider that checks components against per-user registry entries. At runtime
' GetLicense takes the last namespace segment of the type as the module name. It checks the
' exemption list, then reads and decodes the registry value stored under that module name and
' compares the result with the machine name. A match returns a runtime license. Any other outcome
' shows a modal dialog with the module name, type GUID and machine name, then throws or returns
' Nothing depending on allowExceptions. Outside runtime it returns a design-time license without
' any checks.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports CryptFL

Public Class SSLicense_LicenseProviderRegistry
    Inherits System.ComponentModel.LicenseProvider

#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ライセンス情報表示"
    '*************************************************************
    '　機能：ライセンス情報表示
    '　引数：type：コントロールコンポネーント
    '　　　：stringMachineName：呼び出しマシン名
    '　　　：stringModuleName：プロジェクト名
    '　戻値：なし
    '*************************************************************
    Private Sub ShowLisenceForm(ByVal type As System.Type, ByVal stringMachineName As String, ByVal stringModuleName As String)

        ' ShowDialog blocks, so GetLicense does not throw or return until the user closes this
        ' dialog.
        Dim form_SSFalseLicenseInfo As New Form_SSLicenseFalseInfo

        Dim stringMessage As String = "***ライセンス情報***" & Environment.NewLine
        stringMessage += "*ランタイム名*" & Environment.NewLine
        stringMessage += "　　　" & stringModuleName & Environment.NewLine
        stringMessage += "*ランタイムGUID*" & Environment.NewLine
        stringMessage += "　　　" & type.GUID.ToString() & Environment.NewLine
        stringMessage += "*ユーザマシン名*" & Environment.NewLine
        stringMessage += "　　　" & stringMachineName & Environment.NewLine

        form_SSFalseLicenseInfo.LicenseMessage = stringMessage
        form_SSFalseLicenseInfo.ShowDialog()

    End Sub
#End Region

#Region "ライセンス・キー取得処理"
    '*************************************************************
    '　機能：ライセンス・キー取得処理
    '　引数：context：ライセンス・コンテキスト
    '　　　：type：コントロールコンポネーント
    '　　　：instance：コントロール
    '　　　：allowExceptions：True：例外をスローする、False：例外をスローしない
    '　戻値：Licenseオブジェクト
    '*************************************************************
    Public Overrides Function GetLicense(ByVal context As System.ComponentModel.LicenseContext, ByVal type As System.Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As System.ComponentModel.License

        Dim key As Microsoft.Win32.RegistryKey
        ' OpenSubKey returns Nothing when the key does not exist, and that Nothing is what sends
        ' the call to the unregistered branch below.
        key = Registry.CurrentUser.OpenSubKey("Software\\BraraVel\\LicenseKey")

        Dim cryptDecoder As CryptFL.CryptFL
        cryptDecoder = New CryptFL.CryptFL

        Dim stringMachineName As String
        ' The name is upper-cased because the comparison below is case-sensitive.
        stringMachineName = SystemInformation.ComputerName.ToUpper

        Dim stringRuntimeName As String
        stringRuntimeName = type.Namespace.ToString()

        Dim stringModuleName As String
        Dim arrayStringRuntimeName As String()
        arrayStringRuntimeName = stringRuntimeName.Split(New Char() {"."c})
        ' Example: the namespace "a.b.Sample" splits into three parts, and the module name is the
        ' last one, "Sample". That name is the registry value name, a Decode argument and a line
        ' in the dialog.
        stringModuleName = arrayStringRuntimeName(arrayStringRuntimeName.Length - 1)

        '
        'Mode　デザイン時もしくはランタイム
        'デザイン時はライセンスの認証を行わない。
        'ランタイム時はライセンスの認証を行う。
        '
        If context.UsageMode = LicenseUsageMode.Runtime Then
            '
            'ライセンスキーが存在するか
            'ライセンスキーが存在しなければ登録されていないとする。
            '
            If Not key Is Nothing Then
                '
                'ライセンス認証の対象外ライブラリか
                '対象外リストに有効期限内で登録されていれば認証を行わない
                '
                If SSLicense_NoCheckList.CheckFreeLicense(type.Assembly.FullName) = True Then
                    ' The exemption check runs before any value is read, so a listed assembly
                    ' passes even with no value stored for its module, but only if the registry
                    ' key exists.
                    Return New SSLicense_RuntimeRegistry(type)
                End If

                Dim stringLicenseCode As String
                stringLicenseCode = CType(key.GetValue(stringModuleName), String)

                If Not stringLicenseCode Is Nothing Then

                    Try
                        ' An exception from Decode is swallowed by the empty Catch, so it is
                        ' handled the same as a mismatch and leads to the dialog.
                        stringLicenseCode = cryptDecoder.Decode(stringLicenseCode, stringModuleName, CryptFL.CryptFL.CryptFLType.FreeFormat)

                        ' The decoded text must equal the upper-cased machine name exactly,
                        ' including case.
                        If String.Compare(stringMachineName, stringLicenseCode, False) = 0 Then
                            'ライセンス認証
                            Return New SSLicense_RuntimeRegistry(type)
                        End If
                    Catch

                    End Try

                End If

                'ライセンス不一致
                Call ShowLisenceForm(type, stringMachineName, stringModuleName)

                ' Throwing makes LicenseManager.Validate fail for the caller. Returning Nothing
                ' lets a caller that does not allow exceptions see the license as absent.
                If allowExceptions Then
                    'allowExceptionsがTrueの時は例外をスローする
                    Throw New LicenseException(type, instance, "Your license is invalid")
                Else
                    ' This path is reached after the dialog when the value is missing, fails to
                    ' decode or does not match.
                    Return Nothing
                End If
            Else
                '
                'ライセンスキーが無い場合
                'ライセンス情報を表示する。
                '
                Call ShowLisenceForm(type, stringMachineName, stringModuleName)

                If allowExceptions Then
                    'allowExceptionsがTrueの時は例外をスローする
                    Throw New LicenseException(type, instance, "Your license is invalid")
                Else
                    ' Same outcome as a mismatch: the dialog has already been shown, then the call
                    ' throws or returns Nothing.
                    Return Nothing
                End If
            End If

        Else
            ' Any non-runtime usage mode skips the registry, the exemption list and the dialog.
            Return New SSLicense_DesigntimeRegistry(type)
        End If

    End Function
#End Region

End Class
