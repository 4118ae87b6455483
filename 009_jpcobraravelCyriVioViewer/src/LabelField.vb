Imports System
Imports System.Xml
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Imports jp.co.braravel.CyriVio

Imports jp.co.braravel.CustomComponent

''' <summary>ラベルを表示するコンポーネントを表すクラスです。</summary>
''' 
''' <remarks>
''' ラベルを表示するコンポーネントを表すクラスです。
''' </remarks>

Public Class LabelField
    Inherits CustomLabel

    ''' <summary>コンストラクタ</summary>
    Public Sub New()
        ' Builds a label from one XML node of a search-form definition. LoadFromXMLNode reads the
        ' position and size from required attributes, then walks the child elements for text, font
        ' and colors, and finally fixes the text alignment at middle-left.
        MyBase.New()
    End Sub

    ''' <summary>XMLを処理してオブジェクトの内容を再生します。</summary>
    ''' <param name="CurrentNode">再生する元のXMLノード</param>
    Public Sub LoadFromXMLNode(ByVal CurrentNode As XmlNode)
        Dim XMLNodeList As XmlNodeList
        Dim Location As Point
        Dim KeyValue As Integer
        Dim NodeName As String
        Dim LoopCount As Integer = 0

        ' The x, y, width and height attributes must all exist and hold integers; a missing one or
        ' a non-numeric value throws before any child element is read.
        Location = New Point(Int32.Parse(CurrentNode.Attributes("x").Value.ToString()), Int32.Parse(CurrentNode.Attributes("y").Value.ToString()))
        Me.Location = Location
        Me.Width = Int32.Parse(CurrentNode.Attributes("width").Value.ToString())
        Me.Height = Int32.Parse(CurrentNode.Attributes("height").Value.ToString())
        XMLNodeList = CurrentNode.ChildNodes
        For KeyValue = LoopCount To XMLNodeList.Count - 1
            NodeName = XMLNodeList.Item(KeyValue).Name
            Select Case NodeName
                Case "text"
                    ' The same inner text becomes both the control name and the visible caption.
                    Me.Name = XMLNodeList.Item(KeyValue).InnerText
                    Me.Text = XMLNodeList.Item(KeyValue).InnerText
                Case "font"
                    Me.Font = Helpers.ResolveFont(XMLNodeList.Item(KeyValue))
                Case "foregroundColor"
                    ' A failure while resolving the foreground color is ignored and the inherited
                    ' color stays; a backgroundColor failure is not caught and ends the load.
                    Try
                        Me.ForeColor = Helpers.ResolveColor(XMLNodeList.Item(KeyValue).Attributes("color").Value)
                    Catch
                    End Try
                Case "backgroundColor"
                    Me.BackColor = Helpers.ResolveColor(XMLNodeList.Item(KeyValue).Attributes("color").Value)
            End Select
        Next
        ' Set after the loop, so the alignment is middle-left whatever the XML holds.
        Me.TextAlign = Drawing.ContentAlignment.MiddleLeft
    End Sub

End Class
