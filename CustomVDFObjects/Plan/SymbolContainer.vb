' Wraps a vdGroup that holds a set of plan symbols. It can wrap a group passed in directly, or
' look up a group by name in a document and create that group when it is missing. The enum lists
' the names of the extended properties that are kept on such groups.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Namespace Plan
Public Class SymbolContainer
    Public IsDirty As Boolean = True
    Public ReadOnly Property Group As vdGroup

    Public Sub New(ByVal g As vdGroup)
        _Group = g
    End Sub

    Public Sub New(ByVal doc As vdDocument, ByVal name As String)
        ' When name is Nothing, no group is looked up or created, and Group stays Nothing.
        If (name IsNot Nothing) Then
            Dim g As vdGroup = doc.Groups.FindName(name)
            If g Is Nothing Then
                g = doc.Groups.Add(name)
            End If
            _Group = g
            ' A named group is made unselectable, and its IsDirty extended property is set to
            ' True. This happens whether the group was found or just created.
            _Group.Selectable = False
            PlanFunctions.SetXProperty(Group.XProperties,
                          EnumXpropertiesSymbolContainer.IsDirty.ToString(),
                          True, "")
        End If
    End Sub

    Public Enum EnumXpropertiesSymbolContainer
        IsDirty
        TotalLength
        FinalCircuits
        GroupColor
        FirstWireLength
        vdSymbolsXprop
        vdColorXprop
        FigureCount
        ConduitLength
        IntendedorActual
        OLdName
        Measured
    End Enum
End Class
End Namespace
