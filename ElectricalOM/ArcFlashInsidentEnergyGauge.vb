''' <summary>
''' A dial of the incident energy (cal/cm²) of an arc: 0 to 40 cal/cm² in bands at 1.2, 4, 8 and 25
''' (the PPE category limits), with a needle at the value; above 40 the needle stays at the end
''' and the value is shown in red. The arc-flash form shows it, and the label report takes its
''' picture (GaugeControl1.ExportToImage).
''' </summary>
Public Class ArcFlashInsidentEnergyGauge
    Inherits UserControl

    Public ReadOnly GaugeControl1 As New EnergyDial

    Public Sub New()
        Me.Size = New Size(583, 183)
        GaugeControl1.Dock = DockStyle.Fill
        Me.Controls.Add(GaugeControl1)
    End Sub

    Public Sub setValue(value As Double)
        GaugeControl1.Value = value
        GaugeControl1.Invalidate()
    End Sub

    Public Class EnergyDial
        Inherits Control

        Public Const MaxValue As Double = 40
        Private Shared ReadOnly Limits() As Double = {1.2, 4, 8, 25, 40}
        Private Shared ReadOnly BandColors() As Color = {Color.LimeGreen, Color.Yellow, Color.Orange, Color.OrangeRed, Color.DarkRed}

        Public Value As Double

        Public Sub New()
            Me.DoubleBuffered = True
            Me.BackColor = Color.White
            Me.Size = New Size(583, 183)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, Me.ClientSize)
        End Sub

        Private Sub Draw(g As Graphics, size As Size)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.Clear(Me.BackColor)
            Dim r As Integer = Math.Max(10, Math.Min(size.Width \ 2, size.Height) - 20)
            Dim rect As New Rectangle(size.Width \ 2 - r, size.Height - r - 10, 2 * r, 2 * r)
            Dim from As Double = 0
            Using pen As New Pen(Color.Black, Math.Max(4, r \ 6))
                For i As Integer = 0 To Limits.Length - 1
                    pen.Color = BandColors(i)
                    g.DrawArc(pen, rect, CSng(180 + 180 * from / MaxValue), CSng(180 * (Limits(i) - from) / MaxValue))
                    from = Limits(i)
                Next
            End Using
            Dim v As Double = Math.Max(0, Math.Min(MaxValue, Value))
            Dim a As Double = Math.PI * (1 + v / MaxValue)
            Dim c As New Point(rect.X + r, rect.Y + r)
            Using needle As New Pen(Color.Black, 3)
                g.DrawLine(needle, c, New Point(c.X + CInt(r * 0.9 * Math.Cos(a)), c.Y + CInt(r * 0.9 * Math.Sin(a))))
            End Using
            Using f As New Font("Arial", 12, FontStyle.Bold), b As New SolidBrush(If(Value > MaxValue, Color.Red, Color.Black))
                Dim text As String = Math.Round(Value, 2) & " cal/cm²"
                Dim ts As SizeF = g.MeasureString(text, f)
                g.DrawString(text, f, b, c.X - ts.Width / 2, c.Y - ts.Height - 4)
            End Using
        End Sub

        ''' <summary>Draws the dial at its size into an image and writes it to the stream.</summary>
        Public Sub ExportToImage(stream As IO.Stream, format As Imaging.ImageFormat)
            Dim s As Size = If(Me.ClientSize.Width > 0 AndAlso Me.ClientSize.Height > 0, Me.ClientSize, New Size(583, 183))
            Using bmp As New Bitmap(s.Width, s.Height), g As Graphics = Graphics.FromImage(bmp)
                Draw(g, s)
                bmp.Save(stream, format)
            End Using
        End Sub
    End Class
End Class
