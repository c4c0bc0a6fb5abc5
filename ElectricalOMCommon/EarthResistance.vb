' Holds the inputs and the result of one earth-electrode resistance entry. It stores the electrode
' method, the soil and rainfall choices, a resistivity with a flag for manual entry, and separate
' groups of fields for rods, plates, strips or round conductors, and meshes. The class does no
' calculation: every value, the Resistance included, is stored as a caller sets it and read back
' unchanged. Fields for every method sit side by side, and nothing here clears or checks the
' groups that do not match Method, so an instance can keep values from an earlier choice. Clone
' copies every public read/write property by reflection into a fresh instance.
Imports System.ComponentModel
''' <summary>
''' Marked serializable: field names and types are the stored shape, and enum fields hold their
''' numeric values.
''' </summary>
<Serializable()>
Public Class EarthResistance

#Region "Nested Classes"

    ''' <summary>
    ''' Values are explicit, so stored numbers keep their meaning if members are reordered.
    ''' Description holds the longer label text.
    ''' </summary>
    Public Enum EarthResistanceMethod
        ''' <summary>
        ''' Like Plates and Mesh, this member has no Description attribute; only the members with a
        ''' longer label carry one.
        ''' </summary>
        Rods = 0

        Plates = 1

        <Description("Strips / Round Conductor")>
        StripsRoundConductor = 2

        Mesh = 3

        <Description("Mesh with Rods")>
        MeshWithRods = 4
    End Enum

    ''' <summary>
    ''' No explicit values: Clay is 0 and the default for a new instance. Inserting a member
    ''' renumbers those after it.
    ''' </summary>
    Public Enum SoilType
        Clay
        SandyClay
        SandyLoam
        Loam
        SandySoil
        Gravel
        Rock
    End Enum

    ''' <summary>
    ''' Dry is 0 and the default for a new instance. Inserting a member renumbers the later ones.
    ''' </summary>
    Public Enum RainfallCondition
        Dry
        Average
        Wet
    End Enum

    ''' <summary>
    ''' NA is 0, so a new instance starts with no arrangement chosen. The same holds for the other
    ''' enums with NA.
    ''' </summary>
    Public Enum RodClusterArrangement

        ''' <summary>
        ''' NA is the only member with value 0, so a new EarthResistance reads as having no cluster
        ''' arrangement even though its Method starts as Rods.
        ''' </summary>
        <Description("N/A")>
        NA = 0

        <Description("Parallel aligned rods")>
        ParallelAligned = 1

        <Description("Three rods in triangle")>
        ThreeRodsTriangle = 2

        <Description("Vertical rods in hollow square")>
        FourRodsSquare = 3

    End Enum
    ''' <summary>
    ''' Kept in its own field beside RodsArrangement; nothing here switches between the two on
    ''' RodEncased, so both fields keep whatever was last set.
    ''' </summary>
    Public Enum RodEncasedArrangement

        <Description("N/A")>
        NA = 0

        <Description("Two rods")>
        TwoRods = 1

        <Description("Three rods in triangle")>
        ThreeRodsTriangle = 2

        <Description("Four rods in square")>
        FourRodsSquare = 3

        <Description("Six rods symmetric")>
        SixRodsSymmetric = 4

        <Description("Eight rods in ring")>
        EightRodsRing = 5

        <Description("Eight rods in grid")>
        EightRodsGrid = 6

    End Enum

    ''' <summary>
    ''' Strip and Round share the strip fields below, and only this type tells them apart.
    ''' </summary>
    Public Enum ConductorType

        <Description("N/A")>
        NA = 0

        Strip = 1

        Round = 2

    End Enum

    ''' <summary>
    ''' The long Description texts can change freely, because only the numbers are stored.
    ''' </summary>
    Public Enum StripsArrangementType

        <Description("N/A")>
        NA = 0

        <Description("Straight Single runs")>
        StraightSingle = 1

        <Description("Multiple parallel straight runs of equal lengths of strips or round conductors connected together at one end only")>
        MultipleParallelStraight = 2

        <Description("Two equal length conductors set at right angles to each other meeting at one corner")>
        TwoEqualLength = 3

        <Description("Three equal length conductors ser at 1200 meeting at the star point")>
        ThreeEqualLength = 4

        <Description("Four equal length conductors Set In cruciform")>
        FourEqualLengthCruciform = 5

    End Enum

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' Numeric fields start at 0 and enum fields at their 0 member until set.
    ''' </summary>
    Private _Method As EarthResistanceMethod
    ''' <summary>
    ''' Starts as Nothing, not an empty string, so readers must allow for Nothing.
    ''' </summary>
    Private _Notes As String
    Private _Soil As SoilType
    Private _Rainfall As RainfallCondition

    ''' <summary>
    ''' Stored as given. Nothing in this class derives it from Soil or Rainfall, and the manual flag
    ''' below is only recorded here, not acted on.
    ''' </summary>
    Private _SoilResistivity As Double
    Private _SoilResistivityManually As Boolean = False

    ''' <summary>
    ''' A stored value, not a computed one: changing any input leaves it as it was until a caller
    ''' writes it again.
    ''' </summary>
    Private _Resistance As Double

    Private _RodEncased As Boolean = False
    Private _RodLength As Double
    Private _RodDiameter As Double
    Private _RodsNumber As Integer
    Private _RodsSpacing As Double
    ''' <summary>
    ''' Independent of RodsNumber and RodsSpacing; nothing here derives the factor from the count or
    ''' the spacing.
    ''' </summary>
    Private _RodGroupFactor As Double
    Private _RodsBackfillResistivity As Double
    Private _RodsConcreteThickness As Double
    Private _RodsArrangement As RodClusterArrangement
    Private _RodsEncasedArrangement As RodEncasedArrangement

    Private _PlatesArea As Double

    Private _StripConductorType As ConductorType
    Private _StripLength As Double
    Private _StripWidth As Double
    Private _StripsRunsNumber As Integer
    Private _StripsRunsSpacing As Double
    Private _StripsK As Double
    Private _StripsDepth As Double
    Private _StripsArrangement As StripsArrangementType

    Private _MeshArea As Double
    Private _MeshStripLength As Double
    Private _MeshSpacing As Double

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Leaves Method at Rods, its 0 value.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' VB ignores case, so this parameter hides the _Method field. The assignment goes through the
    ''' Method property, which writes the field.
    ''' </summary>
    Public Sub New(_method As EarthResistanceMethod)
        ' Only the method is set. Every other field keeps its zero or NA default, so the matching
        ' group still needs filling in.
        Me.Method = _method
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Setters store any value as given. Nothing here checks ranges, so zero or negative lengths,
    ''' areas and counts are accepted.
    ''' </summary>
    Public Property Method As EarthResistanceMethod
        Get
            ' Getters return the field directly with no fallback, so unset values come back as 0,
            ' False, Nothing or the enum's 0 member.
            Return _Method
        End Get
        Set(value As EarthResistanceMethod)
            _Method = value
        End Set
    End Property

    Public Property Notes As String
        Get
            Return _Notes
        End Get
        Set(value As String)
            _Notes = value
        End Set
    End Property

    Public Property Soil As SoilType
        Get
            Return _Soil
        End Get
        Set(value As SoilType)
            _Soil = value
        End Set
    End Property

    Public Property Rainfall As RainfallCondition
        Get
            Return _Rainfall
        End Get
        Set(value As RainfallCondition)
            _Rainfall = value
        End Set
    End Property

    Public Property SoilResistivity As Double
        Get
            Return _SoilResistivity
        End Get
        Set(value As Double)
            _SoilResistivity = value
        End Set
    End Property

    Public Property SoilResistivityManually As Boolean
        Get
            Return _SoilResistivityManually
        End Get
        Set(value As Boolean)
            _SoilResistivityManually = value
        End Set
    End Property

    Public Property Resistance As Double
        Get
            Return _Resistance
        End Get
        Set(value As Double)
            _Resistance = value
        End Set
    End Property

    Public Property RodEncased As Boolean
        Get
            Return _RodEncased
        End Get
        Set(value As Boolean)
            _RodEncased = value
        End Set
    End Property

    Public Property RodLength As Double
        Get
            Return _RodLength
        End Get
        Set(value As Double)
            _RodLength = value
        End Set
    End Property

    Public Property RodDiameter As Double
        Get
            Return _RodDiameter
        End Get
        Set(value As Double)
            _RodDiameter = value
        End Set
    End Property

    Public Property RodsNumber As Integer
        Get
            Return _RodsNumber
        End Get
        Set(value As Integer)
            _RodsNumber = value
        End Set
    End Property

    Public Property RodsSpacing As Double
        Get
            Return _RodsSpacing
        End Get
        Set(value As Double)
            _RodsSpacing = value
        End Set
    End Property

    Public Property RodGroupFactor As Double
        Get
            Return _RodGroupFactor
        End Get
        Set(value As Double)
            _RodGroupFactor = value
        End Set
    End Property

    Public Property RodsBackfillResistivity As Double
        Get
            Return _RodsBackfillResistivity
        End Get
        Set(value As Double)
            _RodsBackfillResistivity = value
        End Set
    End Property

    Public Property RodsConcreteThickness As Double
        Get
            Return _RodsConcreteThickness
        End Get
        Set(value As Double)
            _RodsConcreteThickness = value
        End Set
    End Property

    Public Property RodsArrangement As RodClusterArrangement
        Get
            Return _RodsArrangement
        End Get
        Set(value As RodClusterArrangement)
            _RodsArrangement = value
        End Set
    End Property

    Public Property RodsEncasedArrangement As RodEncasedArrangement
        Get
            Return _RodsEncasedArrangement
        End Get
        Set(value As RodEncasedArrangement)
            _RodsEncasedArrangement = value
        End Set
    End Property

    Public Property PlatesArea As Double
        Get
            Return _PlatesArea
        End Get
        Set(value As Double)
            _PlatesArea = value
        End Set
    End Property

    Public Property StripConductorType As ConductorType
        Get
            Return _StripConductorType
        End Get
        Set(value As ConductorType)
            _StripConductorType = value
        End Set
    End Property

    Public Property StripLength As Double
        Get
            Return _StripLength
        End Get
        Set(value As Double)
            _StripLength = value
        End Set
    End Property

    Public Property StripWidth As Double
        Get
            Return _StripWidth
        End Get
        Set(value As Double)
            _StripWidth = value
        End Set
    End Property

    Public Property StripsRunsNumber As Integer
        Get
            Return _StripsRunsNumber
        End Get
        Set(value As Integer)
            _StripsRunsNumber = value
        End Set
    End Property

    Public Property StripsRunsSpacing As Double
        Get
            Return _StripsRunsSpacing
        End Get
        Set(value As Double)
            _StripsRunsSpacing = value
        End Set
    End Property

    Public Property StripsK As Double
        Get
            Return _StripsK
        End Get
        Set(value As Double)
            _StripsK = value
        End Set
    End Property

    Public Property StripsDepth As Double
        Get
            Return _StripsDepth
        End Get
        Set(value As Double)
            _StripsDepth = value
        End Set
    End Property

    Public Property StripsArrangement As StripsArrangementType
        Get
            Return _StripsArrangement
        End Get
        Set(value As StripsArrangementType)
            _StripsArrangement = value
        End Set
    End Property

    Public Property MeshArea As Double
        Get
            Return _MeshArea
        End Get
        Set(value As Double)
            _MeshArea = value
        End Set
    End Property

    Public Property MeshStripLength As Double
        Get
            Return _MeshStripLength
        End Get
        Set(value As Double)
            _MeshStripLength = value
        End Set
    End Property

    Public Property MeshSpacing As Double
        Get
            Return _MeshSpacing
        End Get
        Set(value As Double)
            _MeshSpacing = value
        End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Every public property is read/write and holds a value type, enum or String, so this shallow
    ''' copy shares nothing mutable with the source.
    ''' </summary>
    Public Function Clone() As EarthResistance

        ' Built with the parameterless constructor, so any property the loop skips keeps its
        ' default in the copy.
        Dim nnn As New EarthResistance
        Dim ppp() As Reflection.PropertyInfo
        Dim qqq() As Reflection.PropertyInfo

        ' GetProperties with no flags returns public properties only, so private fields are
        ' reached solely through their properties.
        ppp = Me.GetType.GetProperties
        For Each p In ppp
            ' Every property of this class has both accessors, so all 29 pass this test; a
            ' read-only property would be skipped and keep its default in the copy.
            If p.CanWrite AndAlso p.CanRead Then
                ' The target's property list is fetched again for each source property. With 29
                ' properties that is 29 lookups and up to 841 name comparisons per clone.
                qqq = nnn.GetType.GetProperties
                For Each q In qqq
                    ' Both objects are the same type, so each property pairs with itself by name.
                    If p.Name = q.Name Then
                        ' GetValue boxes the source value and SetValue unboxes it through the
                        ' target's setter, so enums keep their numeric value and any logic in a
                        ' setter also runs during cloning.
                        q.SetValue(nnn, p.GetValue(Me))
                    End If
                Next
            End If
        Next

        ' The copy is a separate object, so later changes to it do not reach the source.
        Return nnn

    End Function

#End Region

End Class
