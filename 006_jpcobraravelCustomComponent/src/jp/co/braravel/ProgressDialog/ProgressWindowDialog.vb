Namespace Global.jp.co.braravel.ProgressDialog
    ''' <summary>
    ''' 処理の進み具合を表示するダイアログ | Window::フォーム | Property::Title,Minimum,Maximum,Value,Message
    ''' </summary>
    ''' <remarks>
    ''' 呼出し側は UI スレッドで処理を続けるので, 値やメッセージを変えるたびに再描画する.
    ''' </remarks>
    Public Class ProgressWindowDialog
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Both controls exist from field initialization, so the constructor only positions them
        ''' and adds them.
        ''' </summary>
        Protected m_labelMessage As New System.Windows.Forms.Label
        Protected m_progressBar As New System.Windows.Forms.ProgressBar

        Public Sub New()
            MyBase.New()
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            ' Without a control box the user cannot close the dialog, so the caller has to close
            ' it.
            Me.ControlBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            ' The 360-pixel width fits the 336-pixel label and bar with a 12-pixel margin on each
            ' side. The 72-pixel height fits the label at y 10–30 and the bar at y 38–60.
            Me.ClientSize = New System.Drawing.Size(360, 72)
            Me.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
            m_labelMessage.SetBounds(12, 10, 336, 20)
            m_progressBar.SetBounds(12, 38, 336, 22)
            Me.Controls.Add(m_labelMessage)
            Me.Controls.Add(m_progressBar)
        End Sub

        Public Property Title() As String
            Get
                Return Me.Text
            End Get
            Set(ByVal Value As String)
                Me.Text = Value
                ' Refresh paints at once instead of waiting for a queued paint message.
                Me.Refresh()
            End Set
        End Property

        Public Property Minimum() As Integer
            Get
                Return m_progressBar.Minimum
            End Get
            Set(ByVal Value As Integer)
                ' Changing the range does not repaint. The bar shows the new range on the next
                ' Value, Message or Title change.
                m_progressBar.Minimum = Value
            End Set
        End Property

        Public Property Maximum() As Integer
            Get
                Return m_progressBar.Maximum
            End Get
            Set(ByVal Value As Integer)
                m_progressBar.Maximum = Value
            End Set
        End Property

        Public Property Value() As Integer
            Get
                Return m_progressBar.Value
            End Get
            Set(ByVal Value As Integer)
                ' ProgressBar throws if the value falls outside Minimum..Maximum, so the range has
                ' to be set before the value.
                m_progressBar.Value = Value
                Me.Refresh()
            End Set
        End Property

        Public Property Message() As String
            Get
                Return m_labelMessage.Text
            End Get
            Set(ByVal Value As String)
                m_labelMessage.Text = Value
                Me.Refresh()
            End Set
        End Property

    End Class
End Namespace
