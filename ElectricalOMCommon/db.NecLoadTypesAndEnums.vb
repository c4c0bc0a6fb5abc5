' Scales the nec_loads load arrays in place, choosing which arrays by load category. It also
' declares the small types and enums that db uses for parallel tie paths, board layouts, earthing
' systems, inrush selection, load placement and overload runs. setMultiplier is the only logic
' here. Because it multiplies stored values, repeated calls compound.
Imports ElectricalOMCommon
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.db.nec_loads
Imports ElectricalOMCommon.db.ParallelTiePath
Imports ElectricalOMCommon.element
Imports MathNet.Numerics
Imports MathNet.Numerics.Distributions
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics.LinearAlgebra.Complex32.Solvers

Namespace Global.ElectricalOMCommon
Partial Public Class db
    Inherits element
    Implements ISerializable

    Partial Public Class nec_loads


        ''' <summary>
        ''' Each multiplier scales both entries (index 0 and 1) of its arrays: mult1 scales
        ''' _P_load_l1 and _P_load_l1l2, mult2 scales _P_load_l2 and _P_load_l2l3, and mult3 scales
        ''' _P_load_l3 and _P_load_l1l3, with the same pattern in the other groups. For example,
        ''' with mult1 = 2, _P_load_l1 = {10, 5} becomes {20, 10}, and a second call with 2 gives
        ''' {40, 20}. loadtype.Single matches no branch, so that call changes nothing.
        ''' </summary>
        Public Sub setMultiplier(ByVal mult1 As Double, mult2 As Double, mult3 As Double, type As nec_loads.loadtype)

            ' The value all enters every block below, while connected, diversified or spare enters
            ' only its own block.
            If type = nec_loads.loadtype.all OrElse type = nec_loads.loadtype.connected Then
                _P_load_l1(0) *= mult1
                _P_load_l1(1) *= mult1
                _P_load_l2(0) *= mult2
                _P_load_l2(1) *= mult2
                _P_load_l3(0) *= mult3
                _P_load_l3(1) *= mult3
                _P_load_l1l2(0) *= mult1
                _P_load_l1l2(1) *= mult1
                _P_load_l2l3(0) *= mult2
                _P_load_l2l3(1) *= mult2
                _P_load_l1l3(0) *= mult3
                _P_load_l1l3(1) *= mult3
            End If

            If type = nec_loads.loadtype.all OrElse type = nec_loads.loadtype.diversified Then
                _P_load_br(0) *= mult1
                _P_load_br(1) *= mult1
                _P_load_bl(0) *= mult2
                _P_load_bl(1) *= mult2
                _P_load_gr(0) *= mult3
                _P_load_gr(1) *= mult3

                _P_load_brbl(0) *= mult1
                _P_load_brbl(1) *= mult1
                _P_load_blgr(0) *= mult2
                _P_load_blgr(1) *= mult2
                _P_load_brgr(0) *= mult3
                _P_load_brgr(1) *= mult3
            End If

            If type = nec_loads.loadtype.all OrElse type = nec_loads.loadtype.spare Then
                _P_load_br_sp(0) *= mult1
                _P_load_br_sp(1) *= mult1
                _P_load_bl_sp(0) *= mult2
                _P_load_bl_sp(1) *= mult2
                _P_load_gr_sp(0) *= mult3
                _P_load_gr_sp(1) *= mult3

                _P_load_brbl_sp(0) *= mult1
                _P_load_brbl_sp(1) *= mult1
                _P_load_blgr_sp(0) *= mult2
                _P_load_blgr_sp(1) *= mult2
                _P_load_brgr_sp(0) *= mult3
                _P_load_brgr_sp(1) *= mult3
            End If


        End Sub
        Enum loadtype
            connected
            diversified
            spare
            all
            [Single]
        End Enum
    End Class

    ''' <summary>
    ''' The arrays are Nothing until a caller assigns them, because nothing here allocates them.
    ''' </summary>
    Public Class ParallelTiePath
        Public SourceBoard As db
        ''' <summary>
        ''' Total path admittance between source (as a source) and tie (as a load) 
        ''' </summary>
        Public PathY() As MathNet.Numerics.Complex32
        ''' <summary>
        ''' Source (as a source) impedance in  target tie
        ''' </summary>
        Public SourceZ() As MathNet.Numerics.Complex32
        ''' <summary>
        ''' Tie (as a load) impedance in target source
        ''' </summary>
        Public TieZ() As MathNet.Numerics.Complex32
    End Class

    Public Enum EnumDBkind
        ''' <summary>
        ''' The Description text is a readable label for each layout and can be read through
        ''' System.ComponentModel.
        ''' </summary>
        <Description("DIN Rail")>
        DinRail = 0
        <Description("Vertical - Start from down alternately")>
        SolidBusbar1 = 1
        <Description("Vertical - Start from up alternately")>
        SolidBusbar2 = 2
        <Description("Vertical - Start from down one sided")>
        SolidBusbar3 = 3
        <Description("Vertical - Start from up one sided")>
        SolidBusbar4 = 4
    End Enum

    Public Enum EnumEarthSys
        Upstream = 0
        TN = 1
        TT = 2
        IT = 3
    End Enum

    ''' <summary>
    ''' The values are bit flags, so kinds can be combined: Motors Or Lighting = 6, All = 15 is all
    ''' four bits, and None = 0 sets no bit.
    ''' </summary>
    <Flags>
    Public Enum EnumInrushKinds
        Transformers = 1
        Motors = 2
        Lighting = 4
        OtherLoads = 8
        All = 15
        None = 0
    End Enum

    Public Enum EnumLoadTypeInDB
        FinalLoadInDB
        SpaceDensityInDB
        DownstreamDBLoad
        undef
    End Enum

    ''' <summary>
    ''' Pairs an element with a Double scale factor. As a private structure it is copied on
    ''' assignment and is usable only inside db.
    ''' </summary>
    Private Structure InrushNode
        Public Node As element
        Public Scale As Double
    End Structure

    ''' <summary>
    ''' The Byte base type stores each value in one byte.
    ''' </summary>
    Public Enum OverloadRunKind As Byte
        None = 0
        SingleDevice = 1
        ParallelFeeds = 2
        InterlockedFeeds = 3
        Branches = 4
    End Enum
End Class
End Namespace
