Imports System.Data
Imports System.Windows.Forms
Imports jp.co.braravel.SSXMLCommon

''' <summary>
''' Turns the search form's input controls into SQL and runs it. IsInputCheck reports how many input
''' groups hold values, CreateSQL builds the statement, and RunSQL executes it on the connection
''' opened by Connect, so Connect must succeed before RunSQL. Each builder walks the top-level
''' Controls of the same Form_Search and picks out TextField, ComboBoxField and CheckBoxField by
''' their runtime type name. It then asks each filled control for its own condition text and AND/OR
''' connector. One connection object is kept between calls, and each Connect replaces it.
''' </summary>
Public Class SearchRun
    ''' <summary>入力ボタン チェック結果表す列挙変数</summary>
    Public Enum enumInputCheck
        None            '未入力(データを取得できない旨のメッセージを出力)
        A_Group         '入力あり(戻り値でtrue)
        Multi_Group     '複数入力(入力エラーの扱い)
        Failed
    End Enum

    Private form_Search As Form_Search = Nothing
    ''' <summary>
    ''' Values are 0 (no control of that group filled) or 1 (at least one filled); each IsInputCheck
    ''' call rebuilds the table from scratch.
    ''' </summary>
    Private hashTableGroupIndex As Hashtable = New Hashtable '検索チェック：カレントのグルーピングインデックスを保持
    ''' <summary>
    ''' Nothing until the first Connect, and RunSQL depends on it.
    ''' </summary>
    Private DBConnectDefine As DBConnectDefine = Nothing

    Private Sub New()
    End Sub
    ''' <summary>コンストラクタ</summary>
    ''' <param name="form_Search">Form_Searchオブジェクト</param>
    Sub New(ByRef form_Search As Form_Search)
        Me.form_Search = form_Search
    End Sub

    ''' <summary>DB接続定義を元にDBへ接続</summary>
    ''' <returns></returns>
    Public Function Connect() As Boolean
        ' 前回の検索の接続は閉じてから接続し直す
        If DBConnectDefine IsNot Nothing Then DBConnectDefine.Dispose()
        ' The connection definition file is the form's DBConnect name plus .KCD, under DATA below
        ' the application start path; the result of Open is returned unchanged.
        DBConnectDefine = New DBConnectDefine(Application.StartupPath & "\\DATA\\けんさくくん\\接続定義\\" & form_Search.DBConnect & ".KCD")
        Return DBConnectDefine.Open
    End Function

    ''' <summary>引数のSQLを実行し、結果を返す</summary>
    ''' <param name="stringSQL">実行するSQL</param>
    ''' <returns>結果</returns>
    Public Function RunSQL(ByVal stringSQL As String) As DataSet
        ' Uses the connection from the last Connect; if Connect has never been called, the field
        ' is still Nothing and this line throws.
        Return DBConnectDefine.RunSQL(stringSQL)
    End Function

    ''' <summary>SQL文の作成</summary>
    ''' <param name="boolEasyMode">簡易モード：True 詳細モード：False</param>
    ''' <returns>SQL文</returns>
    Public Function CreateSQL(ByVal boolEasyMode As Boolean) As String
        Const boolEasyModeSelect As Boolean = True

        ' False selects the template-based builder and True the generated SELECT, so the two
        ' branches cover every Boolean value.
        If boolEasyMode = False Then
            Return CreateSQL_Details()
        ElseIf boolEasyMode = boolEasyModeSelect Then
            Return CreateSQL_Easy()
        End If

    End Function

    ''' <summary>SQL文の作成(詳細モード用)</summary>
    ''' <returns>SQL文</returns>
    Public Function CreateSQL_Details() As String
        Dim ctl As Control
        Dim objText As TextField
        Dim objComboBox As ComboBoxField
        Dim objCheckBox As CheckBoxField
        Dim stringControlType As String
        Dim stringSQL As String
        Dim boolWhere As Boolean

        ' Starts from the form's SQL template, where each control's condition slot is written as
        ' $P{ColumnName}.
        stringSQL = form_Search.SQLStrig
        ' Stays True until the first condition is placed; that condition goes in without a
        ' connector, so the text after WHERE does not begin with AND or OR.
        boolWhere = True
        For Each ctl In form_Search.Controls
            stringControlType = ctl.GetType().Name
            Select Case stringControlType
                Case "TextField"  'テキストボックス
                    objText = CType(ctl, TextField)
                    If objText.Text.Length > 0 Then
                        If boolWhere = False Then
                            stringSQL = stringSQL.Replace("$P{" & objText.ColumnName & "}", " " & objText.ANDOR() & " " & objText.GetSQLText)
                        Else
                            ' Example: with template "SELECT * FROM T WHERE $P{A}$P{B}", A = 'x'
                            ' and B = 'y' with B's ANDOR "OR" give "SELECT * FROM T WHERE A = 'x'
                            ' OR B = 'y'". Replace substitutes every occurrence of the slot.
                            stringSQL = stringSQL.Replace("$P{" & objText.ColumnName & "}", objText.GetSQLText)
                            boolWhere = False
                        End If
                    Else
                        ' An empty control removes its slot, so an unused condition leaves no text
                        ' behind.
                        stringSQL = stringSQL.Replace("$P{" & objText.ColumnName & "}", "")
                    End If
                Case "ComboBoxField"  'コンボボックス
                    objComboBox = CType(ctl, ComboBoxField)
                    ' A combo box counts as filled only when an item is selected and its text is
                    ' not empty.
                    If objComboBox.SelectedIndex >= 0 And objComboBox.Text.Length > 0 Then
                        If boolWhere = False Then
                            stringSQL = stringSQL.Replace("$P{" & objComboBox.ColumnName & "}", " " & objComboBox.ANDOR() & " " & objComboBox.GetSQLText)
                        Else
                            stringSQL = stringSQL.Replace("$P{" & objComboBox.ColumnName & "}", objComboBox.GetSQLText)
                            boolWhere = False
                        End If
                    Else
                        stringSQL = stringSQL.Replace("$P{" & objComboBox.ColumnName & "}", "")
                    End If
                Case "CheckBoxField"  'チェックボックス
                    objCheckBox = CType(ctl, CheckBoxField)
                    If objCheckBox.Checked = True Then
                        If boolWhere = False Then
                            stringSQL = stringSQL.Replace("$P{" & objCheckBox.ColumnName & "}", " " & objCheckBox.ANDOR() & " " & objCheckBox.GetSQLText)
                        Else
                            stringSQL = stringSQL.Replace("$P{" & objCheckBox.ColumnName & "}", objCheckBox.GetSQLText)
                            boolWhere = False
                        End If
                    Else
                        stringSQL = stringSQL.Replace("$P{" & objCheckBox.ColumnName & "}", "")
                    End If
            End Select
        Next
        ' When nothing is filled, every matched slot is emptied and the template comes back with
        ' only its fixed text.
        Return stringSQL
    End Function

    ''' <summary>SQL文の作成(簡易モード用)</summary>
    ''' <returns>SQL文</returns>
    Public Function CreateSQL_Easy() As String
        Dim ctl As Control
        Dim objText As TextField
        Dim objComboBox As ComboBoxField
        Dim objCheckBox As CheckBoxField
        Dim stringControlType As String
        Dim stringSQL As String
        Dim stringWhere As String

        ' DataTableName is inserted as written, and WHERE is appended before any condition is
        ' known.
        stringSQL = "SELECT * FROM " & form_Search.DataTableName & " WHERE "
        stringWhere = ""
        For Each ctl In form_Search.Controls
            stringControlType = ctl.GetType().Name
            Select Case stringControlType
                Case "TextField"  'テキストボックス
                    objText = CType(ctl, TextField)
                    If objText.Text.Length > 0 Then
                        ' A connector goes only between conditions and comes from the control
                        ' being appended, so the first filled control's ANDOR is never used.
                        ' Example: A = "x", then B = "y" with ANDOR "AND" give "A = 'x' AND B =
                        ' 'y'".
                        If stringWhere.Length > 0 Then
                            stringWhere = stringWhere & " " & objText.ANDOR & " "
                        End If
                        stringWhere = stringWhere & objText.GetSQLText
                    End If
                Case "ComboBoxField"  'コンボボックス
                    objComboBox = CType(ctl, ComboBoxField)
                    If objComboBox.SelectedIndex >= 0 And objComboBox.Text.Length > 0 Then
                        If stringWhere.Length > 0 Then
                            stringWhere = stringWhere & " " & objComboBox.ANDOR & " "
                        End If
                        stringWhere = stringWhere & objComboBox.GetSQLText
                    End If
                Case "CheckBoxField"  'チェックボックス
                    objCheckBox = CType(ctl, CheckBoxField)
                    If objCheckBox.Checked = True Then
                        If stringWhere.Length > 0 Then
                            stringWhere = stringWhere & " " & objCheckBox.ANDOR & " "
                        End If
                        stringWhere = stringWhere & objCheckBox.GetSQLText
                    End If
            End Select
        Next
        ' With no filled control, the method returns Nothing rather than a SELECT with an empty
        ' WHERE, so callers must check for Nothing.
        If stringWhere.Length > 0 Then
            Return stringSQL & stringWhere
        Else
            Return Nothing
        End If

    End Function


    ''' <summary>入力ボタン押下時処理</summary>
    ''' <returns>入力チェック結果</returns>
    Public Function IsInputCheck() As enumInputCheck
        Dim ictl As Integer
        Dim objText As TextField = Nothing
        Dim objComboBox As ComboBoxField = Nothing
        Dim objCheckBox As CheckBoxField = Nothing
        Dim intGroupIndex As Integer
        Dim intActiveGroupCount As Integer
        Dim i As Integer
        Dim stringControlType As String
        Dim returnEnum As enumInputCheck = enumInputCheck.Failed
        Dim ctl As Control

        ' Cleared first so that groups from an earlier call do not count.
        hashTableGroupIndex.Clear()
        ''キーがない場合、追加
        For Each ctl In form_Search.Controls
            stringControlType = ctl.GetType().Name
            Select Case stringControlType
                Case "TextField"  'テキストボックス
                    objText = New TextField
                    objText = CType(ctl, TextField)
                    intGroupIndex = objText.GroupIndex
                    ' Every group seen gets an entry of 0, so a group whose controls are all empty
                    ' still appears but adds nothing to the sum.
                    If Not hashTableGroupIndex.ContainsKey(intGroupIndex) Then
                        hashTableGroupIndex.Add(intGroupIndex, 0)
                    End If
                    If objText.Text.Length > 0 Then
                        ' Set to 1 rather than incremented, so several filled controls in one
                        ' group still count once.
                        hashTableGroupIndex.Item(intGroupIndex) = 1  '入力あり
                    End If
                Case "ComboBoxField"  'コンボボックス
                    objComboBox = New ComboBoxField
                    objComboBox = CType(ctl, ComboBoxField)
                    intGroupIndex = objComboBox.GroupIndex
                    If Not hashTableGroupIndex.ContainsKey(intGroupIndex) Then
                        hashTableGroupIndex.Add(intGroupIndex, 0)
                    End If
                    If objComboBox.SelectedIndex >= 0 And objComboBox.Text.Length > 0 Then
                        hashTableGroupIndex.Item(intGroupIndex) = 1  '入力あり
                    End If
                Case "CheckBoxField"  'チェックボックス
                    objCheckBox = New CheckBoxField
                    objCheckBox = CType(ctl, CheckBoxField)
                    intGroupIndex = objCheckBox.GroupIndex
                    If Not hashTableGroupIndex.ContainsKey(intGroupIndex) Then
                        hashTableGroupIndex.Add(intGroupIndex, 0)
                    End If
                    If objCheckBox.Checked = True Then
                        hashTableGroupIndex.Item(intGroupIndex) = 1  '入力あり
                    End If
            End Select
        Next

        intActiveGroupCount = 0
        ' The sum is the number of groups with any input. Example: two filled fields in group 1
        ' and none in group 2 give 1 + 0 = 1, which is A_Group. One filled field in each group
        ' gives 2, which is Multi_Group.
        For Each groupValue As Object In hashTableGroupIndex.Values
            intActiveGroupCount += CInt(groupValue)
        Next

        Select Case intActiveGroupCount
            Case 0  '1つも入力されていない
                returnEnum = enumInputCheck.None
            Case 1  '1つのグループのみ入力されている場合、データ表示を行う
                returnEnum = enumInputCheck.A_Group
            Case Else  '複数グループにわたり入力された場合、エラーメッセージ表示
                returnEnum = enumInputCheck.Multi_Group
        End Select

        Return returnEnum

    End Function
End Class
