' Supplies orientation-specific geometry for Right, Top and Bottom. Each class maps a box to
' reference points (midpoint, terminal, origin, pivot), projects a scalar length onto one axis
' with a sign, decides which other orientations it accepts, and forwards compass notifications to
' a CircuitOM. Top and Bottom also convert between Relative types and Orientation values through
' per-class shared dictionaries, so _terminal_direction and _terminal_orientation are inverse
' lookups over the same four entries. Triplet, Direction, Bounds and Partition only hold fields;
' Partition gathers lists of the other two. The LayoutEngine part declares constants and shared
' settings, and each distinct T1/T2 instantiation keeps its own copy.
Imports PelmeRa.Primitives
Imports MiviTro
Imports MiviTro.Geometry

Namespace Layouts

    Partial Public Class Algo
        Partial Class Right
            Inherits RelativeV

            ''' <summary>
            ''' Another Right is always accepted and a Left never is. A Top is accepted only when
            ''' the flag is False and a Bottom only when it is True, so the flag decides between the
            ''' two vertical sides. Matching uses the exact runtime type, so a subclass hits no
            ''' Case. Any unmatched type reaches End Function and returns False, the Boolean
            ''' default.
            ''' </summary>
            Public Overrides Function _acceptable_orientation(ByVal _same_direction_from_way_to_terminal As Boolean,
                                                              ByVal _orientation As Relative) As Boolean
                Select Case _orientation.GetType()
                    Case GetType(Right)
                        Return True
                    Case GetType(Left)
                        Return False
                    Case GetType(Top)
                        Return Not _same_direction_from_way_to_terminal
                    Case GetType(Bottom)
                        Return _same_direction_from_way_to_terminal
                End Select
            End Function

            ''' <summary>
            ''' Right projects onto X with a positive sign: ProjectX(5) = 5 while ProjectY(5) = 0.
            ''' The integer factors below give the same 1/0 split.
            ''' </summary>
            Public Overrides Function ProjectX(ByVal val As Decimal) As Decimal
                Return val
            End Function

            Public Overrides Function ProjectY(ByVal val As Decimal) As Decimal
                Return 0
            End Function

            Public Overrides Function ProjectionFactorX() As Integer
                Return 1
            End Function

            Public Overrides Function ProjectionFactorY() As Integer
                Return 0
            End Function

            ''' <summary>
            ''' Horizontal extent taken from the box width, with its sign coming from ProjectX. A
            ''' box 3 wide gives (3, 0, 0).
            ''' </summary>
            Public Overrides Function _extent(ByVal box As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(ProjectX(Decimal.One) * box.Width, 0, 0)
            End Function

            ''' <summary>
            ''' The opposite side is a Left, made for the call (a Static local would put an
            ''' unserializable flag into this serializable orientation).
            ''' </summary>
            Public Overrides Function _anti_rel(ByVal groupbox As Geometry.Box) As Geometry.gPoint
                Dim _leftRelative As New Left
                Return _leftRelative.RelativePoint(groupbox)
            End Function

            ''' <summary>
            ''' Right adds no offset of its own and returns a default-constructed gPoint. Bottom, by
            ''' contrast, offsets by the negative group height.
            ''' </summary>
            Public Overrides Function RelativePoint(ByVal groupbox As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint()
            End Function

            ''' <summary>
            ''' MidPoint sits on the Max.x edge and TerminalPoint on the Min.x edge, both at the
            ''' box's MidPoint y. For a box spanning x 2..8 they land at x 8 and x 2.
            ''' </summary>
            Public Overrides Function MidPoint(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.Max.x, b.MidPoint.y)
            End Function

            Public Overrides Function TerminalPoint(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.Min.x, b.MidPoint.y)
            End Function

            ''' <summary>
            ''' The (Min.x, Max.y) corner, the same corner Bottom uses and not the one Top uses.
            ''' </summary>
            Public Overrides Function _term_f(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.Min.x, b.Max.y)
            End Function

            ''' <summary>
            ''' OriginPoint and _cmp_orig_alt both give (Max.x, 0), while _cmp_orig takes the
            ''' opposite edge, Min.x. Only x carries information here; y is fixed at 0.
            ''' </summary>
            Public Overrides Function OriginPoint(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.Max.x, 0)
            End Function

            Public Overrides Function _cmp_orig(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.Min.x, 0)
            End Function

            Public Overrides Function _cmp_orig_alt(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.Max.x, 0)
            End Function

            ''' <summary>
            ''' Negative width along X, the reverse of _extent. Width 3 gives (-3, 0, 0).
            ''' </summary>
            Public Overrides Function _extension_adjustment(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(-b.Width, 0, 0)
            End Function

            ''' <summary>
            ''' The pivot shares its x (Min.x) with TerminalPoint and _cmp_orig.
            ''' </summary>
            Public Overrides Function _pivot(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.Min.x, 0, 0)
            End Function

            ''' <summary>
            ''' Right counts as east: ApplyEast passes the flag through and ApplyWest inverts it.
            ''' This agrees with IsEast True and IsWest False below.
            ''' </summary>
            Public Overrides Function ApplyEast(ByVal d As Boolean) As Boolean
                Return d
            End Function

            Public Overrides Function ApplyWest(ByVal d As Boolean) As Boolean
                Return Not d
            End Function

            Public Overrides Function IsEast() As Boolean
                Return True
            End Function

            Public Overrides Function IsWest() As Boolean
                Return False
            End Function

            ''' <summary>
            ''' Both methods index the shared _direction and _orientation tables. A key that is
            ''' absent from the table raises KeyNotFoundException.
            ''' </summary>
            Public Overrides Function _terminal_direction(ByVal e As Type) As Orientation
                Return _direction(e)
            End Function

            Public Overrides Function _terminal_orientation(ByVal _direction As Orientation) As Relative
                Return _orientation(_direction)
            End Function

            ''' <summary>
            ''' Right remaps the compass: east notifies _bottom, west _top, north _right and south
            ''' _left. Top and Bottom use their own mappings.
            ''' </summary>
            Public Overrides Sub NotifyEast(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_bottom)
            End Sub

            Public Overrides Sub NotifyWest(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_top)
            End Sub

            Public Overrides Sub NotifyNorth(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_right)
            End Sub

            Public Overrides Sub NotifySouth(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_left)
            End Sub
        End Class

        ''' <summary>
        ''' Serializable orientation on the Y axis with a positive sign; Bottom mirrors it.
        ''' </summary>
        <Serializable()> Class Top
            Inherits RelativeH

            ''' <summary>
            ''' _direction and _orientation are inverse tables: Left↔E, Right↔W, Top↔S, Bottom↔N.
            ''' Because they are Shared, the four Relative instances are created once and every
            ''' _terminal_orientation call returns one of those same objects.
            ''' </summary>
            Shared _direction As New Dictionary(Of Type, Orientation) From {{GetType(Left), Orientation.E},
                                                                            {GetType(Right), Orientation.W},
                                                                            {GetType(Top), Orientation.S},
                                                                            {GetType(Bottom), Orientation.N}}

            Shared _orientation As New Dictionary(Of Orientation, Relative) From {{Orientation.E, New Left},
                                                                                 {Orientation.W, New Right},
                                                                                 {Orientation.S, New Top},
                                                                                 {Orientation.N, New Bottom}}

            ''' <summary>
            ''' Accepts Top, rejects Bottom, accepts Right only when the flag is True and Left only
            ''' when it is False. Unmatched types fall through to False.
            ''' </summary>
            Public Overrides Function _acceptable_orientation_busbar(ByVal _same_direction_from_way_to_terminal As Boolean,
                                                                     ByVal _orientation As Relative) As Boolean
                Select Case _orientation.GetType()
                    Case GetType(Right)
                        Return _same_direction_from_way_to_terminal
                    Case GetType(Left)
                        Return Not _same_direction_from_way_to_terminal
                    Case GetType(Top)
                        Return True
                    Case GetType(Bottom)
                        Return False
                End Select
            End Function

            ''' <summary>
            ''' Same table as the busbar variant above. Editing one without the other would make the
            ''' two checks disagree for Top.
            ''' </summary>
            Public Overrides Function _acceptable_orientation(ByVal _same_direction_from_way_to_terminal As Boolean,
                                                              ByVal _orientation As Relative) As Boolean
                Select Case _orientation.GetType()
                    Case GetType(Right)
                        Return _same_direction_from_way_to_terminal
                    Case GetType(Left)
                        Return Not _same_direction_from_way_to_terminal
                    Case GetType(Top)
                        Return True
                    Case GetType(Bottom)
                        Return False
                End Select
            End Function

            ''' <summary>
            ''' Y-axis projection with a positive sign: ProjectY(5) = 5, and ProjectX always gives
            ''' 0.
            ''' </summary>
            Public Overrides Function ProjectX(ByVal val As Decimal) As Decimal
                Return 0
            End Function

            Public Overrides Function ProjectY(ByVal val As Decimal) As Decimal
                Return val
            End Function

            Public Overrides Function ProjectionFactorX() As Integer
                Return 0
            End Function

            Public Overrides Function ProjectionFactorY() As Integer
                Return 1
            End Function

            ''' <summary>
            ''' A box 4 high gives (0, 4, 0).
            ''' </summary>
            Public Overrides Function _extent(ByVal box As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, ProjectY(Decimal.One) * box.Height, 0)
            End Function

            ''' <summary>
            ''' TerminalPoint is on the Min.y edge and MidPoint below is on the Max.y edge, the
            ''' reverse of Bottom.
            ''' </summary>
            Public Overrides Function TerminalPoint(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.MidPoint.x, b.Min.y)
            End Function

            ''' <summary>
            ''' The (Min.x, Min.y) corner, whereas Right and Bottom use Max.y.
            ''' </summary>
            Public Overrides Function _term_f(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.Min.x, b.Min.y)
            End Function

            ''' <summary>
            ''' Returns Bottom's RelativePoint, which is (0, -Height). A group box 4 high gives (0,
            ''' -4).
            ''' </summary>
            Public Overrides Function _anti_rel(ByVal groupbox As Geometry.Box) As Geometry.gPoint
                Dim _bottomRelative As New Bottom
                Return _bottomRelative.RelativePoint(groupbox)
            End Function

            ''' <summary>
            ''' No offset: a default-constructed gPoint, which Bottom._anti_rel also ends up
            ''' returning.
            ''' </summary>
            Public Overrides Function RelativePoint(ByVal groupbox As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint()
            End Function

            Public Overrides Function MidPoint(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.MidPoint.x, b.Max.y)
            End Function

            ''' <summary>
            ''' OriginPoint matches _cmp_orig_alt at (0, Max.y), while _cmp_orig uses Min.y. Only y
            ''' varies.
            ''' </summary>
            Public Overrides Function OriginPoint(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, b.Max.y)
            End Function

            Public Overrides Function _cmp_orig(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, b.Min.y)
            End Function

            Public Overrides Function _cmp_orig_alt(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, b.Max.y)
            End Function

            ''' <summary>
            ''' Negative height, identical to Bottom's even though the two _extent results differ in
            ''' sign. For height 4 both give (0, -4, 0).
            ''' </summary>
            Public Overrides Function _extension_adjustment(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, -b.Height, 0)
            End Function

            ''' <summary>
            ''' The pivot y (Min.y) matches TerminalPoint and _cmp_orig.
            ''' </summary>
            Public Overrides Function _pivot(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, b.Min.y, 0)
            End Function

            ''' <summary>
            ''' Top counts as east, like Right: the flag passes through ApplyEast and is inverted by
            ''' ApplyWest.
            ''' </summary>
            Public Overrides Function ApplyEast(ByVal d As Boolean) As Boolean
                Return d
            End Function

            Public Overrides Function ApplyWest(ByVal d As Boolean) As Boolean
                Return Not d
            End Function

            Public Overrides Function IsEast() As Boolean
                Return True
            End Function

            Public Overrides Function IsWest() As Boolean
                Return False
            End Function

            Public Overrides Function _terminal_direction(ByVal e As Type) As Orientation
                Return _direction(e)
            End Function

            Public Overrides Function _terminal_orientation(ByVal _direction As Orientation) As Relative
                Return _orientation(_direction)
            End Function

            ''' <summary>
            ''' Top forwards each direction to its namesake: east to _right, west to _left, north to
            ''' _top, south to _bottom.
            ''' </summary>
            Public Overrides Sub NotifyEast(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_right)
            End Sub

            Public Overrides Sub NotifyWest(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_left)
            End Sub

            Public Overrides Sub NotifyNorth(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_top)
            End Sub

            Public Overrides Sub NotifySouth(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_bottom)
            End Sub
        End Class

        ''' <summary>
        ''' Serializable Y-axis orientation with a negative sign, mirroring Top.
        ''' </summary>
        <Serializable()> Class Bottom
            Inherits RelativeH

            ''' <summary>
            ''' Left↔W, Right↔E, Top↔N, Bottom↔S, with each pair swapped relative to Top's tables.
            ''' As in Top, the Shared instances are reused for all callers.
            ''' </summary>
            Shared _direction As New Dictionary(Of Type, Orientation) From {{GetType(Left), Orientation.W},
                                                                            {GetType(Right), Orientation.E},
                                                                            {GetType(Top), Orientation.N},
                                                                            {GetType(Bottom), Orientation.S}}

            Shared _orientation As New Dictionary(Of Orientation, Relative) From {{Orientation.W, New Left},
                                                                                 {Orientation.E, New Right},
                                                                                 {Orientation.N, New Top},
                                                                                 {Orientation.S, New Bottom}}

            ''' <summary>
            ''' Accepts Bottom and rejects Top. Right and Left depend on the flag exactly as in Top.
            ''' </summary>
            Public Overrides Function _acceptable_orientation_busbar(ByVal _same_direction_from_way_to_terminal As Boolean,
                                                                     ByVal _orientation As Relative) As Boolean
                Select Case _orientation.GetType()
                    Case GetType(Right)
                        Return _same_direction_from_way_to_terminal
                    Case GetType(Left)
                        Return Not _same_direction_from_way_to_terminal
                    Case GetType(Top)
                        Return False
                    Case GetType(Bottom)
                        Return True
                End Select
            End Function

            Public Overrides Function _acceptable_orientation(ByVal _same_direction_from_way_to_terminal As Boolean,
                                                              ByVal _orientation As Relative) As Boolean
                Select Case _orientation.GetType()
                    Case GetType(Right)
                        Return _same_direction_from_way_to_terminal
                    Case GetType(Left)
                        Return Not _same_direction_from_way_to_terminal
                    Case GetType(Top)
                        Return False
                    Case GetType(Bottom)
                        Return True
                End Select
            End Function

            Public Overrides Function ProjectX(ByVal val As Decimal) As Decimal
                Return 0
            End Function

            ''' <summary>
            ''' Negative sign: ProjectY(5) = -5, yet ProjectionFactorY still returns 1. The factor
            ''' alone therefore does not reveal Bottom's direction.
            ''' </summary>
            Public Overrides Function ProjectY(ByVal val As Decimal) As Decimal
                Return -val
            End Function

            Public Overrides Function ProjectionFactorX() As Integer
                Return 0
            End Function

            Public Overrides Function ProjectionFactorY() As Integer
                Return 1
            End Function

            ''' <summary>
            ''' Goes through the negated ProjectY, so a box 4 high gives (0, -4, 0).
            ''' </summary>
            Public Overrides Function _extent(ByVal box As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, ProjectY(Decimal.One) * box.Height, 0)
            End Function

            ''' <summary>
            ''' Returns Top's RelativePoint, a default-constructed gPoint, so no height offset
            ''' appears here.
            ''' </summary>
            Public Overrides Function _anti_rel(ByVal groupbox As Geometry.Box) As Geometry.gPoint
                Dim _topRelative As New Top
                Return _topRelative.RelativePoint(groupbox)
            End Function

            ''' <summary>
            ''' Offsets downward by the full group height: height 4 gives (0, -4).
            ''' </summary>
            Public Overrides Function RelativePoint(ByVal groupbox As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, -groupbox.Height)
            End Function

            ''' <summary>
            ''' MidPoint is on Min.y and TerminalPoint on Max.y. For a box spanning y 1..5 they land
            ''' at y 1 and y 5.
            ''' </summary>
            Public Overrides Function MidPoint(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.MidPoint.x, b.Min.y)
            End Function

            Public Overrides Function TerminalPoint(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.MidPoint.x, b.Max.y)
            End Function

            Public Overrides Function _term_f(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(b.Min.x, b.Max.y)
            End Function

            ''' <summary>
            ''' OriginPoint equals _cmp_orig at (0, Min.y). Right and Top instead make OriginPoint
            ''' equal the alt point.
            ''' </summary>
            Public Overrides Function OriginPoint(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, b.Min.y)
            End Function

            Public Overrides Function _cmp_orig(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, b.Min.y)
            End Function

            Public Overrides Function _cmp_orig_alt(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, b.Max.y)
            End Function

            Public Overrides Function _extension_adjustment(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, -b.Height, 0)
            End Function

            ''' <summary>
            ''' The pivot y (Max.y) matches TerminalPoint, as Top's pivot matches its own terminal
            ''' edge.
            ''' </summary>
            Public Overrides Function _pivot(ByVal b As Geometry.Box) As Geometry.gPoint
                Return New Geometry.gPoint(0, b.Max.y, 0)
            End Function

            ''' <summary>
            ''' Bottom counts as west: ApplyEast inverts the flag and ApplyWest passes it through.
            ''' This agrees with the negative ProjectY.
            ''' </summary>
            Public Overrides Function ApplyEast(ByVal d As Boolean) As Boolean
                Return Not d
            End Function

            Public Overrides Function ApplyWest(ByVal d As Boolean) As Boolean
                Return d
            End Function

            Public Overrides Function IsEast() As Boolean
                Return False
            End Function

            Public Overrides Function IsWest() As Boolean
                Return True
            End Function

            Public Overrides Function _terminal_direction(ByVal e As Type) As Orientation
                Return _direction(e)
            End Function

            Public Overrides Function _terminal_orientation(ByVal _direction As Orientation) As Relative
                Return _orientation(_direction)
            End Function

            ''' <summary>
            ''' East goes to _left, west to _right, north to _bottom and south to _top: Top's
            ''' mapping with each pair swapped.
            ''' </summary>
            Public Overrides Sub NotifyEast(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_left)
            End Sub

            Public Overrides Sub NotifyWest(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_right)
            End Sub

            Public Overrides Sub NotifyNorth(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_bottom)
            End Sub

            Public Overrides Sub NotifySouth(ByVal circuit As CircuitOM)
                circuit.LayoutDependentReceiver(_top)
            End Sub
        End Class

        ''' <summary>
        ''' Groups a LayoutOM, a CircuitOM and an index held as Object. Any key type can be stored
        ''' there, and readers must cast it back.
        ''' </summary>
        Public Class Triplet
            Public _supply As LayoutOM
            Public _circuit As CircuitOM
            Public _index As Object

            Public Sub New(ByVal _a As LayoutOM, ByVal _b As CircuitOM, ByVal index As Object)
                _supply = _a : _circuit = _b : _index = index
            End Sub
        End Class

        ''' <summary>
        ''' Mutable record with public fields and no constructor. Each field starts at its default
        ''' (Nothing, False or 0) until assigned. The UInteger indices cannot hold negative values.
        ''' </summary>
        Public Class Direction
            Public _triplet As Triplet
            Public _way As gPoint
            Public _terminal As gPoint
            Public _effective_terminal As gPoint
            Public _same_direction As Boolean
            Public _effective_same_direction As Boolean
            Public _from_index As UInteger
            Public _supply_index As UInteger
        End Class

        ''' <summary>
        ''' An unsigned lower/upper pair tagged with a same-direction flag. The constructor stores
        ''' its arguments as given and does not check that lower ≤ upper.
        ''' </summary>
        Public Class Bounds
            Public _lower_bound, _upper_bound As UInteger
            Public _same_direction As Boolean

            Public Sub New(ByVal _lower As UInteger, ByVal _upper As UInteger, ByVal _same_dir As Boolean)
                _lower_bound = _lower : _upper_bound = _upper : _same_direction = _same_dir
            End Sub
        End Class

        ''' <summary>
        ''' Both lists are created along with the object, so they are not Nothing unless reassigned.
        ''' Nothing ties the length of one list to the other.
        ''' </summary>
        Public Class Partition
            Public _bounds As New List(Of Bounds)
            Public _directions As New List(Of Direction)
        End Class

        Partial Public Class LayoutEngine(Of T1 As {New, Relative}, T2 As {New, Cumulative})

#Region "Algorithm Properties"

            ''' <summary>
            ''' Fixed spacing values, private to LayoutEngine. As Const they cannot change at run
            ''' time and are the same for every T1/T2 instantiation.
            ''' </summary>
            Private Const _padding_coinciding As Double = 0.5
            Private Const _switchboards_pad_partitions As Double = 0.3
            Private Const _default_minimum_padding_from_db As Double = 2
            Private Const _route_margin As Double = 6
            Private Const _route_lead As Double = 1.5
            Private Const _route_clearance As Double = 1.2
            Private Const _tie_clearance As Double = 2.5
#End Region

#Region "Properties depending on direction of drawing preferences"

            ''' <summary>
            ''' Shared fields in a generic class, so each distinct T1/T2 pair has its own Primary
            ''' and Secondary. Assigning them for one instantiation leaves the others untouched, and
            ''' each starts at its type default.
            ''' </summary>
            Public Shared Primary As T1, Secondary As T2

            ''' <summary>
            ''' Per-axis padding, lead and diagonal amounts. As Shared Doubles they read 0 until
            ''' something assigns them.
            ''' </summary>
            Public Shared _padX, _padY, RoutePadX, RoutePadY, RouteLeadX, RouteLeadY, DiagonalPadX, DiagonalPadY, DiagonalLeadX, DiagonalLeadY As Double

            ''' <summary>
            ''' Typed as Object, so whatever is stored must be cast by its reader.
            ''' </summary>
            Public Shared _active_rpX, _active_rpY, _active_dpX, _active_dpY As Object

            ''' <summary>
            ''' Per-orientation conductor-drawing actions, one dictionary for the normal mode and
            ''' one for the auto mode. Both are declared without an initializer, so they are Nothing
            ''' until filled.
            ''' </summary>
            Private Shared _functions_draw_conductor As Dictionary(Of Orientation, Action(Of _conductor_information))
            Private Shared _functions_draw_conductor_auto_mode As Dictionary(Of Orientation, Action(Of _conductor_information))

#End Region

        End Class

    End Class

End Namespace
