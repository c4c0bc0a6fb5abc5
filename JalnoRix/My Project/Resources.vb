' The plan designer's own images (My.Resources). The resource file that held them is lost; each image is
' drawn here as a 16 x 16 button face with a letter for what it stands for.
Namespace My.Resources

    ''' <summary>
    ''' Each property below draws its image the first time it is read, through Glyph, and returns
    ''' that same cached image on every later read, so no image is built until something asks for
    ''' it.
    ''' </summary>
    Public Module Resources

        ''' <summary>
        ''' Entries are keyed by the name argument alone, not by text or colour, so a later call
        ''' with the same name but different text or colour still returns the first bitmap
        ''' unchanged.
        ''' </summary>
        Private ReadOnly cache As New Dictionary(Of String, System.Drawing.Bitmap)

        ''' <summary>
        ''' Builds a 16 x 16 image with a one-pixel outline and centred text, both in colour c.
        ''' Every reader of a given name gets the same Bitmap object, so disposing it or drawing on
        ''' it affects every later reader.
        ''' </summary>
        Private Function Glyph(name As String, text As String, c As System.Drawing.Color) As System.Drawing.Bitmap
            ' The lookup and the insert sit under one lock, so two threads reading a property for
            ' the first time cannot both build and store a bitmap for the same name.
            SyncLock cache
                If Not cache.ContainsKey(name) Then
                    Dim bmp As New System.Drawing.Bitmap(16, 16)
                    Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                        ' Clearing to Transparent leaves only the outline and the letters opaque,
                        ' so the face takes on the colour of whatever button it is placed on.
                        g.Clear(System.Drawing.Color.Transparent)
                        Using pen As New System.Drawing.Pen(c)
                            ' A rectangle from 0 with width and height 15 puts the outline on
                            ' pixels 0 through 15, the outermost row and column of the 16-pixel
                            ' bitmap.
                            g.DrawRectangle(pen, 0, 0, 15, 15)
                        End Using
                        ' The size unit is pixels, not points, so the letters stay 8 pixels high
                        ' whatever the screen DPI.
                        Using f As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 8.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                            Using b As New System.Drawing.SolidBrush(c)
                                ' Centring on both axes inside the full 16 x 16 area keeps
                                ' one-letter texts such as "X" and two-letter texts such as "Pr"
                                ' in the middle of the face.
                                Dim sf As New System.Drawing.StringFormat With {.Alignment = System.Drawing.StringAlignment.Center, .LineAlignment = System.Drawing.StringAlignment.Center}
                                g.DrawString(text, f, b, New System.Drawing.RectangleF(0, 0, 16, 16), sf)
                            End Using
                        End Using
                    End Using
                    cache(name) = bmp
                End If
                Return cache(name)
            End SyncLock
        End Function

        Public ReadOnly Property Delete_16x16 As System.Drawing.Bitmap
            Get
                Return Glyph("Delete_16x16", "X", System.Drawing.Color.Firebrick)
            End Get
        End Property

        Public ReadOnly Property Lights As System.Drawing.Bitmap
            Get
                Return Glyph("Lights", "L", System.Drawing.Color.Goldenrod)
            End Get
        End Property

        Public ReadOnly Property PaletteSelected As System.Drawing.Bitmap
            Get
                Return Glyph("PaletteSelected", "P", System.Drawing.Color.MediumPurple)
            End Get
        End Property

        Public ReadOnly Property PlanSettings As System.Drawing.Bitmap
            Get
                Return Glyph("PlanSettings", "S", System.Drawing.Color.SlateGray)
            End Get
        End Property

        Public ReadOnly Property Properties_icon_small As System.Drawing.Bitmap
            Get
                ' Shares SteelBlue with SelectAll_16x16, so these two faces differ only in their
                ' letters, "Pr" against "A".
                Return Glyph("Properties_icon_small", "Pr", System.Drawing.Color.SteelBlue)
            End Get
        End Property

        Public ReadOnly Property Rect As System.Drawing.Bitmap
            Get
                Return Glyph("Rect", "R", System.Drawing.Color.DimGray)
            End Get
        End Property

        Public ReadOnly Property SelectAll_16x16 As System.Drawing.Bitmap
            Get
                Return Glyph("SelectAll_16x16", "A", System.Drawing.Color.SteelBlue)
            End Get
        End Property

        Public ReadOnly Property Zoom_icon_small As System.Drawing.Bitmap
            Get
                Return Glyph("Zoom_icon_small", "Z", System.Drawing.Color.SeaGreen)
            End Get
        End Property

        Public ReadOnly Property cable_22 As System.Drawing.Bitmap
            Get
                Return Glyph("cable_22", "C", System.Drawing.Color.DarkOrange)
            End Get
        End Property

        Public ReadOnly Property calculator22 As System.Drawing.Bitmap
            Get
                Return Glyph("calculator22", "=", System.Drawing.Color.DarkCyan)
            End Get
        End Property

        Public ReadOnly Property electrical_symbol As System.Drawing.Bitmap
            Get
                Return Glyph("electrical_symbol", "E", System.Drawing.Color.RoyalBlue)
            End Get
        End Property

        ''' <summary>
        ''' This has the same letter and colour as electrical_symbol but its own key, so it yields a
        ''' separate bitmap that looks identical. pencil and pencil16 pair up the same way.
        ''' </summary>
        Public ReadOnly Property electrical_symbol1 As System.Drawing.Bitmap
            Get
                Return Glyph("electrical_symbol1", "E", System.Drawing.Color.RoyalBlue)
            End Get
        End Property

        Public ReadOnly Property import_ml As System.Drawing.Bitmap
            Get
                Return Glyph("import_ml", "I", System.Drawing.Color.Teal)
            End Get
        End Property

        Public ReadOnly Property legend_24 As System.Drawing.Bitmap
            Get
                Return Glyph("legend_24", "Lg", System.Drawing.Color.Olive)
            End Get
        End Property

        Public ReadOnly Property pencil As System.Drawing.Bitmap
            Get
                Return Glyph("pencil", "/", System.Drawing.Color.Sienna)
            End Get
        End Property

        Public ReadOnly Property pencil16 As System.Drawing.Bitmap
            Get
                Return Glyph("pencil16", "/", System.Drawing.Color.Sienna)
            End Get
        End Property

        Public ReadOnly Property polyline_icon As System.Drawing.Bitmap
            Get
                Return Glyph("polyline_icon", "N", System.Drawing.Color.DimGray)
            End Get
        End Property

        Public ReadOnly Property print_image As System.Drawing.Bitmap
            Get
                Return Glyph("print_image", "Pt", System.Drawing.Color.Black)
            End Get
        End Property

        ''' <summary>
        ''' Both print images are black and differ only in their second letter, "Pt" against "Pm".
        ''' </summary>
        Public ReadOnly Property print_image_m As System.Drawing.Bitmap
            Get
                Return Glyph("print_image_m", "Pm", System.Drawing.Color.Black)
            End Get
        End Property

        Public ReadOnly Property refresh_22_NEW As System.Drawing.Bitmap
            Get
                Return Glyph("refresh_22_NEW", "O", System.Drawing.Color.ForestGreen)
            End Get
        End Property

        Public ReadOnly Property toobtn As System.Drawing.Bitmap
            Get
                Return Glyph("toobtn", "W", System.Drawing.Color.Maroon)
            End Get
        End Property

    End Module

End Namespace
