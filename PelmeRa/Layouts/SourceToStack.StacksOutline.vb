' Setting the displacement hands the value to the base class and then rebuilds the outline
' polyline _pl from the source's and this object's bounding boxes. The new polyline replaces the
' old one in both the active layout's entities and _group. Receiver layout takes an alternative
' path when the runtime types match.
Option Explicit On
Option Infer Off
Imports MiviTro.Professional.vdCollections
Imports PelmeRa.VDFTypes
Imports VDrawInterfaces
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports Algo = PelmeRa.Layouts.Algo

Namespace Layouts
Partial Public Class SourceToStack(Of SourceType As {New, FeederOM, Class}, ContainerType As {New, BasicContainer(Of CircuitOM)})

    Inherits SourceToGroup(Of SourceType, ContainerType)

    Public Overrides WriteOnly Property Displacement(Optional ByVal _cond As Boolean = False) As Object
        Set(value As Object)
            ' The base setter runs first, so the outline is rebuilt only after the new value has
            ' been applied.
            MyBase.Displacement(False) = value : _StacksOutline()
        End Set
    End Property

    Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
        ' The runtime types must be equal exactly, so a subclass on either side falls through to
        ' the base behaviour.
        If (T1.GetType() = Algo._mirror(_r).GetType()) Then
            _DependentReceiverAlternative(_r)
        Else
            MyBase.LayoutDependentReceiver(_r)
        End If
    End Sub

    Private Sub _StacksOutline()
        ' The previous _pl leaves both collections before it is replaced, which keeps a single
        ' outline in each.
        CType(Me, BasicLayout(Of SourceType)).Document.ActiveLayOut.Entities.RemoveItem(_pl)
        _group.RemoveItem(_pl)
        _pl = _pstacks_outline(Source.BoundingBox, BoundingBox)
        _pl.SetUnRegisterDocument(CType(Me, BasicLayout(Of SourceType)).Document)
        _pl.setDocumentDefaults()
        CType(Me, BasicLayout(Of SourceType)).Document.ActiveLayOut.Entities.Add(_pl)
        _group.Add(_pl)
    End Sub

End Class
End Namespace
