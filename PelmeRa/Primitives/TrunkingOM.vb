' Declares TrunkingOM, which lists available TrunkOrientation values, takes a gPoint, finalizes
' extensions and exposes tentative trunk properties. Several members match TrunkingLayout's by
' name and type, so one class member can implement both through a single Implements clause.
Imports MiviTro.Geometry

Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.VDFTypes

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries

Namespace Primitives

    Public Interface TrunkingOM

        Function _trunks_available() As List(Of TrunkOrientation)

        Sub _place_trunk_tentatively(_gp As gPoint)

        Sub _finalize_extension(Optional ByVal _section As CircuitOM = Nothing)

        ''' <summary>
        ''' Every parameter is optional. created_section_treenode is ByRef, so only a caller passing
        ''' its own variable sees what is assigned to it, and force_orientation arrives as -1 when
        ''' omitted.
        ''' </summary>
        Sub _finalize_extension_alt(Optional ByVal _section As CircuitOM = Nothing, Optional ByRef created_section_treenode As DistributionBoard = Nothing, Optional preserve_for_inbetween_insertion As Boolean = False, Optional force_orientation As Integer = -1)

        Sub _remove_tentative_trunking_section()

        ReadOnly Property TentativeTrunkOrientation() As TrunkOrientation

        Property TentativeTrunk() As BusBarTrunkingSection

        Property TentativeTrunkDependents() As vdGroup

    End Interface

End Namespace
