' Keeps a cache of opened drawing-library documents and builds a target document's block table
' from them. SharedLibraryDocument is the central path: it keys entries by file path, ignoring
' case, and reopens a file only when its write-time-and-length stamp changes. ForgetSharedLibrary
' evicts an entry. The symbol initializer clones blocks from the standard, frame and custom
' libraries, or from the plan library, into the caller's document. It normalizes pens and white
' fills on the standard and custom copies. The remaining helpers render a block to a bitmap, merge
' missing blocks between two library files, and resolve frame blocks with a fallback to the
' default frame.
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures

Public Class Library

    ''' <summary>
    ''' Pairs an opened component with the file stamp taken just before it was opened, so a later
    ''' stamp mismatch marks the entry stale.
    ''' </summary>
    Private Class SharedLibrary
        Public Component As vdDocumentComponent
        Public Stamp As String
    End Class

    ''' <summary>
    ''' Incremented only when SharedLibraryDocument actually opens a file; cache hits leave it
    ''' unchanged.
    ''' </summary>
    Private Shared _shared_library_open_count As Integer
    ''' <summary>
    ''' True only while _initialize_symbols is running, and reset in its Finally even when
    ''' initialization throws.
    ''' </summary>
    Public Shared __under_init_symbols As Boolean
    ''' <summary>
    ''' Ordinal case-insensitive keys, so paths differing only in letter case share one cached
    ''' document.
    ''' </summary>
    Private Shared ReadOnly _shared_libraries As New Dictionary(Of String, SharedLibrary)(StringComparer.OrdinalIgnoreCase)

    Public Shared ReadOnly Property SharedLibraryOpenCount As Integer
        Get
            Return _shared_library_open_count
        End Get
    End Property

    ''' <summary>
    ''' The stamp joins UTC last-write ticks and byte length with a colon, e.g. ticks 5 and length
    ''' 10 give "5:10". A nonexistent file or any exception from FileInfo yields "missing".
    ''' </summary>
    Private Shared Function _file_stamp(ByVal path As String) As String
        Try
            Dim fi As New System.IO.FileInfo(path)
            If Not fi.Exists Then Return "missing"
            Return fi.LastWriteTimeUtc.Ticks.ToString() & ":" & fi.Length.ToString()
        Catch
            Return "missing"
        End Try
    End Function

    ''' <summary>
    ''' Returns the cached document when an entry exists and its stamp equals the current one.
    ''' Otherwise it disposes any stale component, opens the file in a new component and caches it.
    ''' An Open failure is rethrown after the new component is disposed, leaving the counter and
    ''' dictionary untouched.
    ''' </summary>
    Public Shared Function SharedLibraryDocument(ByVal path As String) As MiviTro.Professional.vdObjects.vdDocument
        Dim stamp As String = _file_stamp(path)
        Dim e As SharedLibrary = Nothing
        ' TryGetValue leaves e as Nothing when the path is absent, which lets the next check tell
        ' a stale entry from a missing one.
        If _shared_libraries.TryGetValue(path, e) AndAlso e.Stamp = stamp Then
            Return e.Component.Document
        End If
        If e IsNot Nothing Then
            ' Dispose errors are swallowed so that a stale component that fails to dispose does
            ' not block the reload.
            Try : e.Component.Dispose() : Catch : End Try
        End If
        e = New SharedLibrary With {
            .Component = New vdDocumentComponent(),
            .Stamp = stamp
        }
        Try
            e.Component.Document.Open(path)
        Catch
            Try : e.Component.Dispose() : Catch : End Try
            Throw
        End Try
        ' Both updates happen only after a successful Open, so a failed open never replaces the
        ' stored entry.
        _shared_library_open_count += 1
        _shared_libraries(path) = e
        Return e.Component.Document
    End Function


    ''' <summary>
    ''' After this, the next SharedLibraryDocument call for the path opens the file anew whatever
    ''' its stamp.
    ''' </summary>
    Public Shared Sub ForgetSharedLibrary(ByVal path As String)
        Dim e As SharedLibrary = Nothing
        If _shared_libraries.TryGetValue(path, e) Then
            _shared_libraries.Remove(path)
            Try : e.Component.Dispose() : Catch : End Try
        End If
    End Sub

    ''' <summary>
    ''' An empty or Nothing name returns the "_frame_box" block from the frame library. Any other
    ''' name is looked up in the custom frame library, and a miss falls back to the default frame.
    ''' The recursion is one level deep because "" takes the first branch.
    ''' </summary>
    Public Shared Function getDefaultFrameBlockShared(ByVal bname As String) As vdBlock
        If (bname Is Nothing OrElse bname = "") Then
            Return SharedLibraryDocument(_frame_box).Blocks.FindName("_frame_box")
        Else
            Dim block As vdBlock = SharedLibraryDocument(_custom_frame_box_library).Blocks.FindName(bname)
            If block Is Nothing Then
                Return getDefaultFrameBlockShared("")
            End If
            Return block
        End If
    End Function

    Public Shared Sub _initialize_symbols(ByVal doc As MiviTro.Professional.vdObjects.vdDocument, ByVal addFillRectagnle As Boolean, ByVal plan As Boolean,
                                          Optional ByVal onlyDefautSchematic As Boolean = False)
        __under_init_symbols = True
        Try
            ' The core runs inside Try/Finally so the flag is cleared even if a library fails to
            ' open.
            _initialize_symbols_core(doc, addFillRectagnle, plan, onlyDefautSchematic)
        Finally
            __under_init_symbols = False
        End Try
    End Sub

    Private Shared Sub _initialize_symbols_core(ByVal doc As MiviTro.Professional.vdObjects.vdDocument, ByVal addFillRectagnle As Boolean, ByVal plan As Boolean,
                                                ByVal onlyDefautSchematic As Boolean)
        ' Path.Combine returns its second argument unchanged when that argument is rooted, so the
        ' assembly folder matters only if _symbols_library is relative.
        If Not plan Then
            Dim asmPath As String =
                IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
            asmPath = IO.Path.Combine(asmPath, _symbols_library)
            For Each bl As vdBlock In SharedLibraryDocument(asmPath).Blocks
                Dim blockCopy As vdBlock = bl.Clone(Nothing)
                ' Each standard block clone is tagged with the "_system_" extended property before
                ' it is added to doc.
                blockCopy.XProperties("_system_") = True
                ' The optional solid, boundary-less rectangle spans the block's bounding box and
                ' is inserted at index 0, ahead of the block's own entities, under the label
                ' "_fill_".
                If addFillRectagnle Then
                    Dim rect_fill As vdRect = New vdRect(doc, blockCopy.BoundingBox().Min(), blockCopy.BoundingBox().Width(), blockCopy.BoundingBox().Height(), 0)
                    rect_fill.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                    rect_fill.HatchProperties.Solid2dTransparency = 0
                    rect_fill.HatchProperties.DrawBoundary = False
                    rect_fill.Label = "_fill_"
                    blockCopy.Entities.InsertAt(0, rect_fill)
                End If
                ' Every entity gets pen width 0 and a ByBlock pen colour. For polylines,
                ' rectangles, circles and ellipses whose hatch fill is exactly white, compared by
                ' full ARGB, the fill and background fill colours also become ByBlock.
                For Each f As vdFigure In blockCopy.Entities
                    f.PenWidth = 0
                    f.PenColor.ByBlock = True
                    If TypeOf f Is vdPolyline Then
                        Dim rect As vdPolyline = f
                        If Not rect.HatchProperties Is Nothing Then
                            If rect.HatchProperties.FillColor.SystemColor.ToArgb() = System.Drawing.Color.White.ToArgb() Then
                                rect.HatchProperties.FillColor.ByBlock = True
                                rect.HatchProperties.FillBkColor.ByBlock = True
                            End If
                        End If
                    ElseIf TypeOf f Is vdRect Then
                        Dim rect As vdRect = f
                        If Not rect.HatchProperties Is Nothing Then
                            If rect.HatchProperties.FillColor.SystemColor.ToArgb() = System.Drawing.Color.White.ToArgb() Then
                                rect.HatchProperties.FillColor.ByBlock = True
                                rect.HatchProperties.FillBkColor.ByBlock = True
                            End If
                        End If
                    ElseIf TypeOf f Is vdCircle Then
                        Dim cir As vdCircle = f
                        If Not cir.HatchProperties Is Nothing Then
                            If cir.HatchProperties.FillColor.SystemColor.ToArgb() = System.Drawing.Color.White.ToArgb() Then
                                cir.HatchProperties.FillColor.ByBlock = True
                                cir.HatchProperties.FillBkColor.ByBlock = True
                            End If
                        End If
                    ElseIf TypeOf f Is vdEllipse Then
                        Dim cir As vdEllipse = f
                        If Not cir.HatchProperties Is Nothing Then
                            If cir.HatchProperties.FillColor.SystemColor.ToArgb() = System.Drawing.Color.White.ToArgb() Then
                                cir.HatchProperties.FillColor.ByBlock = True
                                cir.HatchProperties.FillBkColor.ByBlock = True
                            End If
                        End If
                    End If
                Next
                ' Unlike the custom-library loop below, no name check is made before adding.
                doc.Blocks.Add(blockCopy)
            Next
            ' Frame blocks are copied only when doc has no "_frame_box" block yet. They are tagged
            ' under the key "system" and get no pen or fill normalization.
            If doc.Blocks.FindName("_frame_box") Is Nothing Then
                For Each bl As vdBlock In SharedLibraryDocument(_frame_box).Blocks
                    Dim blockCopy As vdBlock = bl.Clone(Nothing)
                    blockCopy.XProperties.Item("system") = True
                    doc.Blocks.Add(blockCopy)
                Next
            End If
            ' With onlyDefautSchematic the custom symbols library is never opened, and only
            ' standard symbols and frames are added.
            If onlyDefautSchematic Then Exit Sub
            asmPath = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
            asmPath = IO.Path.Combine(asmPath, _custom_symbols_library)
            For Each bl As vdBlock In SharedLibraryDocument(asmPath).Blocks
                ' Custom blocks are skipped when doc already has a block of that name, so standard
                ' symbols win on a name clash.
                If doc.Blocks.FindName(bl.Name) Is Nothing Then
                    Dim blockCopy As vdBlock = bl.Clone(Nothing)
                    If addFillRectagnle Then
                        Dim rect_fill As vdRect = New vdRect(doc, blockCopy.BoundingBox().Min(), blockCopy.BoundingBox().Width(), blockCopy.BoundingBox().Height(), 0)
                        rect_fill.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                        rect_fill.HatchProperties.Solid2dTransparency = 0
                        rect_fill.HatchProperties.DrawBoundary = False
                        rect_fill.Label = "_fill_"
                        blockCopy.Entities.InsertAt(0, rect_fill)
                    End If
                    ' Same normalization as above, except that only FillColor, not FillBkColor, is
                    ' switched to ByBlock for white fills.
                    For Each f As vdFigure In blockCopy.Entities
                        f.PenWidth = 0
                        f.PenColor.ByBlock = True
                        If TypeOf f Is vdPolyline Then
                            Dim rect As vdPolyline = f
                            If Not rect.HatchProperties Is Nothing Then
                                If rect.HatchProperties.FillColor.SystemColor.ToArgb() = System.Drawing.Color.White.ToArgb() Then
                                    rect.HatchProperties.FillColor.ByBlock = True
                                End If
                            End If
                        ElseIf TypeOf f Is vdRect Then
                            Dim rect As vdRect = f
                            If Not rect.HatchProperties Is Nothing Then
                                If rect.HatchProperties.FillColor.SystemColor.ToArgb() = System.Drawing.Color.White.ToArgb() Then
                                    rect.HatchProperties.FillColor.ByBlock = True
                                End If
                            End If
                        ElseIf TypeOf f Is vdCircle Then
                            Dim cir As vdCircle = f
                            If Not cir.HatchProperties Is Nothing Then
                                If cir.HatchProperties.FillColor.SystemColor.ToArgb() = System.Drawing.Color.White.ToArgb() Then
                                    cir.HatchProperties.FillColor.ByBlock = True
                                End If
                            End If
                        ElseIf TypeOf f Is vdEllipse Then
                            Dim cir As vdEllipse = f
                            If Not cir.HatchProperties Is Nothing Then
                                If cir.HatchProperties.FillColor.SystemColor.ToArgb() = System.Drawing.Color.White.ToArgb() Then
                                    cir.HatchProperties.FillColor.ByBlock = True
                                End If
                            End If
                        End If
                    Next
                    doc.Blocks.Add(blockCopy)
                End If
            Next
        End If
        ' Plan mode acts only when the plan library file exists. Layer "0" carries version stamp
        ' "V"; an absent stamp counts as 0, and any value other than 1 triggers the upgrade. Only
        ' a stamp of 0 moves every block entity onto layer "0". Then the stamp is set to 1, the
        ' file is saved and the cached document is replaced.
        If plan Then
            If IO.File.Exists(_custom_symbols_plan_library) Then
                Dim new_version As Integer = 1
                Dim lib_doc As vdDocument = SharedLibraryDocument(_custom_symbols_plan_library)
                Dim layer As vdLayer = lib_doc.Layers.FindName("0")
                If Not layer Is Nothing Then
                    Dim layer_version As Integer = new_version
                    If layer.XProperties.Item("V") Is Nothing Then
                        layer_version = 0
                    Else
                        layer_version = layer.XProperties.Item("V")
                    End If
                    If new_version <> layer_version Then
                        If layer_version = 0 Then
                            For Each bl As vdBlock In lib_doc.Blocks
                                For Each f As vdFigure In bl.Entities
                                    f.Layer = layer
                                Next
                            Next
                        End If
                        layer.XProperties.Item("V") = new_version
                        lib_doc.SaveAs(_custom_symbols_plan_library)
                        ' Evicting forces the reopen to read the saved file even if its write time
                        ' and length happened to match the old stamp.
                        ForgetSharedLibrary(_custom_symbols_plan_library)
                        lib_doc = SharedLibraryDocument(_custom_symbols_plan_library)
                    End If
                End If
                ' Plan blocks are cloned into doc only when doc has a layer "0", without a name
                ' check or pen and fill normalization.
                If Not doc.Layers.FindName("0") Is Nothing Then
                    For Each bl As vdBlock In lib_doc.Blocks
                        Dim blockCopy As vdBlock = bl.Clone(Nothing)
                        doc.Blocks.Add(blockCopy)
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always returns a size-by-size bitmap, left blank when b is Nothing or yields no document.
    ''' Otherwise the block's document is rendered on a black background after zooming to extents
    ''' and then applying a 1.5 zoom scale.
    ''' </summary>
    Public Shared Function getBlockImagebyBlock(ByVal b As vdBlock, Optional ByVal size As Integer = 100) As Image
        Dim bmp As New Bitmap(size, size)
        If Not b Is Nothing Then
            Dim doc As vdDocument = b.ToDocument()
            If Not doc Is Nothing Then
                doc.Palette.Background = Color.Black
                doc.ZoomExtents()
                doc.ZoomScale(1.5)
                doc.Model.RenderToBitmap(bmp)
            End If
        End If
        Return bmp
    End Function


    ''' <summary>
    ''' Opens both files in separate components and clones into the target each source block whose
    ''' name is absent there. The target is saved only when at least one block was added. Returns
    ''' True on success even with nothing to copy, and False on any exception. Both components are
    ''' disposed in the Finally either way.
    ''' </summary>
    Public Shared Function MergeLibrary(ByVal from_file As String, ByVal to_file As String) As Boolean
        Dim cfrom As vdDocumentComponent = Nothing
        Dim cTo As vdDocumentComponent = Nothing
        Try
            cfrom = New vdDocumentComponent()
            cfrom.Document.Open(from_file)
            cTo = New vdDocumentComponent()
            cTo.Document.Open(to_file)
            Dim changes As Boolean = False
            For Each bl As vdBlock In cfrom.Document.Blocks
                If cTo.Document.Blocks.FindName(bl.Name) Is Nothing Then
                    cTo.Document.Blocks.Add(bl.Clone(cTo.Document))
                    changes = True
                End If
            Next
            If changes Then
                cTo.Document.SaveAs(to_file)
            End If
            Return True
        Catch ex As Exception
        Finally
            If cfrom IsNot Nothing Then
                Try : cfrom.Dispose() : Catch : End Try
            End If
            If cTo IsNot Nothing Then
                Try : cTo.Dispose() : Catch : End Try
            End If
        End Try
        Return False
    End Function

    Public Shared _symbols_library_filename As String = "symbols.vdml"
    Public Shared _frame_box_filename As String = "frame_box.vdml"
    Public Shared _multi_line_filename As String = "multi_lines.vdml"
    ''' <summary>
    ''' Shared field initializers run in declaration order, so each filename field must stay above
    ''' the path field built from it.
    ''' </summary>
    Public Shared _custom_frame_library_version As Integer = 1
    Public Shared _custom_frame_library_filename As String = "custom_frame_box.vdml"
    ''' <summary>
    ''' The path is plain string concatenation, so Dir.Symbols.ToString must end in a separator for
    ''' it to resolve.
    ''' </summary>
    Public Shared _custom_frame_box_library As String =
        Directories.Dir.Symbols.ToString + _custom_frame_library_filename

    Public Shared _custom_symbols_plan_library_version As Integer = 3
    Public Shared _custom_symbols_plan_library_filename As String = "custom_symbols_plan.vdml"
    Public Shared _custom_symbols_library_version As Integer = 2
    Public Shared _custom_symbols_library_filename As String = "custom_symbols.vdml"

    Public Shared _custom_symbols_plan_library As String =
        Directories.Dir.Symbols.ToString + _custom_symbols_plan_library_filename

    Public Shared _custom_symbols_library As String =
        Directories.Dir.Symbols.ToString + _custom_symbols_library_filename

    Public Shared _symbols_library As String =
        Directories.Dir.Symbols.ToString + _symbols_library_filename

    Public Shared _frame_box As String =
        Directories.Dir.Symbols.ToString + _frame_box_filename

    Public Shared _multi_line As String =
        Directories.Dir.Symbols.ToString + _multi_line_filename

    Public Shared _global_devices As New vdBlocks()

    ''' <summary>
    ''' Uncached counterpart of getDefaultFrameBlockShared that opens a new component on every call.
    ''' On success the returned block stays owned by that undisposed component. On a name miss the
    ''' component is disposed before falling back to the default frame.
    ''' </summary>
    Public Shared Function getDefaultFrameBlock(ByVal bname As String) As vdBlock
        If (bname Is Nothing OrElse bname = "") Then
            Dim demodoc As New MiviTro.Professional.Components.vdDocumentComponent()
            demodoc.Document.Open(_frame_box)
            Return demodoc.Document.Blocks.FindName("_frame_box")
        Else
            Dim demodoc As New MiviTro.Professional.Components.vdDocumentComponent()
            demodoc.Document.Open(_custom_frame_box_library)
            Dim block As vdBlock = demodoc.Document.Blocks.FindName(bname)
            If block Is Nothing Then
                demodoc.Dispose()
                Return getDefaultFrameBlock("")
            End If
            Return block
        End If
    End Function

End Class
