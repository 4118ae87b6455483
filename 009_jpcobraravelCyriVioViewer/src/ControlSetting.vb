' Reads a screen layout from an XML settings file and turns it into Windows Forms controls, either
' on a search form or on the result panel of a search-result form. Each constructor loads xmlDoc.
' The matching setXML overload then copies root attributes onto the form, resolveContents stores
' the staticContent children in xmlStaticElements, and InitControlObjects creates one control for
' each recognised child. The search form and the three-argument result constructor read the file
' through OpenFile, which decodes it with the key file in the startup folder; the two-argument
' result constructor loads plain XML. When the result layout file is missing, CreateDefaultXML
' first writes an encoded one with a label and a text field for each data column, and that file is
' then read back.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Xml
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports Plugin
Imports jp.co.braravel.CryptFL
Imports jp.co.braravel.SSXMLCommon
Imports System.Data.OleDb
Imports System.Text
'************xml設定ファイルを解析するため************

''' <summary>検索コントロール設定クラス</summary>
Public Class ControlSetting

    ''' <summary>
    ''' Shared by every step: a constructor fills it, and both setXML overloads read its
    ''' DocumentElement.
    ''' </summary>
    Private xmlDoc As XmlDocument
    ''' <summary>
    ''' Stays Nothing until resolveContents finds a staticContent element, and InitControlObjects
    ''' returns at once while it is Nothing. It holds the children of that element, so each entry
    ''' describes one control.
    ''' </summary>
    Private xmlStaticElements As XmlNodeList

    ''' <summary>
    ''' SearchRunクラス
    ''' </summary>
    Private searchRunConn As SearchRun

    ''' <summary>
    ''' Together these fields set the default layout. A row is the tallest label height plus 8 high,
    ''' and a wrapped column is the widest label plus the 100-pixel text field plus two 8-pixel gaps
    ''' wide.
    ''' </summary>
    Private intTextFieldWidth As Integer = 100                              ' テキストフィールドの標準の幅
    Private sizeDivide As New System.Drawing.Size(8, 8)                     ' 各要素の幅
    Private pointDefaultLocation As New System.Drawing.Point(16, 16)        ' XMLデフォルトファイルの初期位置

    ''' <summary>
    ''' Not callable from outside, so every instance comes from a constructor that takes a form and
    ''' a file name.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' コンストラクタ（検索画面の場合）
    ''' </summary>
    ''' <param name="parentForm">コントロールを追加する親フォーム。</param>
    ''' <param name="stringXMLFileName">設定ファイル名</param>
    Public Sub New(ByRef parentForm As Form_Search, ByVal stringXMLFileName As String)

        ' Starts as Nothing so Finally can tell whether the file was opened before a failure.
        Dim sr As StreamReader = Nothing
        Dim strEncodeData As String

        Try
            ' The wait cursor is reset both on success and in Catch, so a failure while reading or
            ' building controls does not leave it showing.
            Cursor.Current = Cursors.WaitCursor
            sr = File.OpenText(stringXMLFileName)
            strEncodeData = sr.ReadToEnd
            xmlDoc = New XmlDocument()
            ' With no resolver, references to external resources inside the document are not
            ' fetched while parsing.
            xmlDoc.XmlResolver = Nothing
            ' OpenFile returns "False" after showing its own error dialog when the key is
            ' missing or decoding fails. LoadXml then throws on that text, and the Catch below
            ' hands the error on to the caller.
            xmlDoc.LoadXml(OpenFile(strEncodeData))

            setXML(parentForm)                      ' xml設定ファイルの読み込み
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' Throw on its own rethrows with the original stack trace. Errors that setXML does not
            ' swallow, other than missing-file and XML errors, also arrive here.
            Throw
        Finally
            If sr IsNot Nothing Then
                sr.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' コンストラクタ（検索結果の場合）
    ''' </summary>
    ''' <param name="parentForm">コントロールを追加する親フォーム。</param>
    ''' <param name="stringXMLfilename">設定ファイル名。</param>
    Public Sub New(ByRef parentForm As Form_SearchResult, ByVal stringXMLfilename As String)

        ' Unlike the other two constructors, this one loads the file as plain XML with no decoding
        ' step and no Try block, so load errors go straight to the caller.
        Cursor.Current = Cursors.WaitCursor

        xmlDoc = New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(stringXMLfilename)

        setXML(parentForm)                      ' xml設定ファイルの読み込み
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' コンストラクタ（検索結果の場合）
    ''' </summary>
    ''' <param name="parentForm">コントロールを追加する親フォーム。</param>
    ''' <param name="stringXMLfileName">xmlファイル名。</param>
    ''' <param name="dataColumns_Result">データテーブルカラムコレクション。</param>
    Public Sub New(ByRef parentForm As Form_SearchResult,
                   ByVal stringXMLfileName As String,
                   ByVal dataColumns_Result As DataColumnCollection)

        Dim sr As StreamReader
        Dim strEncodeData As String

        Cursor.Current = Cursors.WaitCursor

        xmlDoc = New XmlDocument()
        xmlDoc.XmlResolver = Nothing

        ' The folder is created first because CreateDefaultXML writes the new file into it through
        ' SaveFile.
        Dim directoryName As String = System.IO.Path.GetDirectoryName(stringXMLfileName)
        ' ディレクトリが存在しない場合ディレクトリを作成
        If Not System.IO.Directory.Exists(directoryName) Then
            System.IO.Directory.CreateDirectory(directoryName)
        End If
        ' xmlファイルが存在しない場合デフォルトxmlを作成
        If Not System.IO.File.Exists(stringXMLfileName) Then
            ' Starts at zero and grows to fit the widest and tallest column-name caption, so every
            ' label in the default layout gets the same size.
            Dim sizeLabelMax As New Size(0, 0)
            ' Measuring with the form's own Graphics and Font gives the pixel size the captions
            ' will need on that form.
            Dim g As Graphics = parentForm.CreateGraphics()
            Dim sf As StringFormat = New StringFormat()

            For Each theCol As DataColumn In dataColumns_Result
                ' ラベルの大きさを求める
                Dim sizeLabel As SizeF = g.MeasureString(theCol.ColumnName, parentForm.Font)
                ' Size holds integers, so each measured Single is rounded to a whole pixel when
                ' stored. Width and height are maximised separately: captions of 40x18 and 55x16
                ' give 55x18.
                If sizeLabelMax.Height < sizeLabel.Height Then sizeLabelMax.Height = sizeLabel.Height
                If sizeLabelMax.Width < sizeLabel.Width Then sizeLabelMax.Width = sizeLabel.Width
            Next

            ' The file is generated only when absent, so an existing layout is never overwritten
            ' here.
            CreateDefaultXML(parentForm, stringXMLfileName, dataColumns_Result, sizeLabelMax)
        End If

        ' The file is read back and decoded whether it already existed or was just written, so a
        ' generated default takes the same path as a saved one.
        sr = File.OpenText(stringXMLfileName)
        Try
            strEncodeData = sr.ReadToEnd
            xmlDoc.LoadXml(OpenFile(strEncodeData))
            setXML(parentForm)                      ' xml設定ファイルの読み込み
        Catch ex As Exception
            ' Throw ex rethrows the same exception object, and the reader is still closed by
            ' Finally.
            Throw ex
        Finally
            sr.Close()
        End Try

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' 暗号化されたデータを復号します。
    ''' キーファイルが存在しない場合や復号に失敗した場合には"False"を返します。
    ''' </summary>
    ''' <param name="stringEncodeData">暗号化されたデータ。</param>
    Private Function OpenFile(ByVal stringEncodeData As String) As String

        ' Decoding uses SSKEY.DAT in the startup folder with the Normal type, which is the same
        ' file and type SaveFile uses for encoding.
        Try

            Dim cls As New CryptFLSSKey()
            Dim strKeyFile As Object = Application.StartupPath + "\\SSKEY.DAT"

            ' ファイルの存在チェック
            If Not System.IO.File.Exists(strKeyFile) Then
                ' The existence check comes before decoding, so a missing key is reported under
                ' its own error code instead of as a decoding failure.
                Dim ef As New jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00004", Nothing, New Exception("キーファイルが見つかりません。"))
                ef.ShowDialog()
                Return False
            End If

            Return cls.Decode(stringEncodeData, strKeyFile, CryptFLSSKey.CryptFLType.Normal)

        Catch ex As Exception
            ' An exception from Decode is shown in a dialog and not rethrown, so the caller only
            ' sees the failure when it parses the returned text.
            Dim ef As New jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00006", Nothing, ex)
            ef.ShowDialog()
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' デフォルトxmlを作成します。
    ''' </summary>
    ''' <param name="parentForm">コントロールを追加する親フォーム。</param>
    ''' <param name="stringXMLfilename">xmlファイル名。</param>
    ''' <param name="dataColumns_Result">データテーブルカラムコレクション。</param>
    ''' <param name="sizeLabelMax">ラベルの大きさ。</param>
    Public Sub CreateDefaultXML(ByRef parentForm As Form_SearchResult,
                                ByVal stringXMLfilename As String,
                                ByVal dataColumns_Result As DataColumnCollection,
                                ByVal sizeLabelMax As Size)

        Dim sw As StringWriter
        Dim intCount As Integer                     ' タブ順序
        Dim pointLocation As Point
        Dim sizeThePanel As Size

        ' xmlファイルを保存します
        sw = New StringWriter()
        ' The writer targets an in-memory StringWriter, so the XML reaches disk only through
        ' SaveFile's encoding.
        Dim currentWriter As XmlTextWriter = New XmlTextWriter(sw)

        ' 初期設定
        pointLocation = pointDefaultLocation
        ' Point is a structure, so pointLocation is a copy and moving it never changes
        ' pointDefaultLocation. The panel's current height decides when a column of fields wraps.
        sizeThePanel = parentForm.Panel_Result.Size
        intCount = 0

        ' インデントの設定
        currentWriter.Formatting = Formatting.Indented

        '**************************************************************
        ' 新規xml作成
        '**************************************************************
        ' 開始タグの書き込み
        currentWriter.WriteStartElement("jp.co.braravel.CyriVioResult")

        ' attribute elementの書き込み
        currentWriter.WriteAttributeString("ProductName", "CyriVioResult")
        ' These root attributes are the ones setXML reads back. paperwidth and paperheight record
        ' the form's size at creation, so the form reopens at that size.
        currentWriter.WriteAttributeString("Version", "1.0")
        currentWriter.WriteAttributeString("SettingName", parentForm.SettingName.ToString)
        currentWriter.WriteAttributeString("paperwidth", parentForm.Width.ToString)
        currentWriter.WriteAttributeString("paperheight", parentForm.Height.ToString)

        ' 要素のコンテナのタブ
        currentWriter.WriteStartElement("content")

        ' 静的要素のコンテナのタブ
        currentWriter.WriteStartElement("staticContent")

        ' Each data column yields one label and one text field on the same row. Example with a
        ' 60x20 label size and a 100-pixel-high panel: rows go at Y 16, 44 and 72. At Y 100 the
        ' test 100 < 120 is true, so X moves from 16 to 16+60+100+16 = 192 and Y returns to 16.
        For Each theCol As DataColumn In dataColumns_Result
            ' 折り返しの判断
            If sizeThePanel.Height < pointLocation.Y + sizeLabelMax.Height Then
                pointLocation.X += sizeLabelMax.Width + intTextFieldWidth + sizeDivide.Width * 2
                pointLocation.Y = pointDefaultLocation.Y
            End If

            CreateDefaultLabelField(currentWriter, theCol, pointLocation, sizeLabelMax, parentForm.Font, intCount)
            CreateDefaultTextField(currentWriter, theCol, pointLocation, sizeLabelMax, parentForm.Font, intCount)
            pointLocation.Y = pointLocation.Y + (sizeLabelMax.Height + sizeDivide.Height)
            ' intCount follows column order, giving each column's pair the next tab position.
            intCount += 1
        Next

        ' 静的要素のコンテナのタブ
        currentWriter.WriteEndElement()
        ' 設定の終わりのタグ
        currentWriter.WriteEndElement()
        ' The three end calls close staticContent, content and the root element, in that order.
        ' The XML is only complete after the last one, so SaveFile must come after it.
        currentWriter.WriteEndElement()
        '**************************************************************

        ' 暗号化してxmlファイルの保存
        SaveFile(sw.ToString, stringXMLfilename)

        ' The writers are closed only after the text has been taken from sw.
        sw.Close()
        currentWriter.Close()

    End Sub

    ''' <summary>指定されたテキストを暗号化してファイル名で指定されたファイルに書き込みます。</summary>
    ''' <param name="stringXMLData">xmlデータ。</param>
    ''' <param name="stringFilePath">ファイル名。</param>
    Private Function SaveFile(ByVal stringXMLData As String, ByVal stringFilePath As String) As Boolean

        ' Returns True only when the encoded text was written. A missing key file or any exception
        ' shows an error dialog and returns False without rethrowing.
        Dim sw As System.IO.StreamWriter = Nothing

        Try

            '**************************************************************************
            ' テキストを暗号化
            '**************************************************************************
            Dim cls As New CryptFLSSKey()
            Dim strKeyFile As Object = Application.StartupPath + "\\SSKEY.DAT"

            ' ファイルの存在チェック
            If Not System.IO.File.Exists(strKeyFile) Then
                Dim ef As New jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00004", Nothing, New Exception("キーファイルが見つかりません。"))
                ef.ShowDialog()
                Return False
            End If

            ' Passing False for append replaces any existing file instead of extending it. The
            ' text is written as UTF-8, which File.OpenText reads back by default.
            sw = New StreamWriter(stringFilePath, False, System.Text.Encoding.UTF8)
            sw.Write(cls.Encode(stringXMLData, strKeyFile, CryptFLSSKey.CryptFLType.Normal))

            Return True
            '**************************************************************************

        Catch ex As Exception
            Dim ef As New jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00001", Nothing, ex)
            ef.ShowDialog()
            Return False
        Finally
            ' The writer exists only if the key check passed and the stream opened, hence the
            ' Nothing test before closing.
            If sw IsNot Nothing Then
                sw.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' デフォルトのラベルフィールドを作成します。
    ''' </summary>
    ''' <param name="CurrentWriter">xmlタグ編集用のXmlTextWriterインスタンス。</param>
    ''' <param name="dataColumn_Result">データテーブルのカラム。</param>
    ''' <param name="pointLocation">配置する位置。</param>
    ''' <param name="sizeLabelMax">ラベルの大きさ。</param>
    ''' <param name="fnt">フォント設定。</param>
    ''' <param name="intCount">タブ順序。</param>
    Public Sub CreateDefaultLabelField(ByRef CurrentWriter As XmlTextWriter,
                                       ByVal dataColumn_Result As DataColumn,
                                       ByVal pointLocation As Point,
                                       ByVal sizeLabelMax As Drawing.Size,
                                       ByVal fnt As Font,
                                       ByVal intCount As Integer)

        ' Writes one LabelField element whose caption is the column name. Colours are stored by
        ' their Color names, and the border has width 0.
        CurrentWriter.WriteStartElement("LabelField")                   ' LabelField追加

        CurrentWriter.WriteAttributeString("x", pointLocation.X.ToString)
        ' The stored y is 28 less than the layout position, and InitControlObjects for a panel
        ' adds 28 back after loading. A row laid out at Y 16 is written as -12 and shown at 16.
        CurrentWriter.WriteAttributeString("y", (pointLocation.Y - 28).ToString)
        CurrentWriter.WriteAttributeString("width", sizeLabelMax.Width.ToString)
        CurrentWriter.WriteAttributeString("height", sizeLabelMax.Height.ToString)
        ' The label and the text field of one column are written with the same TabIndex value.
        CurrentWriter.WriteAttributeString("TabIndex", intCount.ToString)      ' TabIndex追加

        CurrentWriter.WriteStartElement("text")                         ' 表示するテキスト
        CurrentWriter.WriteString(dataColumn_Result.ColumnName.ToString)
        CurrentWriter.WriteEndElement()

        CurrentWriter.WriteStartElement("font")                         ' 文字フォントの開始
        CurrentWriter.WriteAttributeString("family", fnt.FontFamily.Name)
        ' Size and style go through ToString, so the size follows the current culture's number
        ' format and the style is written as FontStyle member names.
        CurrentWriter.WriteAttributeString("size", fnt.Size.ToString)
        CurrentWriter.WriteAttributeString("style", fnt.Style.ToString)
        CurrentWriter.WriteEndElement()

        CurrentWriter.WriteStartElement("foregroundColor")              ' 文字色の開始
        CurrentWriter.WriteAttributeString("color", SystemColors.WindowText.Name)
        CurrentWriter.WriteEndElement()

        CurrentWriter.WriteStartElement("backgroundColor")              ' 文字背景色の開始
        CurrentWriter.WriteAttributeString("color", Color.Transparent.Name)
        CurrentWriter.WriteEndElement()

        CurrentWriter.WriteStartElement("border")                       ' 枠の設定の開始
        CurrentWriter.WriteAttributeString("width", "0")
        CurrentWriter.WriteAttributeString("color", SystemColors.WindowText.Name)
        CurrentWriter.WriteEndElement()


        CurrentWriter.WriteEndElement()                                 ' LabelField要素の終わり

    End Sub

    ''' <summary>
    ''' デフォルトのテキストフィールドを作成します。
    ''' </summary>
    ''' <param name="CurrentWriter">xmlタグ編集用のXmlTextWriterインスタンス。</param>
    ''' <param name="dataColumn_Result">データテーブルのカラム。</param>
    ''' <param name="pointLocation">作成する位置。</param>
    ''' <param name="sizeLabelMax">ラベルの大きさ。</param>
    ''' <param name="fnt">フォント設定。</param>
    ''' <param name="intCount">タブ順序。</param>
    Public Sub CreateDefaultTextField(ByRef CurrentWriter As XmlTextWriter,
                                      ByVal dataColumn_Result As Data.DataColumn,
                                      ByVal pointLocation As System.Drawing.Point,
                                      ByVal sizeLabelMax As Drawing.Size,
                                      ByVal fnt As Font, ByVal intCount As Integer)

        ' The element name is textField. InitControlObjects compares names in upper case, so it
        ' still selects the TextField class.
        CurrentWriter.WriteStartElement("textField")                    ' TextField追加

        ' The field starts one label width plus an 8-pixel gap to the right of its label: a label
        ' at X 16 with width 60 puts the field at 84.
        CurrentWriter.WriteAttributeString("x", (pointLocation.X + sizeLabelMax.Width + sizeDivide.Width).ToString)
        ' Uses the same 28-pixel upward offset as the label, so both stay on one row after the
        ' panel loader shifts them back.
        CurrentWriter.WriteAttributeString("y", (pointLocation.Y - 28).ToString)
        CurrentWriter.WriteAttributeString("width", (intTextFieldWidth).ToString)
        CurrentWriter.WriteAttributeString("height", (sizeLabelMax.Height).ToString)
        CurrentWriter.WriteAttributeString("TabIndex", intCount.ToString)      ' TabIndex追加

        CurrentWriter.WriteStartElement("text")                         ' 表示するテキスト
        ' The text field's initial text is the column name, the same as its label.
        CurrentWriter.WriteString(dataColumn_Result.ColumnName.ToString)
        CurrentWriter.WriteEndElement()

        CurrentWriter.WriteStartElement("font")                         ' 文字フォントの開始
        CurrentWriter.WriteAttributeString("family", fnt.FontFamily.Name)
        CurrentWriter.WriteAttributeString("size", fnt.Size.ToString)
        CurrentWriter.WriteAttributeString("style", fnt.Style.ToString)
        CurrentWriter.WriteEndElement()

        CurrentWriter.WriteStartElement("foregroundColor")              ' 文字色の開始
        CurrentWriter.WriteAttributeString("color", SystemColors.WindowText.Name)
        CurrentWriter.WriteEndElement()

        CurrentWriter.WriteStartElement("backgroundColor")              ' 文字背景色の開始
        CurrentWriter.WriteAttributeString("color", Color.Transparent.Name)
        CurrentWriter.WriteEndElement()

        CurrentWriter.WriteStartElement("border")                       ' 枠の設定の開始
        CurrentWriter.WriteAttributeString("width", "0")
        CurrentWriter.WriteAttributeString("color", SystemColors.WindowText.Name)
        CurrentWriter.WriteEndElement()

        CurrentWriter.WriteEndElement()                                 ' TextField要素の終わり


    End Sub

    ''' <summary>
    ''' 設定ファイルの読み込み
    ''' </summary>
    ''' <param name="parentForm">解析後の情報を設定するフォームオブジェクト</param>
    Private Sub setXML(ByRef parentForm As Form_Search)

        ' Only FileNotFoundException and XmlException are swallowed here, and whatever was applied
        ' before the error stays on the form. Anything else, such as a FormatException from a
        ' non-numeric paperwidth, goes on to the constructor.
        Try
            Dim theRoot As XmlNode
            Dim theNodes As XmlNodeList
            Dim theNode As XmlNode
            Dim I As Integer

            ' The root element is read past any declaration or comment before it.
            theRoot = xmlDoc.DocumentElement
            theNodes = theRoot.ChildNodes

            ' Each resolve call changes the form only when its attribute is present, so absent
            ' attributes keep the form's current values.
            resolveSettingName(theRoot, parentForm)         ' 要素を解析
            resolvePaperWidth(theRoot, parentForm)          ' 幅の設定を取得
            resolvePaperHeight(theRoot, parentForm)         ' 高さの設定を取得
            resolveDBConnect(theRoot, parentForm)           ' DB接続名となる情報の設定を取得
            resolveSQLName(theRoot, parentForm)            ' SQL名の設定を取得
            resolveDataTableName(theRoot, parentForm)       ' データテーブル名の設定を取得
            resolveButtonStyle(theRoot, parentForm)         ' ボタンのスタイル設定を取得
            resolveSQLMODE(theRoot, parentForm)             ' SQLの形式を取得
            resolveDetailsSQLString(theRoot, parentForm)    ' 内部にSQLを埋め込んだ場合のテキストを取得
            resolveUseReportName(theRoot, parentForm)       ' 帳票様式ファイル名

            ' The connection is built from the form after DBConnectName, SQLName, DataTableName
            ' and the other root attributes have been copied onto it. It is created before
            ' InitControlObjects, which runs combo-box queries through it.
            searchRunConn = New SearchRun(parentForm)
            searchRunConn.Connect()

            ' Every content child of the root is passed to resolveContents, so when several exist,
            ' the staticContent found last is the one used.
            For I = 0 To theNodes.Count - 1                 ' 各々のノードを調査
                theNode = theNodes(I)
                If theNode.Name.ToString.Equals("content") Then
                    resolveContents(theNode)                    ' コントロールを追加する処理
                End If
            Next

            ' Controls go straight onto the form here, while the result form places them on
            ' Panel_Result.
            InitControlObjects(parentForm)                      ' コントロールの初期化処理を行う

        Catch ex As System.IO.FileNotFoundException
        Catch ex As XmlException

        End Try
    End Sub

    ''' <summary>
    ''' 設定ファイルの読み込み
    ''' </summary>
    ''' <param name="parentForm">解析後の情報を設定するフォームオブジェクト</param>
    Private Sub setXML(ByRef parentForm As Form_SearchResult)

        ' Only the setting name and size are read for the result form, and no SearchRun is created
        ' on this path.
        Try

            ' スクロール可能とするために要素をPanelに作成する
            Dim theRoot As XmlNode
            Dim theNodes As XmlNodeList
            Dim theNode As XmlNode
            Dim I As Integer

            theRoot = xmlDoc.DocumentElement
            theNodes = theRoot.ChildNodes

            resolveSettingName(theRoot, parentForm)     ' 要素を解析
            resolvePaperWidth(theRoot, parentForm)      ' 幅の設定を取得
            resolvePaperHeight(theRoot, parentForm)     ' 高さの設定を取得

            For I = 0 To theNodes.Count - 1             ' 各々のノードを調査
                theNode = theNodes(I)
                If theNode.Name.ToString.Equals("content") Then
                    resolveContents(theNode)                    ' コントロールを追加する処理
                End If
            Next

            ' The panel overload makes text fields read-only and shifts most loaded controls down
            ' by 28.
            InitControlObjects(parentForm.Panel_Result)                      ' コントロールの初期化処理を行う

            Return
        Catch ex As System.IO.FileNotFoundException
        Catch ex As XmlException
        End Try
    End Sub


    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolveSettingName(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        ' Attributes returns Nothing for an absent name, so each resolve method tests for it
        ' before reading Value.
        If Not theNode.Attributes("SettingName") Is Nothing Then
            parentForm.SettingName = theNode.Attributes("SettingName").Value.ToString
        End If

    End Sub

    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolvePaperWidth(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        If Not theNode.Attributes("paperwidth") Is Nothing Then
            ' Integer.Parse throws FormatException for text that is not a whole number, and setXML
            ' does not catch that type.
            parentForm.Width = Integer.Parse(theNode.Attributes("paperwidth").Value.ToString)
        End If

    End Sub

    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolvePaperHeight(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        If Not theNode.Attributes("paperheight") Is Nothing Then
            parentForm.Height = Integer.Parse(theNode.Attributes("paperheight").Value.ToString)
        End If

    End Sub


    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolveDBConnect(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        If Not theNode.Attributes("DBConnectName") Is Nothing Then
            ' Only the name text is stored here; setXML builds the SearchRun from the form after
            ' this value is set.
            parentForm.DBConnect = theNode.Attributes("DBConnectName").Value.ToString
        End If

    End Sub


    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolveSQLName(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        If Not theNode.Attributes("SQLName") Is Nothing Then
            parentForm.SQLName = theNode.Attributes("SQLName").Value.ToString
        End If

    End Sub

    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolveDataTableName(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        If Not theNode.Attributes("DataTableName") Is Nothing Then
            parentForm.DataTableName = theNode.Attributes("DataTableName").Value.ToString
        End If

    End Sub

    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolveButtonStyle(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        If Not theNode.Attributes("ButtonStyle") Is Nothing Then
            'ButtonStyleの設定を処理
            If theNode.Attributes("ButtonStyle").Value.ToString = "Bottom" Then
                parentForm.panel_Button.Dock = DockStyle.Bottom
            Else
                parentForm.panel_Button.Dock = DockStyle.Right
            End If

        End If

    End Sub

    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolveSQLMODE(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        If Not theNode.Attributes("SQLMODE") Is Nothing Then
            ' The value is copied as text with no check against allowed modes.
            parentForm.SQLMODE = theNode.Attributes("SQLMODE").Value.ToString()
        End If

    End Sub

    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolveDetailsSQLString(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        If Not theNode.Attributes("DetailsSQLString") Is Nothing Then
            ' DetailsSQLString is stored in the form's SQLStrig property.
            parentForm.SQLStrig = theNode.Attributes("DetailsSQLString").Value.ToString()
        End If

    End Sub

    ''' <summary>
    ''' 設定ファイルの情報解析
    ''' </summary>
    Private Sub resolveUseReportName(ByVal theNode As XmlNode, ByRef parentForm As Form_Search)

        If Not theNode.Attributes("UseReportName") Is Nothing Then
            parentForm.UseReportName = theNode.Attributes("UseReportName").Value.ToString()
        End If

    End Sub

    ''' <summary>
    ''' コントロールを追加する処理
    ''' </summary>
    Private Sub resolveContents(ByVal theNode As XmlNode)

        Dim theNodes As XmlNodeList
        Dim I As Integer

        theNodes = theNode.ChildNodes

        For I = 0 To theNodes.Count - 1
            ' Only direct children named staticContent are taken, and any other child of content
            ' is ignored.
            If theNodes(I).Name.ToString().Equals("staticContent") Then
                xmlStaticElements = theNodes(I).ChildNodes              ' 静的コントロールの情報を格納する
            End If
        Next

    End Sub


    ''' <summary>
    ''' 設定ファイルの読み込み
    ''' </summary>
    ''' <param name="theNode">xmlの設定名のノード。</param>
    ''' <param name="parentForm">親のSearchResultフォーム</param>
    Private Sub resolveSettingName(ByVal theNode As XmlNode, ByRef parentForm As Form_SearchResult)

        If Not theNode.Attributes("SettingName") Is Nothing Then
            parentForm.SettingName = theNode.Attributes("SettingName").Value.ToString
        End If

    End Sub
    ''' <summary>
    ''' 設定ファイルの読み込み
    ''' </summary>
    ''' <param name="theNode">xmlの幅のノード。</param>
    ''' <param name="parentForm">親のSearchResultフォーム</param>
    Private Sub resolvePaperWidth(ByVal theNode As XmlNode, ByRef parentForm As Form_SearchResult)

        ' Parsed the same way as the search-form overload, so the result form is resized to the
        ' stored paper size.
        If Not theNode.Attributes("paperwidth") Is Nothing Then
            parentForm.Width = Integer.Parse(theNode.Attributes("paperwidth").Value.ToString)
        End If

    End Sub
    ''' <summary>
    ''' 設定ファイルの読み込み
    ''' </summary>
    ''' <param name="theNode">xmlの高さのノード。</param>
    ''' <param name="parentForm">親のSearchResultフォーム</param>
    Private Sub resolvePaperHeight(ByVal theNode As XmlNode, ByRef parentForm As Form_SearchResult)

        If Not theNode.Attributes("paperheight") Is Nothing Then
            parentForm.Height = Integer.Parse(theNode.Attributes("paperheight").Value.ToString)
        End If

    End Sub

    ''' <summary>
    ''' 設定ファイルの情報を元にコントロールの初期化を行う処理
    ''' </summary>
    Public Sub InitControlObjects(ByRef parentForm As Form_Search)

        If xmlStaticElements Is Nothing Then Return             ' もし静的要素がひとつもない場合は終了
        Dim I As Integer

        ' Layout is suspended while the controls are added, so the form lays out once at
        ' ResumeLayout.
        parentForm.SuspendLayout()

        For I = 0 To xmlStaticElements.Count - 1

            ' Element names are compared in upper case against the control class names, so
            ' textField, TextField and TEXTFIELD all select TextField.
            Select Case xmlStaticElements(I).Name.ToUpper()

                Case GetType(TextField).Name.ToUpper()          ' textItem要素見つかる

                    Dim nodeTextField As New TextField()
                    nodeTextField.TabIndex = I                                  ' 設定ファイルの順にタブ順序を設定

                    nodeTextField.LoadFromXMLNode(xmlStaticElements(I))
                    parentForm.Controls.Add(nodeTextField)

                Case GetType(ComboBoxField).Name.ToUpper()      ' comboBox要素見つかる

                    Dim CBField As New ComboBoxField()
                    CBField.TabIndex = I

                    CBField.LoadFromXMLNode(xmlStaticElements(I))
                    ' MaxLength is raised to 32767 and the style is set to DropDown, so the user
                    ' can type values that are not in the list.
                    CBField.MaxLength = Short.MaxValue
                    CBField.DropDownStyle = ComboBoxStyle.DropDown
                    ' A non-empty DataSourceSQL is run through searchRunConn, and the first
                    ' returned table becomes the list. A DataSet with no tables leaves the combo
                    ' box without a data source.
                    If CBField.DataSourceSQL.Length > 0 Then
                        CBField.Items.Clear()
                        Dim ds As DataSet = searchRunConn.RunSQL(CBField.DataSourceSQL)
                        If ds.Tables.Count > 0 Then
                            CBField.DataSource = ds.Tables(0)
                        End If
                    End If

                    parentForm.Controls.Add(CBField)

                Case GetType(CheckBoxField).Name.ToUpper()      ' checkBox要素見つかる

                    Dim CheckBox As New CheckBoxField()
                    CheckBox.TabIndex = I
                    CheckBox.LoadFromXMLNode(xmlStaticElements(I))
                    parentForm.Controls.Add(CheckBox)

                Case GetType(LabelField).Name.ToUpper()         ' label要素見つかる

                    Dim CurrentLabel As New LabelField()
                    CurrentLabel.TabIndex = I
                    CurrentLabel.ForcusedRect = False           ' フォーカスされても枠を表示しない
                    CurrentLabel.LoadFromXMLNode(xmlStaticElements(I))
                    parentForm.Controls.Add(CurrentLabel)


                Case GetType(Line).Name.ToUpper()               ' line要素見つかる

                    ' Line and Rect elements are given no TabIndex.
                    Dim Current As New Line()
                    Current.LoadFromXMLNode(xmlStaticElements(I))
                    parentForm.Controls.Add(Current)

                Case GetType(Rect).Name.ToUpper()               '   rect要素見つかる

                    Dim CurrentRect As New Rect()
                    CurrentRect.LoadFromXMLNode(xmlStaticElements(I))
                    parentForm.Controls.Add(CurrentRect)


            End Select


        Next


        parentForm.ResumeLayout()

    End Sub

    ''' <summary>
    ''' 設定ファイルの情報を元にコントロールの初期化を行う処理
    ''' </summary>
    Public Sub InitControlObjects(ByRef parentPanel As Panel)

        If xmlStaticElements Is Nothing Then Return             ' もし静的要素がひとつもない場合は終了
        Dim I As Integer

        parentPanel.SuspendLayout()

        ' Follows the same name matching and TabIndex rule as the form overload, but adds the
        ' controls to the scrollable panel.
        For I = 0 To xmlStaticElements.Count - 1

            Select Case xmlStaticElements(I).Name.ToUpper()

                Case GetType(TextField).Name.ToUpper()          ' textItem要素見つかる

                    Dim nodeTextField As New TextField()
                    nodeTextField.TabIndex = I                                  ' 設定ファイルの順にタブ順序を設定

                    ' TextFieldの編集をさせない
                    nodeTextField.ReadOnly = True

                    nodeTextField.LoadFromXMLNode(xmlStaticElements(I))
                    ' Adds back the 28 that CreateDefaultXML subtracts, so a default field written
                    ' at -12 appears at 16.
                    nodeTextField.Location = New Point(nodeTextField.Location.X, nodeTextField.Location.Y + 28)
                    parentPanel.Controls.Add(nodeTextField)

                Case GetType(ComboBoxField).Name.ToUpper()      ' comboBox要素見つかる

                    Dim CBField As New ComboBoxField()
                    CBField.TabIndex = I

                    CBField.LoadFromXMLNode(xmlStaticElements(I))
                    CBField.Location = New Point(CBField.Location.X, CBField.Location.Y + 28)
                    CBField.MaxLength = Short.MaxValue
                    CBField.DropDownStyle = ComboBoxStyle.DropDown
                    ' Uses the same query-and-bind step as the form overload; the first table of
                    ' the DataSet becomes the list.
                    If CBField.DataSourceSQL.Length > 0 Then
                        CBField.Items.Clear()
                        Dim ds As DataSet = searchRunConn.RunSQL(CBField.DataSourceSQL)
                        If ds.Tables.Count > 0 Then
                            CBField.DataSource = ds.Tables(0)
                        End If
                    End If

                    parentPanel.Controls.Add(CBField)

                Case GetType(CheckBoxField).Name.ToUpper()      ' checkBox要素見つかる

                    Dim CheckBox As New CheckBoxField()
                    CheckBox.TabIndex = I
                    CheckBox.LoadFromXMLNode(xmlStaticElements(I))
                    CheckBox.Location = New Point(CheckBox.Location.X, CheckBox.Location.Y + 28)
                    parentPanel.Controls.Add(CheckBox)

                Case GetType(LabelField).Name.ToUpper()         ' label要素見つかる

                    Dim CurrentLabel As New LabelField()
                    CurrentLabel.TabIndex = I
                    CurrentLabel.ForcusedRect = False           ' フォーカスされても枠を表示しない
                    CurrentLabel.LoadFromXMLNode(xmlStaticElements(I))
                    CurrentLabel.Location = New Point(CurrentLabel.Location.X, CurrentLabel.Location.Y + 28)
                    parentPanel.Controls.Add(CurrentLabel)

                Case GetType(Line).Name.ToUpper()               ' line要素見つかる

                    ' Line and Rect keep their loaded positions; the 28-pixel shift applies only
                    ' to text, combo-box, check-box and label fields.
                    Dim Current As New Line()
                    Current.LoadFromXMLNode(xmlStaticElements(I))
                    parentPanel.Controls.Add(Current)

                Case GetType(Rect).Name.ToUpper()               '   rect要素見つかる

                    Dim CurrentRect As New Rect()
                    CurrentRect.LoadFromXMLNode(xmlStaticElements(I))
                    parentPanel.Controls.Add(CurrentRect)

            End Select

        Next

        parentPanel.ResumeLayout()

    End Sub

    ''' <summary>
    ''' XMLで使えない文字を変換する
    ''' </summary>
    ''' <param name="text">変換するテキスト。</param>
    ''' <returns>変換後のテキスト。</returns>
    Public Function TextSafeForXML(ByVal text As String) As String

        ' エンティティ参照へ置換
        text = text.Replace("&", "&amp")
        ' The ampersand is replaced first, so the & added by these later replacements is not
        ' replaced again; a<b becomes a&ltb.
        text = text.Replace("'", "&apos")
        text = text.Replace("""", "&quot")
        text = text.Replace("<", "&lt")
        text = text.Replace(">", "&gt")

        Return text
    End Function


End Class
