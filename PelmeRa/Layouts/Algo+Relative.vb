' Defines the orientation strategies used by the layout code. BaseOne supplies axis projection:
' ProjectX/ProjectY map a value onto an axis with its sign, ProjectionFactorX/Y give an unsigned 0
' or 1 per axis, and _active_pX/_active_pY are 64-bit masks that are all set or all cleared.
' Relative subclasses such as Left and Right answer where side-specific points sit on a Box, how
' terminal directions map between side types and Orientation values, and which of Algo's shared
' sides a circuit is told about. Cumulative subclasses Vertical and Horizontal describe stacking
' along one axis: growth steps, origins, pivots, comparers and padding sides. Algo._cumulative
' maps each side type to its Cumulative.
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace Layouts

    Partial Public Class Algo

        ''' <summary>
        ''' Side-specific strategy: each subclass gives box-relative points and orientation mappings
        ''' for one side, and _rel_symbol is the only shared implementation.
        ''' </summary>
        <Serializable()> Public MustInherit Class Relative : Inherits BaseOne

            Public MustOverride Function _anti_rel(groupbox As Box) As gPoint

            Public MustOverride Function RelativePoint(groupbox As Box) As gPoint

            Public MustOverride Function _acceptable_orientation(_same_direction_from_way_to_terminal As Boolean, _orientation As Relative) As Boolean

            Public MustOverride Function _acceptable_orientation_busbar(_same_direction_from_way_to_terminal As Boolean, _orientation As Relative) As Boolean

            Public MustOverride Function MidPoint(b As Box) As gPoint

            Public MustOverride Function TerminalPoint(b As Box) As gPoint

            Public MustOverride Function _term_f(b As Box) As gPoint

            Public MustOverride Function OriginPoint(b As Box) As gPoint

            Public MustOverride Function _cmp_orig(b As Box) As gPoint

            Public MustOverride Function _cmp_orig_alt(b As Box) As gPoint

            Public MustOverride Function _extension_adjustment(b As Box) As gPoint

            Public MustOverride Function _terminal_orientation(_direction As Orientation) As Relative

            Public MustOverride Function _terminal_direction(e As Type) As Orientation

            Public MustOverride Function _pivot(b As Box) As gPoint

            Public MustOverride Function ApplyEast(d As Boolean) As Boolean

            Public MustOverride Function ApplyWest(d As Boolean) As Boolean

            Public MustOverride Sub NotifyNorth(circuit As CircuitOM)

            Public MustOverride Sub NotifySouth(circuit As CircuitOM)

            Public MustOverride Sub NotifyEast(circuit As CircuitOM)

            Public MustOverride Sub NotifyWest(circuit As CircuitOM)

            Public MustOverride Function _extent(box As Box) As gPoint

            Public MustOverride Function IsEast() As Boolean

            Public MustOverride Function IsWest() As Boolean

            ''' <summary>
            ''' Takes the vector from this side's terminal point on the group box to the point that
            ''' the circuit's default indexer returns for False. It then keeps only the active axis
            ''' by multiplying each component by its 0/1 factor. For Left (factor X 1, Y 0), a
            ''' difference of (5, 3) becomes (5, 0); the sign is not flipped, even though
            ''' Left.ProjectX negates.
            ''' </summary>
            Public Function _rel_symbol(groupbox As Box, circuit As CircuitOM) As gPoint

                Dim t = TerminalPoint(groupbox)
                Dim symbol_term = circuit(False)
                Return New gPoint((symbol_term - t).x * ProjectionFactorX(), (symbol_term - t).y * ProjectionFactorY())

            End Function

        End Class

        ''' <summary>
        ''' Marks X as the active axis: 0.0 converts to eight zero bytes, which is 64 cleared bits,
        ''' so the X mask is inverted to all set and the Y mask stays all cleared, matching Left's
        ''' factors X 1, Y 0.
        ''' </summary>
        <Serializable()> Public MustInherit Class RelativeV : Inherits Relative

            Public Overrides Function _active_pX() As BitArray
                ' BitArray.Not flips the bits in place and returns the same instance, so the
                ' inverted fresh array is returned directly.
                Return (New BitArray(BitConverter.GetBytes(0.0))).Not
            End Function

            Public Overrides Function _active_pY() As BitArray
                Dim b As Double = 0.0
                Return New BitArray(BitConverter.GetBytes(b))
            End Function

        End Class

        ''' <summary>
        ''' The reverse of RelativeV: the Y mask is all set and the X mask all cleared.
        ''' </summary>
        <Serializable()> Public MustInherit Class RelativeH : Inherits Relative

            Public Overrides Function _active_pX() As BitArray
                Dim b As Double = 0.0
                Return New BitArray(BitConverter.GetBytes(b))
            End Function

            Public Overrides Function _active_pY() As BitArray
                Return (New BitArray(BitConverter.GetBytes(0.0))).Not
            End Function

        End Class

        ''' <summary>
        ''' Common projection contract. The signed Project functions give the direction of travel,
        ''' while the unsigned factors and the bit masks only select which axis counts.
        ''' </summary>
        <Serializable()> Public MustInherit Class BaseOne

            ''' <summary>
            ''' Projects a unit length onto both axes to give the signed growth direction: (0, -1,
            ''' 0) for Vertical, (1, 0, 0) for Horizontal and (-1, 0, 0) for Left.
            ''' </summary>
            Public Function ProjectionUnit() As gPoint
                Return New gPoint(ProjectX(1), ProjectY(1), 0)
            End Function

            Public MustOverride Function ProjectX(val As Decimal) As Decimal

            Public MustOverride Function ProjectY(val As Decimal) As Decimal

            Public MustOverride Function ProjectionFactorX() As Integer

            Public MustOverride Function ProjectionFactorY() As Integer

            Public MustOverride Function _active_pX() As BitArray

            Public MustOverride Function _active_pY() As BitArray

        End Class

        ''' <summary>
        ''' Stacking strategy along one axis. Vertical stacks toward negative y and Horizontal
        ''' toward positive x. Subclasses supply growth points, origins, pivots, the comparers for
        ''' ordering layouts and circuits, and the side on which a terminal needs padding.
        ''' </summary>
        <Serializable()> Public MustInherit Class Cumulative : Inherits BaseOne

            ''' <summary>
            ''' A flags enum, so Before Or After gives 3 when both sides need padding; None is the
            ''' zero value.
            ''' </summary>
            <Flags()> Public Enum Padding

                None = 0

                Before = 1

                After = 2

            End Enum

            Public MustOverride Function _padding_oriention(_terminal_direction As Orientation) As Padding

            Public MustOverride Function _rel(b As Box) As gPoint

            Public MustOverride Function DynamicPoint(b As Box) As gPoint

            Public MustOverride Function OffsetPoint(groupbox As Box, sourcebox As Box) As gPoint

            Public MustOverride Function _orig(b As Box) As gPoint

            Public MustOverride Function _orig_alt(b As Box) As gPoint

            Public MustOverride Function _cmp_auto_mode() As Generic.IComparer(Of LayoutOM)

            Public MustOverride Function _cmp_manual_mode() As Generic.IComparer(Of LayoutOM)

            Public MustOverride Function _cmp_final_circuits() As Generic.IComparer(Of CircuitOM)

            Public MustOverride Function _cmp_final_circuits_gp() As IComparer

            Public MustOverride Function _extension(alt As Boolean) As DeviceManager

            Public MustOverride Function AltPoint(b As Box) As gPoint

            Public MustOverride Function _needs_extension_adjustment(dyn_alt As Boolean) As Boolean

            Public MustOverride Function _pivot(b As Box, f As Boolean) As gPoint

            Public MustOverride Function _effective_terminal(_box As Box, _terminal As gPoint,
                                                             _pivot_direction As Boolean, _same_direction As Boolean) As gPoint

            ''' <summary>
            ''' Returning Nothing from a Decimal or Integer function yields 0, so a Cumulative that
            ''' does not override these projects every value and factor to zero.
            ''' </summary>
            Public Overrides Function ProjectX(val As Decimal) As Decimal
                Return Nothing
            End Function

            Public Overrides Function ProjectY(val As Decimal) As Decimal
                Return Nothing
            End Function

            Public Overloads Overrides Function ProjectionFactorX() As Integer
                Return Nothing
            End Function

            Public Overloads Overrides Function ProjectionFactorY() As Integer
                Return Nothing
            End Function

        End Class

        ''' <summary>
        ''' Stacks along y with growth toward negative y: ProjectY negates, so ProjectionUnit is (0,
        ''' -1, 0), and _rel, DynamicPoint and AltPoint all step down by the box height.
        ''' </summary>
        <Serializable()> Public Class Vertical : Inherits Cumulative

            Public Overrides Function _padding_oriention(_terminal_direction As Orientation) As Padding
                ' North and south terminals need no padding; east pads before and west after, the
                ' reverse of Horizontal. Any other Orientation value falls out of the Select and
                ' returns the default, Padding.None.
                Select Case _terminal_direction
                    Case Orientation.N
                        Return Padding.None
                    Case Orientation.S
                        Return Padding.None
                    Case Orientation.E
                        Return Padding.Before
                    Case Orientation.W
                        Return Padding.After
                End Select
            End Function

            ''' <summary>
            ''' The masks agree with the factors below: X is cleared and Y is set.
            ''' </summary>
            Public Overrides Function _active_pX() As BitArray
                Dim b As Double = 0.0
                Return New BitArray(BitConverter.GetBytes(b))
            End Function

            Public Overrides Function _active_pY() As BitArray
                Return (New BitArray(BitConverter.GetBytes(0.0))).Not
            End Function

            Public Overrides Function _rel(b As Box) As gPoint
                Return New gPoint(0, -b.Height)
            End Function

            Public Overrides Function ProjectX(val As Decimal) As Decimal
                Return 0
            End Function

            Public Overrides Function ProjectY(val As Decimal) As Decimal
                Return -val
            End Function

            Public Overloads Overrides Function ProjectionFactorX() As Integer
                Return 0
            End Function

            Public Overloads Overrides Function ProjectionFactorY() As Integer
                Return 1
            End Function

            Public Overrides Function DynamicPoint(b As Box) As gPoint
                Return New gPoint(0, -b.Height)
            End Function

            ''' <summary>
            ''' Offset of the source box within the group box along y: a group height of 10 and a
            ''' source height of 4 give (0, 6).
            ''' </summary>
            Public Overrides Function OffsetPoint(groupbox As Box, sourcebox As Box) As gPoint
                Return New gPoint(0, groupbox.Height - sourcebox.Height)
            End Function

            ''' <summary>
            ''' The origin is the top edge (Max.y), the edge that stacking starts from, since growth
            ''' runs toward negative y; _orig_alt uses the bottom edge instead.
            ''' </summary>
            Public Overrides Function _orig(b As Box) As gPoint
                Return New gPoint(0, b.Max.y)
            End Function

            Public Overrides Function _orig_alt(b As Box) As gPoint
                Return New gPoint(0, b.Min.y)
            End Function

            Public Overrides Function _cmp_auto_mode() As IComparer(Of LayoutOM)
                Return Ordering.Compare._bottomtotopauto
            End Function

            Public Overrides Function _cmp_manual_mode() As IComparer(Of LayoutOM)
                Return Ordering.Compare._umanualcompare
            End Function

            Public Overrides Function _cmp_final_circuits() As IComparer(Of CircuitOM)
                Return Ordering.Compare._final_circuits_bottom
            End Function

            Public Overrides Function _cmp_final_circuits_gp() As IComparer
                Return Ordering.Compare._final_circuits_bottom_gp
            End Function

            ''' <summary>
            ''' The alt flag is ignored here; every call returns a new ComponentFeeder.
            ''' </summary>
            Public Overrides Function _extension(alt As Boolean) As DeviceManager
                Return New VDFTypes.ComponentFeeder
            End Function

            Public Overrides Function AltPoint(b As Box) As gPoint
                Return New gPoint(0, -b.Height)
            End Function

            ''' <summary>
            ''' Vertical adjusts only when dyn_alt is False; Horizontal uses the opposite rule.
            ''' </summary>
            Public Overrides Function _needs_extension_adjustment(dyn_alt As Boolean) As Boolean
                Return Not dyn_alt
            End Function

            Public Overrides Function _pivot(b As Box, f As Boolean) As gPoint
                ' Convert.ToInt16 maps True to 1 and False to 0 (unlike CShort, which gives -1 for
                ' True), so exactly one of the two terms survives. With f True the result uses
                ' Max.y, with f False it uses Min.y; a box spanning y 2 to 8 with f True gives (0,
                ' 8, 0).
                Dim _pivot_direction = Convert.ToInt16(f)
                Dim _pivot_opposite = Convert.ToInt16(Not f)
                Return New gPoint(0, _pivot_direction * b.Max.y +
                                  _pivot_opposite * b.Min.y, 0)
            End Function

            Public Overrides Function _effective_terminal(_box As Box, _terminal As gPoint,
                                                          _pivot_direction As Boolean,
                                                          _same_direction As Boolean) As gPoint

                Dim _pivot As gPoint = Me._pivot(_box, _pivot_direction)

                ' When _same_direction is set, the lower of pivot and terminal wins, otherwise the
                ' higher; ties return the terminal. A pivot at y 8 and a terminal at y 5 give the
                ' terminal in the same-direction case and the pivot otherwise.
                If _same_direction Then
                    If _pivot.y < _terminal.y Then
                        Return _pivot
                    Else
                        Return _terminal
                    End If
                Else
                    If _pivot.y > _terminal.y Then
                        Return _pivot
                    Else
                        Return _terminal
                    End If
                End If

            End Function

        End Class

        ''' <summary>
        ''' Stacks along x toward positive x: ProjectX passes values through, so ProjectionUnit is
        ''' (1, 0, 0). DynamicPoint steps right by the width, while AltPoint steps left.
        ''' </summary>
        <Serializable()> Public Class Horizontal : Inherits Cumulative

            Public Overrides Function _padding_oriention(_terminal_direction As Orientation) As Padding
                ' East pads after and west before, the reverse of Vertical; north, south and any
                ' unlisted value give None.
                Select Case _terminal_direction
                    Case Orientation.N
                        Return Padding.None
                    Case Orientation.S
                        Return Padding.None
                    Case Orientation.E
                        Return Padding.After
                    Case Orientation.W
                        Return Padding.Before
                End Select
            End Function

            Public Overrides Function _active_pX() As BitArray
                Return (New BitArray(BitConverter.GetBytes(0.0))).Not
            End Function

            Public Overrides Function _active_pY() As BitArray
                Dim b As Double = 0.0
                Return New BitArray(BitConverter.GetBytes(b))
            End Function

            Public Overrides Function _effective_terminal(_box As Box, _terminal As gPoint, _pivot_direction As Boolean,
                                                          _same_direction As Boolean) As gPoint

                Dim _pivot As gPoint = Me._pivot(_box, _pivot_direction)

                ' In the same-direction case the larger x wins, otherwise the smaller; ties return
                ' the terminal. The comparisons run opposite to Vertical's because growth here
                ' runs toward positive x rather than negative y.
                If _same_direction Then
                    If _pivot.x > _terminal.x Then
                        Return _pivot
                    Else
                        Return _terminal
                    End If
                Else
                    If _pivot.x < _terminal.x Then
                        Return _pivot
                    Else
                        Return _terminal
                    End If
                End If

            End Function


            Public Overrides Function _rel(b As Box) As gPoint
                ' No step is applied: the result is a parameterless gPoint, unlike Vertical, which
                ' steps by the height.
                Return New gPoint
            End Function

            Public Overrides Function ProjectX(val As Decimal) As Decimal
                Return val
            End Function

            Public Overrides Function ProjectY(val As Decimal) As Decimal
                Return 0
            End Function

            Public Overloads Overrides Function ProjectionFactorX() As Integer
                Return 1
            End Function

            Public Overloads Overrides Function ProjectionFactorY() As Integer
                Return 0
            End Function

            Public Overrides Function DynamicPoint(b As Box) As gPoint
                Return New gPoint(b.Width, 0)
            End Function

            ''' <summary>
            ''' A group width of 12 and a source width of 5 give (7, 0).
            ''' </summary>
            Public Overrides Function OffsetPoint(groupbox As Box, sourcebox As Box) As gPoint
                Return New gPoint(groupbox.Width - sourcebox.Width, 0)
            End Function

            ''' <summary>
            ''' The origin is the left edge, where rightward growth starts; _orig_alt uses the right
            ''' edge.
            ''' </summary>
            Public Overrides Function _orig(b As Box) As gPoint
                Return New gPoint(b.Min.x, 0)
            End Function

            Public Overrides Function _orig_alt(b As Box) As gPoint
                Return New gPoint(b.Max.x, 0)
            End Function

            Public Overrides Function _cmp_auto_mode() As IComparer(Of LayoutOM)
                Return Ordering.Compare._righttoleftauto
            End Function

            Public Overrides Function _cmp_manual_mode() As IComparer(Of LayoutOM)
                Return Ordering.Compare._lcompare
            End Function

            Public Overrides Function _cmp_final_circuits() As IComparer(Of CircuitOM)
                Return Ordering.Compare._final_circuits_left
            End Function

            Public Overrides Function _cmp_final_circuits_gp() As IComparer
                Return Ordering.Compare._final_circuits_left_gp
            End Function

            Public Overrides Function _extension(alt As Boolean) As DeviceManager
                Return New VDFTypes.ComponentFeeder
            End Function

            Public Overrides Function AltPoint(b As Box) As gPoint
                Return New gPoint(-b.Width, 0)
            End Function

            Public Overrides Function _needs_extension_adjustment(dyn_alt As Boolean) As Boolean
                Return dyn_alt
            End Function

            ''' <summary>
            ''' Uses the same 1/0 selection as Vertical but with the opposite sense: f True picks
            ''' Min.x and f False picks Max.x. A box spanning x 3 to 9 with f False gives (9, 0, 0).
            ''' </summary>
            Public Overrides Function _pivot(b As Box, f As Boolean) As gPoint
                Dim _pivot_direction = Convert.ToInt16(f)
                Dim _pivot_opposite = Convert.ToInt16(Not f)
                Return New gPoint(_pivot_direction * b.Min.x + _pivot_opposite * b.Max.x, 0, 0)
            End Function

        End Class

        ''' <summary>
        ''' The west side (Algo maps Orientation.W to its shared Left), with X as the active axis.
        ''' Its terminal and pivot sit on the right edge of a box and its MidPoint on the left edge.
        ''' </summary>
        <Serializable()> Public Class Left : Inherits RelativeV

            ''' <summary>
            ''' Maps the type of another side to the terminal direction seen from Left; Item throws
            ''' KeyNotFoundException for any type not listed.
            ''' </summary>
            Private Shared _direction As Dictionary(Of Type, Orientation) =
            New Dictionary(Of Type, Orientation) From {{GetType(Left), Orientation.S},
                                                       {GetType(Right), Orientation.N},
                                                       {GetType(Top), Orientation.W},
                                                       {GetType(Bottom), Orientation.E}}

            ''' <summary>
            ''' Inverse of _direction, so _terminal_orientation(_terminal_direction(t)) returns an
            ''' instance of t for the four listed types. The values are instances of their own,
            ''' separate from Algo's shared _left, _right, _top and _bottom.
            ''' </summary>
            Private Shared _orientation As Dictionary(Of Orientation, Relative) =
            New Dictionary(Of Orientation, Relative) From {{Orientation.S, New Left},
                                                           {Orientation.N, New Right},
                                                           {Orientation.W, New Top},
                                                           {Orientation.E, New Bottom}}

            ''' <summary>
            ''' The same side is always accepted and the opposite side never; Top and Bottom depend
            ''' on the flag in opposite senses. A type other than the four returns the default
            ''' False, and Nothing throws on GetType.
            ''' </summary>
            Public Overrides Function _acceptable_orientation_busbar(_same_direction_from_way_to_terminal As Boolean, _orientation As Relative) As Boolean
                Dim _type As Type = _orientation.GetType
                If _type Is GetType(Left) Then
                    Return True
                ElseIf _type Is GetType(Right) Then
                    Return False
                ElseIf _type Is GetType(Top) Then
                    Return Not _same_direction_from_way_to_terminal
                ElseIf _type Is GetType(Bottom) Then
                    Return _same_direction_from_way_to_terminal
                End If
            End Function

            ''' <summary>
            ''' Gives the same answers as the busbar variant; they are separate overrides, so
            ''' editing one leaves the other unchanged.
            ''' </summary>
            Public Overrides Function _acceptable_orientation(_same_direction_from_way_to_terminal As Boolean, _orientation As Relative) As Boolean

                Dim _type As Type = _orientation.GetType

                If _type Is GetType(Left) Then
                    Return True
                ElseIf _type Is GetType(Right) Then
                    Return False
                ElseIf _type Is GetType(Top) Then
                    Return Not _same_direction_from_way_to_terminal
                ElseIf _type Is GetType(Bottom) Then
                    Return _same_direction_from_way_to_terminal
                End If

            End Function

            ''' <summary>
            ''' A negative sign with a positive factor: ProjectX carries the direction toward
            ''' negative x, while ProjectionFactorX only selects the axis.
            ''' </summary>
            Public Overrides Function ProjectX(val As Decimal) As Decimal
                Return -val
            End Function

            Public Overrides Function ProjectY(val As Decimal) As Decimal
                Return 0
            End Function

            Public Overloads Overrides Function ProjectionFactorX() As Integer
                Return 1
            End Function

            Public Overloads Overrides Function ProjectionFactorY() As Integer
                Return 0
            End Function

            ''' <summary>
            ''' ProjectX(1) is -1, so a box 4 wide gives (-4, 0, 0), the same as RelativePoint and
            ''' _extension_adjustment.
            ''' </summary>
            Public Overrides Function _extent(box As Box) As gPoint
                Return New gPoint(ProjectX(1) * box.Width, 0, 0)
            End Function

            ''' <summary>
            ''' The opposite side is a Right, made for the call (a Static local would put an
            ''' unserializable flag into this serializable orientation).
            ''' </summary>
            Public Overrides Function _anti_rel(groupbox As Box) As gPoint
                Dim _rightRelative As New Right
                Return _rightRelative.RelativePoint(groupbox)
            End Function

            Public Overrides Function RelativePoint(groupbox As Box) As gPoint
                Return New gPoint(-groupbox.Width, 0, 0)
            End Function

            Public Overrides Function MidPoint(b As Box) As gPoint
                Return New gPoint(b.Min.x, b.MidPoint.y)
            End Function

            ''' <summary>
            ''' The terminal sits on the right edge at mid height; _term_f uses the top-right corner
            ''' instead.
            ''' </summary>
            Public Overrides Function TerminalPoint(b As Box) As gPoint
                Return New gPoint(b.Max.x, b.MidPoint.y)
            End Function

            Public Overrides Function _term_f(b As Box) As gPoint
                Return New gPoint(b.Max.x, b.Max.y)
            End Function

            Public Overrides Function OriginPoint(b As Box) As gPoint
                Return New gPoint(b.Min.x, 0)
            End Function

            Public Overrides Function _cmp_orig(b As Box) As gPoint
                Return New gPoint(b.Min.x, 0)
            End Function

            Public Overrides Function _cmp_orig_alt(b As Box) As gPoint
                Return New gPoint(b.Max.x, 0)
            End Function

            Public Overrides Function _extension_adjustment(b As Box) As gPoint
                Return New gPoint(-b.Width, 0, 0)
            End Function

            Public Overrides Function _pivot(b As Box) As gPoint
                Return New gPoint(b.Max.x, 0, 0)
            End Function

            ''' <summary>
            ''' Left answers IsWest True, so ApplyWest passes the flag through and ApplyEast inverts
            ''' it.
            ''' </summary>
            Public Overrides Function ApplyEast(d As Boolean) As Boolean
                Return Not d
            End Function

            Public Overrides Function ApplyWest(d As Boolean) As Boolean
                Return d
            End Function

            Public Overrides Function IsEast() As Boolean
                Return False
            End Function

            Public Overrides Function IsWest() As Boolean
                Return True
            End Function

            ''' <summary>
            ''' Both lookups use the class's shared tables; an unknown key throws rather than
            ''' returning a default.
            ''' </summary>
            Public Overrides Function _terminal_direction(e As Type) As Orientation
                Return _direction.Item(e)
            End Function

            Public Overrides Function _terminal_orientation(_direction As Orientation) As Relative
                Return _orientation.Item(_direction)
            End Function

            ''' <summary>
            ''' These use Algo's shared singletons. Each notification hands the circuit the side a
            ''' quarter turn counterclockwise from the compass name under Algo's _rel_dictionary:
            ''' east gets Top, west Bottom, north Left and south Right.
            ''' </summary>
            Public Overrides Sub NotifyEast(circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_top)
            End Sub

            Public Overrides Sub NotifyWest(circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_bottom)
            End Sub

            Public Overrides Sub NotifyNorth(circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_left)
            End Sub

            Public Overrides Sub NotifySouth(circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_right)
            End Sub

        End Class

        <Serializable()> Partial Public Class Right : Inherits RelativeV

            ''' <summary>
            ''' Right's tables swap Left's: the Left type maps to N and Right to S, Top to E and
            ''' Bottom to W, and _orientation is the exact inverse.
            ''' </summary>
            Private Shared _direction As Dictionary(Of Type, Orientation) =
            New Dictionary(Of Type, Orientation) From {{GetType(Left), Orientation.N},
                                                           {GetType(Right), Orientation.S},
                                                           {GetType(Top), Orientation.E},
                                                           {GetType(Bottom), Orientation.W}}

            Private Shared _orientation As Dictionary(Of Orientation, Relative) =
            New Dictionary(Of Orientation, Relative) From {{Orientation.N, New Left},
                                                           {Orientation.S, New Right},
                                                           {Orientation.E, New Top},
                                                           {Orientation.W, New Bottom}}

            ''' <summary>
            ''' Right accepts itself, rejects Left, and applies the same flag rules as Left to Top
            ''' and Bottom.
            ''' </summary>
            Public Overrides Function _acceptable_orientation_busbar(_same_direction_from_way_to_terminal As Boolean, _orientation As Relative) As Boolean
                Dim _type As Type = _orientation.GetType
                If _type Is GetType(Right) Then
                    Return True
                ElseIf _type Is GetType(Left) Then
                    Return False
                ElseIf _type Is GetType(Top) Then
                    Return Not _same_direction_from_way_to_terminal
                ElseIf _type Is GetType(Bottom) Then
                    Return _same_direction_from_way_to_terminal
                End If
            End Function

        End Class

    End Class

End Namespace
