Imports Mono.Data.Sqlite

''' <summary>
'''   基盤DBへの接続とSQLの実行を行うクラス
''' </summary>
''' <remarks>
'''   基盤DBは起動フォルダの data.mdb（SQLiteのファイル）。
'''   SQLはDBField/DBFieldsから組み立て、値はすべてパラメータで渡す。
''' </remarks>
Public Class DBControl

    '''【フィールド】基盤DBのファイル名（起動フォルダ）
    Public Const DataFileName As String = "data.mdb"

    '''【フィールド】インスタンス
    Private Shared m_DBControl As DBControl

    '''【フィールド】コネクション
    Protected m_SqliteConnection As SqliteConnection

    '''【フィールド】トランザクション
    Protected m_SqliteTransaction As SqliteTransaction

    ''' <summary>
    '''  コンストラクタ
    ''' </summary>
    Protected Sub New()
        ' The connection is only built here; FailIfMissing=True makes Open fail when data.mdb is
        ' absent from the startup folder instead of creating an empty database.
        m_SqliteConnection = New SqliteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, DataFileName) & ConnectString)
    End Sub

    ''' <summary>
    '''  インスタンスの取得
    ''' </summary>
    Public Shared Function GetInstance() As DBControl
        ' The first call creates the instance and every later call returns it, so all callers
        ' share one connection and one current transaction.
        If m_DBControl Is Nothing Then
            m_DBControl = New DBControl()
        End If
        Return m_DBControl
    End Function

    ''' <summary>
    '''  接続文字列の「Data Source=ファイル」に続けるオプション
    ''' </summary>
    Public ReadOnly Property ConnectString() As String
        Get
            Return ";FailIfMissing=True"
        End Get
    End Property

    ''' <summary>
    '''  接続中かどうか
    ''' </summary>
    Public ReadOnly Property IsConnected() As Boolean
        Get
            ' Only the Open state counts, so Open tries to open the connection again from any
            ' other state.
            Return m_SqliteConnection.State = ConnectionState.Open
        End Get
    End Property

    ''' <summary>
    '''  接続
    ''' </summary>
    Public Sub Open()
        ' Calling Open on an open connection does nothing, which lets callers such as Form_Login
        ' open without checking first.
        If Not IsConnected Then
            m_SqliteConnection.Open()
        End If
    End Sub

    ''' <summary>
    '''  切断
    ''' </summary>
    Public Sub Close()
        ' The transaction reference is dropped first, so after a reopen CreateCommand gives
        ' commands that run without a transaction.
        m_SqliteTransaction = Nothing
        m_SqliteConnection.Close()
    End Sub

    ''' <summary>
    '''  トランザクション開始
    ''' </summary>
    Public Sub BeginTransaction()
        ' Until CommitTransaction or RollbackTransaction, every command made by CreateCommand is
        ' enlisted in this transaction.
        m_SqliteTransaction = m_SqliteConnection.BeginTransaction()
    End Sub

    ''' <summary>
    '''  コミット
    ''' </summary>
    Public Sub CommitTransaction()
        ' Needs a prior BeginTransaction; afterwards new commands run outside any transaction
        ' again.
        m_SqliteTransaction.Commit()
        m_SqliteTransaction = Nothing
    End Sub

    ''' <summary>
    '''  ロールバック
    ''' </summary>
    Public Sub RollbackTransaction()
        ' Does nothing when no transaction is open, so error paths can call it without checking.
        If Not m_SqliteTransaction Is Nothing Then
            m_SqliteTransaction.Rollback()
            m_SqliteTransaction = Nothing
        End If
    End Sub

    ''' <summary>
    '''  テーブルの取得
    ''' </summary>
    ''' <param name="stringTableName">テーブル名（DataSetのテーブル名にもなる）</param>
    ''' <param name="dbFieldsSelect">取得する列（Nothing：全列）</param>
    ''' <param name="dbFieldsWhere">条件（Nothing：全件）</param>
    ''' <param name="stringOrderBy">並び順（""：指定なし）</param>
    Public Function SelectTable(ByVal stringTableName As String, ByVal dbFieldsSelect As DBFields, ByVal dbFieldsWhere As DBFields, ByVal stringOrderBy As String) As DataSet
        Dim command As SqliteCommand = CreateCommand()
        ' Each name is added with a leading ", " that Substring(2) strips: the default gives "*",
        ' and fields A and B give "[A], [B]"; a non-Nothing but empty DBFields leaves "" and
        ' Substring(2) throws.
        Dim stringColumns As String = ", *"
        If Not dbFieldsSelect Is Nothing Then
            stringColumns = ""
            For Each field As DBField In dbFieldsSelect
                stringColumns &= ", [" & field.FieldName & "]"
            Next
        End If
        ' CreateWhere adds its parameters to this same command; the table name and stringOrderBy
        ' go into the SQL text as given, not as parameters.
        command.CommandText = "SELECT " & stringColumns.Substring(2) & " FROM [" & stringTableName & "]" & CreateWhere(command, dbFieldsWhere)
        If stringOrderBy <> "" Then
            command.CommandText &= " ORDER BY " & stringOrderBy
        End If

        Dim dataSetResult As New DataSet
        Dim adapter As New SqliteDataAdapter(command)
        ' The DataTable takes the table's name, so results can be read as Tables(stringTableName)
        ' or Tables(0).
        adapter.Fill(dataSetResult, stringTableName)
        Return dataSetResult
    End Function

    ''' <summary>
    '''  登録
    ''' </summary>
    Public Function InsertQuery(ByVal stringTableName As String, ByVal dbFieldsInsert As DBFields) As Boolean
        Dim command As SqliteCommand = CreateCommand()
        Dim stringColumns As String = ""
        Dim stringValues As String = ""
        ' For fields 名前 = "a" and 値 = Nothing this builds INSERT INTO [t] ([名前], [値]) VALUES (?,
        ' ?) with "a" and NULL; an empty field list makes Substring throw.
        For Each field As DBField In dbFieldsInsert
            stringColumns &= ", [" & field.FieldName & "]"
            stringValues &= ", ?"
            AddParameter(command, field.FieldValue)
        Next
        command.CommandText = "INSERT INTO [" & stringTableName & "] (" & stringColumns.Substring(2) & ") VALUES (" & stringValues.Substring(2) & ")"
        Return ExecuteQuery(command)
    End Function

    ''' <summary>
    '''  更新
    ''' </summary>
    Public Function UpdateQuery(ByVal stringTableName As String, ByVal dbFieldsSet As DBFields, ByVal dbFieldsWhere As DBFields) As Boolean
        Dim command As SqliteCommand = CreateCommand()
        Dim stringSet As String = ""
        ' The SET parameters are added before CreateWhere adds the WHERE ones, matching the
        ' left-to-right order of the positional ? markers.
        For Each field As DBField In dbFieldsSet
            stringSet &= ", [" & field.FieldName & "] = ?"
            AddParameter(command, field.FieldValue)
        Next
        ' With dbFieldsWhere Nothing, every row of the table is updated.
        command.CommandText = "UPDATE [" & stringTableName & "] SET " & stringSet.Substring(2) & CreateWhere(command, dbFieldsWhere)
        Return ExecuteQuery(command)
    End Function

    ''' <summary>
    '''  削除
    ''' </summary>
    Public Function DeleteQuery(ByVal stringTableName As String, ByVal dbFieldsWhere As DBFields) As Boolean
        Dim command As SqliteCommand = CreateCommand()
        ' With dbFieldsWhere Nothing, or only Like/Start conditions with "" values, every row is
        ' deleted.
        command.CommandText = "DELETE FROM [" & stringTableName & "]" & CreateWhere(command, dbFieldsWhere)
        Return ExecuteQuery(command)
    End Function

    ''' <summary>
    '''  DataSetの変更をテーブルへ反映する
    ''' </summary>
    ''' <remarks>
    '''  主キーで行を特定する。失敗した行はRowErrorに記録される（HasErrorsで確認）。
    ''' </remarks>
    Public Function UpdateDataSet(ByVal dataSetUpdate As DataSet, ByVal stringTableName As String) As Integer
        ' The SELECT only tells the command builder the table's columns and key; the builder then
        ' makes the INSERT, UPDATE and DELETE commands that Update uses.
        Dim adapter As New SqliteDataAdapter("SELECT * FROM [" & stringTableName & "]", m_SqliteConnection)
        Dim builder As New SqliteCommandBuilder(adapter)
        ' Failing rows get a RowError and the rest go on, so the return value counts only the rows
        ' that were applied.
        adapter.ContinueUpdateOnError = True
        Return adapter.Update(dataSetUpdate, stringTableName)
    End Function

    ''' <summary>
    '''  コマンドの作成（トランザクション中はそのトランザクションで実行する）
    ''' </summary>
    Protected Function CreateCommand() As SqliteCommand
        Dim command As SqliteCommand = m_SqliteConnection.CreateCommand()
        ' Nothing when no transaction is open, in which case the command runs on its own.
        command.Transaction = m_SqliteTransaction
        Return command
    End Function

    ''' <summary>
    '''  パラメータの追加（Nothing は NULL）
    ''' </summary>
    Protected Sub AddParameter(ByVal command As SqliteCommand, ByVal objectValue As Object)
        Dim parameter As SqliteParameter = command.CreateParameter()
        ' Nothing is sent as DBNull so that the column receives NULL.
        If objectValue Is Nothing Then
            objectValue = DBNull.Value
        End If
        parameter.Value = objectValue
        command.Parameters.Add(parameter)
    End Sub

    ''' <summary>
    '''  更新系SQLの実行
    ''' </summary>
    Protected Function ExecuteQuery(ByVal command As SqliteCommand) As Boolean
        Try
            ' Only SqliteException becomes a False result; any other exception reaches the caller.
            command.ExecuteNonQuery()
            Return True
        Catch ex As SqliteException
            Dim outputError As OutputError = New OutputError(ex, command.CommandText)
            Return False
        End Try
    End Function

    ''' <summary>
    '''  WHERE句の作成（値はパラメータとしてコマンドに追加する）
    ''' </summary>
    ''' <remarks>
    '''  値が空のLike/Startはそのフィールドで絞り込まない（全件）。
    ''' </remarks>
    Protected Function CreateWhere(ByVal command As SqliteCommand, ByVal dbFieldsWhere As DBFields) As String
        Dim stringWhere As String = ""
        If dbFieldsWhere Is Nothing Then
            Return stringWhere
        End If
        For Each field As DBField In dbFieldsWhere
            Dim objectValue As Object = field.FieldValue
            Dim stringOperator As String
            ' NotEqual is written as NOT([x] = ?), so rows whose column is NULL match neither the
            ' equal nor the not-equal form.
            Select Case field.EqualType
                Case DBField.ListEqualType.LessThanSign
                    stringOperator = "[{0}] < ?"
                Case DBField.ListEqualType.GreaterThanSign
                    stringOperator = "[{0}] > ?"
                Case DBField.ListEqualType.LessThanEqualSign
                    stringOperator = "[{0}] <= ?"
                Case DBField.ListEqualType.GreaterThanEqualSign
                    stringOperator = "[{0}] >= ?"
                Case DBField.ListEqualType.NotEqualSign
                    stringOperator = "NOT([{0}] = ?)"
                Case DBField.ListEqualType.EqualNullSign
                    stringOperator = "[{0}] IS NULL"
                Case DBField.ListEqualType.NotEqualNullSign
                    stringOperator = "[{0}] IS NOT NULL"
                Case DBField.ListEqualType.LikeSign, DBField.ListEqualType.Start
                    If field.FieldValue = "" Then
                        Continue For
                    End If
                    ' Start appends % so that a value "ab" matches everything beginning with "ab";
                    ' LikeSign passes the value unchanged, so the caller supplies any wildcards.
                    stringOperator = "[{0}] LIKE ?"
                    If field.EqualType = DBField.ListEqualType.Start Then
                        objectValue = field.FieldValue & "%"
                    End If
                Case DBField.ListEqualType.NotLikeSign
                    stringOperator = "NOT([{0}] LIKE ?)"
                Case Else
                    stringOperator = "[{0}] = ?"
            End Select
            ' Fields A equal to 1 and B EqualNullSign build " AND [A] = ? AND [B] IS NULL", which
            ' the last step turns into " WHERE [A] = ? AND [B] IS NULL".
            stringWhere &= " AND " & String.Format(stringOperator, field.FieldName)
            ' The null tests have no marker and add no parameter, which keeps the parameters
            ' aligned with the ? markers.
            If stringOperator.Contains("?") Then
                AddParameter(command, objectValue)
            End If
        Next
        ' When every condition was skipped there is no WHERE, and all rows match.
        If stringWhere = "" Then
            Return stringWhere
        End If
        ' Substring(4) drops the first " AND" and keeps its trailing space, which separates WHERE
        ' from the first condition.
        Return " WHERE" & stringWhere.Substring(4)
    End Function
End Class
