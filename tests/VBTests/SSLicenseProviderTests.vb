Imports System.ComponentModel
Imports jp.co.braravel.SSLicenseProvider

Public Class SSLicenseProviderTests
    ''' <summary>
    ''' LicenseManager.Validate consults this provider for the nested class.
    ''' </summary>
    <LicenseProvider(GetType(SSLicense_LicenseProviderRegistry))>
    Private Class LicensedPlugin
    End Class

    <Fact>
    Public Sub ValidateWithoutKeyShowsTheInfoFormAndRefuses()
        ' Preconditions: there is no key under the current user, and the assembly is not on the
        ' free list, so validation has nothing to accept.
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\BraraVel\LicenseKey"))
        Assert.False(SSLicense_NoCheckList.CheckFreeLicense(GetType(LicensedPlugin).Assembly.FullName))
        ' The provider shows its form modally: close it from a timer on this thread.
        Dim shown As String = Nothing
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms
                                            If TypeOf f Is Form_SSLicenseFalseInfo Then
                                                shown = f.Controls.Find("TextBox_LicenseInfo", True)(0).Text
                                                f.Close()
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            ' With no licence, Validate throws. The info form it showed on the way must name the
            ' VBTests assembly.
            Assert.Throws(Of LicenseException)(Sub() LicenseManager.Validate(GetType(LicensedPlugin)))
        End Using
        Assert.Contains("VBTests", shown)
    End Sub
End Class
