Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry

Namespace Plan
''' <summary>
''' <para>Drawing objects drawn on the plan in plan units, and how each grows and
''' shrinks when the unit factor f changes. Each figure is scaled in place, about
''' its own insertion point. An xref'd background must never be resized.</para>
''' </summary>
Public Module PlanUnitRelabel

    ''' <summary>The kinds of drawn object the unit screen asks about, in screen 
    ''' order. f is the factor they are scaled by.</summary>
    Public Enum SizedKind
        Symbols      ' symbols and imported equipment. scaled by f
        Content      ' legends, component schedules, wiring schedules, revisions.
        ' Their Scales are multiplied by f.
        Blocks       ' blocks. scaled by f
        Texts        ' texts.  scaled by f
        WallWidths   ' wall and trunking lines, section arrow shafts. scaled by f
        Wires        ' wire labels, single figures or tag groups. scaled by f
        Hatches      ' shaded hatches. scaled by f
        Dimensions   ' dimensions scaled by f. ScaleFactor
    End Enum

    ''' <summary>The words a consultant reads for a kind, in English whether or
    ''' not the drawing's language is English.</summary>
    Public Function KindText(ByVal k As SizedKind) As String
        Select Case k
            Case SizedKind.Symbols : Return "Symbols"
            Case SizedKind.Content : Return "Legends, schedules, revisions"
            Case SizedKind.Blocks : Return "Blocks"
            Case SizedKind.Texts : Return "Texts"
            Case SizedKind.WallWidths : Return "Wall and trunking widths"
            Case SizedKind.Wires : Return "Wire arrows and labels"
            Case SizedKind.Hatches : Return "Hatch patterns"
            Case SizedKind.Dimensions : Return "Dimension arrows and text"
            Case Else : Return k.ToString()
        End Select
    End Function

    ''' <summary>Which kind of object a figure is, or -1 if it is none of them.
    ''' The order matters: a wire is a multiline too, so WireLine comes first.</summary>
    Public Function KindOf(ByVal fig As vdFigure) As Integer
        If fig Is Nothing OrElse fig.Deleted Then Return -1
        If TypeOf fig Is WireLine Then Return SizedKind.Wires
        If TypeOf fig Is GeneralSymbol Then Return SizedKind.Symbols
        If TypeOf fig Is Schematic.SchematicContentFigure Then Return SizedKind.Content
        If TypeOf fig Is vdInsert Then
            ' an xref'd background is a block too. its size was fixed when it
            ' was last put in and re-importing sets it right.
            Dim ins = CType(fig, vdInsert)
            ' An insert with no block, or with an xref'd block, gets -1. It is then neither
            ' counted nor offered for resizing.
            If ins.Block Is Nothing OrElse ins.Block.ExternalReference IsNot Nothing OrElse ins.Block.IsXref Then Return -1
            Return SizedKind.Blocks
        End If
        If TypeOf fig Is vdText OrElse TypeOf fig Is vdMText Then Return SizedKind.Texts
        If TypeOf fig Is vdMultiline Then Return SizedKind.WallWidths
        If TypeOf fig Is vdDimension Then Return SizedKind.Dimensions
        If HatchOf(fig) IsNot Nothing Then Return SizedKind.Hatches
        Return -1
    End Function

    ''' <summary>The hatch properties of a figure, or nothing if it is not shaded.</summary>
    Private Function HatchOf(ByVal fig As vdFigure) As vdHatchProperties
        Dim h As IvdHatchFigure = TryCast(fig, IvdHatchFigure)
        If h Is Nothing OrElse h.HatchProperties Is Nothing Then Return Nothing
        Dim fill As Integer = h.HatchProperties.FillMode
        ' Only fill modes 9 to 12 count as shaded. Any other mode gives Nothing, so the figure is
        ' not of the Hatches kind.
        If fill >= 9 AndAlso fill <= 12 Then Return h.HatchProperties
        Return Nothing
    End Function

    ''' <summary>How often each kind occurs, in screen order, so the screen lists
    ''' what the drawing consists of and the senior knows what he is being asked.</summary>
    Public Function CountKinds(ByVal doc As vdDocument) As SortedDictionary(Of SizedKind, Integer)
        ' A SortedDictionary keyed by the enum iterates in declaration order, which is screen
        ' order. Kinds with no figures are absent, not zero.
        Dim counts As New SortedDictionary(Of SizedKind, Integer)()
        If doc Is Nothing Then Return counts
        For Each fig As vdFigure In doc.Model.Entities
            Dim k = KindOf(fig)
            If k >= 0 Then
                Dim c As Integer = 0
                ' When the kind is missing, TryGetValue leaves c at 0, so the first figure stores
                ' 1.
                counts.TryGetValue(k, c)
                counts(k) = c + 1
            End If
        Next
        Return counts
    End Function

    ''' <summary>The matrix that scales a figure by f about a point.</summary>
    Public Function About(ByVal p As gPoint, ByVal f As Double) As Matrix
        Dim m As New Matrix()
        m.TranslateMatrix(-p.x, -p.y, -p.z)
        m.ScaleMatrix(f, f, f)
        m.TranslateMatrix(p.x, p.y, p.z)
        Return m
    End Function

    ''' <summary>Scales one figure in place by the change of unit f, so it stays
    ''' where it sat in the drawing.</summary>
    Public Sub Resize(ByVal fig As vdFigure, ByVal kind As SizedKind, ByVal f As Double, ByVal toMm As Boolean)
        ' kind must match the figure's type, as KindOf gives it, or a CType cast throws. When f =
        ' 1 the method returns before Update.
        If fig Is Nothing OrElse f = 1 Then Return
        Select Case kind
            Case SizedKind.Symbols
                ' placed by an insertion point, not an origin. a symbol placed by a netlist
                ' may not have an Insert at all, then its Origin stands.
                Dim s = CType(fig, GeneralSymbol)
                ' If there is neither an Insert nor an Origin, the symbol is not transformed, but
                ' it is still updated.
                Dim c = If(s.Insert IsNot Nothing, s.Insert.InsertionPoint, CType(s, BaseSymbol).Origin)
                If c IsNot Nothing Then CType(s, BaseSymbol).Transformby(About(New gPoint(c), f))
            Case SizedKind.Wires
                CType(fig, WireLine).ResizeInPlace(f)
            Case SizedKind.Content
                ' the content's own Scales grow by f; a zero z scale becomes 1.
                Dim c = CType(fig, Schematic.SchematicContentFigure)
                Dim s = c.Scales
                ' The z scale is kept, not multiplied by f.
                c.Scales = New Vector(s.x * f, s.y * f, If(s.z = 0, 1, s.z))
            Case SizedKind.Blocks
                ' multiply the block's scales by f.
                Dim i = CType(fig, vdInsert)
                ' Only the scales change. The insertion point stays, so the block keeps its place.
                i.Xscale *= f : i.Yscale *= f : i.Zscale *= f
            Case SizedKind.Texts
                If TypeOf fig Is vdText Then
                    fig.Transformby(About(New gPoint(CType(fig, vdText).InsertionPoint), f))
                Else
                    fig.Transformby(About(New gPoint(CType(fig, vdMText).InsertionPoint), f))
                End If
            Case SizedKind.WallWidths
                Dim m = CType(fig, vdMultiline)
                ' Only the width grows, not the path. The "Wall" value is scaled with it so the
                ' recorded width matches the drawn one. A numeric string is stored back as a
                ' Double.
                m.ScaleFactor = m.ScaleFactor * f
                Dim wall = fig.XProperties.FindName("Wall")
                If wall IsNot Nothing AndAlso wall.PropValue IsNot Nothing AndAlso IsNumeric(wall.PropValue) Then wall.PropValue = CDbl(wall.PropValue) * f
            Case SizedKind.Hatches
                Dim h = HatchOf(fig)
                If h IsNot Nothing Then h.HatchScale = h.HatchScale * f
            Case SizedKind.Dimensions
                Dim d = CType(fig, vdDimension)
                d.ScaleFactor = d.ScaleFactor * f
                ' Precision is set on every resize: 0 decimals for millimetres and 2 for metres.
                d.DecimalPrecision = If(toMm, CShort(0), CShort(2))
        End Select
        fig.Update()
    End Sub

End Module
End Namespace
