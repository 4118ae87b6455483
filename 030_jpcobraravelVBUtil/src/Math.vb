''' <summary>
'''   Mathクラスの新しいインスタンスを初期化します。
''' </summary>
''' <remarks>
'''   CクラスのMathクラスからメソッドを取り入れ、VisualBasic向けに修正
''' </remarks>
Public Class Math

    'privateなので、外には公開されない
    ''' <summary>
    '''  数値を四捨五入する
    '''   RoundメソッドのサブルーチンRound
    ''' </summary>
    ''' <param name="decimalIN_DATA">
    '''  四捨五入したい数値
    ''' </param>
    ''' <param name="integerIN_TYPE">
    '''  小数点以下の位置(0:小数点第１，1:小数点第２，2:小数点第３，...)
    ''' </param>
    ''' <returns>
    '''  四捨五入した結果
    ''' </returns>
    ''' <remarks>
    '''   ・四捨五入とは小数点第１位を四捨五入し，小数点第0位に繰り上げることを指す。
    ''' </remarks>
    Private Function Round(ByVal decimalIN_DATA As Decimal, ByVal integerIN_TYPE As Integer) As Decimal

        Dim decimalTenBai As Decimal
        Dim decimalCheckData As Decimal = decimalIN_DATA

        If decimalCheckData < 0 Then
            decimalIN_DATA = decimalIN_DATA * -1
        End If

        decimalTenBai = CDec(10 ^ integerIN_TYPE)

        Round = decimalIN_DATA * decimalTenBai

        Round = Int(Round + (1 / 2))

        Round = Round / decimalTenBai

        If decimalCheckData < 0 Then
            Round = Round * -1
        End If

    End Function

    'publicなので、すべてからアクセス可能
    ''' <summary>
    '''   数値を四捨五入して返す
    ''' </summary>
    ''' <param name="objectIN_DATA">
    '''   数値の検証
    '''  四捨五入したい数値
    ''' </param>
    ''' <param name="integerIN_TYPE">
    '''  小数点以下の位置(0:小数点第１，1:小数点第２，2:小数点第３，...)
    ''' </param>
    ''' <returns>
    '''   四捨五入した数値
    ''' </returns>
    ''' <remarks>
    '''  引数は、数値以外も受取可能。
    ''' </remarks>
    Public Function Round(ByVal objectIN_DATA As Object, ByVal integerIN_TYPE As Integer) As Decimal
        If IsNumeric(objectIN_DATA) Then
            Return Round(CDec(objectIN_DATA), integerIN_TYPE)
        Else
            Return 0
        End If
    End Function

    'privateなので、外には公開されない
    ''' <summary>
    '''   数値を切り捨てる
    '''   RoundDownメソッドのサブルーチンRoundDown
    ''' </summary>
    ''' <param name="decimalIN_DATA">
    '''  四捨五入したい数値
    ''' </param>
    ''' <param name="integerIN_TYPE">
    '''  小数点以下の位置(0:小数点第１，1:小数点第２，2:小数点第３，...)
    ''' </param>
    ''' <returns>
    '''   四捨五入したい数値
    ''' </returns>
    ''' <remarks>
    '''   ・切り捨てとは指定した位の小数点以下を切り捨てる（一桁下のデータを丸める）ことをさす
    ''' </remarks>
    Private Function RoundDown(ByVal decimalIN_DATA As Decimal, ByVal integerIN_TYPE As Integer) As Decimal

        Dim decimalTenBai As Decimal
        Dim decimalCheckData As Decimal = decimalIN_DATA

        If decimalCheckData < 0 Then
            decimalIN_DATA = decimalIN_DATA * -1
        End If

        decimalTenBai = 10 ^ integerIN_TYPE

        RoundDown = decimalIN_DATA * decimalTenBai

        RoundDown = Int(RoundDown)

        RoundDown = RoundDown / decimalTenBai

        If decimalCheckData < 0 Then
            RoundDown = RoundDown * -1
        End If

    End Function

    'publicなので、すべてからアクセス可能
    ''' <summary>
    '''   数値を切り捨てて返す
    ''' </summary>
    ''' <param name="objectIN_DATA">
    '''   数値の検証
    ''' </param>
    ''' <param name="integerIN_TYPE">
    '''   小数点第１，小数点第２，小数点第３，...
    ''' </param>
    ''' <returns>
    '''   四捨五入した結果
    ''' </returns>
    ''' <remarks>
    '''   数値以外の引数の受け渡しは可能。
    ''' </remarks>
    Public Function RoundDown(ByVal objectIN_DATA As Object, ByVal integerIN_TYPE As Integer) As Decimal
        If IsNumeric(objectIN_DATA) Then
            Return RoundDown(CDec(objectIN_DATA), integerIN_TYPE)
        Else
            Return 0
        End If
    End Function

    'privateなので、外には公開されない
    ''' <summary>
    '''   数値を切り上げる
    '''   RoundUpメソッドのサブルーチンRoundUp
    ''' </summary>
    ''' <param name="decimalIN_DATA">
    '''   四捨五入したい数値
    ''' </param>
    ''' <param name="integerIN_TYPE">
    '''   小数点以下の位置(0:小数点第１，1:小数点第２，2:小数点第３，...)
    ''' </param>
    ''' <returns>
    '''    四捨五入したい数値
    ''' </returns>
    ''' <remarks>
    '''   ・切り上げとは指定した位の小数点以下を繰り上げる（一桁下のデータを繰り上げる）ことをさす
    ''' </remarks>
    Private Function RoundUp(ByVal decimalIN_DATA As Decimal, ByVal integerIN_TYPE As Integer) As Decimal

        Dim decimalTenBai As Decimal
        Dim decimalKarisu As Decimal
        Dim decimalCheckData As Decimal = decimalIN_DATA

        If decimalCheckData < 0 Then
            decimalIN_DATA = decimalIN_DATA * -1
        End If

        decimalTenBai = 10 ^ integerIN_TYPE

        RoundUp = decimalIN_DATA * decimalTenBai

        decimalKarisu = RoundUp - Int(RoundUp)

        RoundUp = Int(RoundUp)

        If decimalKarisu > 0 Then
            RoundUp = RoundUp + 1
        End If

        RoundUp = RoundUp / decimalTenBai

        If decimalCheckData < 0 Then
            RoundUp = RoundUp * -1
        End If

    End Function

    'publicなので、すべてからアクセス可能
    ''' <summary>
    '''   数値を切り上げる
    ''' </summary>
    ''' <param name="objectIN_DATA">
    '''   数値の検証
    ''' </param>
    ''' <param name="integerIN_TYPE">
    '''   小数点第１，小数点第２，小数点第３，...
    ''' </param>
    ''' <returns>
    '''   切り上げた結果
    ''' </returns>
    ''' <remarks>
    '''   数値以外の引数を渡せる
    ''' </remarks>
    Public Function RoundUp(ByVal objectIN_DATA As Object, ByVal integerIN_TYPE As Integer) As Decimal
        If IsNumeric(objectIN_DATA) Then
            Return RoundUp(CDec(objectIN_DATA), integerIN_TYPE)
        Else
            Return 0
        End If
    End Function

End Class
