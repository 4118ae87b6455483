Partial Class CustomComboBox
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' そのほかに利用されているリソースをすべてクリーンアップします。
    ''' </summary>
    ''' <param name="disposing">マネージ リソースが破棄される場合 True、破棄されない場合は False です。</param>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' コンポーネントを定義するために必要なデザイナ変数
    ''' </summary>
    ''' <remarks></remarks>
    Private components As System.ComponentModel.Container = Nothing

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        m_useRectCheck = True
        m_colorRectColor = System.Drawing.Color.Red
        NonFocus = False
        '
        'CustomComboBox
        '
        MyBase.Font = New System.Drawing.Font("ＦＡ ゴシック", 9)

        CountType = ListCountType.Shift_JIS
        m_useSelectExact = True
        m_useCheckListExact = False
    End Sub

End Class
