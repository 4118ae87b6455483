Imports jp.co.braravel.CustomComponent

Partial Class Form_PluginInfo
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	' Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	Friend WithEvents CustomButton_Close As jp.co.braravel.CustomComponent.CustomButton
	Friend WithEvents DataGrid_PluginInfo As System.Windows.Forms.DataGrid
	Friend WithEvents m_DataSet_PluginInfo As System.Data.DataSet
	Friend WithEvents DataTable_PluginInfo As System.Data.DataTable
	Friend WithEvents DataColumn1 As System.Data.DataColumn
	Friend WithEvents DataColumn2 As System.Data.DataColumn
	Friend WithEvents DataColumn3 As System.Data.DataColumn
	Private WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
	Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents CustomButton_Install As jp.co.braravel.CustomComponent.CustomButton
	Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

	' 変更するには、Windows フォーム デザイナを使用してください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.CustomButton_Close = New jp.co.braravel.CustomComponent.CustomButton
		Me.DataGrid_PluginInfo = New System.Windows.Forms.DataGrid
		Me.m_DataSet_PluginInfo = New System.Data.DataSet
		Me.DataTable_PluginInfo = New System.Data.DataTable
		Me.DataColumn1 = New System.Data.DataColumn
		Me.DataColumn2 = New System.Data.DataColumn
		Me.DataColumn3 = New System.Data.DataColumn
		Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
		Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.CustomButton_Install = New jp.co.braravel.CustomComponent.CustomButton
		Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
		CType(Me.DataGrid_PluginInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.m_DataSet_PluginInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DataTable_PluginInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'CustomButton_Close
		'
		Me.CustomButton_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CustomButton_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CustomButton_Close.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
		Me.CustomButton_Close.ForcusedRectBackColor = System.Drawing.Color.Transparent
		Me.CustomButton_Close.ForcusedRectColor = System.Drawing.Color.Red
		Me.CustomButton_Close.Location = New System.Drawing.Point(392, 164)
		Me.CustomButton_Close.MouseHoverOffColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Close.MouseHoverOnColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Close.Name = "CustomButton_Close"
		Me.CustomButton_Close.Size = New System.Drawing.Size(75, 24)
		Me.CustomButton_Close.TabIndex = 2
		Me.CustomButton_Close.Text = "閉じる"
		'
		'DataGrid_PluginInfo
		'
		Me.DataGrid_PluginInfo.CaptionVisible = False
		Me.DataGrid_PluginInfo.DataMember = "PluginInfo"
		Me.DataGrid_PluginInfo.DataSource = Me.m_DataSet_PluginInfo
		Me.DataGrid_PluginInfo.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.DataGrid_PluginInfo.Location = New System.Drawing.Point(4, 4)
		Me.DataGrid_PluginInfo.Name = "DataGrid_PluginInfo"
		Me.DataGrid_PluginInfo.Size = New System.Drawing.Size(464, 156)
		Me.DataGrid_PluginInfo.TabIndex = 0
		Me.DataGrid_PluginInfo.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
		'
		'm_DataSet_PluginInfo
		'
		Me.m_DataSet_PluginInfo.DataSetName = "NewDataSet"
		Me.m_DataSet_PluginInfo.Locale = New System.Globalization.CultureInfo("ja-JP")
		Me.m_DataSet_PluginInfo.Tables.AddRange(New System.Data.DataTable() {Me.DataTable_PluginInfo})
		'
		'DataTable_PluginInfo
		'
		Me.DataTable_PluginInfo.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3})
		Me.DataTable_PluginInfo.TableName = "PluginInfo"
		'
		'DataColumn1
		'
		Me.DataColumn1.ColumnName = "プラグイン機能名"
		'
		'DataColumn2
		'
		Me.DataColumn2.ColumnName = "バージョン"
		'
		'DataColumn3
		'
		Me.DataColumn3.ColumnName = "説明"
		'
		'DataGridTableStyle1
		'
		Me.DataGridTableStyle1.DataGrid = Me.DataGrid_PluginInfo
		Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3})
		Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.DataGridTableStyle1.MappingName = "PluginInfo"
		Me.DataGridTableStyle1.ReadOnly = True
		'
		'DataGridTextBoxColumn1
		'
		Me.DataGridTextBoxColumn1.Format = ""
		Me.DataGridTextBoxColumn1.FormatInfo = Nothing
		Me.DataGridTextBoxColumn1.HeaderText = "プラグイン機能名"
		Me.DataGridTextBoxColumn1.MappingName = "プラグイン機能名"
		Me.DataGridTextBoxColumn1.Width = 180
		'
		'DataGridTextBoxColumn2
		'
		Me.DataGridTextBoxColumn2.Format = ""
		Me.DataGridTextBoxColumn2.FormatInfo = Nothing
		Me.DataGridTextBoxColumn2.HeaderText = "バージョン"
		Me.DataGridTextBoxColumn2.MappingName = "バージョン"
		Me.DataGridTextBoxColumn2.Width = 75
		'
		'DataGridTextBoxColumn3
		'
		Me.DataGridTextBoxColumn3.Format = ""
		Me.DataGridTextBoxColumn3.FormatInfo = Nothing
		Me.DataGridTextBoxColumn3.HeaderText = "説明"
		Me.DataGridTextBoxColumn3.MappingName = "説明"
		Me.DataGridTextBoxColumn3.Width = 170
		'
		'CustomButton_Install
		'
		Me.CustomButton_Install.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CustomButton_Install.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
		Me.CustomButton_Install.ForcusedRectBackColor = System.Drawing.Color.Transparent
		Me.CustomButton_Install.ForcusedRectColor = System.Drawing.Color.Red
		Me.CustomButton_Install.Location = New System.Drawing.Point(4, 164)
		Me.CustomButton_Install.MouseHoverOffColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Install.MouseHoverOnColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Install.Name = "CustomButton_Install"
		Me.CustomButton_Install.Size = New System.Drawing.Size(96, 24)
		Me.CustomButton_Install.TabIndex = 1
		Me.CustomButton_Install.Text = "インストール"
		'
		'FolderBrowserDialog1
		'
		Me.FolderBrowserDialog1.Description = "解凍したプラグインフォルダを選択してください。"
		'
		'Form_PluginInfo
		'
		Me.AcceptButton = Me.CustomButton_Install
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.CancelButton = Me.CustomButton_Close
		Me.ClientSize = New System.Drawing.Size(470, 191)
		Me.ControlBox = False
		Me.Controls.Add(Me.CustomButton_Install)
		Me.Controls.Add(Me.DataGrid_PluginInfo)
		Me.Controls.Add(Me.CustomButton_Close)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Name = "Form_PluginInfo"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "プラグイン情報"
		CType(Me.DataGrid_PluginInfo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.m_DataSet_PluginInfo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DataTable_PluginInfo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
