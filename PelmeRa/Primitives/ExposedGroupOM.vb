' Group-level circuit access over ExposedOM: a Guid pair that suspends device installation, index
' lookups, and circuit retrieval by index.
Namespace Primitives
Public Interface ExposedGroupOM
    Inherits ExposedOM
    'circuit related functions
    Function DisableInstallDevices() As System.Guid
    Sub EnableInstallDevices(ByVal _guid As System.Guid)

    ''' <summary>
    ''' Returns a signed Int32, unlike the UInt32 indexes that the retrieval functions below take.
    ''' </summary>
    Function _index_of(ByVal circuit As CircuitOM) As Int32
    Function _index_of_incl(ByVal circuit As CircuitOM) As Int32

    Function _internal_index(ByVal index As UInt32) As UInt32
    Function _circuit(ByVal index As UInt32) As CircuitOM
    ''' <summary>
    ''' _include_inactive defaults to False, so _circuit_extended(i) passes False.
    ''' </summary>
    Function _circuit_extended(ByVal index As UInt32, Optional ByVal _include_inactive As Boolean = False) As CircuitOM
End Interface
End Namespace
