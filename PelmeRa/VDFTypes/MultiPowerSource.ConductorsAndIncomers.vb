' Lays out and edits the side-two incomer chain of a multi-source switchboard: each supply index
' owns a linked list of external devices, and the methods here add or remove a conductor (Cable)
' with its incomer, add or remove isolators, CPDs, RCDs, SPDs and readers, and decide where in the
' list each one goes from the Isolator, RCD and CPD already present. Most editing methods call
' _check_undo before they change anything and Update afterwards. The ActiveSupplyIndex of the
' owning SwitchBoardOM picks the supply for the parameterless overloads. Coupled device lists take
' their orientations from the ECS matrix, and way shapes are spread along a source box.
Imports ElectricalOMCommon
Imports TreeNode = ElectricalOMCommon.Tree.TreeNode
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace VDFTypes
 
 Partial Public Class MultiPowerSource
  Inherits FeederPair
  Implements MultiSource
    
  ''' <summary>
  ''' Places every way shape as an epsilon-sized rectangle along the source box. With several ways,
  ''' shape i goes at p + i * (inc + dist), where inc is the box's dynamic extent divided by the way
  ''' count. For example, 4 ways over an extent of (8,0) give inc (2,0) and dist of about (0.667,0),
  ''' so the shapes sit at 0, 2.667, 5.333 and 8 from p. A single way goes to the box midpoint
  ''' instead.
  ''' </summary>
  Public Shared Overloads Sub _draw_ways(_r As Algo.Relative, _ways As Collection, sourcebox As Box, IsConnection As Boolean, Phase As Integer)
   Dim r = Algo._horizontal.ProjectX(1)
   Dim pY = Algo._horizontal.ProjectY(1)
   Dim hdyn As gPoint = Algo._horizontal.DynamicPoint(sourcebox)
   Dim p As gPoint = _r.OriginPoint(sourcebox) + Algo._horizontal._orig(sourcebox)
   Dim ls = _ways.shapes.Count, epsilon = 0.000001
   Dim _O As New gPoint
   ' The epsilon nudge lies along whichever axis the horizontal projection does not use, so dist
   ' stays a little short of inc.
   If r = 0 Then
    _O.x = 0.0
    _O.y = epsilon
   Else
    _O.x = epsilon
    _O.y = 0.0
   End If
   If ls > 1 Then
    Dim inc As gPoint = hdyn / ls
    ' Spreads the remaining space over the ls - 1 gaps between ways.
    Dim dist As gPoint = (inc - _O) / (ls - 1)
    _O.x += _r.ProjectionFactorX * 0.5
    _O.y += _r.ProjectionFactorY * 0.5
    Dim o As Rectangle = _ways.shapes.Item(0)
    ' The shape is shrunk and updated before its BoundingBox is read for the relative offset
    ' below.
    o.Width = epsilon
    o.Height = epsilon
    o.Update()

    If IsConnection Then
     ' AndAlso binds tighter than OrElse, so this reads as three-phase with at most three ways, or
     ' single-phase with at most one way.
     If Phase = 3 AndAlso ls <= 3 OrElse Phase = 1 AndAlso ls <= 1 Then
      p += inc + dist
     End If
    End If
    o.Origin = p
    o.Origin += _r.RelativePoint(o.BoundingBox)

    For i As Integer = 1 To ls - 1
     o = _ways.shapes.Item(i)
     o.Width = epsilon
     o.Height = epsilon
     o.Update()

     ' For a connection matching the same phase test, all ways stack on the already shifted p
     ' instead of being spread.
     If IsConnection AndAlso (Phase = 3 AndAlso ls <= 3 OrElse Phase = 1 AndAlso ls <= 1) Then
      o.Origin = p
     Else
      o.Origin = p + i * (inc + dist)
     End If
     o.Origin += _r.RelativePoint(o.BoundingBox)
    Next
   Else
    p = _r.MidPoint(sourcebox)
    Dim o As Rectangle = _ways.shapes.Item(0)
    o.Width = epsilon
    o.Height = epsilon
    o.Update()
    o.Origin = p
    o.Origin += _r.RelativePoint(o.BoundingBox)

   End If

   ' The collection is updated once, after every shape has been moved.
   _ways.Update()
  End Sub

  ''' <summary>
  ''' Side One follows the base feeder layout. Any other side lays the device's dependents out with
  ''' the side-B orientation registered for the top direction.
  ''' </summary>
  Public Overrides Sub _prepare_device_for_orientation(device As Device, Optional side As FeederSide = FeederSide.One)
   _check_undo()

   Select Case side
    Case FeederSide.One
     MyBase._prepare_device_for_orientation(device, FeederSide.One)
    Case Else
     device._layout_dependents_figure(_devices_b._device_orientation(Algo._top))
   End Select
  End Sub

  Protected Overrides Function _side_b_orientation() As Algo.Relative
   Return Algo._bottom
  End Function

  ''' <summary>
  ''' Left empty, so the base receiver layout never runs for this class.
  ''' </summary>
  Public Overrides Sub _layout_dependents_receiver(_r As Algo.Relative)
  End Sub

  ''' <summary>
  ''' Looks for a Cable only in the first supply's side-two list.
  ''' </summary>
  Public Overrides Function _has_conductor() As Boolean
   Dim lindex As UInteger
   Return Receiver._find_device(Of Cable)(Me._external_devices_b(0), lindex, Nothing)
  End Function

  ''' <summary>
  ''' Finds the Cable for the supply and removes at its position twice. This mirrors
  ''' install_conductor, which puts the cable at lindex and the incomer at lindex + 1. On success
  ''' lindex keeps the freed position so a caller can reuse it.
  ''' </summary>
  Public Function _remove_conductor(index As UInteger, ByRef lindex As UInteger, Optional ByRef _label_properties As LabelProperties = Nothing) As Boolean
   _check_undo()
   Dim result = _find_device(Of Cable)(index, lindex, _label_properties)
   If result Then
    _remove_external_device_at(index, lindex, FeederSide.Two)
    _remove_external_device_at(index, lindex, FeederSide.Two)
    Update()
   End If
   Return result
  End Function

  Public Sub install_conductor(index As UInteger, label As String, Optional ByRef _label_properties As LabelProperties = Nothing,
    Optional element As ElectricalOMCommon.element = Nothing)
   _check_undo()

   ' A tie connection means the cable may be drawn from the other end of the tie.
   Dim tie = _tie_of_slot(index)

   If tie IsNot Nothing Then

    ' When the cable end is another slot, any conductor here is removed and the board holding that
    ' end refreshes its tie label. Nothing new is installed on this side.
    If tie.CableEnd IsNot _slot_at(index) Then

     Dim lindex1 As UInteger
     If _remove_conductor(index, lindex1, _label_properties) Then Update()

     Dim sw = tie.CableEnd
     Dim mps = TryCast(sw.ActiveSwitchboard.Internal, MultiPowerSource)
     If mps IsNot Nothing AndAlso mps IsNot Me Then
      mps._refresh_tie_cable_label(TieConnection.SlotOf(sw), tie)
     End If
     Exit Sub
    Else
     ' A tie cable label, when there is one, takes precedence over the label passed in.
     label = If(_tie_cable_label(tie), label)

    End If
   End If

   Dim dev = _default_incomer(element)
   Dim cableShape = New Cable(_padding_bottom_conductor_label)
   Dim lindex As UInteger
   ' When an old conductor is replaced, the new one reuses its slot. Otherwise it is appended at
   ' the end of the list.
   If Not _remove_conductor(index, lindex, _label_properties) Then
    lindex = _position_conductor(_external_devices_b(index))
   End If
   dev._external = True
   cableShape._external = True
   Me._prepare_device_for_orientation(dev, FeederSide.Two)
   Me._prepare_device_for_orientation(cableShape, FeederSide.Two)
   ' The cable goes in first at lindex and the incomer right after it, the order _remove_conductor
   ' depends on.
   Me._install_external_device_at(cableShape, index, lindex, FeederSide.Two)
   Me._install_external_device_at(dev, index, lindex + 1, FeederSide.Two)
   cableShape._apply_label_one(label)
   cableShape._apply_properties_label_one(_label_properties)
   Update()
  End Sub

  ''' <summary>
  ''' Because of the Conditional attribute, calls to this method are dropped from non-DEBUG builds.
  ''' Any exception is swallowed.
  ''' </summary>
  <Conditional("DEBUG")>
  Private Sub _trace_install_conductor(index As UInteger)
   Try
    If ref IsNot Nothing AndAlso ref.TreeNode IsNot Nothing Then
     Dim name = CType(ref.TreeNode, TreeNode).Text.Trim
    End If
   Catch
   End Try

  End Sub

  ''' <summary>
  ''' Returns quietly on a negative index, a tie without a label, a missing list or no Cable. Undo
  ''' is only checked once a relabel is certain.
  ''' </summary>
  Public Sub _refresh_tie_cable_label(index As Integer, _tie As TieConnection)
   If index < 0 Then Exit Sub
   Dim _label = _tie_cable_label(_tie)
   If _label Is Nothing Then Exit Sub
   Dim lst = _external_devices_b(index)
   Dim dev As BaseShape = Nothing
   If lst Is Nothing OrElse Not _conductor_label_q_internal(Of Cable)(dev, lst) OrElse dev Is Nothing Then Exit Sub
   _check_undo()
   dev._apply_label_one(_label)
   Update()
  End Sub

  ''' <summary>
  ''' Works on the owning switchboard's active supply. It returns False when there is no group or
  ''' the active index is negative.
  ''' </summary>
  Public Function _remove_conductor(ByRef lindex As UInteger) As Boolean
   If ref?.Group IsNot Nothing Then
    With CType(ref.Group, SwitchBoardOM)
     If .ActiveSupplyIndex >= 0 Then
      Return _remove_conductor(.ActiveSupplyIndex, lindex)
     End If
    End With
   End If
  End Function

  ''' <summary>
  ''' Returns False when the source has no owning group.
  ''' </summary>
  Public Function _remove_conductor_other_source(supply_index As UInteger, ByRef lindex As UInteger) As Boolean
   If ref?.Group IsNot Nothing Then
    Return _remove_conductor(supply_index, lindex)
   End If

  End Function

  Public Sub install_conductor(label As String)
   If ref?.Group IsNot Nothing Then
    With CType(ref.Group, SwitchBoardOM)
     If .ActiveSupplyIndex >= 0 Then
      install_conductor(.ActiveSupplyIndex, label)
     End If
    End With
   End If
  End Sub

  ''' <summary>
  ''' The supply index is this board's own position in its group's Switchboards list. A negative
  ''' position means nothing is relabelled.
  ''' </summary>
  Public Overrides Sub _conductor_label(_label As String)
   _check_undo()
   Dim sb = ref.Group
   If _label Is Nothing OrElse sb Is Nothing Then Exit Sub
   Dim supply = sb.Switchboards.IndexOf(sb)
   If supply < 0 Then Exit Sub
   _apply_conductor_label(_label, supply)
  End Sub

  ''' <summary>
  ''' Relabels only an existing Cable and does nothing when the supply has none.
  ''' </summary>
  Private Sub _apply_conductor_label(_label As String, _index As UInteger)
   _check_undo()
   Dim lindex As Integer
   Dim params As LabelProperties
   If Not _find_device(Of Cable)(_index, lindex, params) Then Exit Sub
   Dim bs = _external_devices_b(_index)(lindex)

   bs._apply_label_one(_label)
  End Sub

  ''' <summary>
  ''' Each install_incomer_* method takes its insertion slot from the matching _position_* helper,
  ''' run on the supply's current list.
  ''' </summary>
  Public Sub install_incomer_isolator(device As Device, index As UInteger)
   _check_undo()
   install_external_device_at(device, index, _position_isolator(_external_devices_b(index)), FeederSide.Two)
  End Sub

  Public Sub install_incomer_cpd(device As Device, index As UInteger)
   _check_undo()
   install_external_device_at(device, index, _position_cpd(_external_devices_b(index)), FeederSide.Two)
  End Sub

  Public Sub install_incomer_rcd(device As Device, index As UInteger)
   _check_undo()
   install_external_device_at(device, index, _position_rcd(_external_devices_b(index)), FeederSide.Two)
  End Sub

  Public Sub install_incomer_spd(device As Device, index As UInteger, position As Integer)
   _check_undo()
   install_external_device_at(device, index, _position_spd(_external_devices_b(index), position), FeederSide.Two)
  End Sub

  Public Sub install_incomer_gemcreader(device As Device, index As Integer, position As Integer)
   _check_undo()
   install_external_device_at(device, index, _position_gemcreader(_external_devices_b(index)), FeederSide.Two)
  End Sub

  ''' <summary>
  ''' The switch counts as open when an OpenCoupler is in the first side-B coupled list.
  ''' </summary>
  Public Function _switch_open() As Boolean
   Dim lindex As UInteger
   Return Receiver._find_device(Of OpenCoupler)(_coupled_devices_b(0), lindex, Nothing)
  End Function

  Public Overrides Sub remove_external_device_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
   MyBase.remove_external_device_at(index, lindex, side)
  End Sub

  Protected Overloads Function _find_device(Of T As Class)(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties) As Boolean
   Return Receiver._find_device(Of T)(_external_devices_b._devices(index), lindex, _label_properties)
  End Function

  ''' <summary>
  ''' Sets lindex to Nothing when no T is found. After a removal it is stepped back by one, so a
  ''' device found at 3 yields 2, the slot before the removed one.
  ''' </summary>
  Protected Overloads Sub _find_and_remove_device(Of T As Class)(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
   If Not _find_device(Of T)(index, lindex, _label_properties) Then
    lindex = Nothing
    Exit Sub
   End If
   _check_undo()
   remove_external_device_at(index, lindex, FeederSide.Two)
   lindex -= 1
  End Sub

  Public Overloads Sub _remove_incomer_cpd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
   _check_undo()
   _find_and_remove_device(Of CPD)(index, lindex, _label_properties)
  End Sub

  Public Overloads Sub _remove_incomer_rcd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
   _check_undo()
   _find_and_remove_device(Of RCD)(index, lindex, _label_properties)
  End Sub

  Public Sub _remove_incomer_spd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
   _check_undo()
   _find_and_remove_device(Of SPDDevice)(index, lindex, _label_properties)
  End Sub

  Public Sub _remove_incomer_isolator(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
   _check_undo()
   _find_and_remove_device(Of Isolator)(index, lindex, _label_properties)
  End Sub

  Public Sub _remove_incomer_gemcreader(index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
   _check_undo()
   _find_and_remove_device(Of IncomerGEMCreader)(index, lindex, _label_properties)
  End Sub

  Public Sub _remove_pv_oprimiser(index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
   _check_undo()
   _find_and_remove_device(Of PVOptimiser)(index, lindex, _label_properties)
  End Sub

  ''' <summary>
  ''' Conductors are always appended, so the position is the current count.
  ''' </summary>
  Public Overrides Function _position_conductor(l As LinkedList(Of BaseShape)) As Object
   Return l.Count
  End Function

  ''' <summary>
  ''' Fallback slot: at the first Switch, else just after the Bridge, else the head of the list.
  ''' </summary>
  Protected Function _default_index(l As LinkedList(Of BaseShape)) As UInteger
   Dim index As Object
   If Receiver._find_device(Of [Switch])(l, index, Nothing) Then
    Return index
   ElseIf Receiver._find_device(Of Bridge)(l, index, Nothing) Then
    Return index + 1
   Else
    Return 0
   End If
  End Function

  ''' <summary>
  ''' Coupler fallback: at the Incomer or a coupler, else the last index.
  ''' </summary>
  Protected Function _default_index_coupler(l As LinkedList(Of BaseShape)) As UInteger
   Dim index As Object
   Dim result = (Receiver._find_device(Of Incomer)(l, index, Nothing) OrElse _
     (Receiver._find_device(Of MultiPowerSource.ClosedCoupler)(l, index, Nothing) OrElse _
      Receiver._find_device(Of MultiPowerSource.OpenCoupler)(l, index, Nothing)))
   If result Then
    Return index
   Else
    Return l.Count - 1
   End If
  End Function

  ''' <summary>
  ''' An RCD wins immediately, putting the CPD right after it. Otherwise the slot follows the last
  ''' Isolator, so [Switch, Isolator, X] gives 2.
  ''' </summary>
  Public Function _position_cpd(l As LinkedList(Of BaseShape)) As Object
   Dim index As Object
   For i As Integer = 0 To l.Count - 1
    If TypeOf l(i) Is Isolator Then
     index = i
    ElseIf TypeOf l(i) Is RCD Then
     Return i + 1
    End If
   Next

   If index IsNot Nothing Then
    Return index + 1

   Else
    Return _default_index(l)

   End If
  End Function

  ''' <summary>
  ''' A CPD seen first returns the index before it (a CPD at 3 gives 2). Otherwise the slot follows
  ''' the last Isolator seen before any CPD.
  ''' </summary>
  Public Function _position_rcd(l As LinkedList(Of BaseShape)) As Object
   Dim index As Object
   For i As Integer = 0 To l.Count - 1
    If TypeOf l(i) Is Isolator Then
     index = i
     Continue For
    ElseIf TypeOf l(i) Is CPD Then
     Return i - 1
    End If
   Next

   If index IsNot Nothing Then
    Return index + 1

   Else
    Return _default_index(l)

   End If
  End Function

  ''' <summary>
  ''' Position 0 places the SPD upstream: one before the first RCD or CPD, or one before an Isolator
  ''' at index 2 or more. An Isolator at 4 gives icp 2 and returns 3. An Isolator at 0 or 1 falls
  ''' back to _default_index. Any other position places it downstream: after a CPD immediately, else
  ''' after the last RCD, else after the last Isolator.
  ''' </summary>
  Public Function _position_spd(l As LinkedList(Of BaseShape), position As Integer) As Object
   Dim icp As Integer = -1, irc As Integer = -1
   If position = 0 Then
    For i As Integer = 0 To l.Count - 1
     If TypeOf l(i) Is Isolator Then
      icp = i - 2
      Exit For
     ElseIf TypeOf l(i) Is RCD Then
      Return i - 1
     ElseIf TypeOf l(i) Is CPD Then
      Return i - 1
     End If
    Next
   Else
    For i As Integer = 0 To l.Count - 1
     If TypeOf l(i) Is Isolator Then
      icp = i
     ElseIf TypeOf l(i) Is RCD Then
      irc = i + 1
     ElseIf TypeOf l(i) Is CPD Then
      Return i + 1
     End If
    Next
   End If
   If irc >= 0 Then
    Return irc
   ElseIf icp >= 0 Then
    Return icp + 1
   Else
    Return _default_index(l)
   End If

  End Function

  ''' <summary>
  ''' An RCD returns one before its index. Otherwise the slot is one before the last CPD, else the
  ''' default.
  ''' </summary>
  Public Function _position_isolator(l As LinkedList(Of BaseShape)) As Object
   Dim index As Object

   For i As Integer = 0 To l.Count - 1
    If TypeOf l(i) Is RCD Then
     Return i - 1
    ElseIf TypeOf l(i) Is CPD Then
     index = i
    End If
   Next

   If index IsNot Nothing Then
    Return index - 1
   Else
    Return _default_index(l)
   End If
  End Function

  ''' <summary>
  ''' The coupled variants insert at the found device rather than beside it, and fall back to
  ''' _default_index_coupler.
  ''' </summary>
  Public Function _position_coupled_cpd(l As LinkedList(Of BaseShape)) As Object
   Dim index As Object
   For i As Integer = 0 To l.Count - 1
    If TypeOf l(i) Is Isolator Then
     index = i
    ElseIf TypeOf l(i) Is RCD Then
     Return i
    End If
   Next

   If index IsNot Nothing Then
    Return index

   Else
    Return _default_index_coupler(l)

   End If
  End Function

  ''' <summary>
  ''' Puts the conductor just before the first coupler, or at 0 when the coupler heads the list.
  ''' </summary>
  Public Function _position_coupled_conductor(l As LinkedList(Of BaseShape)) As Object
   For i As Integer = 0 To l.Count - 1
    If TypeOf l(i) Is MultiPowerSource.ClosedCoupler OrElse TypeOf l(i) Is MultiPowerSource.OpenCoupler Then
     If i > 0 Then
      Return i - 1
     Else
      Return i
     End If
    End If
   Next

   Return _default_index_coupler(l)
  End Function

  ''' <summary>
  ''' Goes after a CPD found first, else after the last Isolator.
  ''' </summary>
  Public Function _position_coupled_rcd(l As LinkedList(Of BaseShape)) As Object
   Dim index As Object
   For i As Integer = 0 To l.Count - 1
    If TypeOf l(i) Is Isolator Then
     index = i
     Continue For
    ElseIf TypeOf l(i) Is CPD Then
     Return i + 1
    End If
   Next

   If index IsNot Nothing Then
    Return index + 1

   Else
    Return _default_index_coupler(l)

   End If

  End Function

  ''' <summary>
  ''' Goes at the first RCD, else at the last CPD.
  ''' </summary>
  Public Function _position_coupled_isolator(l As LinkedList(Of BaseShape)) As Object
   Dim index As Object

   For i As Integer = 0 To l.Count - 1
    If TypeOf l(i) Is RCD Then
     Return i
    ElseIf TypeOf l(i) Is CPD Then
     index = i
    End If
   Next

   If index IsNot Nothing Then
    Return index

   Else
    Return _default_index_coupler(l)

   End If

  End Function

  ''' <summary>
  ''' The matrix copy has its offset cleared, so only the rotation of the unit -X vector counts. The
  ''' resulting orientation is looked up in the side-A coupled list.
  ''' </summary>
  Protected Function _previous_from_orientation(_orientation As Algo.Relative)
   Dim pt As New gPoint(-1, 0, 0)
   Dim a As New gPoint
   Dim _m As Matrix = ECSMatrix.Clone
   _m.Offset = New gPoint
   _m.ScaleMatrix(1.0, 1.0, 1.0)
   _m.TransformPt(pt, a)
   Dim result = _orientation_from_vector(a)
   Return _coupled_devices_a._device_orientation(result)
  End Function

  ''' <summary>
  ''' Same as the previous-orientation lookup, but for +X and the side-B coupled list.
  ''' </summary>
  Protected Function _next_from_orientation(_orientation As Algo.Relative)
   Dim pt As New gPoint(1, 0, 0)
   Dim a As New gPoint
   ECSMatrix.TransformPt(pt, a)
   Dim _m As Matrix = ECSMatrix.Clone
   _m.Offset = New gPoint
   _m.ScaleMatrix(1.0, 1.0, 1.0)
   _m.TransformPt(pt, a)
   Dim result = _orientation_from_vector(a)
   Return _coupled_devices_b._device_orientation(result)
  End Function

  Protected Sub _prepare_coupled_devices()
   _prepare_coupled_devices_a()
   _prepare_coupled_devices_b()
  End Sub

  ''' <summary>
  ''' Left empty, so the base side-B way preparation never runs for this class.
  ''' </summary>
  Protected Overrides Sub _prepare_ways_b()
  End Sub


  ''' <summary>
  ''' Coupled devices are prepared last, after the ECS undo check and the base preparations.
  ''' </summary>
  Public Overrides Sub _preparations()
   _check_preparations()
   _check_undo_ecs_matrix()
   MyBase._preparations()
   _prepare_coupled_devices()
  End Sub

  ''' <summary>
  ''' The label height is taken before the text changes and is handed to _preparations_label_two.
  ''' The insertion point is saved before _raise_needs_preparation and restored after it, so the
  ''' label keeps its place.
  ''' </summary>
  Public Overrides Sub _apply_label_two(label As String, Optional _scale As Boolean = True)
   _check_undo()
   _check_label_two()
   _label_two.SetUnRegisterDocument(Document)
   _label_two.setDocumentDefaults()
   Dim height = _label_two.BoundingBox.Height
   _set_label_two(label)
   If _scale Then
    _standard_label_two_scale()
   ElseIf _label_two_scaled Then
    Update()
   End If
   Dim insertionPoint = _label_two.InsertionPoint.Clone
   _raise_needs_preparation()
   _label_two.InsertionPoint = insertionPoint
   _label_two.Update()
   _preparations_label_two(height)
  End Sub


 End Class
End Namespace
