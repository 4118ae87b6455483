' Wraps a Color behind IColorPaint and exposes it as a solid brush and as two strings: its
' KnownColor name and its ARGB value written as a signed decimal integer.
Imports jp.co.braravel.CustomComponent
Imports System.Drawing

Namespace Global.jp.co.braravel.SystemPaints
	Public Interface IColorPaint

		ReadOnly Property PaintBrush() As System.Drawing.Brush
		ReadOnly Property KnownName() As String
		ReadOnly Property ArgsName() As String

	End Interface

	Public Class ColorPaint
		Implements IColorPaint

		Dim color As Color

		Public Sub New(ByVal color As Color)
			Me.color = color
		End Sub

		Public ReadOnly Property KnownName() As String Implements IColorPaint.KnownName
			Get
				' A color with no known name maps to KnownColor 0, so this returns "0".
				Return color.ToKnownColor.ToString
			End Get
		End Property

		Public ReadOnly Property ArgsName() As String Implements IColorPaint.ArgsName
			Get
				Return color.ToArgb.ToString
			End Get
		End Property

		''' <summary>
		''' Each read allocates a new SolidBrush that is not kept here, so the caller owns disposing
		''' it.
		''' </summary>
		Public ReadOnly Property PaintBrush() As System.Drawing.Brush Implements IColorPaint.PaintBrush
			Get
				' SolidBrush クラスは Brush を作成します。
				Return New SolidBrush(color)
			End Get
		End Property

	End Class

	Public Enum ColorType
		SystemColors
		NamedColors
	End Enum
End Namespace
