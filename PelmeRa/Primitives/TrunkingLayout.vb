' Declares the four-valued TrunkOrientation and the TrunkingLayout contract, which takes trunk
' sections or gPoints and exposes a tentative BusBarTrunkingSection, a vdGroup and an orientation.
Imports MiviTro.Geometry

Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.VDFTypes


Namespace Primitives

    ''' <summary>
    ''' LeftToRight is set to 0 and the others follow as 1, 2 and 3, so an unassigned
    ''' TrunkOrientation field reads as LeftToRight.
    ''' </summary>
    Public Enum TrunkOrientation
        LeftToRight = 0
        RightToLeft
        BottomToTop
        TopToBottom
    End Enum

    Public Interface TrunkingLayout
        Sub _place_trunk(_trunk As BusBarTrunkingSectionOM)

        Sub _place_trunks()
        Sub _place_existing_trunk_tentatively(_gp As gPoint)
        Sub _place_new_trunk_tentatively(_gp As gPoint)
        Sub _place_trunk_tentatively(_gp As gPoint)
        Property TentativeTrunk As VDFTypes.BusBarTrunkingSection
        Property TentativeTrunkDependents As MiviTro.Professional.vdPrimaries.vdGroup
        ReadOnly Property TentativeTrunkOrientation As TrunkOrientation

    End Interface

End Namespace
