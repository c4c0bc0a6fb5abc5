Namespace Primitives
''' <summary>
''' A figure fed from several supplies (MultiPowerSource): the coupling switches between its
''' supplies and the coupled conductors and their labels.
''' </summary>
Public Interface MultiSource
    Sub _conductor_label_q_next(_label As String)
    Sub _conductor_label_q_previous(_label As String)
    Function _tie_end_without_cable(index As UInt32) As Boolean
    Sub _conductor_label_q(_supply_index As UInt32, _label As String, _incomer_block As String)
    Function _remove_coupled_conductor(ByRef lindex As UInt32, Optional ByRef _label_properties As VDFTypes.LabelProperties = Nothing) As Object
    Sub install_coupled_conductor(label As String)
    Function _find_switch_closed(_u As UInt32, Optional ByRef _lindex As Object = Nothing) As Boolean
    Function _find_switch_opened(_u As UInt32, Optional ByRef _lindex As Object = Nothing) As Boolean
    Function _find_switch_any(_u As UInt32) As Boolean
    Sub _force_make_closed(u As UInt32)
    Sub _force_make_open(u As UInt32)
    Sub _make_closed(u As UInt32)
    Sub _make_open(u As UInt32)
    Sub _make_open_replace(u As UInt32)
    Sub _make_clode_replace(u As UInt32)
End Interface
End Namespace
