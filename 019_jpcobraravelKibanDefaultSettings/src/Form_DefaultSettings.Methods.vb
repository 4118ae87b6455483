Imports jp.co.braravel.CustomComponent
Imports jp.co.braravel.VBUtil
Imports jp.co.braravel.SSErrorDialog
Imports jp.co.braravel.FormColorSettings
Imports jp.co.braravel.KibanSystemCommon
Imports System.Configuration
Imports System.Configuration.ConfigurationSettings
Imports System.IO
Imports System.Text

Partial Public Class Form_DefaultSettings
    Inherits System.Windows.Forms.Form

#Region "変数定義"

    Public Shared Function GetInstance() As Form_DefaultSettings
        If instance Is Nothing Then
            instance = New Form_DefaultSettings()
        End If
        Return instance
    End Function

#End Region

#Region "プロパティ"
    Public Property HojinCD() As String
        Get
            Return m_stringHojinCD
        End Get
        Set(ByVal value As String)
            Me.m_stringHojinCD = value
        End Set
    End Property

    Public Property SyainCD() As String
        Get
            Return m_stringSyainCD
        End Get
        Set(ByVal value As String)
            Me.m_stringSyainCD = value
        End Set
    End Property

    Public Property PassWord() As String
        Get
            Return m_stringPassWord
        End Get
        Set(ByVal value As String)
            Me.m_stringPassWord = value
        End Set
    End Property
#End Region

#Region "メソッド"
    ''' <summary>
    ''' Looks up the shared KibanFont object and passes its Gothic font name to SetControlFontInfo,
    ''' starting from the form itself. CommandFormLoad calls this before the colour settings are
    ''' applied.
    ''' </summary>
    Private Sub SetFontInfo()
        Dim kibanFontInfo As KibanSystemCommon.KibanFont = KibanFont.GetInstance
        ' ゴシックフォントの設定
        SetControlFontInfo(Me, kibanFontInfo.GetGothicFont)
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively. Panels, TabControls and TabPages are only descended
    ''' into. Every other control gets a new font with the given family and is not descended into,
    ''' so the children of a GroupBox, for example, keep their own fonts.
    ''' </summary>
    Private Sub SetControlFontInfo(ByRef ControlFontSet As Control, ByVal stringFontName As String)
        For Each controlItem As Control In ControlFontSet.Controls
            ' The match is on the exact type name string. A subclass of Panel has a different
            ' name, so it falls into Case Else: it gets the new font itself, but its children are
            ' not visited.
            Select Case controlItem.GetType.Name
                Case GetType(Panel).Name, GetType(TabControl).Name, GetType(TabPage).Name
                    SetControlFontInfo(controlItem, stringFontName)
                ' Builds a new Font from the old font's size, style and unit, so only the family
                ' changes. For example, a 9pt bold label stays 9pt bold in the Gothic family.
                Case Else
                    ' Font名称のみ変更
                    controlItem.Font = New System.Drawing.Font( _
                                    stringFontName, _
                                    controlItem.Font.Size, _
                                    controlItem.Font.Style, _
                                    controlItem.Font.Unit)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' コマンド（保存）
    ''' 押下時に以下の処理を実施する
    ''' 1.機能設定情報の更新処理
    ''' 2.機能設定情報を設定ファイルに保存
    ''' 3.フォント情報の更新処理
    ''' </summary>
    Private Function CommandSave() As Boolean
        ' Runs the save steps in a fixed order: login settings (which may write or delete
        ' LoginInfo.DAT), the settings XML, the font rows in the database, then the colour XML.
        ' Any failed step or caught exception leaves the result False, and the steps after it do
        ' not run.
        Try
            ' The result stays False until the last line of the Try block, so every early exit and
            ' every logged exception reports failure to the caller.
            CommandSave = False
            Dim db As DBControl = DBControl.GetInstance

            ' If the login settings cannot be stored, nothing is written to either XML file or to
            ' the database.
            If SetLoginSettings() = False Then
                Exit Function
            End If

            ' 機能設定情報をXMLファイルに保存
            Me.Dataset_DefaultSettings.WriteXml(stringSettingFilePath)
            ' デフォルトフォント設定情報を書き込む
            If Me.DataSet_DefaultFont.HasChanges Then
                ' Sends rows to the database only when the font DataSet has pending changes, such
                ' as those made by SetDefaultFontData. The table name comes from the first table,
                ' which is the one GetDefaultFontSettings loaded.
                db.UpdateDataSet(DataSet_DefaultFont, _
                             DataSet_DefaultFont.Tables(0).TableName)
            End If

            ' Row errors can remain after the update. In that case their RowError texts are
            ' gathered into one message and shown, and the method returns False without accepting
            ' the changes. The settings XML has already been written by this point, but the colour
            ' file has not.
            If DataSet_DefaultFont.HasErrors Then
                ' A DataRow contains errors.
                Dim writer As New StringWriter()
                ' GetErrors returns only the rows whose HasErrors flag is set, so the message
                ' lists just the failing rows, one RowError text per line.
                Dim rowsWithErrors As DataRow() = _
                    DataSet_DefaultFont.Tables(0).GetErrors
                writer.WriteLine("変更は保存されませんでした。" + _
                    "詳細については、レコードを個別に検証してください。" + _
                    "次のレコードにエラーがありました:" & ControlChars.CrLf)
                Dim row As DataRow
                For Each row In rowsWithErrors
                    writer.WriteLine(row.RowError)
                Next

                ' The collected text becomes the message of the Exception handed to the error
                ' dialog, which is how the row details reach the user.
                Dim formErrorCodeDialog As New Form_ErrorCodeDialog("SAFM902-00001", _
                                                                    Me.Icon, _
                                                                    New System.Exception(writer.ToString()))
                formErrorCodeDialog.ShowDialog()
                ' Leaving here skips AcceptChanges, so the failed rows keep their pending state.
                Exit Function
            Else
                ' No error.
                DataSet_DefaultFont.AcceptChanges()
            End If

            ' カラー設定の変更点を書き込む
            Me.Dataset_DefaultColorSettings.WriteXml(stringColorSettingFilePath)
            ' Reached only after all four writes finished without an early exit.
            CommandSave = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' コマンド処理（フォームロード）
    ''' 起動時に以下の処理を実施する
    ''' 1.フォントの設定
    ''' 2.機能設定情報の初期化処理
    ''' 3.DB情報の初期化処理
    ''' 4.ログイン設定の表示
    ''' </summary>
    Private Function CommandFormLoad() As Boolean
        ' The stages depend on each other, so their order matters. The database must be open
        ' before the font rows are queried, and both paths must be resolved before
        ' InitDataSet_DefaultSettings reads them. Each failing stage shows its own error code and
        ' stops, leaving the later tabs unfilled.
        CommandFormLoad = False

        'db制御クラスのオープン
        If DBControlKibanDB.IsConnected = False Then
            ' Opens the connection only when it is not already open, so a second load reuses it.
            DBControlKibanDB.Open()
        End If

        'フォントの設定
        SetFontInfo()

        '画面全体のカラー設定
        Dim FormColorSetting As New FormColorSettings.FormColorSetting
        ' Colours are applied across the whole control collection before any data is bound.
        FormColorSetting.SetControlsColor(Me.Controls)

        'フォームのステータスを最大化する
        Me.WindowState = FormWindowState.Maximized

        ' The configured path is resolved against the startup folder. The trailing backslash makes
        ' the base URI a directory, so a relative value is placed beneath it. For example, a
        ' startup folder of C:\App and a value of Settings\Default.xml give
        ' C:\App\Settings\Default.xml. An absolute configured path replaces the base.
        stringSettingFilePath = New Uri( _
                     New Uri(Application.StartupPath + "\"), _
                     ConfigurationSettings.AppSettings("SettingsFilePath").ToString()).LocalPath

        ' Resolves the colour settings path the same way; CommandSave later writes
        ' Dataset_DefaultColorSettings to this path.
        stringColorSettingFilePath = New Uri( _
                    New Uri(Application.StartupPath + "\"), _
                    ConfigurationSettings.AppSettings("ColorSettingsFilePath").ToString()).LocalPath

        '機能設定XMLファイルをDataSet_DefaultSettingsに読み込む
        If InitDataSet_DefaultSettings() = False Then
            ' Each failing stage gets a distinct error code and an empty Exception, so only the
            ' code tells the stages apart.
            Dim formErrorCodeDialog As New Form_ErrorCodeDialog("SAFM902-00002", _
                                                                Me.Icon, _
                                                                New System.Exception)
            formErrorCodeDialog.ShowDialog()
            Exit Function
        End If

        ' This stage reads row 0 of the ログイン画面 table, so it only works after
        ' InitDataSet_DefaultSettings has created or loaded that row.
        If CommandFormLoad_LoginSetting() = False Then
            Dim formErrorCodeDialog As New Form_ErrorCodeDialog("SAFM902-00003", _
                                        Me.Icon, _
                                        New System.Exception)
            formErrorCodeDialog.ShowDialog()
            Exit Function
        End If

        ' Loads the font rows that CommandSave later writes back to the database.
        If CommandFormLoad_DefaultFontSetting() = False Then
            Dim formErrorCodeDialog As New Form_ErrorCodeDialog("SAFM902-00004", _
                                Me.Icon, _
                                New System.Exception)
            formErrorCodeDialog.ShowDialog()
            Exit Function
        End If

        ' Binds the colour tables that CommandSave writes to the colour settings path.
        If CommandFormLoadColorSettings() = False Then
            Dim formErrorCodeDialog As New Form_ErrorCodeDialog("SAFM902-00005", _
                                        Me.Icon, _
                                        New System.Exception)
            formErrorCodeDialog.ShowDialog()
            Exit Function
        End If


        ' True only when all four load stages succeeded.
        CommandFormLoad = True
    End Function

    ''' <summary>
    ''' DataSet_DefaultSettingsの初期化処理
    ''' 以下の処理を実行する
    ''' 1.ログイン設定画面のDataset_DefaultSettingsテーブルへのカラム追加とデフォルト値の設定
    ''' </summary>
    Private Function InitDataSet_DefaultSettings() As Boolean
        ' Runs the login initialisation first and the colour initialisation second, stopping at
        ' the first one that returns False.
        Try
            InitDataSet_DefaultSettings = False
            ' A failure here skips the colour initialisation entirely.
            If InitDataSet_DefaultSettings_Login() = False Then
                Exit Function
            End If
            If InitDataSet_DefaultSettings_Color() = False Then
                Exit Function
            End If
            InitDataSet_DefaultSettings = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' DataSet_DefaultSettingsテーブルのログイン設定初期化処理
    ''' ・XMLファイルが存在しない場合は新規に列情報を〆してXMLファイルを作成する
    ''' ・XMLファイルが存在する場合は情報を読み込む
    ''' </summary>
    Private Function InitDataSet_DefaultSettings_Login() As Boolean
        ' When the settings file is missing, every table in the DataSet gets one new row; only the
        ' ログイン画面 row gets values. Nothing is written to disk here: the file appears only when
        ' CommandSave calls WriteXml. When the file exists, its contents are loaded instead.
        Try
            InitDataSet_DefaultSettings_Login = False
            If File.Exists(stringSettingFilePath) = False Then
                '設定XMLファイルが存在しない場合は、新規にDataSet_DefaultSettingsを作成
                Dim rowNewLogin As DataRow
                Dim tableSettings As DataTable
                ' Each table gets exactly one row, so later reads of Rows.Item(0) find a row even
                ' on the first run.
                For Each tableSettings In Me.Dataset_DefaultSettings.Tables
                    rowNewLogin = tableSettings.NewRow
                    rowNewLogin.BeginEdit()
                    Select Case tableSettings.TableName
                        Case "ログイン画面"
                            ' Sets the type to LocalFile and leaves 自動ログイン unset. GetLoginSettings
                            ' then sees a value other than "1" and leaves the auto-login box
                            ' unchecked.
                            rowNewLogin.Item("タイプ") = LoginInfoType.LocalFile
                            ' The default URL and local file path come from the application
                            ' configuration keys named here.
                            rowNewLogin.Item("URL") = System.Configuration.ConfigurationSettings.AppSettings("LoginFormURL_Default")
                            rowNewLogin.Item("ローカルファイルパス") = System.Configuration.ConfigurationSettings.AppSettings("LoginFormLocalFilePath_Default")
                    End Select
                    rowNewLogin.EndEdit()
                    tableSettings.Rows.Add(rowNewLogin)
                Next
                ' Marks the new default rows as unchanged, so they count as the baseline rather
                ' than as edits.
                Me.Dataset_DefaultSettings.AcceptChanges()
            Else
                '設定XMLファイルが存在する場合は、設定情報をDataSetに読み込む
                Me.Dataset_DefaultSettings.ReadXml(stringSettingFilePath)
            End If
            ' Reached after either branch completes; any exception in between is logged and the
            ' method returns False.
            InitDataSet_DefaultSettings_Login = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' ログイン画面設定タブの表示処理
    ''' 以下の処理を実行する
    ''' 1.法人コンボボックスに法人の一覧を設定
    ''' 2.ログイン設定情報の取得と設定
    ''' </summary>
    Private Function CommandFormLoad_LoginSetting() As Boolean
        Try
            CommandFormLoad_LoginSetting = False

            ' Clears the collection before reloading, so calling this again does not duplicate
            ' companies.
            m_abmstHojinCollection.Clear()
            m_abmstHojinCollection.SelectABmstHojin()
            ' Binds the combo box to a copy of the collection's values. The HojinName/HojinCD
            ' member settings let GetLoginSettings select a company by code and let
            ' CreateLoginInfoFile read the code back. The binding must be in place before
            ' GetLoginSettings runs.
            Me.FlatComboBox_Company.DataSource = New ArrayList(m_abmstHojinCollection.Values)
            Me.FlatComboBox_Company.DisplayMember = "HojinName"
            Me.FlatComboBox_Company.ValueMember = "HojinCD"

            ' Fills the controls from the settings row and, if present, from the encoded login
            ' file.
            If GetLoginSettings() = False Then
                Exit Function
            End If
            CommandFormLoad_LoginSetting = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' ログイン設定情報の取得と設定
    ''' </summary>
    Private Function GetLoginSettings() As Boolean
        Try
            GetLoginSettings = False
            '自動ログインチェックボックスのチェック設定
            If Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).Item("自動ログイン").ToString.Equals("1") Then
                Me.CheckBox_AutoLogin.Checked = True
            Else
                Me.CheckBox_AutoLogin.Checked = False
            End If

            ' Uses the same literal as SetLoginSettings, so both methods read and write the same
            ' file.
            Dim stringLoginInfoFilePath As String = Application.StartupPath + "\\LoginInfo.DAT"

            ' ログイン情報ファイルが存在する場合
            ' 内容をコンボボックス、ユーザID、パスワードテキストボックスに表示
            If File.Exists(stringLoginInfoFilePath) Then
                ' The login file is decoded with the key held in SSKEY.DAT.
                Dim cryptfl_sskey As New CryptFLSSKey

                Dim stringKeyFilePath As String = Application.StartupPath + "\\SSKEY.DAT"

                Dim dataset_LoginInfo As New DataSet

                ' Reads the whole encoded file as text and closes the reader before decoding.
                Dim streamreaderLoginInfo As StreamReader = File.OpenText(stringLoginInfoFilePath)
                Dim stringTemp As String = streamreaderLoginInfo.ReadToEnd
                streamreaderLoginInfo.Close()

                ' With no key file, the user sees this dialog and the method returns False.
                ' CommandFormLoad then shows its own login-stage error as well, so two dialogs
                ' appear.
                If File.Exists(stringKeyFilePath) = False Then
                    Dim formErrorCodeDialog = New SSErrorDialog.Form_ErrorCodeDialog( _
                                                                        "ZBMD001-00004", _
                                                                        Nothing, _
                                                                        New Exception("キーファイルが見つかりません。"))
                    formErrorCodeDialog.ShowDialog()
                    Exit Function
                Else
                    ' The decoded text is the XML that CreateLoginInfoFile wrote: one table with
                    ' one row holding HojinCD, SyainCD and PassWord.
                    dataset_LoginInfo.ReadXml(New IO.StringReader(cryptfl_sskey.Decode(stringTemp, _
                                                                                       stringKeyFilePath, _
                                                                                       CryptFLSSKey.CryptFLType.String)))
                    ' Selecting by value works because the combo box's ValueMember is HojinCD. A
                    ' code that is not in the list selects nothing.
                    Me.FlatComboBox_Company.SelectedValue = dataset_LoginInfo.Tables.Item(0).Rows.Item(0).Item("HojinCD")
                    Me.CustomTextBox_UserName.Text = dataset_LoginInfo.Tables.Item(0).Rows.Item(0).Item("SyainCD")
                    Me.CustomTextBox_Password.Text = dataset_LoginInfo.Tables.Item(0).Rows.Item(0).Item("PassWord")
                End If
            End If

            ' The stored type is compared as a string with the enum member names. A value that
            ' matches neither leaves both radio buttons as they were.
            Select Case Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).Item("タイプ")
                Case LoginInfoType.WEB.ToString
                    Me.RadioButton_LoginTypeWEB.Checked = True
                Case LoginInfoType.LocalFile.ToString
                    Me.RadioButton_LoginTypeLocalFile.Checked = True
            End Select
            ' The stored URL is shown unchanged.
            Me.CustomTextBox_LoginURL.Text = Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).Item("URL").ToString
            ' A relative stored path is shown as an absolute path under the startup folder, while
            ' an absolute one passes through. For example, login\index.html becomes
            ' C:\App\login\index.html when the startup folder is C:\App.
            Me.CustomTextBox_LoginLocalFilePath.Text = New Uri( _
                                                        New Uri(Application.StartupPath + "\"), _
                                                        Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).Item("ローカルファイルパス").ToString()).LocalPath

            ' Reached only after every field has been filled without an exception.
            GetLoginSettings = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Checks the typed credentials by switching the shared LoginUser to the typed codes and
    ''' comparing the password. It then always switches the LoginUser back to this form's HojinCD
    ''' and SyainCD. Only after a successful check does it write the three values as XML, encrypted
    ''' through SaveFile.
    ''' </summary>
    Private Function CreateLoginInfoFile(ByVal stringLoginInfoFilePath As String) As Boolean
        Dim stringWriterLogin As New StringWriter
        Try
            CreateLoginInfoFile = False
            ' With no company selected, SelectedValue is Nothing and ToString throws. The rethrow
            ' below sends the exception to SetLoginSettings' handler, which logs it and returns
            ' False.
            Dim stringHojinCD As String = Me.FlatComboBox_Company.SelectedValue.ToString()
            Dim stringSyainCD As String = Me.CustomTextBox_UserName.Text
            Dim stringPassWord As String = Me.CustomTextBox_Password.Text

            Dim loginUserInfo As LoginUser = LoginUser.GetInstance
            ' A False result means the typed company and user codes could not be set as the login
            ' user, so nothing is saved.
            If loginUserInfo.SetLoginUser(stringHojinCD, stringSyainCD) = False Then
                ' ログインユーザーの再設定に失敗した場合、エラーメッセージを表示し、終了する
                SSMessageBox.Show("ユーザIDもしくはパスワードに誤りがあるため、設定を保存できません。", _
                                                    "入力不正", _
                                                    MessageBoxButtons.OK, _
                                                    MessageBoxIcon.Warning)
                ' ログインユーザーを再設定する
                loginUserInfo.SetLoginUser(Me.m_stringHojinCD, Me.m_stringSyainCD)
                ' The LoginUser has already been restored to the form's own user before leaving.
                Exit Function
            End If

            ' String.Equals compares ordinally, so the case must match the stored password
            ' exactly.
            If loginUserInfo.ABmstPassWordData.PassWord.Equals(stringPassWord) = False Then
                ' 入力されたパスワードが異なっていた場合、エラーメッセージを表示し、終了する
                SSMessageBox.Show("ユーザIDもしくはパスワードに誤りがあるため、設定を保存できません。", _
                                                    "入力不正", _
                                                    MessageBoxButtons.OK, _
                                                    MessageBoxIcon.Warning)
                ' ログインユーザーを再設定する
                loginUserInfo.SetLoginUser(Me.m_stringHojinCD, Me.m_stringSyainCD)
                ' As above, the LoginUser is restored before leaving, so a failed check never
                ' leaves the shared LoginUser set to the typed account.
                Exit Function
            End If

            ' ログインユーザーを再設定する
            loginUserInfo.SetLoginUser(Me.m_stringHojinCD, Me.m_stringSyainCD)

            ' 書き込み用データテーブルの作成
            Dim dataset_LoginData As New DataSet

            ' These column names must match the ones GetLoginSettings reads back after decoding.
            dataset_LoginData.Tables.Add("LoginInfo")
            dataset_LoginData.Tables(0).Columns.Add("HojinCD")
            dataset_LoginData.Tables(0).Columns.Add("SyainCD")
            dataset_LoginData.Tables(0).Columns.Add("PassWord")

            Dim row_LoginData As DataRow
            row_LoginData = dataset_LoginData.Tables(0).NewRow
            row_LoginData.BeginEdit()
            row_LoginData.Item(0) = stringHojinCD
            row_LoginData.Item(1) = stringSyainCD
            row_LoginData.Item(2) = stringPassWord
            row_LoginData.EndEdit()
            dataset_LoginData.Tables(0).Rows.Add(row_LoginData)

            ' Accepts the row so the XML holds plain current values rather than pending changes.
            dataset_LoginData.AcceptChanges()
            ' Serialises the DataSet into the StringWriter, which the Finally block closes.
            dataset_LoginData.WriteXml(stringWriterLogin)

            ' SaveFile encrypts the XML and overwrites the file, showing its own dialog if the key
            ' file is missing or the write fails.
            SaveFile(stringWriterLogin.ToString, stringLoginInfoFilePath)
            CreateLoginInfoFile = True
        Catch ex As Exception
            ' Rethrows instead of logging, so the caller's handler records the exception.
            Throw ex
        Finally
            ' The writer is closed on every path, including the early exits and the rethrow.
            stringWriterLogin.Close()
        End Try
    End Function

    ''' <summary>
    ''' Encodes the text with the key file and writes it as UTF-8, replacing any existing file. A
    ''' missing key or any exception shows a dialog and returns False.
    ''' </summary>
    Private Function SaveFile(ByVal stringXMLData As String, ByVal stringFilePath As String) As Boolean
        Dim sw As StreamWriter = Nothing
        Try
            Dim CryptFLSSKey As New CryptFLSSKey
            Dim stringSSKEYFilePath As String = Application.StartupPath + "\SSKEY.DAT"

            ' The key is checked before the output file is opened, so an existing file is not
            ' truncated when the key is missing.
            If File.Exists(stringSSKEYFilePath) = False Then
                Dim formErrorCodeDialog = New SSErrorDialog.Form_ErrorCodeDialog( _
                                                                        "ZAMD001-10004", _
                                                                        Nothing, _
                                                                        New Exception("キーファイルが見つかりません。"))
                formErrorCodeDialog.ShowDialog()
                Return False
            End If

            ' The False argument turns off appending, so the file is overwritten.
            sw = New StreamWriter(stringFilePath, _
                                  False, _
                                  System.Text.Encoding.UTF8)
            ' The file holds only the encoded form of the XML, which GetLoginSettings decodes with
            ' the same key file.
            sw.Write(CryptFLSSKey.Encode(stringXMLData, stringSSKEYFilePath, CryptFLSSKey.CryptFLType.String))

            Return True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim formErrorCodeDialog = New SSErrorDialog.Form_ErrorCodeDialog( _
                                                    "ZAMD001-10005", _
                                                    Nothing, _
                                                    ex)
            formErrorCodeDialog.ShowDialog()
            Return False
        Finally
            ' sw is still Nothing when the failure happened before the writer was created, so
            ' there is nothing to close.
            If sw Is Nothing = False Then
                sw.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' ログイン設定情報の格納
    ''' </summary>
    Private Function SetLoginSettings() As Boolean
        ' Copies the controls into row 0 of ログイン画面 and writes or deletes the login file to match
        ' the auto-login box. CommandSave writes the row to the settings file only after this
        ' returns True.
        Dim stringLoginInfoFilePath As String = Application.StartupPath + "\\LoginInfo.DAT"
        Try
            SetLoginSettings = False

            ' 入力されている内容をプロパティにセット
            Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).BeginEdit()

            ' 自動ログインチェックボックスのチェック判定
            If CheckBox_AutoLogin.Checked = True Then
                ' The flag is stored as the string "1" or "0", the same values GetLoginSettings
                ' tests.
                Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).Item("自動ログイン") = "1"
                ' 自動ログインにチェックが入っている場合はログイン設定を、ログイン情報ファイルに保存する
                If CreateLoginInfoFile(stringLoginInfoFilePath) = False Then
                    Exit Function
                End If
            Else
                ' File.Delete does not throw when the file is absent, so unchecking the box works
                ' even if no login file was ever written.
                Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).Item("自動ログイン") = "0"
                ' 自動ログインにチェックが入っていなかった場合は、ログイン情報ファイルを削除する
                File.Delete(stringLoginInfoFilePath)
            End If

            ' The type comes from the enumLoginInfoType field, the same value CommandLoginIETest
            ' switches on.
            Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).Item("タイプ") = Me.enumLoginInfoType
            Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).Item("URL") = CustomTextBox_LoginURL.Text
            ' Stores the text box value, which is either the absolute path shown by
            ' GetLoginSettings or one picked through the file dialog.
            Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).Item("ローカルファイルパス") = CustomTextBox_LoginLocalFilePath.Text
            ' Ends the edit started above.
            Me.Dataset_DefaultSettings.Tables.Item("ログイン画面").Rows.Item(0).EndEdit()

            SetLoginSettings = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Opens the configured login page with the system's default handler, so the user can check it
    ''' before saving.
    ''' </summary>
    Private Sub CommandLoginIETest()
        Try
            Dim stringFileName As String = ""
            ' A type matching neither case leaves the name empty, and Process.Start then throws
            ' into the handler below.
            Select Case Me.enumLoginInfoType
                Case LoginInfoType.WEB
                    stringFileName = Me.CustomTextBox_LoginURL.Text
                Case LoginInfoType.LocalFile
                    stringFileName = "file://" + Me.CustomTextBox_LoginLocalFilePath.Text
            End Select
            Process.Start(stringFileName)
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")

            ' The failure is both logged and shown to the user.
            Dim formErrorCodeDialog = New SSErrorDialog.Form_ErrorCodeDialog("SAFM902-00006", Me.Icon, ex)
            formErrorCodeDialog.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the chosen file path from the dialog, or the initial empty value when the dialog is
    ''' cancelled.
    ''' </summary>
    Private Function CommandGetLoginLocalFilePath() As String
        CommandGetLoginLocalFilePath = ""

        Dim dialogResultLogin As DialogResult = OpenFileDialog_Login.ShowDialog
        ' Only Cancel is treated as no choice; any other result returns the dialog's FileName.
        If dialogResultLogin = DialogResult.Cancel Then
            ' ファイル検索がキャンセルされた場合、空文字を返す
            Exit Function
        End If

        CommandGetLoginLocalFilePath = OpenFileDialog_Login.FileName
    End Function

    ''' <summary>
    ''' フォントのデータを、指定されたコードとコード用途から取得
    ''' 該当するデータが見つかった場合、そのデータ名称を返す
    ''' 見つからない場合は、空文字を返す
    ''' </summary>
    ''' <param name="integerCode">AAmstコード.コード</param>
    ''' <param name="integerCodeUse">AAmstコード.コード用途</param>
    ''' <returns>該当する情報</returns>
    Private Function GetDefaultFontData(ByVal integerCode As Integer, _
                                       ByVal integerCodeUse As Integer) As String
        ' Returns コード名称 only when exactly one row matches both values. Zero or several matches, or
        ' an exception, keep the initial empty result.
        GetDefaultFontData = ""
        Try
            Dim stringCodes() As DataRow
            Dim stringWhere As String = ""

            ' Both numbers are quoted in the filter. For example, code 2 and use 1 give コード用途='1'
            ' AND コード='2'.
            stringWhere = _
                "コード用途='" + _
                integerCodeUse.ToString + _
                "' AND コード='" + _
                integerCode.ToString + _
                "'"

            ' Select filters the rows already loaded in memory; the database is not queried here.
            stringCodes = Me.DataSet_DefaultFont.Tables(0).Select(stringWhere)

            ' Requiring exactly one match means duplicate rows for a pair leave the control blank
            ' rather than picking one.
            If stringCodes.Length = 1 Then
                GetDefaultFontData = stringCodes(0).Item("コード名称").ToString
                Exit Function
            End If
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' First looks up the code type whose name is フォント情報, taking the first column of the first row.
    ''' It then loads the AAmstコード rows of that type, ordered by 表示順, into DataSet_DefaultFont. An
    ''' empty first result makes Rows(0) throw, so the method returns False and form load shows its
    ''' font error.
    ''' </summary>
    Private Function GetDefaultFontSettings() As Boolean
        Try
            GetDefaultFontSettings = False

            Dim dataSetCodeType As DataSet
            Dim whereFields As New DBFields(1)
            Dim orderFields As New DBFields(1)
            dataSetCodeType = New DataSet

            ' The condition is built in orderFields and passed as the third argument of
            ' SelectTable.
            orderFields.AddField(New DBField("コード種別名称", "フォント情報", DBField.ListEqualType.Equal, DBField.ListDataFormat.String))
            dataSetCodeType = Me.DBControlKibanDB.SelectTable("AAmstコード種別", Nothing, orderFields, "")
            ' The code type found above becomes the filter for the second query.
            whereFields.AddField(New DBField("コード種別", dataSetCodeType.Tables(0).Rows(0)(0), DBField.ListEqualType.Equal, DBField.ListDataFormat.String))
            ' Replaces DataSet_DefaultFont with the freshly loaded rows; CommandSave later writes
            ' changes in this object back.
            DataSet_DefaultFont = Me.DBControlKibanDB.SelectTable("AAmstコード", Nothing, whereFields, "表示順 ASC")

            ' 各設定値をセット
            CustomFontComboBox_GothicDefaultFont.Text = GetDefaultFontData(1, 1)
            ' The code/use pairs here, (1,1), (2,1), (3,2) and (4,2), must stay in step with the
            ' fixed filters in SetDefaultFontData.
            CustomFontComboBox_GothicFont.Text = GetDefaultFontData(2, 1)
            CustomFontComboBox_DefaultFont.Text = GetDefaultFontData(3, 2)
            CustomFontComboBox_Font.Text = GetDefaultFontData(4, 2)


            GetDefaultFontSettings = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' フォント情報を設定する
    ''' </summary>
    ''' <param name="stringFontName">フォント名称</param>
    ''' <param name="stringFontType">フォント種類名称</param>
    Private Function SetDefaultFontData(ByVal stringFontName As String, _
                                       ByVal stringFontType As String) As Boolean
        ' Maps a font type name to its fixed code/use filter and overwrites コード名称 in the first
        ' matching row. The edit marks the row as modified, so CommandSave's HasChanges check
        ' picks it up. No matching row returns False.
        Try
            SetDefaultFontData = False

            Dim stringCodes() As DataRow
            ' A type name outside these four leaves stringCodes unset; the Length check then
            ' throws into the handler, and the method returns False.
            Select Case stringFontType
                Case "GothicDefaultFont"
                    stringCodes = Me.DataSet_DefaultFont.Tables(0).Select("コード用途='1' AND コード='1'")
                Case "GothicFont"
                    stringCodes = Me.DataSet_DefaultFont.Tables(0).Select("コード用途='1' AND コード='2'")
                Case "DefaultFont"
                    stringCodes = Me.DataSet_DefaultFont.Tables(0).Select("コード用途='2' AND コード='3'")
                Case "Font"
                    stringCodes = Me.DataSet_DefaultFont.Tables(0).Select("コード用途='2' AND コード='4'")
            End Select

            If stringCodes.Length > 0 Then
                ' Only the first matching row is edited.
                stringCodes(0).BeginEdit()
                stringCodes(0).Item("コード名称") = stringFontName
                stringCodes(0).EndEdit()
            Else
                Exit Function
            End If

            SetDefaultFontData = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' フォント設定情報タブの表示処理
    ''' 以下の処理を実行する
    ''' 1.フォント情報の取得と設定
    ''' </summary>
    Private Function CommandFormLoad_DefaultFontSetting() As Boolean
        ' Wraps the font loading so form load gets a single True or False for this stage.
        Try
            CommandFormLoad_DefaultFontSetting = False

            If GetDefaultFontSettings() = False Then
                Exit Function
            End If
            CommandFormLoad_DefaultFontSetting = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")

        End Try

    End Function

    ''' <summary>
    ''' Binds each of the six colour tables to its ColorSetting control and fills a sample grid for
    ''' previewing colours. It then refreshes the list of saved colour settings and selects the
    ''' first entry.
    ''' </summary>
    Private Function CommandFormLoadColorSettings() As Boolean
        Try
            CommandFormLoadColorSettings = False

            ' Creates the colour folder if needed and fills the name list; a failure stops this
            ' stage before anything is bound.
            If SetComboBox_SettingNames() = False Then
                Exit Function
            End If

            ' 配色設定ファイルから読み込んだ行は残し、行が無いテーブルだけ既定の行を作る
            ColorSetting_InputBox.ColorData = Dataset_DefaultColorSettings.入力項目配色
            If Dataset_DefaultColorSettings.入力項目配色.Rows.Count = 0 Then ColorSetting_InputBox.NewRow()
            ColorSetting_CautionLabel.ColorData = Dataset_DefaultColorSettings.注釈ラベル配色
            If Dataset_DefaultColorSettings.注釈ラベル配色.Rows.Count = 0 Then ColorSetting_CautionLabel.NewRow()
            ColorSetting_Label.ColorData = Dataset_DefaultColorSettings.ラベル配色
            If Dataset_DefaultColorSettings.ラベル配色.Rows.Count = 0 Then ColorSetting_Label.NewRow()
            ColorSetting_Base.ColorData = Dataset_DefaultColorSettings.基本配色
            If Dataset_DefaultColorSettings.基本配色.Rows.Count = 0 Then ColorSetting_Base.NewRow()
            ColorSetting_DataGrid.ColorData = Dataset_DefaultColorSettings.データグリッド配色
            If Dataset_DefaultColorSettings.データグリッド配色.Rows.Count = 0 Then ColorSetting_DataGrid.NewRow()
            ColorSetting_Button.ColorData = Dataset_DefaultColorSettings.ボタン配色
            If Dataset_DefaultColorSettings.ボタン配色.Rows.Count = 0 Then ColorSetting_Button.NewRow()

            ' The sample table exists only to preview the colours; it is never saved.
            Dim dataTable_SampleData As New DataTable("SAMPLE")
            dataTable_SampleData.Columns.Add("サンプル１")
            dataTable_SampleData.Columns.Add("サンプル２")
            Dim row_SampleData As DataRow
            ' Adds ten rows, numbered 1 to 10 in both columns.
            For integerCounter As Integer = 1 To 10
                row_SampleData = dataTable_SampleData.NewRow
                row_SampleData.BeginEdit()
                row_SampleData.Item(0) = "学校備品システム" + integerCounter.ToString
                row_SampleData.Item(1) = "サンプル" + integerCounter.ToString
                row_SampleData.EndEdit()
                dataTable_SampleData.Rows.Add(row_SampleData)
            Next
            ' Accepts the rows so the sample grid starts with no pending changes.
            dataTable_SampleData.AcceptChanges()
            DataGrid_Sample.DataSource = dataTable_SampleData

            ' Rebuilds the name list just before selecting, so index 0 refers to the folder's
            ' current contents.
            If SetComboBox_SettingNames() = False Then
                Exit Function
            End If
            ' With an empty folder nothing is selected.
            If CustomComboBox_SettingNames.Items.Count > 0 Then
                CustomComboBox_SettingNames.SelectedIndex = 0
            End If

            ' Makes the two sample controls read-only so the read-only colours can be previewed.
            CustomTextBox_ReadOnlySample.ReadOnly = True
            CustomComboBox_ReadOnlySample.ReadOnly = True
            CommandFormLoadColorSettings = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Lists every file in the COLORSETTING folder under the startup folder by its name without
    ''' extension. For example, Blue.xml is listed as Blue. Two files that differ only by extension
    ''' produce two identical entries.
    ''' </summary>
    Private Function SetComboBox_SettingNames() As Boolean
        Try
            SetComboBox_SettingNames = False
            Dim stringColorSettingFirectory As String = ""
            ' The folder is always taken from the startup folder; it is not read from
            ' configuration.
            stringColorSettingFirectory = Application.StartupPath & "\COLORSETTING"
            'カラー設定フォルダが存在しない場合は、フォルダを作成する
            If System.IO.Directory.Exists(stringColorSettingFirectory) = False Then
                ' Creating the folder first means GetFiles never fails on a first run; it simply
                ' returns no files.
                System.IO.Directory.CreateDirectory(stringColorSettingFirectory)
            End If
            ' Clears the list so that repeated calls do not add duplicate entries.
            CustomComboBox_SettingNames.Items.Clear()
            For Each stringFileName As String In System.IO.Directory.GetFiles(stringColorSettingFirectory)
                CustomComboBox_SettingNames.Items.Add(System.IO.Path.GetFileNameWithoutExtension(stringFileName))
            Next
            SetComboBox_SettingNames = True
        Catch ex As Exception
            ' 例外情報を書き込む
            Dim errorOutput As New OutputError(ex, "")

        End Try
    End Function
#End Region

End Class
