''' <summary>
''' The project's images (My.Resources). The image files are not part of the sources, so each
''' name gives a blank 16 x 16 placeholder image.
''' </summary>
Namespace My.Resources
    Friend Module Resources
        Private ReadOnly _images As New Dictionary(Of String, System.Drawing.Bitmap)

        Private Function Image(name As String) As System.Drawing.Bitmap
            SyncLock _images
                Dim bmp As System.Drawing.Bitmap = Nothing
                If Not _images.TryGetValue(name, bmp) Then
                    bmp = New System.Drawing.Bitmap(16, 16)
                    _images.Add(name, bmp)
                End If
                Return bmp
            End SyncLock
        End Function

        Friend ReadOnly Property config16() As System.Drawing.Bitmap
            Get
                Return Image("config16")
            End Get
        End Property

        Friend ReadOnly Property curve() As System.Drawing.Bitmap
            Get
                Return Image("curve")
            End Get
        End Property

        Friend ReadOnly Property edit2_small() As System.Drawing.Bitmap
            Get
                Return Image("edit2_small")
            End Get
        End Property

        Friend ReadOnly Property INFO16() As System.Drawing.Bitmap
            Get
                Return Image("INFO16")
            End Get
        End Property

        Friend ReadOnly Property inter_point() As System.Drawing.Bitmap
            Get
                Return Image("inter_point")
            End Get
        End Property

        Friend ReadOnly Property open_small() As System.Drawing.Bitmap
            Get
                Return Image("open_small")
            End Get
        End Property

        Friend ReadOnly Property pan() As System.Drawing.Bitmap
            Get
                Return Image("pan")
            End Get
        End Property

        Friend ReadOnly Property save_small() As System.Drawing.Bitmap
            Get
                Return Image("save_small")
            End Get
        End Property

        Friend ReadOnly Property settings2_small() As System.Drawing.Bitmap
            Get
                Return Image("settings2_small")
            End Get
        End Property

        Friend ReadOnly Property Slope_Calc() As System.Drawing.Bitmap
            Get
                Return Image("Slope_Calc")
            End Get
        End Property

        Friend ReadOnly Property undo_small() As System.Drawing.Bitmap
            Get
                Return Image("undo_small")
            End Get
        End Property

        Friend ReadOnly Property Zoom_icon_small() As System.Drawing.Bitmap
            Get
                Return Image("Zoom_icon_small")
            End Get
        End Property

        Friend ReadOnly Property ZoomAll() As System.Drawing.Bitmap
            Get
                Return Image("ZoomAll")
            End Get
        End Property
    End Module
End Namespace
