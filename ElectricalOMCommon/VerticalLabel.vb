''' <summary>
''' A label whose text runs upwards, from bottom to top (the row caption along a table's left side).
''' </summary>
Public Class VerticalLabel
    Inherits System.Windows.Forms.Label

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        e.Graphics.Clear(BackColor)
        Dim sz As SizeF = e.Graphics.MeasureString(Text, Font)
        e.Graphics.TranslateTransform(0, Height)
        e.Graphics.RotateTransform(-90)
        ' After the turn, x runs up the control and y across it; the text is centred both ways.
        Using b As New SolidBrush(ForeColor)
            e.Graphics.DrawString(Text, Font, b, (Height - sz.Width) / 2, (Width - sz.Height) / 2)
        End Using
        e.Graphics.ResetTransform()
    End Sub
End Class
