''' <summary>
'''   コントロールクラスで使用するDB情報を保持するデータモデル
'''  DBControlクラス
''' </summary>
''' <remarks>
''' </remarks>
Public Class DBTarget
    Inherits DBControl

    Private Sub New()

    End Sub

    ''' <summary>
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared m_DBTarget As DBTarget

    ''' <summary>
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetInstance() As DBTarget
        If m_DBTarget Is Nothing Then
            m_DBTarget = New DBTarget()
        End If
        Return m_DBTarget
    End Function
End Class
