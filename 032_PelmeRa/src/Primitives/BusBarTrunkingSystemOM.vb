Namespace Primitives
Public Interface BusBarTrunkingSystemOM
    Inherits TrunkingOM
    ''' <summary>
    ''' Declared on both the system and its sections with the same signature.
    ''' </summary>
    Sub _apply_alternate_label(ByVal _label As String)
    Sub _label_downstream_sections()
    Sub _label_section(ByVal _new_section As BusBarTrunkingSectionOM)
    Function _prepare_new_section_node() As ElectricalOMCommon.DistributionBoard

End Interface
End Namespace
