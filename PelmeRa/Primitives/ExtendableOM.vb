' Contract for a board that takes extensions: adding them through the Extend and
' ExtendBySwitchboard overloads, installing junction boxes, motor starters and transformers by a
' kind string, filling its extensions container, and laying out final and distribution circuits,
' either directly or through an extension board.
Imports System.Collections.Generic
Imports PelmeRa.Primitives
Namespace Primitives
Public Interface ExtendableOM

    Sub _remove_extension(ByVal _extension As LayoutOM)
    Function _obtain_atoms_extended() As System.Collections.Generic.IEnumerable(Of CircuitOM)
    Sub _fill_extensions_container()
    ''' <summary>
    ''' Overloaded with the parameterless form; here the side is required, not optional.
    ''' </summary>
    Sub _fill_extensions_container(ByVal _side As VDFTypes.FeederSide)
    Sub LayoutFinalCircuitFromExtensionBoard(ByVal circuit As CircuitOM, ByVal index As UInt32, ByVal _extension_board As LayoutOM, ByVal _extension_index As UInt32, Optional ByVal _handle_adjustment As Boolean = True)
    Sub LayoutDistributionCircuitFromExtensionBoard(ByVal circuit As CircuitOM, ByVal index As UInt32, ByVal _extension_board As LayoutOM, ByVal _extension_index As UInt32)
    ''' <summary>
    ''' Has no As clause, so it returns Object; it differs from the Sub overloads below by taking a
    ''' kind string, a UInt32 index and a tree node.
    ''' </summary>
    Function Extend(ByVal extension_kind As String, ByVal index As UInt32, ByVal node As ElectricalOMCommon.Tree.TreeNode)

    ''' <summary>
    ''' index is a signed Int32 here, unlike the UInt32 index of the kind-string form.
    ''' </summary>
    Sub Extend(ByVal _extension As LayoutOM, ByVal index As Int32)
    Sub Extend(ByVal _extension As LayoutOM)
    Sub ExtendBySwitchboard(ByVal _extension As SwitchBoardOM)
    Sub ExtendBySwitchboard(ByVal _extension As SwitchBoardOM, ByVal index As Int32)
    Sub _replace_extension(extension As CircuitOM)
    Function InstallJunctionBox(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object
    Function InstallMotorStarter(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object
    Function InstallTransformer(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object
    ''' <summary>
    ''' _handle_adjustment defaults to True in both LayoutFinalCircuit overloads and in
    ''' LayoutFinalCircuitFromExtensionBoard.
    ''' </summary>
    Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
    Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInt32, Optional _handle_adjustment As Boolean = True)

End Interface
End Namespace
