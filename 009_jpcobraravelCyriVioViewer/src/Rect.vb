Imports System
Imports System.Xml
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports jp.co.braravel.CyriVio
''' <summary>四角を表示するコンポーネントを表すクラスです。</summary>
''' 
''' <remarks>
''' 四角を表示するコンポーネントを表すクラスです。
''' </remarks>
''' 
Public Class Rect
    Inherits System.Windows.Forms.Panel

    ''' <summary>コンストラクタ</summary>
    Public Sub New()
        ' Shows a rectangle as a bordered, transparent panel placed and sized from the x, y, width
        ' and height attributes of one XML node.
        MyBase.New()
    End Sub

    ''' <summary>XMLを処理してオブジェクトの内容を再生します。</summary>
    ''' <param name="CurrentNode">再生する元のXMLノード</param>
    Public Sub LoadFromXMLNode(ByVal CurrentNode As XmlNode)
        Dim Location As Point

        Me.BorderStyle = BorderStyle.FixedSingle
        Me.BackColor = Color.Transparent
        ' All four attributes must exist and parse as integers; otherwise the lookup or
        ' Int32.Parse throws and the remaining bounds are not set.
        Location = New Point(Int32.Parse(CurrentNode.Attributes("x").Value.ToString()), Int32.Parse(CurrentNode.Attributes("y").Value.ToString()))
        Me.Location = Location
        Me.Width = Int32.Parse(CurrentNode.Attributes("width").Value.ToString())
        Me.Height = Int32.Parse(CurrentNode.Attributes("height").Value.ToString())
    End Sub

End Class
