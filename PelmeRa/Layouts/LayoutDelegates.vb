Namespace Layouts
    ' The layout steps a layout holds and calls (_fl, _ft, _ff, _fi, _prelayout_handler_after);
    ' Algo's Stub* methods are their do-nothing forms.
    Public Delegate Sub _Layout()
    Public Delegate Sub _LayoutTranslate(ByVal x As Double, ByVal y As Double)
    Public Delegate Sub _LayoutFinalCircuit(ByVal circuit As Primitives.CircuitOM)
    Public Delegate Sub _LayoutFinalCircuitAt(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger)
    ' SourceToSupply's step run before conductors are drawn for a movement (_prepare_conductor_paddings or _do_nothing).
    Public Delegate Sub raiseDrawConductorForMovementPreop()
End Namespace
