' Exposes colors stored as strings in a one-row DataTable as Color properties, so a property grid
' can edit them. Each class keeps one table, and every getter reads a named column of Rows(0) and
' turns the string into a Color with the ColorTranString helper. Every setter converts back,
' writes the string into that column and calls AcceptChanges. The table and its columns come in
' through ColorData, and NewRow then replaces any rows with one row of defaults. One of these must
' have supplied row zero before any color property is used. Subclasses only add properties over
' further columns.
Imports jp.co.braravel.FormColorSettings
Imports System.ComponentModel

#Region "基底クラス"

Public Class ColorSettingBase

    ''' <summary>
    ''' All reads and writes go to Rows(0) of this table. A column must exist for each property that
    ''' is used, because NewRow fills columns but never adds them.
    ''' </summary>
    Protected DataTable_ColorSettingBase As New DataTable
    ''' <summary>
    ''' Color型から文字列への変換
    ''' </summary>
    Protected Color2StringConverter As New jp.co.braravel.FormColorSettings.ColorTranString

    ''' <summary>
    ''' Reads column 文字 of the first row, so it fails if the table has no row or lacks that column.
    ''' </summary>
    <CategoryAttribute("配色設定")> _
    Public Property 文字色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("文字").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("文字") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            ' AcceptChanges marks the row Unchanged at once, so the table never holds pending
            ' edits and RowState cannot show which colors were changed.
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property

    <CategoryAttribute("配色設定")> _
    Public Property 背景色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("背景").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("背景") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid. The getter returns a copy, so callers cannot change this
    ''' instance's data through it. The setter keeps the given table itself, so later edits to that
    ''' table show through the color properties.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property ColorData() As DataTable
        Get
            Return DataTable_ColorSettingBase.Copy
        End Get
        Set(ByVal value As DataTable)
            DataTable_ColorSettingBase = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces all rows with one default row. A column whose name contains 背景 gets the string
    ''' Control, and any other column gets WindowText. For example, columns 文字, 背景 and 表題の背景 become
    ''' WindowText, Control and Control.
    ''' </summary>
    Public Sub NewRow()
        Me.DataTable_ColorSettingBase.Rows.Clear()
        Dim tmpColorData As DataRow = Me.DataTable_ColorSettingBase.NewRow
        tmpColorData.BeginEdit()
        For Each tmpDataColumn As DataColumn In Me.DataTable_ColorSettingBase.Columns
            If tmpDataColumn.ColumnName.IndexOf("背景") >= 0 Then
                tmpColorData.Item(tmpDataColumn.ColumnName) = "Control"
            Else
                tmpColorData.Item(tmpDataColumn.ColumnName) = "WindowText"
            End If
        Next

        tmpColorData.EndEdit()
        Me.DataTable_ColorSettingBase.Rows.Add(tmpColorData)
        ' Committing the new row leaves it Unchanged, the same state each setter leaves behind.
        Me.DataTable_ColorSettingBase.AcceptChanges()
    End Sub
End Class
#End Region

#Region "ボタン"
''' <summary>
''' Adds nothing to the base, so its table needs only the 文字 and 背景 columns that the inherited
''' properties read.
''' </summary>
Public Class ColorSettingButton
    Inherits ColorSettingBase
End Class

#End Region

#Region "ラベル"
Public Class ColorSettingLabel
    Inherits ColorSettingBase
End Class
''' <summary>
''' Uses the same two columns as the label and differs only by type.
''' </summary>
Public Class ColorSettingCautionLabel
    Inherits ColorSettingLabel
End Class
#End Region


#Region "データグリッド"
''' <summary>
''' Adds six properties over their own columns of the same row. The inherited 文字 and 背景 properties
''' still need their columns as well.
''' </summary>
Public Class ColorSettingDataGrid
    Inherits ColorSettingBase
    <CategoryAttribute("配色設定")> _
    Public Property データグリッドの背景色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("データグリッドの背景").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("データグリッドの背景") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property


    <CategoryAttribute("配色設定")> _
    Public Property 表題の背景色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("表題の背景").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("表題の背景") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property

    <CategoryAttribute("配色設定")> _
    Public Property 表題の文字色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("表題の文字").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("表題の文字") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property

    ''' <summary>
    ''' Reads the 偶数列の背景 column. Because that name contains 背景, NewRow gives it Control rather than
    ''' WindowText.
    ''' </summary>
    <CategoryAttribute("配色設定")> _
    Public Property 偶数列の色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("偶数列の背景").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("偶数列の背景") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property

    <CategoryAttribute("配色設定")> _
    Public Property ヘッダの背景色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("ヘッダの背景").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("ヘッダの背景") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property

    <CategoryAttribute("配色設定")> _
    Public Property ヘッダの文字色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("ヘッダの文字").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("ヘッダの文字") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property

End Class
#End Region

#Region "インプットボックス"
''' <summary>
''' Both properties map to the リードオンリー columns. After NewRow, リードオンリー文字 starts as WindowText and
''' リードオンリー背景 starts as Control.
''' </summary>
Public Class ColorSettingInputBox
    Inherits ColorSettingBase


    <CategoryAttribute("配色設定")> _
    Public Property 無効時の文字色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("リードオンリー文字").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("リードオンリー文字") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property


    <CategoryAttribute("配色設定")> _
    Public Property 無効時の背景色() As Color
        Get
            Return Color2StringConverter.StringToColor(Me.DataTable_ColorSettingBase.Rows(0)("リードオンリー背景").ToString)
        End Get
        Set(ByVal value As Color)
            Me.DataTable_ColorSettingBase.Rows(0).BeginEdit()
            Me.DataTable_ColorSettingBase.Rows(0)("リードオンリー背景") = Color2StringConverter.ColorToString(value)
            Me.DataTable_ColorSettingBase.Rows(0).EndEdit()
            Me.DataTable_ColorSettingBase.AcceptChanges()
        End Set
    End Property
End Class
#End Region
