Imports jp.co.braravel.CSVUtil
Imports jp.co.braravel.CustomComponent
Imports jp.co.braravel.KibanSystemCommon

''' <summary>
''' エクスポート: writes the search results (ExportDataTable) to a CSV file through 011's
''' ExportCSV. CommandFormLoad shows the first rows of the table as a preview.
''' </summary>
Public Class Form_CSVExport
    Inherits System.Windows.Forms.Form

    Friend WithEvents CustomTextBox_FilePath As CustomTextBox
    Friend WithEvents CustomButton_Browse As CustomButton
    Friend WithEvents CheckBox_OutputColumns As CheckBox
    Friend WithEvents DataGrid_Preview As DataGrid
    Friend WithEvents CustomButton_Export As CustomButton
    Friend WithEvents CustomButton_Close As CustomButton

    ''' <summary>
    ''' The single shared form. Dispose clears it so that a later GetInstance call builds a new one.
    ''' </summary>
    Private Shared instance As Form_CSVExport = Nothing
    Private datatableExport As DataTable

    ''' <summary>
    ''' A private constructor leaves GetInstance as the only way to get the form.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        InitializeComponent()
        ' Only direct children are visited. That is enough here because InitializeComponent adds
        ' every control straight to Me.Controls, and each keeps its own size in the gothic family.
        For Each ctl As Control In Me.Controls
            ctl.Font = New Font(KibanFont.GetInstance().GetGothicFont(), ctl.Font.Size)
        Next
        Dim setting As New FormColorSettings.FormColorSetting
        setting.SetControlsColor(Me.Controls)
    End Sub

    Public Shared Function GetInstance() As Form_CSVExport
        If instance Is Nothing Then
            instance = New Form_CSVExport
        End If
        Return instance
    End Function

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Clearing the field after disposal stops GetInstance from returning a disposed form.
        instance = Nothing
    End Sub

    ''' <summary>出力するデータテーブル</summary>
    Public Property ExportDataTable() As DataTable
        Get
            Return datatableExport
        End Get
        Set(ByVal Value As DataTable)
            ' The caller's table is kept by reference. Both the preview and the export read it, so
            ' it must be set before CommandFormLoad is called.
            datatableExport = Value
        End Set
    End Property

    ''' <summary>画面の初期表示: 出力するデータの先頭 intPreviewRows 行を表示する</summary>
    Public Sub CommandFormLoad(ByVal intPreviewRows As Integer)
        ' Clone copies only the columns, so the preview has the same schema with no rows. The rows
        ' are then imported one by one.
        Dim preview As DataTable = datatableExport.Clone()
        ' The bound is capped at the row count. Asking for 10 preview rows from a 3-row table
        ' imports rows 0 to 2, and 0 preview rows runs no loop at all.
        For index As Integer = 0 To Math.Min(intPreviewRows, datatableExport.Rows.Count) - 1
            preview.ImportRow(datatableExport.Rows(index))
        Next
        DataGrid_Preview.DataSource = preview
    End Sub

    Private Sub InitializeComponent()
        Me.CustomTextBox_FilePath = New CustomTextBox
        Me.CustomButton_Browse = New CustomButton
        Me.CheckBox_OutputColumns = New CheckBox
        Me.DataGrid_Preview = New DataGrid
        Me.CustomButton_Export = New CustomButton
        Me.CustomButton_Close = New CustomButton
        Dim label As New Label
        label.Text = "出力ファイル"
        label.SetBounds(12, 15, 90, 20)
        Me.CustomTextBox_FilePath.Name = "CustomTextBox_FilePath"
        Me.CustomTextBox_FilePath.SetBounds(104, 12, 380, 20)
        Me.CustomButton_Browse.Name = "CustomButton_Browse"
        Me.CustomButton_Browse.Text = "参照"
        Me.CustomButton_Browse.SetBounds(492, 10, 72, 24)
        Me.CheckBox_OutputColumns.Name = "CheckBox_OutputColumns"
        Me.CheckBox_OutputColumns.Text = "列名を出力する"
        Me.CheckBox_OutputColumns.Checked = True
        Me.CheckBox_OutputColumns.SetBounds(104, 40, 200, 20)
        Me.DataGrid_Preview.Name = "DataGrid_Preview"
        Me.DataGrid_Preview.ReadOnly = True
        Me.DataGrid_Preview.SetBounds(12, 68, 552, 240)
        Me.CustomButton_Export.Name = "CustomButton_Export"
        Me.CustomButton_Export.Text = "エクスポート"
        Me.CustomButton_Export.SetBounds(384, 318, 88, 28)
        Me.CustomButton_Close.Name = "CustomButton_Close"
        Me.CustomButton_Close.Text = "閉じる"
        Me.CustomButton_Close.SetBounds(476, 318, 88, 28)
        Me.Controls.AddRange(New Control() {label, CustomTextBox_FilePath, CustomButton_Browse, CheckBox_OutputColumns, DataGrid_Preview, CustomButton_Export, CustomButton_Close})
        Me.CancelButton = Me.CustomButton_Close
        Me.ClientSize = New Size(576, 358)
        Me.Text = "エクスポート"
    End Sub

    Private Sub CustomButton_Browse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomButton_Browse.Click
        Dim dialog As New SaveFileDialog
        ' Restricts the save dialog to .csv files. The path changes only on OK.
        dialog.Filter = "CSVファイル (*.csv)|*.csv"
        If dialog.ShowDialog() = DialogResult.OK Then
            CustomTextBox_FilePath.Text = dialog.FileName
        End If
    End Sub

    Private Sub CustomButton_Export_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomButton_Export.Click
        ' Only an empty path is rejected here; any other text goes to ExportFile.
        If CustomTextBox_FilePath.Text.Length = 0 Then
            SSMessageBox.Show("出力ファイルが入力されていません。", "未入力", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' The whole table is exported, not just the preview. The check box state is passed as the
        ' third argument, and the Boolean result picks which message is shown.
        If New ExportCSV().ExportFile(CustomTextBox_FilePath.Text, datatableExport, CheckBox_OutputColumns.Checked) Then
            SSMessageBox.Show("エクスポートが完了しました。", "エクスポート", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            SSMessageBox.Show("エクスポートに失敗しました。", "エクスポート", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub CustomButton_Close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomButton_Close.Click
        Me.Close()
    End Sub
End Class
