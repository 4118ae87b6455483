Imports jp.co.braravel.CustomComponent

''' <summary>
''' 帳票接続定義 初期画面: the connection definitions of the chosen family (ちょうひょうくん .TCD,
''' けんさくくん .KCD), with new, edit and delete through Form_New.
''' </summary>
Public Class Form_Init
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton_TyouhyouKun As RadioButton
    Friend WithEvents RadioButton_KensakuKun As RadioButton
    Friend WithEvents ListBox_ConnectList As ListBox
    Friend WithEvents CustomButton_New As CustomButton
    Friend WithEvents CustomButton_Edit As CustomButton
    Friend WithEvents CustomButton_Delete As CustomButton
    Friend WithEvents CustomButton_Close As CustomButton

    ''' <summary>
    ''' Holds the one open form; GetInstance creates it on first use and Dispose clears it, so a
    ''' later call builds a fresh form instead of returning a disposed one.
    ''' </summary>
    Private Shared instance As Form_Init = Nothing

    ''' <summary>
    ''' The constructor is private, so the form can only be obtained through GetInstance.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Shared Function GetInstance() As Form_Init
        If instance Is Nothing Then
            instance = New Form_Init
        End If
        Return instance
    End Function

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        instance = Nothing
    End Sub

    Private Sub InitializeComponent()
        Me.RadioButton_TyouhyouKun = New RadioButton
        Me.RadioButton_KensakuKun = New RadioButton
        Me.ListBox_ConnectList = New ListBox
        Me.CustomButton_New = New CustomButton
        Me.CustomButton_Edit = New CustomButton
        Me.CustomButton_Delete = New CustomButton
        Me.CustomButton_Close = New CustomButton
        Me.RadioButton_TyouhyouKun.Name = "RadioButton_TyouhyouKun"
        Me.RadioButton_TyouhyouKun.Location = New System.Drawing.Point(16, 12)
        Me.RadioButton_TyouhyouKun.Size = New System.Drawing.Size(140, 24)
        Me.RadioButton_TyouhyouKun.Text = "ちょうひょうくん"
        Me.RadioButton_TyouhyouKun.Checked = True
        Me.RadioButton_KensakuKun.Name = "RadioButton_KensakuKun"
        Me.RadioButton_KensakuKun.Location = New System.Drawing.Point(164, 12)
        Me.RadioButton_KensakuKun.Size = New System.Drawing.Size(140, 24)
        Me.RadioButton_KensakuKun.Text = "けんさくくん"
        Me.ListBox_ConnectList.Name = "ListBox_ConnectList"
        Me.ListBox_ConnectList.Location = New System.Drawing.Point(16, 44)
        Me.ListBox_ConnectList.Size = New System.Drawing.Size(288, 244)
        Dim buttons As CustomButton() = {CustomButton_New, CustomButton_Edit, CustomButton_Delete, CustomButton_Close}
        Dim texts As String() = {"新規作成", "編集", "削除", "閉じる"}
        For index As Integer = 0 To buttons.Length - 1
            buttons(index).FlatStyle = FlatStyle.Flat
            buttons(index).Location = New System.Drawing.Point(320, 44 + index * 32)
            buttons(index).Size = New System.Drawing.Size(84, 24)
            buttons(index).Text = texts(index)
        Next
        Me.ClientSize = New System.Drawing.Size(420, 304)
        Me.Controls.AddRange(New Control() {RadioButton_TyouhyouKun, RadioButton_KensakuKun, ListBox_ConnectList, CustomButton_New, CustomButton_Edit, CustomButton_Delete, CustomButton_Close})
        Me.Text = "帳票接続定義"
    End Sub

    Public ReadOnly Property EditType() As Form_New.enumEditType
        Get
            ' The family is けんさくくん only when that button is checked; any other state counts as
            ' ちょうひょうくん.
            If Me.RadioButton_KensakuKun.Checked Then
                Return Form_New.enumEditType.KensakuKun
            End If
            Return Form_New.enumEditType.TyouhyouKun
        End Get
    End Property

    ''' <summary>
    ''' 接続定義の一覧を読み直す
    ''' </summary>
    Private Sub ListLoad() Handles MyBase.Load, RadioButton_TyouhyouKun.CheckedChanged
        ' Handling CheckedChanged on one button is enough: the two buttons form a group, so
        ' switching either way changes its Checked state and reloads.
        Me.ListBox_ConnectList.Items.Clear()
        ' The folder comes from the path Form_New builds for an empty name; if the folder is
        ' missing, the list stays empty.
        Dim stringDirectory As String = IO.Path.GetDirectoryName(Form_New.GetDefineFilePath(EditType, ""))
        If IO.Directory.Exists(stringDirectory) Then
            ' The file-name part of the path built for the name "*" is the search pattern, so only
            ' that family's files are listed, shown without extension.
            For Each stringFile As String In IO.Directory.GetFiles(stringDirectory, IO.Path.GetFileName(Form_New.GetDefineFilePath(EditType, "*")))
                Me.ListBox_ConnectList.Items.Add(IO.Path.GetFileNameWithoutExtension(stringFile))
            Next
        End If
    End Sub

    ''' <summary>
    ''' 新規作成 (no name) or 編集 through Form_New.
    ''' </summary>
    Private Sub ShowFormNew(ByVal stringConnectName As String)
        Dim form As Form_New = Form_New.GetInstance
        ' EditType is set before OpenDefine, so the definition is read with the family chosen
        ' here.
        form.EditType = EditType
        If stringConnectName.Length > 0 Then
            form.OpenDefine(stringConnectName)
        End If
        form.ShowDialog(Me)
        ' The form is disposed after the modal dialog closes, and the list is then reloaded to
        ' show any saved or renamed definition.
        form.Dispose()
        ListLoad()
    End Sub

    Private Sub CustomButton_New_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_New.Click
        ShowFormNew("")
    End Sub

    ''' <summary>
    ''' A double-click on the list also edits; nothing happens without a selection.
    ''' </summary>
    Private Sub CustomButton_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_Edit.Click, ListBox_ConnectList.DoubleClick
        If Not Me.ListBox_ConnectList.SelectedItem Is Nothing Then
            ShowFormNew(Me.ListBox_ConnectList.SelectedItem.ToString)
        End If
    End Sub

    Private Sub CustomButton_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_Delete.Click
        If Me.ListBox_ConnectList.SelectedItem Is Nothing Then
            Return
        End If
        Dim stringName As String = Me.ListBox_ConnectList.SelectedItem.ToString
        If SSMessageBox.Show("接続定義「" & stringName & "」を削除しますか？", "削除", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The path is built the same way as the listing, so the deleted file is the one shown.
            IO.File.Delete(Form_New.GetDefineFilePath(EditType, stringName))
            ListLoad()
        End If
    End Sub

    Private Sub CustomButton_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomButton_Close.Click
        Me.Close()
    End Sub

End Class
