''' <summary>
''' 配色設定（COLORSETTING\*.XML、ColorSettingsFilePath の XML）のデータセット
''' 各テーブルは1行で、列の値は色名または "R,G,B"（FormColorSettings.ColorTranString）
''' </summary>
Public Class Dataset_DefaultColorSettings
    Inherits DataSet

    ''' <summary>
    ''' Six tables are created here but no rows; the rows arrive through ReadXml. WriteXml uses
    ''' DataSetName as the root element.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "Dataset_DefaultColorSettings"
        ' Every table gets 文字 and 背景 first and then the listed columns. That gives 入力項目配色 four
        ' columns, データグリッド配色 eight, and the other four tables two each.
        AddTable("入力項目配色", "リードオンリー文字", "リードオンリー背景")
        AddTable("注釈ラベル配色")
        AddTable("ラベル配色")
        AddTable("基本配色")
        AddTable("データグリッド配色", "データグリッドの背景", "表題の背景", "表題の文字", "偶数列の背景", "ヘッダの背景", "ヘッダの文字")
        AddTable("ボタン配色")
    End Sub

    ''' <summary>
    ''' 列「文字」「背景」と指定の列を持つテーブルを追加する
    ''' </summary>
    Private Sub AddTable(ByVal stringTableName As String, ByVal ParamArray stringColumnNames() As String)
        ' The columns are added without a type, so they default to String. A repeated table name
        ' would make Tables.Add throw.
        Dim tableColor As DataTable = Me.Tables.Add(stringTableName)
        tableColor.Columns.Add("文字")
        tableColor.Columns.Add("背景")
        For Each stringColumnName As String In stringColumnNames
            tableColor.Columns.Add(stringColumnName)
        Next
    End Sub

    ''' <summary>
    ''' Each property looks its table up by name on every call.
    ''' </summary>
    Public ReadOnly Property 入力項目配色() As DataTable
        Get
            Return Me.Tables("入力項目配色")
        End Get
    End Property

    Public ReadOnly Property 注釈ラベル配色() As DataTable
        Get
            Return Me.Tables("注釈ラベル配色")
        End Get
    End Property

    Public ReadOnly Property ラベル配色() As DataTable
        Get
            Return Me.Tables("ラベル配色")
        End Get
    End Property

    Public ReadOnly Property 基本配色() As DataTable
        Get
            Return Me.Tables("基本配色")
        End Get
    End Property

    Public ReadOnly Property データグリッド配色() As DataTable
        Get
            Return Me.Tables("データグリッド配色")
        End Get
    End Property

    Public ReadOnly Property ボタン配色() As DataTable
        Get
            Return Me.Tables("ボタン配色")
        End Get
    End Property

End Class
