' A combo box that ignores key-up messages and converts between shown text and stored values by
' scanning its DataView source row by row. Both lookups assume DataSource is a DataView, return
' the first matching row's column, and give DBNull.Value when no row matches.
Option Strict On
Imports System.Windows.Forms
Imports System.Data

Public Class DataGridComboBox
	Inherits CustomComboBox

	Const WM_KEYUP As Integer = 257

	Protected Overrides Sub WndProc(ByRef theMessage As Message)

		' Every WM_KEYUP (257) returns here without reaching the base handler, while all other
		' messages fall through.
		If theMessage.Msg = WM_KEYUP Then
			'上/下、DEL、ESC、のキー処理を無効にする
			Return
		End If

		MyBase.WndProc(theMessage)

	End Sub

	''' <summary>
	''' 表示値から実データ値を検索する
	''' </summary>
	''' <param name="display"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function FindValueMember(ByVal display As Object) As Object

		Dim dvCombo As DataView = CType(Me.DataSource, DataView)
		Dim cntRow As Integer = dvCombo.Count
		Dim objDisplayMember As Object
		Dim i As Integer
		For i = 0 To cntRow - 1
			objDisplayMember = dvCombo.Item(i)(Me.DisplayMember)
			' Equals is called on the argument, so a Nothing argument throws, and boxed types must
			' match exactly, e.g. Integer 1 does not equal Long 1.
			If display.Equals(objDisplayMember) Then
				Return dvCombo.Item(i)(Me.ValueMember)
			End If
		Next i
		Return DBNull.Value
	End Function
	''' <summary>
	''' 実データ値から表示値を検索する
	''' </summary>
	''' <param name="value"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function FindDisplayMember(ByVal value As Object) As Object

		Dim dvCombo As DataView = CType(Me.DataSource, DataView)
		Dim cntRow As Integer = dvCombo.Count
		Dim objValueMember As Object
		Dim i As Integer
		For i = 0 To cntRow - 1
			objValueMember = dvCombo.Item(i)(Me.ValueMember)
			If value.Equals(objValueMember) Then
				Return dvCombo.Item(i)(Me.DisplayMember)
			End If
		Next i
		Return DBNull.Value
	End Function

End Class
