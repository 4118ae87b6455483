Imports System.IO
''' <summary>
'''   KeyCodeGeneratorクラスの新しいインスタンスを初期化します。
''' </summary>
''' <remarks>
''' </remarks>
Public Class KeyCodeGenerator
    ''' <summary>
    ''' This connection helper comes from DBControl.GetInstance when the instance is created and is
    ''' used for every SelectTable here. The two DataSets below are replaced by each query, so they
    ''' only ever hold the latest result.
    ''' </summary>
    Protected DBControlKibanDB As DBControl = DBControl.GetInstance
    Private DataSet_CodeGeneratorControlDB As DataSet = New DataSet
    Private DataSet_CodeGeneratorDataDB As DataSet = New DataSet

    ''' <summary>
    '''  新規キー値を作成する
    ''' </summary>
    ''' <param name="stringCodeGenerateName">
    '''  コード生成名
    ''' </param>
    ''' <param name="stringHojinCD">
    '''  法人ＣＤ
    ''' </param>
    ''' <param name="stringSystemID">
    '''  システムＩＤ
    ''' </param>
    ''' <param name="DataRowDB">
    '''  データレコード
    ''' </param>
    ''' <returns>
    '''  作成されたコード
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function NewKeyCode(ByVal stringCodeGenerateName As String, ByVal stringHojinCD As String, ByVal stringSystemID As String, ByVal DataRowDB As DataRow) As String
        ' The result stays empty unless the loop completes. Duplicate rows, a missing row, or any
        ' exception (including one rethrown by GetNewNumbering) all leave the caller with an empty
        ' string.
        NewKeyCode = ""

        'コード生成情報
        Dim DBFieldsControlDB As DBFields = New DBFields(3)
        'コード生成定義情報(サブシステムID)
        Dim DBFieldsDataDB As DBFields = New DBFields(3)
        '文字列編集クラス
        Dim StringEdit As StringEdit = New StringEdit()
        'コード属性
        Dim stringCodeZokusei As String
        '項目名
        Dim stringKoumoku As String
        'コード生成定義情報(コード生成CD)
        Dim stringCodeGenerateCD As String
        '桁数
        Dim stringKetasu As String
        'コード
        Dim stringCode As String = ""

        ' Two lookups run in order. The control table maps the generate name to a コード生成CD, and
        ' that CD then selects the definition row whose nine slots describe the code's segments.
        Try
            '法人レコード
            'サブシステム_法人レコード
            '条件を作る
            DBFieldsControlDB.AddField(New DBField("サブシステムID", stringSystemID, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFieldsControlDB.AddField(New DBField("コード生成名称", stringCodeGenerateName, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFieldsControlDB.AddField(New DBField("法人CD", stringHojinCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))

            'コード生成情報テーブルのデータセットの取得
            DataSet_CodeGeneratorControlDB = DBControlKibanDB.SelectTable("AAmstコード生成情報", Nothing, DBFieldsControlDB, "")


            ' Only more than one row counts as a duplicate. Zero rows pass this check, Rows(0)
            ' then throws, and the Catch ends the call with an empty code.
            If DataSet_CodeGeneratorControlDB.Tables(0).Rows.Count > 1 Then
                SSMessageBox.Show("コード生成情報レコードが重複しています。" & vbCrLf & _
                                  "システム管理者に問い合わせてください。", "コードエラー", _
                                  MessageBoxButtons.OK, _
                                  MessageBoxIcon.Error)
                Exit Function
            End If

            stringCodeGenerateCD = DataSet_CodeGeneratorControlDB.Tables(0).Rows(0).Item("コード生成CD")

            '法人レコード
            'サブシステム_法人レコード
            '条件を作る
            DBFieldsDataDB.AddField(New DBField("サブシステムID", stringSystemID, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFieldsDataDB.AddField(New DBField("コード生成CD", stringCodeGenerateCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFieldsDataDB.AddField(New DBField("法人CD", stringHojinCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))

            'コード生成定義情報テーブルのデータセットの取得　
            DataSet_CodeGeneratorDataDB = DBControlKibanDB.SelectTable("AAmstコード生成定義情報", Nothing, DBFieldsDataDB, "")

            ' The same rule applies to the definition table: several rows stop with a message, and
            ' none makes Rows(0) below throw.
            If DataSet_CodeGeneratorDataDB.Tables(0).Rows.Count > 1 Then
                SSMessageBox.Show("コード生成定義情報レコードが重複しています。" & vbCrLf & _
                                  "システム管理者に問い合わせてください。", "コードエラー", _
                                  MessageBoxButtons.OK, _
                                  MessageBoxIcon.Error)
                Exit Function
            End If

            ' Slots 1 to 9 map to the columns 属性n, 値n and 桁数n. A DBNull 属性 skips its slot, and
            ' segments are appended left to right in slot order.
            For intCount As Integer = 1 To 9
                If Not DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("属性" & intCount.ToString) Is DBNull.Value Then
                    stringCodeZokusei = DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("属性" & intCount.ToString)
                    '属性判定
                    Select Case stringCodeZokusei
                        ' 値n is appended as is, with no padding or width limit from 桁数n.
                        Case "StaticValue"
                            'StaticValueは、値をコードに加算する
                            stringCode = stringCode & DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("値" & intCount.ToString)

                        Case "CodeNumbering"
                            ' NumberingMode must be set before GetNewNumbering, which reads it to
                            ' choose the group code. In Year mode the group code is the prefix
                            ' built so far, so each distinct prefix keeps its own sequence.
                            NumberingMode = ListNumberingMode.Year
                            ' 桁数n fixes the segment width. If RepeatString returns that many "0"
                            ' characters, width 5 and counter 42 give "00000" & "42", and Right
                            ' keeps "00042". A counter longer than the width keeps only its last
                            ' digits.
                            stringKetasu = DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("桁数" & intCount.ToString).ToString
                            '取得した番号をコードに加算する
                            stringCode = stringCode & Microsoft.VisualBasic.Right(StringEdit.RepeatString("0", Long.Parse(stringKetasu)) & GetNewNumbering(stringCodeGenerateCD, stringHojinCD, stringSystemID, stringCode), CInt(Long.Parse(stringKetasu)))
                            ' Numbering ends the loop, so any slot after it is never read and the
                            ' number is always the last segment of the code.
                            Exit For

                        Case "AllNumbering"
                            ' In All mode GetNewNumbering ignores the prefix and uses the fixed
                            ' group code "AllNumbering", so one sequence covers every prefix for
                            ' this system, generate CD and corporation. Padding works as in the
                            ' Year case.
                            NumberingMode = ListNumberingMode.All
                            stringKetasu = DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("桁数" & intCount.ToString).ToString
                            '取得した番号をコードに加算する
                            stringCode = stringCode & Microsoft.VisualBasic.Right(StringEdit.RepeatString("0", Long.Parse(stringKetasu)) & GetNewNumbering(stringCodeGenerateCD, stringHojinCD, stringSystemID, stringCode), CInt(Long.Parse(stringKetasu)))
                            Exit For

                        ' Any other 属性 value is taken as a column name of DataRowDB, and 値n is the
                        ' filler placed in front of that column's text. For example, if
                        ' RepeatString repeats filler "_" four times, width 4 and value "AB" give
                        ' "____AB", and Right trims it to "__AB". A column DataRowDB lacks throws
                        ' into the Catch.
                        Case Else
                            '項目名から該当するフィールドを取得する
                            stringKoumoku = DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("値" & intCount.ToString)
                            stringKetasu = DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("桁数" & intCount.ToString).ToString
                            stringCode = stringCode & Microsoft.VisualBasic.Right(StringEdit.RepeatString(stringKoumoku, Long.Parse(stringKetasu)) & DataRowDB.Item(stringCodeZokusei).ToString, CInt(Long.Parse(stringKetasu)))
                    End Select
                End If
            Next

            ' This is reached only after the loop, so a definition row with no numbering slot
            ' still returns a code made only of static and column segments.
            NewKeyCode = stringCode

        Catch ex As Exception
            ' The exception is logged through OutputError and not rethrown, so the caller only
            ' sees the empty string set at the start.
            Dim outputError As OutputError = New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    '''  新規キー値を作成する
    ''' </summary>
    ''' <param name="stringCodeGenerateName">
    '''  コード生成名
    ''' </param>
    ''' <param name="stringHojinCD">
    '''  法人ＣＤ
    ''' </param>
    ''' <param name="stringSystemID">
    '''  システムＩＤ
    ''' </param>
    ''' <param name="DataRowDB">
    '''  データレコード
    ''' </param>
    ''' <returns>
    '''  作成されたコード
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function CountUpKeyCode(ByVal stringCodeGenerateName As String, ByVal stringHojinCD As String, ByVal stringSystemID As String, ByVal DataRowDB As DataRow) As Boolean
        ' This repeats NewKeyCode's two lookups and prefix building so that the private overload
        ' reaches the same counter row. It returns no code; the result stays False on duplicates,
        ' on an exception, or when no numbering slot exists.
        CountUpKeyCode = False

        'コード生成情報
        Dim DBFieldsControlDB As DBFields = New DBFields(3)
        'コード生成定義情報(サブシステムID)
        Dim DBFieldsDataDB As DBFields = New DBFields(3)
        '文字列編集クラス
        Dim StringEdit As StringEdit = New StringEdit()
        'コード属性
        Dim stringCodeZokusei As String
        '項目名
        Dim stringKoumoku As String
        'コード生成定義情報(コード生成CD)
        Dim stringCodeGenerateCD As String
        '桁数
        Dim stringKetasu As String
        'コード
        Dim stringCode As String = ""

        Try
            '法人レコード
            'サブシステム_法人レコード
            '条件を作る
            DBFieldsControlDB.AddField(New DBField("サブシステムID", stringSystemID, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFieldsControlDB.AddField(New DBField("コード生成名称", stringCodeGenerateName, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFieldsControlDB.AddField(New DBField("法人CD", stringHojinCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))

            'コード生成情報テーブルのデータセットの取得
            DataSet_CodeGeneratorControlDB = DBControlKibanDB.SelectTable("AAmstコード生成情報", Nothing, DBFieldsControlDB, "")


            ' As in NewKeyCode, an empty result is not caught here and surfaces as an exception
            ' from Rows(0) below.
            If DataSet_CodeGeneratorControlDB.Tables(0).Rows.Count > 1 Then
                SSMessageBox.Show("コード生成情報レコードが重複しています。" & vbCrLf & _
                                  "システム管理者に問い合わせてください。", "コードエラー", _
                                  MessageBoxButtons.OK, _
                                  MessageBoxIcon.Error)
                Exit Function
            End If

            stringCodeGenerateCD = DataSet_CodeGeneratorControlDB.Tables(0).Rows(0).Item("コード生成CD")

            '法人レコード
            'サブシステム_法人レコード
            '条件を作る
            DBFieldsDataDB.AddField(New DBField("サブシステムID", stringSystemID, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFieldsDataDB.AddField(New DBField("コード生成CD", stringCodeGenerateCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFieldsDataDB.AddField(New DBField("法人CD", stringHojinCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))

            'コード生成定義情報テーブルのデータセットの取得　
            DataSet_CodeGeneratorDataDB = DBControlKibanDB.SelectTable("AAmstコード生成定義情報", Nothing, DBFieldsDataDB, "")

            If DataSet_CodeGeneratorDataDB.Tables(0).Rows.Count > 1 Then
                SSMessageBox.Show("コード生成定義情報レコードが重複しています。" & vbCrLf & _
                                  "システム管理者に問い合わせてください。", "コードエラー", _
                                  MessageBoxButtons.OK, _
                                  MessageBoxIcon.Error)
                Exit Function
            End If

            ' The prefix must be rebuilt exactly as NewKeyCode built it, from the same DataRowDB
            ' values, or in Year mode a different counter row is selected.
            For intCount As Integer = 1 To 9
                If Not DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("属性" & intCount.ToString) Is DBNull.Value Then
                    stringCodeZokusei = DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("属性" & intCount.ToString)
                    '属性判定
                    Select Case stringCodeZokusei
                        Case "StaticValue"
                            'StaticValueは、値をコードに加算する
                            stringCode = stringCode & DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("値" & intCount.ToString)

                        ' Calling with four strings resolves to the private CountUpKeyCode
                        ' overload, and its Boolean becomes this function's result. Exit Function
                        ' skips any later slot.
                        Case "CodeNumbering"
                            '取得した番号をコードに加算する
                            NumberingMode = ListNumberingMode.Year
                            '通番マスタに番号を加算
                            CountUpKeyCode = CountUpKeyCode(stringCodeGenerateCD, stringHojinCD, stringSystemID, stringCode)
                            Exit Function

                        ' In All mode the prefix passed in is ignored by the private overload,
                        ' which uses the "AllNumbering" group code instead.
                        Case "AllNumbering"
                            '取得した番号をコードに加算する
                            NumberingMode = ListNumberingMode.All
                            '通番マスタに番号を加算
                            CountUpKeyCode = CountUpKeyCode(stringCodeGenerateCD, stringHojinCD, stringSystemID, stringCode)
                            Exit Function

                        ' Here the column segments only serve to build the group code used as the
                        ' Year-mode counter key.
                        Case Else
                            '項目名から該当するフィールドを取得する
                            stringKoumoku = DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("値" & intCount.ToString)
                            stringKetasu = DataSet_CodeGeneratorDataDB.Tables(0).Rows(0).Item("桁数" & intCount.ToString).ToString
                            stringCode = stringCode & Microsoft.VisualBasic.Right(StringEdit.RepeatString(stringKoumoku, Long.Parse(stringKetasu)) & DataRowDB.Item(stringCodeZokusei).ToString, CInt(Long.Parse(stringKetasu)))
                    End Select
                End If
            Next

        Catch ex As Exception
            ' The exception is logged and swallowed, so the caller receives False.
            Dim outputError As OutputError = New OutputError(ex, "")
        End Try

    End Function

    '番号の発行モード
    Private Enum ListNumberingMode
        ''' <summary>
        ''' The mode lives in the NumberingMode field, which the public methods set just before
        ''' calling GetNewNumbering or the private CountUpKeyCode. Its default of 0 matches neither
        ''' case there, so no group code would be added to the search.
        ''' </summary>
        Year = 1
        All = 2
    End Enum

    '番号の発行モード
    Private NumberingMode As ListNumberingMode

    ''' <summary>
    '''   通番の作成
    '''  通番の作成
    ''' </summary>
    ''' <param name="stringCodeGenerateCD"></param>
    ''' <param name="stringHojinCD"></param>
    ''' <param name="stringSystemID"></param>
    ''' <param name="stringGroupCode"></param>
    ''' <returns></returns>
    ''' <remarks>
    '''   
    ''' </remarks>
    Private Function GetNewNumbering(ByVal stringCodeGenerateCD As String, ByVal stringHojinCD As String, ByVal stringSystemID As String, ByVal stringGroupCode As String) As String

        '通番管理テーブル
        Dim DataSet_CodeTuubanKanri As DataSet = New DataSet
        '通番管理レコード
        Dim DataRow_CodeTuubanKanri As DataRow
        '通番管理フィールド
        Dim DBFields_CodeTuubanKanri As DBFields = New DBFields(4)
        'コントロール
        Dim DBControl_KibanDB As DBControl = DBControl.GetInstance
        '取得したシーケンス番号
        Dim longGetNewNumbering As Long

        ' This reads the current counter without advancing it; advancing is left to
        ' CountUpKeyCode. Calling NewKeyCode twice without CountUpKeyCode in between therefore
        ' yields the same number.
        Try
            '通番管理テーブルのコード生成CD、法人CD、グループコードをキーに、該当レコードを検索 
            DBFields_CodeTuubanKanri.AddField(New DBField("サブシステムID", stringSystemID, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFields_CodeTuubanKanri.AddField(New DBField("コード生成CD", stringCodeGenerateCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFields_CodeTuubanKanri.AddField(New DBField("法人CD", stringHojinCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))

            ' The parameter is overwritten in All mode so that a newly created row stores
            ' "AllNumbering" as its group code.
            Select Case NumberingMode
                Case ListNumberingMode.Year
                    DBFields_CodeTuubanKanri.AddField(New DBField("グループコード", stringGroupCode, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
                Case ListNumberingMode.All
                    DBFields_CodeTuubanKanri.AddField(New DBField("グループコード", "AllNumbering", DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
                    stringGroupCode = "AllNumbering"
            End Select

            ' 通番データ取得
            DataSet_CodeTuubanKanri = DBControlKibanDB.SelectTable("AAmstコード通番管理", Nothing, DBFields_CodeTuubanKanri, "")

            ' No counter exists yet for this key, so a row is built on the queried table's schema
            ' with 通番 "1" and saved through UpdateDataSet.
            If DataSet_CodeTuubanKanri.Tables(0).Rows.Count = 0 Then

                DataRow_CodeTuubanKanri = DataSet_CodeTuubanKanri.Tables(0).NewRow

                DataRow_CodeTuubanKanri.BeginEdit()
                DataRow_CodeTuubanKanri("コード生成CD") = stringCodeGenerateCD
                DataRow_CodeTuubanKanri("法人CD") = stringHojinCD
                DataRow_CodeTuubanKanri("サブシステムID") = stringSystemID
                DataRow_CodeTuubanKanri("グループコード") = stringGroupCode
                DataRow_CodeTuubanKanri("通番") = "1"
                DataRow_CodeTuubanKanri.EndEdit()

                DataSet_CodeTuubanKanri.Tables(0).Rows.Add(DataRow_CodeTuubanKanri)

                ' データセットに変更があるか
                If DataSet_CodeTuubanKanri.HasChanges() Then

                    ' データセットのアップデート処理
                    DBControl_KibanDB.UpdateDataSet(DataSet_CodeTuubanKanri, DataSet_CodeTuubanKanri.Tables("AAmstコード通番管理").TableName)

                End If

                ' 登録時にエラーがないかチェック
                If DataSet_CodeTuubanKanri.HasErrors Then

                    ' データセットに手を入れられたときにエラーが発生した場合はエラーメッセージを表示
                    Dim EditError As New StringWriter

                    ' エラー・メッセージの出力
                    Dim RowsError As DataRow() = DataSet_CodeTuubanKanri.Tables(0).GetErrors
                    Dim OneRow As DataRow
                    ' Each row error is written on its own line into one message box. The method
                    ' still goes on to return the in-memory 通番 of the new row.
                    EditError.WriteLine("変更は保存されませんでした。詳細については、レコードを個別に検証してください。次のレコードにエラーがありました:" & vbCrLf)
                    For Each OneRow In RowsError
                        EditError.WriteLine(OneRow.RowError)
                    Next
                    SSMessageBox.Show(EditError.ToString, "保存に失敗しました", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Else
                    ' 修正完了
                    ' 変更されたデータセットの保存処理
                    DataSet_CodeTuubanKanri.AcceptChanges()
                End If

                ' The row is set to "1" again after the save attempt, so a freshly created counter
                ' always reports 1.
                DataRow_CodeTuubanKanri.BeginEdit()
                DataRow_CodeTuubanKanri("通番") = "1"

                DataRow_CodeTuubanKanri.EndEdit()

            Else

                ' For an existing counter, its stored 通番 is returned unchanged, and later rows, if
                ' any, are ignored.
                DataRow_CodeTuubanKanri = DataSet_CodeTuubanKanri.Tables(0).Rows(0)

            End If

            ' 取得したシーケンス番号
            longGetNewNumbering = Long.Parse(CStr(DataRow_CodeTuubanKanri.Item("通番")))

            '通番の先頭ゼロを抜く
            GetNewNumbering = longGetNewNumbering.ToString

        Catch ex As Exception
            ' The exception is logged, then row errors are shown if the save left any; otherwise
            ' pending changes are accepted.
            Dim outputError As OutputError = New OutputError(ex, "")
            ' データセットに変更があるか
            If DataSet_CodeTuubanKanri.HasErrors Then
                ' データセットに手を入れられたときにエラーが発生した場合はエラーメッセージを表示
                Dim EditError As New StringWriter

                ' エラー・メッセージの出力
                Dim RowsError As DataRow() = DataSet_CodeTuubanKanri.Tables(0).GetErrors
                Dim OneRow As DataRow
                EditError.WriteLine("変更は保存されませんでした。詳細については、レコードを個別に検証してください。次のレコードにエラーがありました:" & vbCrLf)
                For Each OneRow In RowsError
                    EditError.WriteLine(OneRow.RowError)
                Next
                SSMessageBox.Show(EditError.ToString, "保存に失敗しました", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' 変更されたデータセットの保存処理
                DataSet_CodeTuubanKanri.AcceptChanges()
            End If
            ' 番号が無いままコードを作らないよう、呼び出し元（NewKeyCode）へ失敗を返す
            Throw
        End Try

    End Function

    ''' <summary>
    '''   通番のカウントアップ
    '''  通番のカウントアップ
    ''' </summary>
    ''' <param name="stringCodeGenerateCD"></param>
    ''' <param name="stringHojinCD"></param>
    ''' <param name="stringSystemID"></param>
    ''' <param name="stringGroupCode"></param>
    ''' <returns></returns>
    ''' <remarks>
    '''   
    ''' </remarks>
    Private Function CountUpKeyCode(ByVal stringCodeGenerateCD As String, ByVal stringHojinCD As String, ByVal stringSystemID As String, ByVal stringGroupCode As String) As Boolean

        'コントロール
        Dim DBControl_KibanDB As DBControl = DBControl.GetInstance
        '通番管理テーブル
        Dim DataSet_CodeTuubanKanri As DataSet = New DataSet
        '通番管理レコード
        Dim DataRow_CodeTuubanKanri As DataRow
        '通番管理フィールド
        Dim DBFields_CodeTuubanKanri As DBFields = New DBFields(4)

        ' The counter row must already exist, which GetNewNumbering ensures on first use. If it is
        ' missing, Rows(0) throws and the result stays False.
        CountUpKeyCode = False
        Try
            '通番管理テーブルのコード生成CD、法人CD、グループコードをキーに、該当レコードを検索
            DBFields_CodeTuubanKanri.AddField(New DBField("サブシステムID", stringSystemID, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFields_CodeTuubanKanri.AddField(New DBField("コード生成CD", stringCodeGenerateCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
            DBFields_CodeTuubanKanri.AddField(New DBField("法人CD", stringHojinCD, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))

            ' The key is chosen the same way as in GetNewNumbering, so both methods touch one row
            ' for a given prefix and mode.
            Select Case NumberingMode
                Case ListNumberingMode.Year
                    DBFields_CodeTuubanKanri.AddField(New DBField("グループコード", stringGroupCode, DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
                Case ListNumberingMode.All
                    DBFields_CodeTuubanKanri.AddField(New DBField("グループコード", "AllNumbering", DBField.ListEqualType.EqualSign, DBField.ListDataFormat.DataIsString))
                    stringGroupCode = "AllNumbering"
            End Select

            ' 通番データ取得
            DataSet_CodeTuubanKanri = DBControlKibanDB.SelectTable("AAmstコード通番管理", Nothing, DBFields_CodeTuubanKanri, "")

            DataRow_CodeTuubanKanri = DataSet_CodeTuubanKanri.Tables(0).Rows(0)

            DataRow_CodeTuubanKanri.BeginEdit()

            ' The text counter is incremented and stored back as text, so "0042" becomes "43" and
            ' its leading zeros are lost.
            DataRow_CodeTuubanKanri("通番") = (Long.Parse(CStr(DataRow_CodeTuubanKanri("通番"))) + 1).ToString

            DataRow_CodeTuubanKanri.EndEdit()

            ' データセットに変更があるか
            If DataSet_CodeTuubanKanri.HasChanges() Then

                ' データセットのアップデート処理
                DBControl_KibanDB.UpdateDataSet(DataSet_CodeTuubanKanri, DataSet_CodeTuubanKanri.Tables("AAmstコード通番管理").TableName)

            End If

            ' 登録時にエラーがないかチェック
            If DataSet_CodeTuubanKanri.HasErrors Then

                ' データセットに手を入れられたときにエラーが発生した場合はエラーメッセージを表示
                Dim EditError As New StringWriter

                ' エラー・メッセージの出力
                Dim RowsError As DataRow() = DataSet_CodeTuubanKanri.Tables(0).GetErrors
                Dim OneRow As DataRow
                EditError.WriteLine("変更は保存されませんでした。詳細については、レコードを個別に検証してください。次のレコードにエラーがありました:" & vbCrLf)
                For Each OneRow In RowsError
                    EditError.WriteLine(OneRow.RowError)
                Next
                ' Save errors are only reported here and are not turned into a False result.
                SSMessageBox.Show(EditError.ToString, "保存に失敗しました", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                ' 修正完了
                ' 変更されたデータセットの保存処理
                DataSet_CodeTuubanKanri.AcceptChanges()
            End If

            ' True is set whether or not row errors were reported above, so it means only that no
            ' exception occurred.
            CountUpKeyCode = True

        Catch ex As Exception
            ' Exceptions are handled as in GetNewNumbering but not rethrown, so the public caller
            ' gets False.
            Dim outputError As OutputError = New OutputError(ex, "")
            ' データセットに変更があるか
            If DataSet_CodeTuubanKanri.HasErrors Then
                ' データセットに手を入れられたときにエラーが発生した場合はエラーメッセージを表示
                Dim EditError As New StringWriter

                ' エラー・メッセージの出力
                Dim RowsError As DataRow() = DataSet_CodeTuubanKanri.Tables(0).GetErrors
                Dim OneRow As DataRow
                EditError.WriteLine("変更は保存されませんでした。詳細については、レコードを個別に検証してください。次のレコードにエラーがありました:" & vbCrLf)
                For Each OneRow In RowsError
                    EditError.WriteLine(OneRow.RowError)
                Next
                SSMessageBox.Show(EditError.ToString, "保存に失敗しました", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' 変更されたデータセットの保存処理
                DataSet_CodeTuubanKanri.AcceptChanges()
            End If
        End Try

    End Function

End Class
