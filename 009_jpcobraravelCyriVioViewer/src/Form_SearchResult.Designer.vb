Partial Class Form_SearchResult
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	Friend WithEvents Panel_Button As System.Windows.Forms.Panel
	Friend WithEvents Panel_Exit As System.Windows.Forms.Panel
	Friend WithEvents CustomButton_Exit As jp.co.braravel.CustomComponent.CustomButton
	Friend WithEvents CustomButton_First As jp.co.braravel.CustomComponent.CustomButton
	Friend WithEvents ImageList_Allows As System.Windows.Forms.ImageList
	Friend WithEvents CustomButton_Back As jp.co.braravel.CustomComponent.CustomButton
	Friend WithEvents CustomButton_Next As jp.co.braravel.CustomComponent.CustomButton
	Friend WithEvents CustomButton_Last As jp.co.braravel.CustomComponent.CustomButton
	Friend WithEvents Panel_Result As System.Windows.Forms.Panel
	Friend WithEvents CustomTextBox_RowNumber As jp.co.braravel.CustomComponent.CustomTextBox
	Friend WithEvents CustomLabel_MaxRow As jp.co.braravel.CustomComponent.CustomLabel
	Friend WithEvents ToolBar_Search As System.Windows.Forms.ToolBar
	Friend WithEvents ToolBarButton_Print As System.Windows.Forms.ToolBarButton
	Friend WithEvents ImageList_ToolBar As System.Windows.Forms.ImageList
	Friend WithEvents ToolBarButton_Edit As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton_Sep1 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton_Searchs As System.Windows.Forms.ToolBarButton
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_SearchResult))
		Me.ToolBar_Search = New System.Windows.Forms.ToolBar
		Me.ToolBarButton_Searchs = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Edit = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Sep1 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Print = New System.Windows.Forms.ToolBarButton
		Me.ImageList_ToolBar = New System.Windows.Forms.ImageList(Me.components)
		Me.Panel_Button = New System.Windows.Forms.Panel
		Me.CustomLabel_MaxRow = New jp.co.braravel.CustomComponent.CustomLabel
		Me.CustomTextBox_RowNumber = New jp.co.braravel.CustomComponent.CustomTextBox
		Me.CustomButton_Last = New jp.co.braravel.CustomComponent.CustomButton
		Me.ImageList_Allows = New System.Windows.Forms.ImageList(Me.components)
		Me.CustomButton_Next = New jp.co.braravel.CustomComponent.CustomButton
		Me.CustomButton_Back = New jp.co.braravel.CustomComponent.CustomButton
		Me.CustomButton_First = New jp.co.braravel.CustomComponent.CustomButton
		Me.Panel_Exit = New System.Windows.Forms.Panel
		Me.CustomButton_Exit = New jp.co.braravel.CustomComponent.CustomButton
		Me.Panel_Result = New System.Windows.Forms.Panel
		Me.Panel_Button.SuspendLayout()
		Me.Panel_Exit.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolBar_Search
		'
		Me.ToolBar_Search.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_Searchs, Me.ToolBarButton_Edit, Me.ToolBarButton_Sep1, Me.ToolBarButton_Print})
		Me.ToolBar_Search.DropDownArrows = True
		Me.ToolBar_Search.ImageList = Me.ImageList_ToolBar
		Me.ToolBar_Search.Location = New System.Drawing.Point(0, 0)
		Me.ToolBar_Search.Name = "ToolBar_Search"
		Me.ToolBar_Search.ShowToolTips = True
		Me.ToolBar_Search.Size = New System.Drawing.Size(526, 28)
		Me.ToolBar_Search.TabIndex = 0
		'
		'ToolBarButton_Searchs
		'
		Me.ToolBarButton_Searchs.ImageIndex = 2
		Me.ToolBarButton_Searchs.ToolTipText = "検索結果一覧表示へ"
		'
		'ToolBarButton_Edit
		'
		Me.ToolBarButton_Edit.ImageIndex = 1
		Me.ToolBarButton_Edit.ToolTipText = "単票表示フォームを編集します"
		'
		'ToolBarButton_Sep1
		'
		Me.ToolBarButton_Sep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'ToolBarButton_Print
		'
		Me.ToolBarButton_Print.ImageIndex = 0
		Me.ToolBarButton_Print.ToolTipText = "現在表示されているレコードを印刷します"
		'
		'ImageList_ToolBar
		'
		Me.ImageList_ToolBar.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList_ToolBar.ImageStream = CType(resources.GetObject("ImageList_ToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList_ToolBar.TransparentColor = System.Drawing.Color.Transparent
		'
		'Panel_Button
		'
		Me.Panel_Button.Controls.Add(Me.CustomLabel_MaxRow)
		Me.Panel_Button.Controls.Add(Me.CustomTextBox_RowNumber)
		Me.Panel_Button.Controls.Add(Me.CustomButton_Last)
		Me.Panel_Button.Controls.Add(Me.CustomButton_Next)
		Me.Panel_Button.Controls.Add(Me.CustomButton_Back)
		Me.Panel_Button.Controls.Add(Me.CustomButton_First)
		Me.Panel_Button.Controls.Add(Me.Panel_Exit)
		Me.Panel_Button.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel_Button.Location = New System.Drawing.Point(0, 348)
		Me.Panel_Button.Name = "Panel_Button"
		Me.Panel_Button.Size = New System.Drawing.Size(526, 31)
		Me.Panel_Button.TabIndex = 1
		'
		'CustomLabel_MaxRow
		'
		Me.CustomLabel_MaxRow.AutoSize = True
		Me.CustomLabel_MaxRow.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
		Me.CustomLabel_MaxRow.ForcusedRect = False
		Me.CustomLabel_MaxRow.ForcusedRectColor = System.Drawing.Color.Red
		Me.CustomLabel_MaxRow.LabelType = jp.co.braravel.CustomComponent.CustomLabel.enumLabelType.Label
		Me.CustomLabel_MaxRow.Location = New System.Drawing.Point(136, 6)
		Me.CustomLabel_MaxRow.Name = "CustomLabel_MaxRow"
		Me.CustomLabel_MaxRow.Size = New System.Drawing.Size(35, 15)
		Me.CustomLabel_MaxRow.TabIndex = 3
		Me.CustomLabel_MaxRow.Text = "/XXXX"
		Me.CustomLabel_MaxRow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'CustomTextBox_RowNumber
		'
		Me.CustomTextBox_RowNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.CustomTextBox_RowNumber.CheckFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListCheckMethod.None
		Me.CustomTextBox_RowNumber.CountType = jp.co.braravel.CustomComponent.CustomTextBox.ListCountType.None
		Me.CustomTextBox_RowNumber.DataSource = Nothing
		Me.CustomTextBox_RowNumber.DateFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateFormat.None
		Me.CustomTextBox_RowNumber.DecodeFormat = jp.co.braravel.CustomComponent.CustomTextBox.ListDateDecodeFormat.Code8
		Me.CustomTextBox_RowNumber.DisplayMember = ""
		Me.CustomTextBox_RowNumber.EnabledToVisibled = False
		Me.CustomTextBox_RowNumber.Font = New System.Drawing.Font("ＦＡ ゴシック", 10.0!)
		Me.CustomTextBox_RowNumber.ForcusedRect = True
		Me.CustomTextBox_RowNumber.ForcusedRectColor = System.Drawing.Color.Red
		Me.CustomTextBox_RowNumber.Furigana = False
		Me.CustomTextBox_RowNumber.InputListOnly = False
		Me.CustomTextBox_RowNumber.IsInitial = False
		Me.CustomTextBox_RowNumber.Location = New System.Drawing.Point(76, 4)
		Me.CustomTextBox_RowNumber.MoveMaxLength = False
		Me.CustomTextBox_RowNumber.Name = "CustomTextBox_RowNumber"
		Me.CustomTextBox_RowNumber.NonReadOnlyBackColor = System.Drawing.Color.Empty
		Me.CustomTextBox_RowNumber.NonReadOnlyForeColor = System.Drawing.Color.Empty
		Me.CustomTextBox_RowNumber.NumberFormat = Nothing
		Me.CustomTextBox_RowNumber.OnEnterBoldedControl = Nothing
		Me.CustomTextBox_RowNumber.OnVisibledLinkControl = Nothing
		Me.CustomTextBox_RowNumber.ReadOnlyBackColor = System.Drawing.SystemColors.Control
		Me.CustomTextBox_RowNumber.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
		Me.CustomTextBox_RowNumber.RevVisibleControl = Nothing
		Me.CustomTextBox_RowNumber.SelectExact = False
		Me.CustomTextBox_RowNumber.Size = New System.Drawing.Size(56, 21)
		Me.CustomTextBox_RowNumber.TabIndex = 2
		Me.CustomTextBox_RowNumber.Text = "XXXX"
		Me.CustomTextBox_RowNumber.TextLink = False
		Me.CustomTextBox_RowNumber.UseFloatNumber = False
		Me.CustomTextBox_RowNumber.UseToolTip = Nothing
		Me.CustomTextBox_RowNumber.UseToolTipText = ""
		Me.CustomTextBox_RowNumber.ValueMember = ""
		'
		'CustomButton_Last
		'
		Me.CustomButton_Last.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CustomButton_Last.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
		Me.CustomButton_Last.ForcusedRectBackColor = System.Drawing.Color.Transparent
		Me.CustomButton_Last.ForcusedRectColor = System.Drawing.Color.Red
		Me.CustomButton_Last.ImageIndex = 3
		Me.CustomButton_Last.ImageList = Me.ImageList_Allows
		Me.CustomButton_Last.Location = New System.Drawing.Point(220, 4)
		Me.CustomButton_Last.MouseHoverOffColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Last.MouseHoverOnColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Last.Name = "CustomButton_Last"
		Me.CustomButton_Last.Size = New System.Drawing.Size(28, 20)
		Me.CustomButton_Last.TabIndex = 5
		'
		'ImageList_Allows
		'
		Me.ImageList_Allows.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList_Allows.ImageStream = CType(resources.GetObject("ImageList_Allows.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList_Allows.TransparentColor = System.Drawing.Color.Transparent
		'
		'CustomButton_Next
		'
		Me.CustomButton_Next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CustomButton_Next.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
		Me.CustomButton_Next.ForcusedRectBackColor = System.Drawing.Color.Transparent
		Me.CustomButton_Next.ForcusedRectColor = System.Drawing.Color.Red
		Me.CustomButton_Next.ImageIndex = 2
		Me.CustomButton_Next.ImageList = Me.ImageList_Allows
		Me.CustomButton_Next.Location = New System.Drawing.Point(188, 4)
		Me.CustomButton_Next.MouseHoverOffColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Next.MouseHoverOnColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Next.Name = "CustomButton_Next"
		Me.CustomButton_Next.Size = New System.Drawing.Size(28, 20)
		Me.CustomButton_Next.TabIndex = 4
		'
		'CustomButton_Back
		'
		Me.CustomButton_Back.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CustomButton_Back.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
		Me.CustomButton_Back.ForcusedRectBackColor = System.Drawing.Color.Transparent
		Me.CustomButton_Back.ForcusedRectColor = System.Drawing.Color.Red
		Me.CustomButton_Back.ImageIndex = 1
		Me.CustomButton_Back.ImageList = Me.ImageList_Allows
		Me.CustomButton_Back.Location = New System.Drawing.Point(44, 4)
		Me.CustomButton_Back.MouseHoverOffColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Back.MouseHoverOnColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Back.Name = "CustomButton_Back"
		Me.CustomButton_Back.Size = New System.Drawing.Size(28, 20)
		Me.CustomButton_Back.TabIndex = 1
		'
		'CustomButton_First
		'
		Me.CustomButton_First.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CustomButton_First.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
		Me.CustomButton_First.ForcusedRectBackColor = System.Drawing.Color.Transparent
		Me.CustomButton_First.ForcusedRectColor = System.Drawing.Color.Red
		Me.CustomButton_First.ImageIndex = 0
		Me.CustomButton_First.ImageList = Me.ImageList_Allows
		Me.CustomButton_First.Location = New System.Drawing.Point(12, 4)
		Me.CustomButton_First.MouseHoverOffColor = System.Drawing.SystemColors.Control
		Me.CustomButton_First.MouseHoverOnColor = System.Drawing.SystemColors.Control
		Me.CustomButton_First.Name = "CustomButton_First"
		Me.CustomButton_First.Size = New System.Drawing.Size(28, 20)
		Me.CustomButton_First.TabIndex = 0
		'
		'Panel_Exit
		'
		Me.Panel_Exit.Controls.Add(Me.CustomButton_Exit)
		Me.Panel_Exit.Dock = System.Windows.Forms.DockStyle.Right
		Me.Panel_Exit.Location = New System.Drawing.Point(422, 0)
		Me.Panel_Exit.Name = "Panel_Exit"
		Me.Panel_Exit.Size = New System.Drawing.Size(104, 31)
		Me.Panel_Exit.TabIndex = 6
		'
		'CustomButton_Exit
		'
		Me.CustomButton_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CustomButton_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CustomButton_Exit.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
		Me.CustomButton_Exit.ForcusedRectBackColor = System.Drawing.Color.Transparent
		Me.CustomButton_Exit.ForcusedRectColor = System.Drawing.Color.Red
		Me.CustomButton_Exit.Location = New System.Drawing.Point(4, 4)
		Me.CustomButton_Exit.MouseHoverOffColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Exit.MouseHoverOnColor = System.Drawing.SystemColors.Control
		Me.CustomButton_Exit.Name = "CustomButton_Exit"
		Me.CustomButton_Exit.Size = New System.Drawing.Size(92, 24)
		Me.CustomButton_Exit.TabIndex = 0
		Me.CustomButton_Exit.Text = "閉じる"
		'
		'Panel_Result
		'
		Me.Panel_Result.AutoScroll = True
		Me.Panel_Result.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel_Result.Location = New System.Drawing.Point(0, 28)
		Me.Panel_Result.Name = "Panel_Result"
		Me.Panel_Result.Size = New System.Drawing.Size(526, 320)
		Me.Panel_Result.TabIndex = 2
		'
		'Form_SearchResult
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.CancelButton = Me.CustomButton_Exit
		Me.ClientSize = New System.Drawing.Size(526, 379)
		Me.Controls.Add(Me.Panel_Result)
		Me.Controls.Add(Me.Panel_Button)
		Me.Controls.Add(Me.ToolBar_Search)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "Form_SearchResult"
		Me.Text = "検索結果"
		Me.Panel_Button.ResumeLayout(False)
		Me.Panel_Exit.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
