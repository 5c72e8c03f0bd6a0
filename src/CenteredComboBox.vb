''' <summary>
''' Combo box whose entries are drawn horizontally centered by its own DrawItem handler, with the
''' user limited to picking from the list.
''' </summary>
Public Class CenteredComboBox
    Inherits ComboBox

    Public Sub New()
        DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub CenteredComboBox_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        e.DrawBackground()
        Dim itemText As String = ""
        ' Index is -1 when there is no item to draw, so empty text is rendered.
        If (e.Index >= 0) Then
            itemText = Items(e.Index).ToString()
        End If
        TextRenderer.DrawText(e.Graphics, itemText, e.Font, e.Bounds, e.ForeColor, TextFormatFlags.HorizontalCenter)
        e.DrawFocusRectangle()
    End Sub

End Class
