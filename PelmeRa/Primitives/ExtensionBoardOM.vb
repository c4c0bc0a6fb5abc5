' Contract for an extension board: acting and formerly-acting flags, switching between normal and
' extension layout, finding its upstream supply and dbs, and laying out and drawing its final
' circuits and conductors.
Imports System.Collections.Generic
Imports MiviTro.Geometry
Namespace Primitives
Public Interface ExtensionBoardOM
    Property _formerly_acting_extension() As Boolean
    ''' <summary>
    ''' Returns a UInt32 and also writes the supply, index and side back through three ByRef
    ''' parameters.
    ''' </summary>
    Function _upstream_index(ByRef _supply As LayoutOM, ByRef _index As UInt32, ByRef _eside As VDFTypes.FeederSide) As UInt32
    Sub _force_normal_layout()
    Sub _force_extension_layout()
    Function _obtain_upstream_db()
    Function _retrieve_all_dbs()
    Sub _layout_final_circuits(ByVal _source_box As Box, ByVal _final_circuits As List(Of CircuitOM))
    Sub _draw_conductors_extension_board()
    Sub _apply_fields_normal_layout()
    Property _acting_extension As Boolean
End Interface
End Namespace
