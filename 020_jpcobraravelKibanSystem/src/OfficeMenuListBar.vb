Imports jp.co.braravel.Plugin

Namespace Global.jp.co.braravel.OfficeMenuListBar

    ''' <summary>
    ''' 業務メニューバー
    ''' One band per menu group (AAmst業務メニュー rows with 処理フラグ "0"). A band's items are the rows
    ''' sharing the group's first four メニュー番号 digits whose 処理ID is in AAmst処理 and allowed by
    ''' AAmst処理権限 (処理権限0 = "1") for the user's 操作権限. An item runs the plug-in whose ProcessID is
    ''' its 処理ID: a definition row (処理フラグ "2") with its メニュー名称, any other with the host's options.
    ''' </summary>
    Public Class OfficeMenuListBar
        Inherits System.Windows.Forms.UserControl

        'プラグイン発生イベント（プラグインコレクションから中継）
        Public Event OnPluginRaiseEvent As PluginRaiseEventHandler

        ''' <summary>
        ''' Pixel height shared by every band header and item button; Initialize stacks the bands in
        ''' steps of this value.
        ''' </summary>
        Private m_integerButtonHeight As Integer = 25
        ''' <summary>
        ''' Index into m_arrayBands; Initialize resets any out-of-range value to 0.
        ''' </summary>
        Private m_integerSelectedBand As Integer = 0
        ''' <summary>
        ''' Declared WithEvents so the collection's OnPluginRaiseEvent reaches
        ''' m_plugins_OnPluginRaiseEvent; assigning another collection through Plugins moves that
        ''' handler to the new one.
        ''' </summary>
        Private WithEvents m_plugins As IPluginCollection
        ''' <summary>
        ''' Kept from SetMenuList and handed to plug-ins that are run from rows other than
        ''' definition rows.
        ''' </summary>
        Private m_stringOptions() As String
        ''' <summary>
        ''' m_arrayBands and m_arrayItemPanels are parallel: the same index in both belongs to one
        ''' group, and that index is the band button's Tag.
        ''' </summary>
        Private m_arrayBands As New ArrayList       'バンド見出しボタン
        Private m_arrayItemPanels As New ArrayList  'バンドごとの項目パネル

        Public Property ButtonHeight() As Integer
            Get
                Return m_integerButtonHeight
            End Get
            Set(ByVal Value As Integer)
                m_integerButtonHeight = Value
            End Set
        End Property

        Public Property SelectedBand() As Integer
            Get
                Return m_integerSelectedBand
            End Get
            Set(ByVal Value As Integer)
                ' Setting the value lays the bands out at once, and Initialize may clamp it back
                ' to 0.
                m_integerSelectedBand = Value
                Initialize()
            End Set
        End Property

        Public Property Plugins() As IPluginCollection
            Get
                Return m_plugins
            End Get
            Set(ByVal Value As IPluginCollection)
                m_plugins = Value
            End Set
        End Property

        ''' <summary>
        ''' メニューの作成
        ''' </summary>
        Public Sub SetMenuList(ByVal dataSetGroupMenu As DataSet, ByVal dataSetMenuItem As DataSet, ByVal dataSetMenuItemPower As DataSet, ByVal stringUserPower As String, ByVal stringOptions() As String)
            ' Clearing first makes a second call rebuild the menu instead of appending a second
            ' set of bands.
            Clear()
            m_stringOptions = stringOptions
            ' Only the first table of dataSetGroupMenu supplies both the groups and their items,
            ' scanned in table order.
            Dim tableMenu As DataTable = dataSetGroupMenu.Tables(0)
            For Each rowGroup As DataRow In tableMenu.Rows
                If rowGroup("処理フラグ").ToString.Equals("0") Then
                    ' The group key is the first four characters of メニュー番号, so every group number
                    ' needs at least four; for example, a key "0100" takes items numbered "010001"
                    ' and "010002" but not "020001".
                    Dim stringGroup As String = rowGroup("メニュー番号").ToString.Substring(0, 4)
                    Dim panelItems As New Panel
                    panelItems.AutoScroll = True
                    ' The whole table is scanned again for every group; the group row itself is
                    ' skipped because its 処理フラグ is "0".
                    For Each rowItem As DataRow In tableMenu.Rows
                        If Not rowItem("処理フラグ").ToString.Equals("0") AndAlso rowItem("メニュー番号").ToString.StartsWith(stringGroup) _
                         AndAlso CheckPower(rowItem("処理ID").ToString, dataSetMenuItem, dataSetMenuItemPower, stringUserPower) Then
                            Dim buttonItem As New Button
                            buttonItem.FlatStyle = FlatStyle.Flat
                            buttonItem.Text = rowItem("メニュー名称").ToString
                            ' The whole row is kept so that Item_Click can read 処理ID, 処理フラグ and
                            ' メニュー名称 when the button is clicked.
                            buttonItem.Tag = rowItem
                            buttonItem.Height = m_integerButtonHeight
                            buttonItem.Dock = DockStyle.Top
                            AddHandler buttonItem.Click, AddressOf Item_Click
                            panelItems.Controls.Add(buttonItem)
                            ' Top docking is laid out from the back of the z-order, so bringing
                            ' each new button to the front puts it below the earlier ones, and the
                            ' buttons read in table order from the top down.
                            buttonItem.BringToFront()
                        End If
                    Next
                    ' A group with no item the user may run gets no band.
                    If panelItems.Controls.Count > 0 Then
                        Dim buttonBand As New Button
                        buttonBand.Text = rowGroup("メニュー名称").ToString
                        ' The count before Add is the index this band takes in both lists, which
                        ' Band_Click reads back from the Tag.
                        buttonBand.Tag = m_arrayBands.Count
                        AddHandler buttonBand.Click, AddressOf Band_Click
                        m_arrayBands.Add(buttonBand)
                        m_arrayItemPanels.Add(panelItems)
                        Me.Controls.Add(buttonBand)
                        Me.Controls.Add(panelItems)
                    End If
                End If
            Next
            ' Lays out the new bands using the SelectedBand kept from before, clamped if there are
            ' now fewer bands.
            Initialize()
        End Sub

        ' 処理IDがAAmst処理にあり、利用者の操作権限で処理権限0が"1"の時のみ表示する
        Private Function CheckPower(ByVal stringProcessID As String, ByVal dataSetMenuItem As DataSet, ByVal dataSetMenuItemPower As DataSet, ByVal stringUserPower As String) As Boolean
            ' First step: the 処理ID must appear in some row of AAmst処理; the scan does not stop
            ' early, so duplicate rows change nothing.
            Dim booleanItem As Boolean = False
            For Each rowProcess As DataRow In dataSetMenuItem.Tables(0).Rows
                If rowProcess("処理ID").ToString.Equals(stringProcessID) Then
                    booleanItem = True
                End If
            Next
            If booleanItem Then
                ' Second step: the first permission row matching the process, the user's 操作権限 and
                ' 処理権限0 = "1" allows the item; with no such row the item is hidden.
                For Each rowPower As DataRow In dataSetMenuItemPower.Tables(0).Rows
                    If rowPower("処理ID").ToString.Equals(stringProcessID) AndAlso rowPower("操作権限").ToString.Equals(stringUserPower) _
                     AndAlso rowPower("処理権限0").ToString.Equals("1") Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        Public Sub SelectBand(ByVal integerBandNo As Integer)
            Me.SelectedBand = integerBandNo
        End Sub

        Public Sub Clear()
            ' Removes the band buttons and panels from the control; the two lists are emptied so
            ' that indexes start again from 0.
            Me.Controls.Clear()
            m_arrayBands.Clear()
            m_arrayItemPanels.Clear()
        End Sub

        ''' <summary>
        ''' バンドの配置: the selected band and those above it at the top, the rest at the bottom,
        ''' the selected band's items between.
        ''' </summary>
        Public Sub Initialize()
            ' Also covers an empty menu: with no bands the index falls back to 0, and the loop and
            ' the panel step below do nothing.
            If m_integerSelectedBand >= m_arrayBands.Count Or m_integerSelectedBand < 0 Then
                m_integerSelectedBand = 0
            End If
            ' integerTop ends at the lower edge of the selected band's header, and integerBottom
            ' at the upper edge of the first band below it.
            Dim integerTop As Integer = 0
            Dim integerBottom As Integer = Me.ClientSize.Height
            ' Counting down stacks the bands after the selection upward from the bottom edge; with
            ' 4 bands, height 25, a client height of 300 and band 1 selected, band 3 goes to 275,
            ' band 2 to 250, band 1 to 25 and band 0 to 0, and panel 1 fills 50 to 250.
            For integerCount As Integer = m_arrayBands.Count - 1 To 0 Step -1
                If integerCount > m_integerSelectedBand Then
                    integerBottom -= m_integerButtonHeight
                    CType(m_arrayBands(integerCount), Button).SetBounds(0, integerBottom, Me.ClientSize.Width, m_integerButtonHeight)
                Else
                    CType(m_arrayBands(integerCount), Button).SetBounds(0, integerCount * m_integerButtonHeight, Me.ClientSize.Width, m_integerButtonHeight)
                    integerTop = Math.Max(integerTop, (integerCount + 1) * m_integerButtonHeight)
                End If
                ' Only the selected band's panel stays visible, so a single item list shows at a
                ' time.
                CType(m_arrayItemPanels(integerCount), Panel).Visible = (integerCount = m_integerSelectedBand)
            Next
            If m_arrayItemPanels.Count > 0 Then
                ' Math.Max keeps the panel height at 0 rather than negative when the control is
                ' too short for all its headers.
                CType(m_arrayItemPanels(m_integerSelectedBand), Panel).SetBounds(0, integerTop, Me.ClientSize.Width, Math.Max(0, integerBottom - integerTop))
            End If
        End Sub

        Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
            MyBase.OnResize(e)
            ' Laying out again on every resize keeps the trailing bands pinned to the new bottom
            ' edge.
            Initialize()
        End Sub

        Private Sub Band_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            ' The Tag holds the index assigned in SetMenuList, so the band clicked becomes the
            ' selected one.
            SelectBand(CInt(CType(sender, Button).Tag))
        End Sub

        ''' <summary>
        ''' 項目のプラグインを実行
        ''' </summary>
        Private Sub Item_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim rowItem As DataRow = CType(CType(sender, Button).Tag, DataRow)
            ' With no plug-in collection set, clicks on items do nothing.
            If m_plugins Is Nothing Then
                Exit Sub
            End If
            ' The first plug-in whose ProcessID equals the row's 処理ID runs, and the loop ends
            ' there; when none matches, nothing happens.
            For Each plugin As IPlugin In m_plugins
                If plugin.ProcessID.Equals(rowItem("処理ID").ToString) Then
                    ' A definition row gives the plug-in its own メニュー名称 instead of the host's
                    ' options array.
                    If rowItem("処理フラグ").ToString.Equals("2") Then
                        plugin.Run(rowItem("メニュー名称").ToString)
                    Else
                        plugin.Run(m_stringOptions)
                    End If
                    Exit Sub
                End If
            Next
        End Sub

        Private Sub m_plugins_OnPluginRaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_plugins.OnPluginRaiseEvent
            ' The original sender is passed on, so handlers of this control see the collection's
            ' sender rather than the menu bar.
            RaiseEvent OnPluginRaiseEvent(sender, e)
        End Sub

    End Class

End Namespace
