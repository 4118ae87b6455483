' Applies colour schemes from an XML settings file to Windows Forms controls and data grid table
' styles. The constructor loads the file into a DataSet once, and every setter then reads colour
' strings from the first row of a named table, such as "基本配色" or "入力項目配色", and turns them into
' Drawing.Color values through ColorTranString. SetControlsColor and SetControlColor call each
' other: the collection method colours the parent and walks the children, and the per-control
' method picks a table by runtime type name and recurses into Panel, TabControl and TabPage
' containers. ColorTranString converts colours to and from either a known colour name or "R,G,B"
' text.
Imports System.Windows.Forms
Imports System.Xml
Imports System.Data
Imports System.Configuration
Imports jp.co.braravel.CustomComponent

Public Class FormColorSetting
    ''' <summary>
    ''' Filled only by the constructor. Each table is expected to have at least one row, because
    ''' every lookup reads Rows(0). A missing table makes Tables(...) return Nothing, so the later
    ''' member access throws.
    ''' </summary>
    Protected m_DataSet_ColorSetting As New System.Data.DataSet
    ''' <summary>
    ''' Shared converter for every colour string read from the settings tables.
    ''' </summary>
    Protected m_Color2String As New ColorTranString()


    ''' <summary>
    ''' Loads the colour settings. If anything in the first attempt throws, it falls back to
    ''' COLORSETTING\Default.XML under the startup folder. An exception from the fallback read
    ''' escapes the constructor, so the object is never built without data.
    ''' </summary>
    Public Sub New()

        Dim strColorSettingsFilePath As String = ""

        Try
            ' The trailing backslash makes the base Uri a folder, so a relative setting such as
            ' "Colors/Blue.xml" resolves to StartupPath\Colors\Blue.xml rather than replacing the
            ' last folder name. An absolute setting is used as it stands. A missing key makes
            ' ToString throw on Nothing, which lands in the Catch.
            strColorSettingsFilePath = New Uri(New Uri(Application.StartupPath & "\"), System.Configuration.ConfigurationSettings.AppSettings("ColorSettingsFilePath").ToString).LocalPath
            Me.m_DataSet_ColorSetting.ReadXml(strColorSettingsFilePath)
        Catch ex As Exception
            ' Reached for a missing key, a bad path, an unreadable file or invalid XML alike.
            strColorSettingsFilePath = Application.StartupPath & "\COLORSETTING\Default.XML"
            Me.m_DataSet_ColorSetting.ReadXml(strColorSettingsFilePath)
        End Try

    End Sub

    ''' <summary>
    ''' The parameter has no type, so the properties are late bound. Any object exposing these five
    ''' colour properties works, and a missing property fails only at run time. It returns True
    ''' whenever no exception is thrown.
    ''' </summary>
    Public Function SetDataGridTableStyleColor(ByVal datagridtablestyle_Target) As Boolean
        datagridtablestyle_Target.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("背景").ToString)
        datagridtablestyle_Target.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("文字").ToString)
        datagridtablestyle_Target.HeaderBackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("ヘッダの背景").ToString)
        datagridtablestyle_Target.HeaderForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("ヘッダの文字").ToString)
        datagridtablestyle_Target.AlternatingBackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("偶数列の背景").ToString)
        Return True
    End Function

    ''' <summary>
    ''' Applies only the base background and text colours, without visiting child controls. It
    ''' returns True whenever no exception is thrown.
    ''' </summary>
    Public Function SetControlColorBaseSetting(ByVal controlTarget As Control) As Boolean
        controlTarget.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("背景").ToString)
        controlTarget.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("文字").ToString)
        Return True
    End Function

    ''' <summary>
    ''' Returns False only when a nested SetControlsColor call reports failure. Exceptions from
    ''' lookups or conversions propagate to the caller instead.
    ''' </summary>
    Public Function SetControlColor(ByRef targetControl As Control) As Boolean
        Dim rtnBln As Boolean = False
        ' Matching is on the exact runtime type name without namespace. A class derived from Panel
        ' falls to Case Else, and any type named CustomTextBox in any namespace takes that branch.
        Select Case targetControl.GetType.Name
            Case "Panel"
                Dim targetControlPanel As Panel
                targetControlPanel = targetControl
                targetControlPanel.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("背景").ToString)
                targetControlPanel.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("文字").ToString)
                ' Recursion into children happens only for Panel, TabControl and TabPage. Controls
                ' handled by other branches, including Case Else, keep their children uncoloured.
                ' SetControlsColor also sets this same panel's colours again as the children's
                ' parent.
                If Me.SetControlsColor(targetControl.Controls) = False Then
                    SSMessageBox.Show("配色の設定に失敗しました", "設定失敗", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            Case "TabControl"
                Dim targetControlTabControl As TabControl
                targetControlTabControl = targetControl
                targetControlTabControl.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("背景").ToString)
                targetControlTabControl.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("文字").ToString)
                If Me.SetControlsColor(targetControlTabControl.Controls) = False Then
                    SSMessageBox.Show("配色の設定に失敗しました", "設定失敗", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            Case "TabPage"
                Dim targetControlTabPage As TabPage
                targetControlTabPage = targetControl
                targetControlTabPage.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("背景").ToString)
                targetControlTabPage.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("文字").ToString)
                If Me.SetControlsColor(targetControlTabPage.Controls) = False Then
                    SSMessageBox.Show("配色の設定に失敗しました", "設定失敗", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If

            ' Sets separate read-only and editable colour pairs instead of BackColor and ForeColor
            ' directly. Presumably the control switches between them itself.
            Case "CustomTextBox"
                Dim targetControlCustomTextBox As CustomTextBox
                targetControlCustomTextBox = targetControl
                targetControlCustomTextBox.ReadOnlyBackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("リードオンリー背景").ToString)
                targetControlCustomTextBox.ReadOnlyForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("リードオンリー文字").ToString)
                targetControlCustomTextBox.NonReadOnlyBackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("背景").ToString)
                targetControlCustomTextBox.NonReadOnlyForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("文字").ToString)

            Case "TreeView"
                Dim targetControlTreeView As TreeView
                targetControlTreeView = targetControl
                targetControlTreeView.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("背景").ToString)
                targetControlTreeView.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("文字").ToString)

            Case "ListView"
                Dim targetControlListView As ListView
                targetControlListView = targetControl
                targetControlListView.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("背景").ToString)
                targetControlListView.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("文字").ToString)

            Case "ListBox"
                Dim targetControlListBox As ListBox
                targetControlListBox = targetControl
                targetControlListBox.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("背景").ToString)
                targetControlListBox.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("文字").ToString)

            Case "CustomComboBox"
                Dim targetControlCustomComboBox As CustomComboBox
                targetControlCustomComboBox = targetControl
                targetControlCustomComboBox.ReadOnlyBackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("リードオンリー背景").ToString)
                targetControlCustomComboBox.ReadOnlyForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("リードオンリー文字").ToString)
                targetControlCustomComboBox.NonReadOnlyBackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("背景").ToString)
                targetControlCustomComboBox.NonReadOnlyForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("入力項目配色").Rows(0).Item("文字").ToString)

            Case "CustomLabel"
                Dim targetControlCustomLabel As CustomLabel
                targetControlCustomLabel = targetControl
                ' A LabelType outside these three values leaves the label's colours unchanged.
                Select Case targetControlCustomLabel.LabelType
                    Case CustomLabel.enumLabelType.Label
                        targetControlCustomLabel.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("背景").ToString)
                        targetControlCustomLabel.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("文字").ToString)
                    Case CustomLabel.enumLabelType.ItemNameLabel
                        targetControlCustomLabel.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("ラベル配色").Rows(0).Item("背景").ToString)
                        targetControlCustomLabel.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("ラベル配色").Rows(0).Item("文字").ToString)
                    Case CustomLabel.enumLabelType.AnnotationLabel
                        targetControlCustomLabel.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("注釈ラベル配色").Rows(0).Item("背景").ToString)
                        targetControlCustomLabel.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("注釈ラベル配色").Rows(0).Item("文字").ToString)
                End Select
            Case "CustomButton"
                Dim targetControlCustomButton As CustomButton
                targetControlCustomButton = targetControl
                targetControlCustomButton.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("ボタン配色").Rows(0).Item("背景").ToString)
                targetControlCustomButton.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("ボタン配色").Rows(0).Item("文字").ToString)

            Case "DataGrid"
                Dim targetControlDataGrid As DataGrid
                targetControlDataGrid = targetControl
                targetControlDataGrid.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("背景").ToString)
                targetControlDataGrid.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("文字").ToString)
                targetControlDataGrid.BackgroundColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("データグリッドの背景").ToString)
                targetControlDataGrid.CaptionBackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("表題の背景").ToString)
                targetControlDataGrid.CaptionForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("表題の文字").ToString)
                targetControlDataGrid.HeaderBackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("ヘッダの背景").ToString)
                targetControlDataGrid.HeaderForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("ヘッダの文字").ToString)
                targetControlDataGrid.AlternatingBackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("データグリッド配色").Rows(0).Item("偶数列の背景").ToString)

            ' Deliberately empty, so a print preview keeps its own colours.
            Case "PrintPreviewControl"


            Case Else
                ' MdiClient is skipped and keeps its own colours. Every other unlisted control
                ' gets the base colours but is not recursed into.
                If Not targetControl.GetType.Name.Equals("MdiClient") Then
                    targetControl.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("背景").ToString)
                    targetControl.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("文字").ToString)
                End If
        End Select
        ' Reached after any branch, including the empty PrintPreviewControl case.
        rtnBln = True
        Return rtnBln

    End Function

    ''' <summary>
    ''' Lets a form read the base background colour without passing itself to a setter.
    ''' </summary>
    Public Function GetFormBackColor() As Drawing.Color
        Return m_Color2String.StringToColor( _
            m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("背景").ToString)
    End Function

    ''' <summary>
    ''' Lets a form read the base text colour without passing itself to a setter.
    ''' </summary>
    Public Function GetFormForeColor() As Drawing.Color
        Return m_Color2String.StringToColor( _
            m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("文字").ToString)
    End Function

    ''' <summary>
    ''' Entry point for colouring a whole form, usually called with Form.Controls, and re-entered by
    ''' SetControlColor for containers. It returns True after all children are done, or for an empty
    ''' collection. It returns False as soon as one child reports failure.
    ''' </summary>
    Public Function SetControlsColor(ByRef targetControls As Control.ControlCollection) As Boolean
        Dim rtnBln As Boolean
        Try
            rtnBln = False
            ' The parent is reached through the first child, so an empty collection leaves the
            ' parent's colours untouched.
            If targetControls.Count > 0 Then
                targetControls(0).Parent.BackColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("背景").ToString)
                targetControls(0).Parent.ForeColor = m_Color2String.StringToColor(m_DataSet_ColorSetting.Tables("基本配色").Rows(0).Item("文字").ToString)
                ' Children are processed in collection order. A False result stops the loop, so
                ' later siblings stay uncoloured.
                For Each targetControl As Control In targetControls
                    If SetControlColor(targetControl) = False Then
                        Exit Function
                    End If
                Next
            End If
            rtnBln = True
        Catch ex As Exception
            Throw ex
        End Try
        Return rtnBln
    End Function
End Class

''' <summary>
''' Converts colours to text and back. Known colours become their KnownColor name, and any other
''' colour becomes "R,G,B" with the alpha dropped.
''' </summary>
Public Class ColorTranString
    Private Function RGBColorToString(ByVal colorRGB As Drawing.Color) As String
        Return colorRGB.R.ToString & "," & _
                colorRGB.G.ToString & "," & _
                colorRGB.B.ToString
    End Function

    Private Function NamedColorToString(ByVal colorNamed As Drawing.Color) As String
        Return colorNamed.ToKnownColor.ToString
    End Function

    Private Function SystemColorToString(ByVal colorSystem As Drawing.Color) As String
        Return colorSystem.ToKnownColor.ToString
    End Function

    ''' <summary>
    ''' For example, Color.Red gives "Red", and Color.FromArgb(255, 128, 0) gives "255,128,0". Both
    ''' forms are accepted by StringToColor.
    ''' </summary>
    Public Function ColorToString(ByVal colorTran As Drawing.Color) As String

        ' The known-colour test runs first, so any colour for which IsKnownColor is True is
        ' written as its name.
        If colorTran.IsKnownColor Then
            Return NamedColorToString(colorTran)
        ElseIf colorTran.IsSystemColor Then
            Return SystemColorToString(colorTran)
        Else
            Return RGBColorToString(colorTran)
        End If
    End Function

    ''' <summary>
    ''' Expects at least three comma-separated integers, and any parts after the third are ignored.
    ''' A non-numeric part makes Int32.Parse throw. A value outside 0 to 255 makes FromArgb throw.
    ''' Fewer than three parts gives an index error. The result always has alpha 255.
    ''' </summary>
    Private Function StringToRGBColor(ByVal stringRGB As String) As Drawing.Color
        Dim colorRtn As New Drawing.Color
        Dim colorSplit() As String
        colorSplit = stringRGB.Split(","c)
        Return Drawing.Color.FromArgb(System.Int32.Parse(colorSplit(0)), _
                                        System.Int32.Parse(colorSplit(1)), _
                                        System.Int32.Parse(colorSplit(2)))
    End Function

    ''' <summary>
    ''' The text is handed straight to Color.FromName, so it must match a known colour name for a
    ''' usable colour.
    ''' </summary>
    Private Function StringToKnownColor(ByVal stringNamed As String) As Drawing.Color
        Dim colorRtn As New Drawing.Color
        Return Drawing.Color.FromName(stringNamed)
    End Function


    ''' <summary>
    ''' Picks the format by whether a comma is present: "0,128,255" is parsed as RGB, and "Window"
    ''' is looked up by name.
    ''' </summary>
    Public Function StringToColor(ByVal stringColor As String) As Drawing.Color
        ' An empty string reaches the end without a Return, so Visual Basic returns the default
        ' Drawing.Color value.
        If stringColor.Length = 0 Then
            Dim colorRtn As New Drawing.Color
        Else
            If stringColor.IndexOf(",") = -1 Then
                Return StringToKnownColor(stringColor)
            Else
                Return StringToRGBColor(stringColor)
            End If
        End If
    End Function
End Class
