''' <summary>
''' The transfer grid's progress column; each of its cells draws its value as a bar.
''' </summary>
Public Class DataGridViewProgressColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New DataGridViewProgressCell)
    End Sub
End Class

''' <summary>
''' A cell whose Value is a percentage (0 to 100, given as a number or as text such as "0"). It
''' paints a bar that far across with the percentage written over it.
''' </summary>
Public Class DataGridViewProgressCell
    Inherits DataGridViewTextBoxCell

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        ' Background, selection and border come from the text cell; its text is left out.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, "", errorText, cellStyle, advancedBorderStyle, paintParts)
        Dim percent As Integer = CInt(Math.Max(0, Math.Min(100, Val(value))))
        Dim bar As New Rectangle(cellBounds.X + 2, cellBounds.Y + 2, cellBounds.Width - 5, cellBounds.Height - 5)
        If bar.Width <= 0 OrElse bar.Height <= 0 Then Exit Sub
        graphics.FillRectangle(Brushes.LimeGreen, bar.X, bar.Y, bar.Width * percent \ 100, bar.Height)
        graphics.DrawRectangle(Pens.Gray, bar)
        Using sf As New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            graphics.DrawString(percent & "%", cellStyle.Font, Brushes.Black, bar, sf)
        End Using
    End Sub
End Class
