' BusBarTrunkingSystem is a CustomFeeder that draws no ways of its own, since its drawing is a
' block and a label. Most members hand straight to the base class, including serialization, the
' copy constructors, label setup and resizing. Its own logic is small: WidthScale always reads 0,
' the minimum extent comes from the stored _minimum_extent, and the height scale factor is chosen
' from the referenced phase and the number of ways.
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Ports.GenericEnums
Imports PelmeRa.VectorMath
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    <Serializable>
    Public Class BusBarTrunkingSystem
        Inherits CustomFeeder
        Implements System.Runtime.Serialization.ISerializable


        ''' <summary>
        ''' Adds no fields of its own, so the base data is all that is written; the deserializing
        ''' constructor below reads it back through the base in the same way.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo,
                                           context As System.Runtime.Serialization.StreamingContext) _
            Implements System.Runtime.Serialization.ISerializable.GetObjectData

            MyBase.GetObjectData(info, context)

        End Sub
        Public Overrides Property Origin As MiviTro.Geometry.gPoint
            Get
                Return MyBase.Origin
            End Get
            Set(value As gPoint)
                MyBase.Origin = value
            End Set
        End Property
        Public Overrides Property HeightScale As Double
            Get
                Return height_scale
            End Get
            Set(value As Double)

            End Set
        End Property
        Public Overrides Property WidthScale As Double
            Get
                Return 0
            End Get
            Set(value As Double)

            End Set
        End Property
        ''' <summary>
        ''' Deserializing constructor paired with GetObjectData; both defer to the base so the
        ''' stored layout stays the same.
        ''' </summary>
        Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' The second argument is only passed through to the matching base copy overload.
        ''' </summary>
        Sub New(ByVal cp As BusBarTrunkingSystem, ByVal _placeholder As Object)
            MyBase.New(cp, _placeholder)
        End Sub
        Sub New(ByVal cp As BusBarTrunkingSystem)
            MyBase.New(cp)
        End Sub
        ''' <summary>
        ''' Builds the copy through the single-argument copy constructor, so the clone is a new
        ''' BusBarTrunkingSystem and not a base CustomFeeder.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            Return New BusBarTrunkingSystem(Me)
        End Function
        Overrides Sub _draw_ways(Optional side As FeederSide = FeederSide.One)
            'This is irrelevant as the dxf just has a block and a label
        End Sub

        Public Overrides Function _get_minimum_extent() As Double
            Return _minimum_extent
        End Function

        Public Overrides Function _resize(extent As Double) As Boolean
            Return MyBase._resize(10.0)
        End Function
        Overrides Sub _resize(u As UInt32, Optional side As FeederSide = FeederSide.One)
            'Resize does not make any sense for this particular type of shape.
            MyBase._resize(u, side)
        End Sub
        Protected Overrides Sub _instantiate_label()
            MyBase._instantiate_label()
        End Sub
        ''' <summary>
        ''' Single-phase references (L1, L2 or L3) get 1.2 only with one way, and every other phase
        ''' gets 1.2 only with three ways; for example L2 with one way gives 1.2, L2 with three ways
        ''' gives 1.0, and a non-L phase with three ways gives 1.2.
        ''' </summary>
        Protected Overrides Function _height_scale_factor(_height_of_box As Double) As Double
            Select Case [ref].Phase
                Case Phase.L1, Phase.L2, Phase.L3
                    If number_ways = 1 Then
                        Return 1.2
                    End If
                    Return 1.0
                Case Else
                    If number_ways = 3 Then
                        Return 1.2
                    Else
                        Return 1.0
                    End If
            End Select
        End Function
        ''' <summary>
        ''' Routes an alternate label text to the base general-label handler.
        ''' </summary>
        Overloads Sub _apply_alternate_label(ByVal label As String)
            MyBase._alt_general_label(label)
        End Sub
    End Class

End Namespace
