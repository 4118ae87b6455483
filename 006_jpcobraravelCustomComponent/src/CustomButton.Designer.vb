Partial Public Class CustomButton
    Inherits System.Windows.Forms.Button

    ' コントロールが破棄されるのをクリーンアップするため、
    ' Dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "  Windows フォーム デザイナで生成されたコード  "

    Private components As System.ComponentModel.Container = Nothing

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。
    ' コード エディタを使って変更しないでください。
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.m_useForcusedRect = True

        Me.m_integerRectWidth = 2
        Me.m_colorRectBackColor = Color.Transparent
        Me.m_colorRectColor = Color.Red
        Me.MouseHoverOnColor = Me.BackColor
        Me.MouseHoverOffColor = Me.BackColor
        Me.Font = New Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.m_isEnterFontBold = True
    End Sub

#End Region

End Class
