Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports PelmeRa.Misc

Namespace Layouts

Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)
    ''' <summary>
    ''' Collapses the circuit at index through the base Collapse, then finishes with the internal
    ''' no-layout collapse using the phase captured beforehand.
    ''' </summary>
    Public Overrides Sub _CollapseNoLayout(ByVal index As UInt32)
        Dim collapsedCircuit As CircuitOM = _circuit(index)
        ' Phase is read before MyBase.Collapse runs, so the internal collapse gets the value the
        ' circuit at index had beforehand.
        Dim ph = collapsedCircuit.Phase
        MyBase.Collapse(index)
        ' The feeder side is fixed to FeederSide.One here, so this override never passes any other
        ' side to the internal collapse.
        _CollapseInternalNoLayout(index, ph, VDFTypes.FeederSide.One)
    End Sub

End Class

<Serializable()> _
Partial Public MustInherit Class DistributionCircuit(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
    Inherits StandardLayout(Of SourceType)

    ''' <summary>
    ''' Writes only what the base class serializes, since no extra values are added here.
    ''' </summary>
    Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    ''' <summary>
    ''' Restores state solely through the base serialization constructor; handlers are connected
    ''' later by the OnDeserialized callback.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Sub New(ByVal cp As DistributionCircuit(Of SourceType, ContainerType))
        MyBase.New(cp)
        ' Runs after the base copy constructor, so it works on an instance whose base state is
        ' already copied from cp.
        _default_copy_constructor(cp)
    End Sub
    Protected Overridable Sub Size()
        ' Resizing is delegated entirely; subclasses can override Size to change it.
        _resize_graphic_extended()
    End Sub

#Region "Event handlers"
    <System.Runtime.Serialization.OnDeserialized()> _
    Public Sub _on_deserialized_callback(ByVal context As System.Runtime.Serialization.StreamingContext)
        ' The serialization constructor does not connect handlers, so they are attached once
        ' deserialization finishes.
        _connect_handlers()
    End Sub
#Region "Delegates"
#End Region
    Public Overrides Sub _prepare_for_undo_redo()
        ' Adds no steps of its own before undo or redo.
        MyBase._prepare_for_undo_redo()
    End Sub
#Region "Connection of internal Handlers"
#End Region
#End Region

End Class
End Namespace
