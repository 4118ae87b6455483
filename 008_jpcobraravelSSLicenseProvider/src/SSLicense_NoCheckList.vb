' Decides whether an assembly is exempt from the registry license check. It takes the product name
' and major.minor version from the assembly full name and looks them up in an XML list embedded as
' a manifest resource in this assembly. An entry counts only while its deadline has not passed.
' The provider calls this before reading the stored license value.
Imports System.IO
Imports System.Reflection

Public Class SSLicense_NoCheckList

#Region "非対象ライブラリの設定ファイル読み込み"
    Public Shared Function CheckFreeLicense(ByVal stringAssemblyFullName As String) As Boolean

        Dim assemblyNoCheckList As System.Reflection.Assembly
        Dim datasetNoCheckList As System.Data.DataSet = New System.Data.DataSet
        Dim datarowArray() As DataRow
        Dim booleanIntegrityFlag As Boolean = False

        Dim stringTemp As String = stringAssemblyFullName
        Dim arrayString1() As String = stringTemp.Split(New Char() {","c})
        Dim stringTemp2 As String = arrayString1(1)

        Dim arrayString2() As String = stringTemp2.Split(New Char() {"="c})
        Dim stringTemp3 As String = arrayString2(1)

        Dim arrayString3() As String = stringTemp3.Split(New Char() {"."c})

        Dim stringVersion As String

        Dim stringProductName As String = arrayString1(0)
        Dim stringMajor As String = arrayString3(0)
        Dim stringMinor As String = arrayString3(1)
        stringVersion = stringMajor + "." + stringMinor

        assemblyNoCheckList = System.Reflection.Assembly.GetExecutingAssembly()

        Dim stream As New StreamReader(assemblyNoCheckList.GetManifestResourceStream("jp.co.braravel.SSLicenseProvider.NoCheckList.xml"))

        datasetNoCheckList.ReadXml(stream)
        ' Single quotes in the name are doubled so the Select filter expression stays valid.
        ' Columns are read by position: 1 is the version, 2 is the deadline.
        datarowArray = datasetNoCheckList.Tables(0).Select("ProductName = '" & stringProductName.Replace("'", "''") & "'")

        For Each datarowNoCheck As DataRow In datarowArray

            '
            'バージョンが設定ファイルと一致するか
            '
            If datarowNoCheck.Item(1).ToString().Equals(stringVersion) Then
                Dim datetimeDeadline As DateTime
                datetimeDeadline = CDate(datarowNoCheck.Item(2))

                '
                '有効期限内か
                '
                If datetimeDeadline >= Now Then
                    booleanIntegrityFlag = True
                Else
                    booleanIntegrityFlag = False
                End If

            End If

        Next

        ' False when no row matches both the product name and the version.
        Return booleanIntegrityFlag

    End Function
#End Region

End Class
