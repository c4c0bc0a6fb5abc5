' Builds a canonical key for each figure from its pen, line and display settings and its
' exact-type geometry, with every double snapped to Tolerance steps, and treats equal keys as
' identical figures. FindDuplicates keys each live figure including its layer and returns all but
' the last of each equal set. FindSharedBackgrounds keys figures without their layer, keeps one
' copy per page layer, groups figures by the exact set of pages they appear on, and filters the
' groups by size and page look. ShareBackground then turns one such group into a block inserted on
' each page and flags the copies deleted. One KeyBuilder is reused across a scan and must be
' cleared before each figure; a figure the builder cannot key is left out.
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace Plan

    ''' <summary>
    ''' Plan-cleanup utilities: exact-duplicate figure detection and page-background
    ''' de-duplication (share identical figures into one block, inserted per page).
    ''' </summary>
    Public Module PlanCleanup

        ''' <summary>
        ''' Quantum for every keyed double: values are divided by it and rounded, so 1.0000004 and
        ''' 1.0 both give 1000000 and compare equal, while 1.000002 gives 1000002.
        ''' </summary>
        Public Const Tolerance As Double = 0.000001

        ''' <summary>
        ''' XProperty names that may sit on a figure without stopping keying; their name and value
        ''' still go into the key text. Any other XProperty makes FigureKey refuse the figure.
        ''' </summary>
        Private ReadOnly DisplayOnlyXProperties As String() = New String() {
            "PrintSymbolColor"
        }

        ''' <summary>
        ''' Returns the figures that duplicate another figure in <paramref name="entities" />.
        ''' The scan runs from the last entity backwards, so for each group of identical
        ''' figures the last one in the list is kept and all earlier ones are returned.
        ''' </summary>
        ''' <param name="entities">The entity list to scan.</param>
        ''' <returns>The duplicate figures to delete.</returns>
        Public Function FindDuplicates(ByVal entities As vdEntities) As List(Of vdFigure)

            Dim result As New List(Of vdFigure)
            ' A null list yields an empty result rather than an error.
            If entities Is Nothing Then Return result

            Dim seen As New HashSet(Of DupKey)
            ' One builder is reused for every figure to avoid a new allocation per figure; Clear
            ' must run before each key.
            Dim b As New KeyBuilder()

            ' Walking backwards means the first key added to seen belongs to the last figure of an
            ' equal set, so every later hit is an earlier figure.
            For i As Integer = entities.Count - 1 To 0 Step -1
                Dim f As vdFigure = entities(i)
                ' Figures already flagged Deleted are ignored, so a repeated run after deletion
                ' does not report them again.
                If f Is Nothing OrElse f.Deleted Then Continue For

                b.Clear()
                If Not FigureKey(f, b) Then Continue For   ' not safely keyed -> leave it alone

                ' HashSet.Add returns False when an equal DupKey is already present; equality
                ' covers the text and every quantized number.
                If Not seen.Add(b.ToKey()) Then
                    result.Add(f)
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' Immutable key of one figure: the separator-joined text fields plus the numeric stream,
        ''' with the hash computed once because keys are probed in HashSet and Dictionary lookups.
        ''' </summary>
        Private NotInheritable Class DupKey
            Implements IEquatable(Of DupKey)

            Private ReadOnly _text As String
            Private ReadOnly _values As Long()
            Private ReadOnly _hash As Integer

            Public Sub New(ByVal text As String, ByVal values As Long())
                _text = text
                _values = values
                ' The hash covers the text and every number in order; System.HashCode is seeded
                ' per process, which is enough for these in-memory sets.
                Dim hc As New HashCode()
                hc.Add(text)
                For Each v As Long In values
                    hc.Add(v)
                Next
                _hash = hc.ToHashCode()
            End Sub

            Public Overloads Function Equals(ByVal other As DupKey) As Boolean Implements IEquatable(Of DupKey).Equals
                ' Cheap checks first: a differing cached hash or array length rules out equality
                ' before the string and element comparisons.
                If other Is Nothing OrElse other._hash <> _hash OrElse other._values.Length <> _values.Length Then Return False
                If Not String.Equals(other._text, _text, StringComparison.Ordinal) Then Return False
                For i As Integer = 0 To _values.Length - 1
                    If other._values(i) <> _values(i) Then Return False
                Next
                Return True
            End Function

            Public Overrides Function Equals(ByVal obj As Object) As Boolean
                ' A non-DupKey object becomes Nothing and so compares unequal.
                Return Equals(TryCast(obj, DupKey))
            End Function

            Public Overrides Function GetHashCode() As Integer
                Return _hash
            End Function
        End Class

        ''' <summary>
        ''' Accumulates a key in two streams: strings through T go into the text, numbers through D,
        ''' I, P, V and Arr go into the long list. Ok drops to False when a double cannot be
        ''' quantized, and callers must check it after building.
        ''' </summary>
        Private NotInheritable Class KeyBuilder
            Private ReadOnly _values As New List(Of Long)(64)
            Private ReadOnly _text As New System.Text.StringBuilder(160)

            Public Ok As Boolean = True

            ''' <summary>
            ''' Resets both streams and Ok so the same builder can key the next figure.
            ''' </summary>
            Public Sub Clear()
                _values.Clear()
                _text.Clear()
                Ok = True
            End Sub

            Public Sub D(ByVal value As Double)
                ' Quantizes by Tolerance; for example 12.3456789 becomes 12345678.9 and rounds to
                ' 12345679.
                Dim n As Double = value / Tolerance
                ' NaN, infinities and anything beyond 9e18 steps, about 9e12 drawing units, would
                ' not fit a Long, so the key is marked unusable. A placeholder 0 keeps the stream
                ' length unchanged.
                If Double.IsNaN(n) OrElse Math.Abs(n) > 9.0E+18 Then
                    Ok = False
                    _values.Add(0L)
                    Return
                End If
                _values.Add(CLng(Math.Round(n)))
            End Sub

            Public Sub I(ByVal value As Long)
                _values.Add(value)
            End Sub

            Public Sub P(ByVal point As gPoint)
                If point Is Nothing Then
                    ' -1 stands in for a null point in place of its three coordinates.
                    I(-1L)
                Else
                    D(point.x) : D(point.y) : D(point.z)
                End If
            End Sub

            Public Sub V(ByVal vec As Vector)
                If vec Is Nothing Then
                    I(-1L)
                Else
                    D(vec.x) : D(vec.y) : D(vec.z)
                End If
            End Sub

            Public Sub Arr(ByVal a As DoubleArray)
                If a Is Nothing Then
                    I(-1L)
                    Return
                End If
                ' The element count goes in first, so the length is part of the key and arrays of
                ' different lengths are told apart.
                I(a.Count)
                For Each item As Double In a
                    D(item)
                Next
            End Sub

            Public Sub T(ByVal s As String)
                ' Each string ends with the 0x1F unit separator, so adjacent fields such as
                ' "ab","c" and "a","bc" produce different text.
                _text.Append(s).Append(ChrW(&H1F))
            End Sub

            Public Sub Clr(ByVal c As vdColor)
                If c Is Nothing Then
                    T("-")
                Else
                    ' Alpha blending is appended to the color's text form and formatted with the
                    ' invariant culture, so the key does not vary with the current culture.
                    T(c.ToString() & "/" & c.AlphaBlending.ToString(Globalization.CultureInfo.InvariantCulture))
                End If
            End Sub

            Public Sub Hatch(ByVal h As vdHatchProperties)
                If h Is Nothing Then
                    ' A dash marks missing hatch properties in the text stream.
                    T("-")
                    Return
                End If
                ' Pattern, block and image are keyed by name, enums by their integer value, and
                ' scales, angles and offsets through tolerance quantization.
                T(CInt(h.FillMode).ToString(Globalization.CultureInfo.InvariantCulture))
                Clr(h.FillColor)
                Clr(h.FillBkColor)
                Clr(h.gradientColor2)
                T(If(h.HatchPattern Is Nothing, "", h.HatchPattern.Name))
                T(If(h.HatchBlock Is Nothing, "", h.HatchBlock.Name))
                T(If(h.HatchImage Is Nothing, "", h.HatchImage.Name))
                I(CInt(h.HatchMode))
                I(CInt(h.gradientTypeProp))
                I(h.Solid2dTransparency)
                I(If(h.DrawBoundary, 1L, 0L))
                D(h.HatchScale)
                D(h.HatchAngle)
                D(h.gradientAngle)
                D(h.BlockOffsetXdir)
                D(h.BlockOffsetYdir)
                P(h.HatchOrigin)
            End Sub

            ''' <summary>
            ''' List.ToArray and StringBuilder.ToString produce new objects, so clearing and reusing
            ''' the builder leaves keys already stored unchanged.
            ''' </summary>
            Public Function ToKey() As DupKey
                Return New DupKey(_text.ToString(), _values.ToArray())
            End Function

        End Class

        ''' <summary>
        ''' Keys the attributes common to all figures, then the type-specific geometry, and returns
        ''' False when the figure cannot be keyed. With withLayer False the layer is left out, so
        ''' identical figures on different layers get equal keys, as FindSharedBackgrounds needs.
        ''' </summary>
        Private Function FigureKey(ByVal f As vdFigure, ByVal k As KeyBuilder, Optional ByVal withLayer As Boolean = True) As Boolean
            If f.XProperties IsNot Nothing AndAlso f.XProperties.Count > 0 Then
                For Each xp As vdXProperty In f.XProperties
                    ' A null entry or any XProperty not listed as display-only stops keying, so
                    ' figures carrying other extended data are never reported as duplicates or
                    ' shared.
                    If xp Is Nothing OrElse Array.IndexOf(DisplayOnlyXProperties, xp.Name) < 0 Then
                        Return False
                    End If

                    k.T(xp.Name & "=" & Convert.ToString(xp.PropValue, Globalization.CultureInfo.InvariantCulture))
                Next
            End If

            ' Layer, line type and text style references are keyed by handle, so two figures match
            ' only when they point at the same table entries.
            k.T(If(Not withLayer OrElse f.Layer Is Nothing, "", f.Layer.Handle.ToString()))
            k.Clr(f.PenColor)
            k.T(If(f.LineType Is Nothing, "", f.LineType.Handle.ToString()))
            k.T(If(f.URL, ""))
            k.T(If(f.ToolTip, ""))
            k.D(f.LineTypeScale)
            k.D(f.PenWidth)
            k.I(CInt(f.LineWeight))
            k.I(CInt(f.visibility))
            k.I(CInt(f.TransparencyMethod))
            k.I(f.FadeEffect)
            k.I(CInt(f.Draw3DFlag))
            ' Ok is checked last because any D call made during the geometry may have failed
            ' quantization.
            Return GeometryKey(f, k) AndAlso k.Ok
        End Function

        ''' <summary>
        ''' Dispatches on the exact runtime type rather than inheritance, so a subclass of a listed
        ''' figure falls through to Return False and stays unkeyed. The type name is written first
        ''' so figures of different types with similar numbers still differ.
        ''' </summary>
        Private Function GeometryKey(ByVal f As vdFigure, ByVal k As KeyBuilder) As Boolean
            Dim t As Type = f.GetType()
            k.T(t.Name)

            If t Is GetType(vdLine) Then
                Dim o As vdLine = DirectCast(f, vdLine)
                Curve(o, k) : k.P(o.StartPoint) : k.P(o.EndPoint)
                Return True
            End If
            If t Is GetType(vdPolyline) Then
                Dim o As vdPolyline = DirectCast(f, vdPolyline)
                Curve(o, k) : k.I(CInt(o.Flag)) : k.I(CInt(o.SPlineFlag)) : k.I(CInt(o.PLineDrawFlag))
                k.Arr(o.Widths) : k.Arr(o.Knots) : k.Arr(o.Weights)
                k.V(o.StartTangent) : k.V(o.EndTangent) : k.Hatch(o.HatchProperties)
                ' Each vertex adds x, y, z and bulge after the vertex count, or -1 when the list
                ' is null.
                Dim vs As Vertexes = o.VertexList
                If vs Is Nothing Then
                    k.I(-1L)
                Else
                    k.I(vs.Count)
                    For Each vx As Vertex In vs
                        k.D(vx.x) : k.D(vx.y) : k.D(vx.z) : k.D(vx.Bulge)
                    Next
                End If
                Return True
            End If
            If t Is GetType(vdArc) Then
                Dim o As vdArc = DirectCast(f, vdArc)
                Curve(o, k) : k.P(o.Center) : k.D(o.Radius) : k.D(o.StartAngle) : k.D(o.EndAngle) : k.Hatch(o.HatchProperties) : Return True
            End If
            If t Is GetType(vdCircle) Then
                Dim o As vdCircle = DirectCast(f, vdCircle)
                Curve(o, k) : k.P(o.Center) : k.D(o.Radius) : k.I(If(o.AlignToView, 1L, 0L)) : k.I(o.AlignToViewSize) : k.Hatch(o.HatchProperties) : Return True
            End If
            If t Is GetType(vdEllipse) Then
                Dim o As vdEllipse = DirectCast(f, vdEllipse)
                Curve(o, k) : k.P(o.Center) : k.D(o.MajorLength) : k.D(o.MinorLength) : k.D(o.MajorAngle) : k.D(o.StartAngle) : k.D(o.EndAngle) : k.Hatch(o.HatchProperties) : Return True
            End If
            If t Is GetType(vdText) Then
                Dim o As vdText = DirectCast(f, vdText)
                k.T(If(o.TextString, "")) : k.T(If(o.Style Is Nothing, "", o.Style.Handle.ToString()))
                k.P(o.InsertionPoint) : k.P(o.AlignmentPoint)
                k.D(o.Height) : k.D(o.Rotation) : k.D(o.WidthFactor) : k.D(o.ObliqueAngle) : k.D(o.Thickness) : k.V(o.ExtrusionVector)
                k.I(CInt(o.HorJustify)) : k.I(CInt(o.VerJustify)) : k.I(CInt(o.Flag)) : k.I(If(o.Bold, 1L, 0L)) : k.I(CInt(o.TextLine)) : k.I(CInt(o.ExtraOveride)) : k.I(If(o.AlignToView, 1L, 0L)) : k.I(o.AlignToViewSize)
                TextMask(o.BackGroundMask, o.BackgroundMaskBorder, o.BackGroundMaskOffset, o.BackGroundMaskColor, o.BackGroundMaskBorderColor, o.BackGroundMaskBorderPenWidth, k)
                Return True
            End If
            If t Is GetType(vdMText) Then
                Dim o As vdMText = DirectCast(f, vdMText)
                k.T(If(o.TextString, "")) : k.T(If(o.Style Is Nothing, "", o.Style.Handle.ToString()))
                k.P(o.InsertionPoint)
                k.D(o.Height) : k.D(o.Rotation) : k.D(o.BoxWidth) : k.D(o.LineSpacingFactor) : k.D(o.Thickness) : k.V(o.ExtrusionVector)
                k.I(CInt(o.HorJustify)) : k.I(CInt(o.VerJustify)) : k.I(CInt(o.Flag)) : k.I(CInt(o.LineSpaceStyle)) : k.I(If(o.BreakCharacters, 1L, 0L)) : k.I(If(o.AlignToView, 1L, 0L)) : k.I(o.AlignToViewSize)
                TextMask(o.BackGroundMask, o.BackgroundMaskBorder, o.BackGroundMaskOffset, o.BackGroundMaskColor, o.BackGroundMaskBorderColor, o.BackGroundMaskBorderPenWidth, k)
                Return True
            End If
            If t Is GetType(vdPolyhatch) Then
                Dim o As vdPolyhatch = DirectCast(f, vdPolyhatch)
                k.D(o.Thickness) : k.V(o.ExtrusionVector) : k.Hatch(o.HatchProperties)
                ' A null curve list is keyed as -1 and still accepted.
                If o.PolyCurves Is Nothing Then
                    k.I(-1L)
                    Return True
                End If
                k.I(o.PolyCurves.Count)
                For Each lp As vdCurves In o.PolyCurves
                    ' Each boundary loop adds its curve count, then each curve's own geometry by
                    ' recursion. A null or unkeyable curve makes the whole hatch unkeyable.
                    k.I(If(lp Is Nothing, -1L, lp.Count))
                    If lp IsNot Nothing Then
                        For Each cv As vdCurve In lp
                            If cv Is Nothing OrElse Not GeometryKey(cv, k) Then Return False
                        Next
                    End If
                Next
                Return True
            End If
            If t Is GetType(vdInsert) Then
                Dim o As vdInsert = DirectCast(f, vdInsert)
                Dim blk As vdBlock = o.Block
                ' External references, clipped inserts and inserts with attributes are refused, so
                ' only a plain block reference is keyed, by block handle and placement.
                If blk Is Nothing OrElse blk.ExternalReference IsNot Nothing OrElse Not String.IsNullOrEmpty(blk.ExternalReferencePath) Then Return False
                If o.ClipBoundary IsNot Nothing Then Return False
                If o.Attributes IsNot Nothing AndAlso o.Attributes.Count > 0 Then Return False
                k.T(blk.Handle.ToString()) : k.P(o.InsertionPoint) : k.V(o.ExtrusionVector)
                k.D(o.Xscale) : k.D(o.Yscale) : k.D(o.Zscale) : k.D(o.Rotation)
                k.I(o.Rows) : k.I(o.Columns) : k.D(o.RowDist) : k.D(o.ColumnDist) : k.I(If(o.AlignToView, 1L, 0L)) : k.I(o.AlignToViewSize)
                Return True
            End If
            ' Any other figure type is not keyed and is therefore never treated as a duplicate or
            ' shared.
            Return False
        End Function

        ''' <summary>
        ''' Thickness and extrusion are the parts shared by the curve types keyed above.
        ''' </summary>
        Private Sub Curve(ByVal c As vdCurve, ByVal k As KeyBuilder)
            k.D(c.Thickness)
            k.V(c.ExtrusionVector)
        End Sub

        Private Sub TextMask(ByVal mask As Boolean, ByVal border As Boolean, ByVal offset As Double, ByVal color As vdColor, ByVal borderColor As vdColor, ByVal borderWidth As VdConstLineWeight, ByVal k As KeyBuilder)
            ' Mask details are keyed only when the mask is on, so unmasked texts that differ only
            ' in unused mask colours still match.
            k.I(If(mask, 1L, 0L))
            If mask Then
                k.I(If(border, 1L, 0L))
                k.D(offset)
                k.Clr(color)
                k.Clr(borderColor)
                k.I(CInt(borderWidth))
            End If
        End Sub

        ''' <summary>
        ''' A background group: figures that appear identically on the same set of
        ''' page layers, as produced by a copy-paste-in-place.
        ''' </summary>
        Public NotInheritable Class SharedBackground
            ''' <summary>
            ''' The page layers showing this group, ordered by layer name.
            ''' </summary>
            Public ReadOnly Pages As New List(Of vdLayer)

            ''' <summary>
            ''' The figure copies themselves: one element per shared figure, each holding
            ''' that figure's copies in the same order as <see cref="Pages"/>.
            ''' </summary>
            Public ReadOnly Copies As New List(Of vdFigure())

            ''' <summary>
            ''' Number of shared figures the group holds.
            ''' </summary>
            Public ReadOnly Property FigureCount As Integer
                Get
                    Return Copies.Count
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Finds backgrounds of <paramref name="doc" />: groups of at least
        ''' <paramref name="minFigures" /> figures that appear identically on the same
        ''' page layers. Only figures on page layers drawn like layer "0" are considered,
        ''' and a group must cover at least <paramref name="minShare" /> of the figures
        ''' of its smallest page.
        ''' </summary>
        Public Function FindSharedBackgrounds(ByVal doc As vdDocument, ByVal isPage As Func(Of vdLayer, Boolean),
                                              ByVal minFigures As Integer, ByVal minShare As Double) As List(Of SharedBackground)

            Dim groups As New List(Of SharedBackground)
            If doc Is Nothing Then Return groups

            ' Layer "0" is the reference look: pages must match it in line type and weight to
            ' qualify, and ShareBackground later moves the block contents onto it.
            Dim bgLayer As vdLayer = doc.Layers.FindName("0")
            If bgLayer Is Nothing Then Return groups

            Dim entities As vdEntities = doc.Model.Entities

            ' Number of figures on each page layer; a group must cover at least
            ' minShare of the smallest of its pages.
            Dim pageEntityCount As New Dictionary(Of vdLayer, Integer)

            ' dup key (geometry + material + display-only properties, WITHOUT the
            ' layer) -> copies of one figure, at most one per page layer.
            Dim dupIndex As New Dictionary(Of DupKey, List(Of vdFigure))()
            ' Caches the page test per layer so isPage and SameLayerLook run once per layer rather
            ' than once per figure.
            Dim pageLook As New Dictionary(Of vdLayer, Boolean)()
            Dim b As New KeyBuilder()
            For i As Integer = 0 To entities.Count - 1
                Dim f As vdFigure = entities(i)
                If f Is Nothing OrElse f.Deleted OrElse f.Layer Is Nothing Then Continue For

                Dim layer As vdLayer = f.Layer

                ' is the figure's layer a page drawn like layer "0"?
                Dim onPage As Boolean
                If Not pageLook.TryGetValue(layer, onPage) Then
                    onPage = (isPage(layer) AndAlso SameLayerLook(layer, bgLayer, False))
                    pageLook(layer) = onPage
                End If
                If Not onPage Then Continue For

                Dim pageEntities As Integer
                ' TryGetValue leaves 0 for an unseen layer, so this counts every live figure on
                ' the page, including ones that are not shareable or keyable. That total is the
                ' base for minShare.
                pageEntityCount.TryGetValue(layer, pageEntities)
                pageEntityCount(layer) = pageEntities + 1

                If Not Shareable(f) Then Continue For

                b.Clear()
                ' The layer is excluded from the key so copies on different pages collide in one
                ' bucket.
                If Not FigureKey(f, b, False) Then
                    Continue For ' not safely keyed -> leave it alone
                End If

                Dim key As DupKey = b.ToKey()
                Dim bucket As List(Of vdFigure) = Nothing
                If Not dupIndex.TryGetValue(key, bucket) Then
                    bucket = New List(Of vdFigure)(2)
                    dupIndex(key) = bucket
                End If

                ' A bucket holds at most one figure per layer. A second identical figure on the
                ' same page is ignored, leaving the first in document order as that page's copy.
                Dim seen As Boolean = False
                For Each h As vdFigure In bucket
                    If h.Layer Is layer Then
                        seen = True
                        Exit For
                    End If

                Next

                If Not seen Then bucket.Add(f)
            Next

            Dim grouping As New Dictionary(Of String, SharedBackground)()
            For Each bucket As List(Of vdFigure) In dupIndex.Values
                ' A figure found on only one page is not shared.
                If bucket.Count < 2 Then Continue For
                ' An ordinal sort by layer name gives every bucket on the same pages the same
                ' layer order, so each Copies row lines up with Pages.
                Dim copies As vdFigure() = bucket.OrderBy(Function(ByVal g As vdFigure) g.Layer.Name, StringComparer.Ordinal).ToArray()

                ' The page key joins the handles of the sorted layers. For example, copies on
                ' pages B (handle 7) and A (handle 3) give "3|7", grouping all figures that appear
                ' on exactly A and B.
                Dim pageKey As String = String.Join("|", copies.Select(Function(ByVal g As vdFigure) g.Layer.Handle.ToString()))

                Dim grp As SharedBackground = Nothing
                If Not grouping.TryGetValue(pageKey, grp) Then
                    grp = New SharedBackground()
                    grp.Pages.AddRange(copies.Select(Function(ByVal g As vdFigure) g.Layer))
                    grouping(pageKey) = grp
                End If
                grp.Copies.Add(copies)
            Next

            For Each grp As SharedBackground In grouping.Values
                If grp.FigureCount < minFigures Then Continue For

                ' Smallest figure count among the group's pages. For example, pages with 40 and 60
                ' figures and minShare 0.5 give 40, so at least 20 shared figures are required.
                Dim minPages As Integer = grp.Pages.Min(Function(ByVal p As vdLayer) pageEntityCount(p))
                If grp.FigureCount < minShare * minPages Then Continue For ' too small a share of the pages' figures

                ' Pages must also match each other in print settings (pen colour and print
                ' XProperties), each compared with the first page.
                Dim samePageLook As Boolean = True
                For Each pg As vdLayer In grp.Pages
                    If Not SameLayerLook(pg, grp.Pages(0), True) Then
                        samePageLook = False
                        Exit For
                    End If
                Next

                If samePageLook Then groups.Add(grp)
            Next

            Return groups
        End Function

        ''' <summary>
        ''' Creates a block in <paramref name="doc" /> named <paramref name="blockName" />
        ''' holding the shared figures of <paramref name="grp" /> on layer "0", inserts it
        ''' once on each page layer of the group, and marks the individual copies deleted.
        ''' </summary>
        Public Function ShareBackground(ByVal doc As vdDocument, ByVal grp As SharedBackground, ByVal blockName As String) As vdBlock

            ' The clones placed in the block are put on layer "0".
            Dim bgLayer As vdLayer = doc.Layers.FindName("0")

            ' The first copy of each shared figure, the one on the page whose name sorts first,
            ' serves as the model for the block.
            Dim sharedFigures As New HashSet(Of vdFigure)(grp.Copies.Select(Function(ByVal c As vdFigure()) c(0)))

            Dim block As New vdBlock(doc, blockName)
            Dim list As vdEntities = doc.Model.Entities
            ' Walking the model list rather than grp.Copies keeps the block's figures in document
            ' draw order.
            For i As Integer = 0 To list.Count - 1
                Dim f As vdFigure = list(i)
                If f IsNot Nothing AndAlso sharedFigures.Contains(f) Then
                    ' The originals are cloned rather than moved, so they can be flagged deleted
                    ' afterwards while the block keeps its own copies.
                    Dim clone As vdFigure = CType(CType(f, vdPrimary).Clone(doc), vdFigure)
                    clone.Layer = bgLayer
                    block.Entities.AddItem(clone)
                End If
            Next
            ' The block is registered in the document's block table before it is updated and
            ' referenced by inserts.
            doc.Blocks.AddItem(block)
            block.Update()

            For Each pg As vdLayer In grp.Pages
                ' Each page gets its own insert of the block at the origin on that page's layer.
                Dim ins As New vdInsert(doc, block, New gPoint(0, 0, 0), 0, 1, 1, 1)
                ins.Layer = pg
                ' The insert's pen colour is ByBlock, while the shared figures inside carry
                ' explicit colours, as Shareable requires.
                ins.PenColor = New vdColor()
                ins.PenColor.ByBlock = True

                list.AddItem(ins)
                ' ChangeOrder with True repositions the new insert in the entity list's draw order
                ' before the insert is updated.
                list.ChangeOrder(ins, True)
                ins.Update()
            Next

            ' Every copy, including the ones cloned into the block, is flagged Deleted rather than
            ' removed from the list.
            For Each c As vdFigure() In grp.Copies
                For Each p As vdFigure In c
                    p.Deleted = True
                Next
            Next
            Return block
        End Function

        ''' <summary>
        ''' Only line, polyline, arc, circle, ellipse and polyhatch figures qualify; texts and
        ''' inserts can be keyed but are never shared. An explicit pen colour is also required,
        ''' since a ByLayer or ByBlock colour would resolve against different owners once the figure
        ''' sits on layer "0" inside a block.
        ''' </summary>
        Private Function Shareable(ByVal f As vdFigure) As Boolean
            Dim t As Type = f.GetType()
            If t IsNot GetType(vdLine) AndAlso
               t IsNot GetType(vdPolyline) AndAlso
               t IsNot GetType(vdArc) AndAlso
               t IsNot GetType(vdCircle) AndAlso
               t IsNot GetType(vdEllipse) AndAlso
               t IsNot GetType(vdPolyhatch) Then Return False
            Dim c As vdColor = f.PenColor
            Return Not (c Is Nothing OrElse c.ByLayer OrElse c.ByBlock)
        End Function

        ''' <summary>
        ''' With print False only line type (by reference) and line weight are compared. With print
        ''' True the pen colour text and the PrintColor and PrintWeight XProperties are also
        ''' compared, all as ordinal strings formatted with the invariant culture.
        ''' </summary>
        Private Function SameLayerLook(ByVal a As vdLayer, ByVal b As vdLayer, ByVal print As Boolean) As Boolean

            If a.LineType IsNot b.LineType OrElse a.LineWeight <> b.LineWeight Then Return False

            If Not print Then Return True

            If Not String.Equals(If(a.PenColor Is Nothing, "", a.PenColor.ToString()), If(b.PenColor Is Nothing, "", b.PenColor.ToString()), StringComparison.Ordinal) Then Return False

            For Each prop As String In New String() {"PrintColor", "PrintWeight"}
                If Not String.Equals(Convert.ToString(a.XProperties(prop), Globalization.CultureInfo.InvariantCulture),
                                     Convert.ToString(b.XProperties(prop), Globalization.CultureInfo.InvariantCulture), StringComparison.Ordinal) Then Return False
            Next

            Return True
        End Function

    End Module

End Namespace
