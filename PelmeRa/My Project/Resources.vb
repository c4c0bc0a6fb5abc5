' Draws each menu icon on its first request and keeps it for reuse. Every property passes its own
' name to _image, which returns the cached bitmap if there is one. Otherwise it paints a bordered
' 16x16 bitmap showing the name's first letter in upper case and stores it under that name.
Namespace My.Resources
    ''' <summary>
    ''' The menu icons the schematic names. The original image files are not part of the sources: each
    ''' icon is a plain 16x16 image showing the first letter of its name.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        ''' <summary>
        ''' Keyed by the exact name string and never emptied, so a bitmap lives as long as the
        ''' program. The same Bitmap instance goes to every caller, so disposing it in one place
        ''' breaks it for all later users.
        ''' </summary>
        Private ReadOnly _images As New Dictionary(Of String, Bitmap)

        Private Function _image(name As String) As Bitmap
            Dim b As Bitmap = Nothing
            If _images.TryGetValue(name, b) Then Return b
            ' A cache miss draws a fresh image. An empty name would make Substring throw, but
            ' every caller below passes a nonempty literal.
            b = New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.Transparent)
                ' The 15 by 15 rectangle from 0,0 runs along pixels 0 to 15, so the border sits on
                ' the outermost pixels of the 16x16 image.
                g.DrawRectangle(Pens.DimGray, 0, 0, 15, 15)
                Using f As New Font(FontFamily.GenericSansSerif, 8.0F, FontStyle.Bold, GraphicsUnit.Pixel)
                    ' For example, break_link gives a black B drawn at 3,2 in an 8 pixel bold
                    ' sans-serif font.
                    g.DrawString(name.Substring(0, 1).ToUpperInvariant(), f, Brushes.Black, 3.0F, 2.0F)
                End Using
            End Using
            ' The bitmap is stored only after drawing finishes and the Graphics has been disposed.
            _images(name) = b
            Return b
        End Function

        ''' <summary>
        ''' Every key below is distinct, so each property has its own bitmap. Names with the same
        ''' first letter still look alike: rotate_left, rotate_right, restore_page, replace_label,
        ''' reverse_label, reverse_ways and resert_symbol all show R.
        ''' </summary>
        Friend ReadOnly Property break_link() As Bitmap
            Get
                Return _image("break_link")
            End Get
        End Property

        Friend ReadOnly Property defualt_symbols() As Bitmap
            Get
                Return _image("defualt_symbols")
            End Get
        End Property

        Friend ReadOnly Property display_schematic() As Bitmap
            Get
                Return _image("display_schematic")
            End Get
        End Property

        Friend ReadOnly Property enter_compact_mode() As Bitmap
            Get
                Return _image("enter_compact_mode")
            End Get
        End Property

        Friend ReadOnly Property gen() As Bitmap
            Get
                Return _image("gen")
            End Get
        End Property

        Friend ReadOnly Property hide_schematic() As Bitmap
            Get
                Return _image("hide_schematic")
            End Get
        End Property

        Friend ReadOnly Property install_power_supply() As Bitmap
            Get
                Return _image("install_power_supply")
            End Get
        End Property

        Friend ReadOnly Property leave_compact() As Bitmap
            Get
                Return _image("leave_compact")
            End Get
        End Property

        Friend ReadOnly Property length() As Bitmap
            Get
                Return _image("length")
            End Get
        End Property

        Friend ReadOnly Property length_hide() As Bitmap
            Get
                Return _image("length_hide")
            End Get
        End Property

        ''' <summary>
        ''' This icon shows L, the same letter as length, length_hide and leave_compact.
        ''' </summary>
        Friend ReadOnly Property link() As Bitmap
            Get
                Return _image("link")
            End Get
        End Property

        Friend ReadOnly Property mirror() As Bitmap
            Get
                Return _image("mirror")
            End Get
        End Property

        Friend ReadOnly Property move_incomer() As Bitmap
            Get
                Return _image("move_incomer")
            End Get
        End Property

        Friend ReadOnly Property move_label() As Bitmap
            Get
                Return _image("move_label")
            End Get
        End Property

        Friend ReadOnly Property move_page() As Bitmap
            Get
                Return _image("move_page")
            End Get
        End Property

        Friend ReadOnly Property new_page() As Bitmap
            Get
                Return _image("new_page")
            End Get
        End Property

        Friend ReadOnly Property replace_label() As Bitmap
            Get
                Return _image("replace_label")
            End Get
        End Property

        Friend ReadOnly Property resert_symbol() As Bitmap
            Get
                Return _image("resert_symbol")
            End Get
        End Property

        Friend ReadOnly Property restore_page() As Bitmap
            Get
                Return _image("restore_page")
            End Get
        End Property

        Friend ReadOnly Property reverse_label() As Bitmap
            Get
                Return _image("reverse_label")
            End Get
        End Property

        Friend ReadOnly Property reverse_ways() As Bitmap
            Get
                Return _image("reverse_ways")
            End Get
        End Property

        Friend ReadOnly Property rotate_left() As Bitmap
            Get
                Return _image("rotate_left")
            End Get
        End Property

        Friend ReadOnly Property rotate_right() As Bitmap
            Get
                Return _image("rotate_right")
            End Get
        End Property

        ''' <summary>
        ''' This one is built at 16x16 like the rest, because the size is fixed in _image and not
        ''' taken from the name.
        ''' </summary>
        Friend ReadOnly Property schematic_24() As Bitmap
            Get
                Return _image("schematic_24")
            End Get
        End Property

        Friend ReadOnly Property unforce_display() As Bitmap
            Get
                Return _image("unforce_display")
            End Get
        End Property

    End Module
End Namespace
