' Layout-level operations over ExposedGroupOM: cloning without children, reordering, removing
' placeholders and devices, regrowing, and four Guid-based disable and enable pairs for layout,
' regrow, restore and the after-layout handler.
Namespace Primitives
Public Interface ExposedLayoutOM
    Inherits ExposedGroupOM
    ''' <summary>
    ''' Returns ExposedLayoutOM, a narrower type than the ExposedOM that clone returns.
    ''' </summary>
    Function clone_no_children() As ExposedLayoutOM
    ''' <summary>
    ''' Overloaded with the parameterless form; old_kind and new_kind are UInt32, and
    ''' _retain_orientation defaults to False.
    ''' </summary>
    Sub ReorderElements(ByVal old_kind As UInt32, ByVal new_kind As UInt32, Optional ByVal _retain_orientation As Boolean = False)
    Sub ReorderElements()
    Sub RemovePlaceHolders()

    Function DisableLayout() As System.Guid
    Sub EnableLayout(ByVal _guid As System.Guid)
    Function DisableRegrow() As System.Guid
    Sub EnableRegrow(ByVal _guid As System.Guid)
    Function DisableRestore() As System.Guid
    Sub EnableRestore(ByVal _guid As System.Guid)

    Function DisableLayoutHandlerAfter() As Guid
    Sub EnableLayoutHandlerAfter(ByVal _guid As Guid)

    Sub Regrow()
    Sub RemoveAllDevices(ByVal index As UInt32, ByVal ph As ElectricalOMCommon.Elements.Phase, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

End Interface
End Namespace
