' Handles position, layout-dependent updates and the regrow decision for layouts. The position
' setters record undo state before storing a changed value. The dependent pass visits each atom's
' circuit. The regrow check combines the board's own flag with the layout's floating, compacted,
' pasting and deserializing states.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

Namespace Layouts


''' <summary>
''' Basic Layout Radial is a generalized class. from which inherit all dereived classes to implement
''' the specialized classes
''' </summary>
''' <typeparam name="SourceType">Specialized Layout Class dynamicly parameterized for Basic Layout</typeparam>

Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, New, FeederOM}) : Inherits BasicGroup(Of SourceType) : Implements LayoutOM

#Region "Properties / Methods for Layout Actions"


#End Region

#Region "Draw Conductors for Switchboards database || for Bus Bar Driven Feeders"


#End Region

#Region "Layout Dependent Determinations"


  ''' <summary>
  ''' Walks the atom indices and runs the internal dependent update with True on each circuit found;
  ''' indices whose circuit is Nothing are skipped.
  ''' </summary>
  Protected Overridable Sub _layout_dependents() Implements LayoutOM._layout_dependents
   Dim atomCircuit As CircuitOM
   For i As Integer = 0 To Atoms.Length - 1
    atomCircuit = _circuit(i)
    If atomCircuit IsNot Nothing Then _layout_dependents_internal(atomCircuit, True)
   Next
  End Sub

#End Region

#Region "Auto Remove Devices in Modules with Empty Ways"


#End Region

#Region "Modified Position Properties - Section Padding"

 Public Property PositionX As Double Implements LayoutOM.PositionX
  Set(value As Double)
   ' Setting the same value skips _check_undo, so no undo step is recorded for an unchanged
   ' coordinate.
   If value <> pX Then
    _check_undo()
    pX = value
   End If
  End Set
  Get
   Return pX
  End Get
 End Property

 Public Property PositionY As Double Implements LayoutOM.PositionY
  Set(value As Double)
   If value <> pY Then
    _check_undo()
    pY = value
   End If
  End Set
  Get
   Return pY
  End Get
 End Property

#End Region

#Region "Legacy Properties / Functions without domain usage"


#End Region


 Protected Function _regrow_ok(ByRef _db As DistributionBoard, _root_container As RootContainer) As Boolean

  ' _db is passed back to the caller; while the tree node is a DistributionBoard, its NoRegrow
  ' flag becomes the provisional result.
  _db = TryCast(TreeNode, DistributionBoard)
  If _db IsNot Nothing Then _regrow_ok = _db.NoRegrow
  If _condition_for_regrow_if_undergoing_section_pasting(_root_container) Then Return True 'Because it solves all the problems for nested branches scenario.
  If Not Floating Then
   ' And binds tighter than OrElse here. Example: NoRegrow False, board flag False, not floating,
   ' source outside the layout, not deserializing gives True.
   If Not NoRegrow And Not _regrow_ok OrElse (CompactedMode AndAlso _has_empty_ways_visible()) Then
    If Not Source._part_of_layout Then Return Not RootContainer._deserializing
   End If
  End If
  Return False
 End Function


 End Class

End Namespace
