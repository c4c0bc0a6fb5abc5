''' <summary>
''' Contract for filling an indexed slot on a given side, with either an occupant or a spare.
''' </summary>
Public Interface PresentationPanel
    Sub _install_occupant_to_index(ByVal _occupant As StandardOccupant, ByVal _index As UInteger, ByVal _side As VDFTypes.FeederSide)
    ''' <summary>
    ''' Unlike the occupant call, side may be omitted and then defaults to FeederSide.One.
    ''' </summary>
    Sub _install_spare_to_index(ByVal _index As UInteger, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
End Interface
