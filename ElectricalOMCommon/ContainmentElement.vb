Imports EARTHING_Common
Imports EARTHINGStandards
Imports EMDL_OBJECTS.Calculations
''' <summary>
''' Defines what elements (cable, services, circuits etc) can be added to the containment system
''' </summary>
<Serializable>
Public Class ContainmentElement
    ''' <summary>
    ''' Values are explicit and are what serialized data holds, so keep the numbers when adding
    ''' members.
    ''' </summary>
    Public Enum EnumContainmentElementType
        Circuit = 0
        Cable = 1
        Services = 2
        FixedBarrier = 3
    End Enum
    ''' <summary>
    ''' Explicit values are stored on serialization, so do not renumber.
    ''' </summary>
    Public Enum EnumCoresArrangment
        MultiCore = 0
        SingleCoreTrefoil = 1
        SingleCoreFlatTouching = 2
        SingleCoreFlatSpaced = 3
    End Enum
    ''' <summary>
    ''' Explicit values are stored on serialization, so do not renumber.
    ''' </summary>
    Public Enum EnumSpacingSide
        Both = 0
        Left = 1
        Right = 2
    End Enum
    ''' <summary>
    ''' name of element
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Property Name As String
    ''' <summary>
    ''' internal unique Code (created on first time creation)
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Property Code As String
    ''' <summary>
    ''' internal unique ID (created on first time creation)
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Property ID As String
    ''' <summary>
    ''' selected cable code reference in regulations
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Property CableSelectedCode As String
    ''' <summary>
    ''' selected separate CPC cable code reference in regulations
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Property CPCSelectedCode As String
    ''' <summary>
    ''' circuit reference associated with this element (if defined to be a circuit or services)
    ''' </summary>
    ''' <value>circuit object of EARTHING_Common</value>
    ''' <returns>circuit object of EARTHING_Common</returns>
    ''' <remarks></remarks>
    Public Property Circuit As element
    ''' <summary>
    ''' level this element is located in the containment section
    ''' </summary>
    ''' <value>integer</value>
    ''' <returns>integer</returns>
    ''' <remarks></remarks>
    Public Property Level As Integer
    ''' <summary>
    ''' type of element
    ''' </summary>
    ''' <value>EnumContainmentElementType</value>
    ''' <returns>EnumContainmentElementType</returns>
    ''' <remarks></remarks>
    Public Property Type As EnumContainmentElementType
    ''' <summary>
    ''' when segment has free space on left side this is set and the actual spacing is stored  to allow future reduction
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property SpacingLeft As Double
    ''' <summary>
    ''' when segment has free space on right side this is set and the actual spacing is stored to allow future reduction
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property SpacingRight As Double
    ''' <summary>
    ''' overall diameter of cable
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property CableDiameter As Double
    ''' <summary>
    ''' weight in kg/m of cable
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property Weight As Double
    ''' <summary>
    ''' for services/circuit elements only. Defines the current of the circuit
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property Current As Double
    ''' <summary>
    ''' for circuit only. Number of active conductors if single phase circuit e.g. 1
    ''' </summary>
    ''' <value>integer</value>
    ''' <returns>integer</returns>
    ''' <remarks></remarks>
    Public Property Multiplier As Integer 'how many active conductors if single phase circuit e.g. 1
    ''' <summary>
    ''' the number of cables. In case of CoresArrangment_SingleCoreTrefoil or CoresArrangment_SingleCoreFlatTouching and Multiplier>1 then = no of phases of circuit/element.
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property NoOfCables As Double 'The number of cables. In case of CoresArrangment_SingleCoreTrefoil or CoresArrangment_SingleCoreFlatTouching and Multiplier>1 then = no of phases of circuit/element.
    ''' <summary>
    ''' Cores Arrangment used for the cable (MultiCore, SingleCoreTrefoil, SingleCoreFlatTouching, SingleCoreFlatSpaced)
    ''' </summary>
    ''' <value>EnumCoresArrangment</value>
    ''' <returns>EnumCoresArrangment</returns>
    ''' <remarks></remarks>
    Public Property CoresArrangment As EnumCoresArrangment
    ''' <summary>
    ''' overall diameter of single separate CPC cable to satisfy EN 61439-1 and 61439-2 (Annex BB)
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property SeparateCPCDiameter As Double
    ''' <summary>
    ''' weight in kg/m of single separate CPC cable to satisfy EN 61439-1 and 61439-2 (Annex BB)
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property SeparateCPCWeight As Double
    ''' <summary>
    ''' number separate CPCs to satisfy EN 61439-1 and 61439-2 (Annex BB)
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property NoOfCPC As Double 'the number separate CPCs to satisfy EN 61439-1 and 61439-2 (Annex BB)
    ''' <summary>
    ''' Number of Cable runs  n Ringmain systems with DB
    ''' </summary>
    ''' <value>integer</value>
    ''' <returns>integer</returns>
    ''' <remarks></remarks>
    Public Property ParallelRuns As Integer
    ''' <summary>
    ''' if true it is used to display text in drawing and BoQ to denote that is it a 2xCable i.e. twin/twce and earth cable etc)
    ''' </summary>
    ''' <value>boolean</value>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Property Spaced2De As Boolean 'if set to true it is used to display text in drawing and BoQ to denote that is it a 2xCable i.e. twin/twce and earth cable etc)
    ''' <summary>
    ''' If true, it is used to display text in drawing and BoQ to denote that is it a TRI
    ''' </summary>
    ''' <value>boolean</value>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Property Spaced1De As Boolean 'If true, it is used to display text in drawing and BoQ to denote that is it a TRI
    ''' <summary>
    ''' Defines on which side of the element the spacing should be. It could be both, left or right i.e. in fixed barriers
    ''' </summary>
    ''' <value>EnumSpacingSide</value>
    ''' <returns>EnumSpacingSide</returns>
    ''' <remarks></remarks>
    Public Property SpacingSide As EnumSpacingSide
    ''' <summary>
    ''' empty value is to use the section length. If value is provided then it denote specific length for the element e.g. 30m of 100m cable tray section length
    ''' </summary>
    ''' <value>double</value>
    ''' <returns>double</returns>
    ''' <remarks></remarks>
    Public Property Length As Double
    ''' <summary>
    ''' use this property to denote that section length should be used instead of the length property value of the element
    ''' </summary>
    ''' <value>boolean</value>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Property UseSectionLength As Boolean
    ''' <summary>
    ''' indicates that right side spacing is allowed
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AllowSpaceRight As Boolean
        Get
            ' Both permits spacing on either side, so Both and Right allow the right side.
            Return SpacingSide = EnumSpacingSide.Both OrElse SpacingSide = EnumSpacingSide.Right
        End Get
    End Property
    Public ReadOnly Property AllowSpaceLeft As Boolean
        Get
            Return SpacingSide = EnumSpacingSide.Both OrElse SpacingSide = EnumSpacingSide.Left
        End Get
    End Property
    ''' <summary>
    ''' A fixed barrier never reports as spaced, whatever Spaced2De holds. The stored value applies
    ''' again if Type changes.
    ''' </summary>
    Public ReadOnly Property EffectiveSpaced2De As Boolean
        Get
            Return (Spaced2De AndAlso Type <> EnumContainmentElementType.FixedBarrier)
        End Get
    End Property
    ''' <summary>
    ''' Same rule as EffectiveSpaced2De, applied to Spaced1De.
    ''' </summary>
    Public ReadOnly Property EffectiveSpaced1De As Boolean
        Get
            Return (Spaced1De AndAlso Type <> EnumContainmentElementType.FixedBarrier)
        End Get
    End Property
    ''' <summary>
    ''' Fixed barriers always count as MultiCore. CoresArrangment itself is left as stored.
    ''' </summary>
    Public ReadOnly Property EffectiveCoresArrangment As EnumCoresArrangment
        Get
            Return If(Type <> EnumContainmentElementType.FixedBarrier, CoresArrangment, EnumCoresArrangment.MultiCore)
        End Get
    End Property
    ''' <summary>
    ''' section is read only when UseSectionLength is True, so it may be Nothing otherwise. With
    ''' ParallelRuns at 0, the Integer default, the cable weight drops out and only the CPC weight
    ''' remains.
    ''' </summary>
    Public Function getTotalWeight(ByVal section As ContainmentSection) As Double
        Dim used_length As Double = If(UseSectionLength, section.Length, Me.Length)
        ' Example: length 50, Weight 2, NoOfCables 3, ParallelRuns 1, SeparateCPCWeight 0.5 and
        ' NoOfCPC 1 give 50*(6+0.5)/1000 = 0.325.
        Return used_length * (Weight * NoOfCables * ParallelRuns + SeparateCPCWeight * NoOfCPC) / 1000
    End Function

    ''' <summary>
    ''' Copies public read/write properties by reflection. Computed read-only properties such as
    ''' AllowSpaceLeft are skipped because they cannot be written.
    ''' </summary>
    Public Function Clone(Optional ByVal keepID As Boolean = False) As ContainmentElement
        Dim newclone As New ContainmentElement()
        For Each p In Me.GetType().GetProperties()
            If p.CanRead AndAlso p.CanWrite Then
                newclone.GetType().GetProperty(p.Name).SetValue(newclone, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' Without keepID only ID is renewed. Code is copied as it is, so a clone shares Code with
        ' its source.
        If keepID = False Then
            newclone.ID = getGUID(False)
        End If

        Return newclone
    End Function
End Class
