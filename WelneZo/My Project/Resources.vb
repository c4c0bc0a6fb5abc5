' The project's own images (My.Resources). The resource file that held them is lost; each image
' is drawn here at its 16 x 16 size, so the status and link buttons show what they stand for.
Namespace My.Resources

    Public Module Resources

        ''' <summary>
        ''' Each image is drawn once under its name and kept for the life of the process. Every
        ''' later read returns the same Bitmap instance, so callers must not dispose it.
        ''' </summary>
        Private ReadOnly cache As New Dictionary(Of String, System.Drawing.Bitmap)

        ''' <summary>
        ''' On the first call for a name this creates a transparent 16 x 16 anti-aliased bitmap,
        ''' runs paint on it and stores it. Later calls return the stored bitmap and ignore paint,
        ''' so each image needs its own unique name.
        ''' </summary>
        Private Function Draw(name As String, paint As Action(Of System.Drawing.Graphics)) As System.Drawing.Bitmap
            ' The lock makes the check, draw and store one step, so two threads asking for the
            ' same image cannot both draw it or write the dictionary at once.
            SyncLock cache
                If Not cache.ContainsKey(name) Then
                    Dim bmp As New System.Drawing.Bitmap(16, 16)
                    Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                        ' Clearing to transparent lets pixels the paint leaves untouched show the
                        ' button behind the image.
                        g.Clear(System.Drawing.Color.Transparent)
                        paint(g)
                    End Using
                    ' The bitmap is stored only after the Graphics is disposed, so it is never
                    ' handed out while still being drawn on.
                    cache(name) = bmp
                End If
                Return cache(name)
            End SyncLock
        End Function

        ''' <summary>
        ''' This draws a filled circle with a dim gray outline. The 11-pixel box starting at 2
        ''' reaches pixel 13, which leaves a two-pixel margin on each side of the 16-pixel image.
        ''' </summary>
        Private Function Circle(name As String, c As System.Drawing.Color) As System.Drawing.Bitmap
            Return Draw(name, Sub(g)
                                  Using b As New System.Drawing.SolidBrush(c)
                                      g.FillEllipse(b, 2, 2, 11, 11)
                                  End Using
                                  g.DrawEllipse(System.Drawing.Pens.DimGray, 2, 2, 11, 11)
                              End Sub)
        End Function

        ''' <summary>
        ''' This draws the text in 7-pixel bold sans-serif, centred both ways in the full 16 x 16
        ''' square, so the text has to fit in 16 pixels.
        ''' </summary>
        Private Function Glyph(name As String, text As String, c As System.Drawing.Color) As System.Drawing.Bitmap
            Return Draw(name, Sub(g)
                                  Using f As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 7.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                                      Using b As New System.Drawing.SolidBrush(c)
                                          Dim sf As New System.Drawing.StringFormat With {.Alignment = System.Drawing.StringAlignment.Center, .LineAlignment = System.Drawing.StringAlignment.Center}
                                          g.DrawString(text, f, b, New System.Drawing.RectangleF(0, 0, 16, 16), sf)
                                      End Using
                                  End Using
                              End Sub)
        End Function

        Public ReadOnly Property red_circle As System.Drawing.Bitmap
            Get
                Return Circle("red_circle", System.Drawing.Color.Red)
            End Get
        End Property

        Public ReadOnly Property orange_circle As System.Drawing.Bitmap
            Get
                Return Circle("orange_circle", System.Drawing.Color.Orange)
            End Get
        End Property

        Public ReadOnly Property green_circle As System.Drawing.Bitmap
            Get
                Return Circle("green_circle", System.Drawing.Color.LimeGreen)
            End Get
        End Property

        Public ReadOnly Property link As System.Drawing.Bitmap
            Get
                ' The two 8 x 6 rings span x 1–9 and 7–15, so they overlap by two pixels and read
                ' as joined links.
                Return Draw("link", Sub(g)
                                        Using p As New System.Drawing.Pen(System.Drawing.Color.SteelBlue, 2)
                                            g.DrawEllipse(p, 1, 5, 8, 6)
                                            g.DrawEllipse(p, 7, 5, 8, 6)
                                        End Using
                                    End Sub)
            End Get
        End Property

        Public ReadOnly Property break_link As System.Drawing.Bitmap
            Get
                Return Draw("break_link", Sub(g)
                                              Using p As New System.Drawing.Pen(System.Drawing.Color.IndianRed, 2)
                                                  ' The left arc sweeps 90° to 270°, which is the left
                                                  ' half of a ring at x 1–7. The right arc sweeps 270°
                                                  ' to 90°, the right half of a ring at x 9–15. The
                                                  ' line at x 8 runs between them from y 2 to 14.
                                                  g.DrawArc(p, 1, 5, 6, 6, 90, 180)
                                                  g.DrawArc(p, 9, 5, 6, 6, 270, 180)
                                                  g.DrawLine(p, 8, 2, 8, 14)
                                              End Using
                                          End Sub)
            End Get
        End Property

        Public ReadOnly Property Save_16_16 As System.Drawing.Bitmap
            Get
                Return Draw("Save_16_16", Sub(g)
                                              ' The order matters: the white and gray rectangles
                                              ' paint over the blue square drawn first.
                                              g.FillRectangle(System.Drawing.Brushes.SteelBlue, 2, 2, 12, 12)
                                              g.FillRectangle(System.Drawing.Brushes.White, 4, 2, 8, 5)
                                              g.FillRectangle(System.Drawing.Brushes.LightGray, 5, 10, 6, 4)
                                          End Sub)
            End Get
        End Property

        Public ReadOnly Property N_A As System.Drawing.Bitmap
            Get
                ' All three characters go through Glyph at 7 pixels so they fit across the
                ' 16-pixel width.
                Return Glyph("N_A", "N/A", System.Drawing.Color.Black)
            End Get
        End Property

        Public ReadOnly Property TICK_16 As System.Drawing.Bitmap
            Get
                Return Draw("TICK_16", Sub(g)
                                           Using p As New System.Drawing.Pen(System.Drawing.Color.Green, 2)
                                               ' The mark runs from (3,8) down to (6,12), then up
                                               ' to (13,3), as one connected polyline.
                                               g.DrawLines(p, {New System.Drawing.Point(3, 8), New System.Drawing.Point(6, 12), New System.Drawing.Point(13, 3)})
                                           End Using
                                       End Sub)
            End Get
        End Property

        Public ReadOnly Property icon_x_16 As System.Drawing.Bitmap
            Get
                Return Draw("icon_x_16", Sub(g)
                                             Using p As New System.Drawing.Pen(System.Drawing.Color.Red, 2)
                                                 ' The two diagonals cross at the centre, (8,8).
                                                 g.DrawLine(p, 3, 3, 13, 13)
                                                 g.DrawLine(p, 13, 3, 3, 13)
                                             End Using
                                         End Sub)
            End Get
        End Property

    End Module

End Namespace
