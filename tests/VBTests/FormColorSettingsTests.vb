Imports System.IO
Imports jp.co.braravel.CustomComponent
Imports jp.co.braravel.FormColorSettings

' In the DataBase collection: its lock keeps the C# designer test, which also uses StartupPath\COLORSETTING, from running meanwhile.
<Collection("DataBase")>
Public Class FormColorSettingsTests
    ''' <summary>
    ''' Every control, including a grid inside a panel, is coloured from Default.XML by its kind.
    ''' </summary>
    <Fact>
    Public Sub DefaultSchemeColoursControlsByKind()
        ' FormColorSetting reads StartupPath\COLORSETTING\Default.XML: put the shipped one there.
        Dim dir As String = Path.Combine(Application.StartupPath, "COLORSETTING")
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COLORSETTING", "Default.XML"), Path.Combine(dir, "Default.XML"), True)
        Try
            Using f As New Form
                Dim item As New CustomLabel With {.LabelType = CustomLabel.enumLabelType.ItemNameLabel}
                Dim note As New CustomLabel With {.LabelType = CustomLabel.enumLabelType.AnnotationLabel}
                Dim caption As New CustomLabel With {.LabelType = CustomLabel.enumLabelType.Caption, .BackColor = Color.Navy}
                Dim box As New CustomTextBox
                Dim grid As New DataGrid
                Dim panel As New Panel
                panel.Controls.Add(grid)
                f.Controls.AddRange(New Control() {item, note, caption, box, panel})
                ' SetControlsColor returns True once it has applied the scheme to the whole
                ' collection.
                Assert.True(New FormColorSetting().SetControlsColor(f.Controls))
                Assert.Equal(Color.FromArgb(225, 255, 255).ToArgb, item.BackColor.ToArgb)
                Assert.Equal(Color.Red.ToArgb, note.BackColor.ToArgb)
                ' Compared as a Color rather than ARGB: the caption keeps the Navy set in code.
                Assert.Equal(Color.Navy, caption.BackColor)
                Assert.Equal(SystemColors.Control.ToArgb, box.ReadOnlyBackColor.ToArgb)
                ' The grid sits inside a panel, so nested controls get coloured too.
                Assert.Equal(Color.FromArgb(225, 255, 255).ToArgb, grid.AlternatingBackColor.ToArgb)
            End Using
        Finally
            ' Runs even on failure, so the copied scheme never stays behind.
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
