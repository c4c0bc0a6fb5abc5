' Supplies property-grid support for showing and editing the protective device chosen for a
' circuit element, and maps a drawn schematic shape back to the tree node that owns it.
' DeviceInConverter shows an IntermediateDevice as a manufacturer\type\family\ratingA path. Its
' nested editor opens a modal selection dialog and writes the choice back onto the element inside
' one undo step, with redraw and layout suspended. It then reruns layouts, recalculation and the
' tree selection. IntermediateDevice pairs an element with a device position and exposes the same
' path parts as separate strings, while getTreenode in PropertySchematicItems resolves a shape's
' node through multi-source switchboards, busbar trunking sections, coupled devices and tie slots.
Imports SchematicsVDF.VDFTypes
Imports SchematicsVDF.VDFTypes.ShapeFunctions
Imports SchematicsVDF.VDFTypes.PrimitiveVDF
Imports System.ComponentModel
Imports SchematicsVDF.VDFTypes.OtherConverters
Imports System.Net.Mime.MediaTypeNames
Imports System.Web
Imports System.Drawing.Printing
Imports DevExpress.XtraGauges.Base
Imports SchematicsVDF.DesignBlockShapes.VDFRectangularBlocks
Imports System.ComponentModel.TypeConverter
Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon
Imports ElectricalOMCommon.ProgressMessageDelegate
Imports PelmeRa.VDFTypes
Imports DevExpress.Utils
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports PelmeRa
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Tree

''' <summary>
''' Gives the property grid its text for an IntermediateDevice while keeping its properties
''' expandable beneath that text.
''' </summary>
Public NotInheritable Class DeviceInConverter
    Inherits ExpandableObjectConverter

    ''' <summary>
    ''' The same string is returned whatever destType is asked for. For example, manufacturer "M",
    ''' type "T", family "F" and rating 16 give "M\T\F\16A".
    ''' </summary>
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destType As System.Type) As Object
        If value IsNot Nothing And TypeOf value Is IntermediateDevice Then
            With DirectCast(value, IntermediateDevice)
                If .DevicePosition = IntermediateDevice.EnumDevicePosition.CPD Then
                    Return .element.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" &
                        .element.DeviceInSC.DeviceFamelyParent.DeviceType.Name & "\" &
                        .element.DeviceInSC.DeviceFamelyParent.Name & "\" & .element.DeviceInSC.Rating & "A"

                End If
            End With
        End If
        ' Values that are not IntermediateDevice, and every position other than CPD, get Nothing,
        ' so RCD and the In* positions show no text.
        Return Nothing
    End Function

    ''' <summary>
    ''' Modal editor that lets the user pick a new protective device for the element behind the
    ''' edited property value.
    ''' </summary>
    Class DeviceInSelectionPropertyGridEditor
        Inherits UITypeEditor

        ' Methods
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            ' Modal style makes the grid show an ellipsis button that calls EditValue.
            Return UITypeEditorEditStyle.Modal
        End Function


        ''' <summary>
        ''' The three flags below record which suspensions are currently active, so the Catch block
        ''' undoes exactly those and nothing more. On success the same IntermediateDevice is
        ''' returned, and because its properties read live from the element, the grid then shows the
        ''' new device.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            Dim m As main = Nothing
            Dim _ptr As Guid = Guid.Empty
            Dim _ptr_layout As Guid = Guid.Empty
            Dim _undo_number As Integer
            Dim _redraw_disabled As Boolean = False
            Dim _layout_disabled As Boolean = False
            Dim _undo_open As Boolean = False
            Try
                Dim editorService As IWindowsFormsEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If (editorService IsNot Nothing) Then
                    Dim intermediate_dev As IntermediateDevice
                    ' With a single selection the instance is the CPDPropertySchematicItems
                    ' wrapper. Otherwise it is indexed, and only the first selected item's device
                    ' is edited. Members are reached by late binding.
                    If TypeOf (context.Instance.OriginalObject) Is CPDPropertySchematicItems Then
                        intermediate_dev = CType(context.Instance.OriginalObject.DeviceIn, IntermediateDevice)
                    Else
                        intermediate_dev = CType(context.Instance(0).OriginalObject.DeviceIn, IntermediateDevice)
                    End If
                    Dim parentelement As element = intermediate_dev.element
                    Dim i As New CircuitDetailsPDSelection
                    m = CType(intermediate_dev.element.___main, main)
                    ' Seeds the selector with the element's current DC flag, voltage, poles,
                    ' device, settings, Ikm and parallel-protection values, using the IKM
                    ' selection type.
                    i.ProtectiveDeviceSelectorControl1.Init(m, 1, parentelement.DC, _
                                                 parentelement.getVoltsForPDSelection(), parentelement._CPDPoles, _
                                                            parentelement.DeviceInSC, _
                                                            parentelement.DeviceSettings, _
                                                            pdselector2.EnumSelectionType.IKM, parentelement.DC_Ikm, _
                                                            parentelement.ParallelProtection, parentelement.ParallelProtectionDerating, parentelement.rcbo_type)
                    ' Cancelling changes nothing and falls through to return the unchanged device.
                    If i.ShowDialog() = DialogResult.OK Then
                        'make an undo procedure for the new CPD device
                        m.Cursor = Cursors.WaitCursor
                        _ptr = New Guid
                        _ptr_layout = New Guid
                        ' DisableRedraw and DisableLayout each return a token that must be handed
                        ' back to the matching Enable call.
                        _ptr = m.__schematics_control._ptr_root.DisableRedraw
                        _redraw_disabled = True
                        _ptr_layout = m.__schematics_control._ptr_root.DisableLayout
                        _layout_disabled = True
                        ' The parent layout is collected so it can be relaid once layout is
                        ' re-enabled; the Contains check keeps each layout in the list once.
                        Dim adjust_layouts_list As New List(Of LayoutOM)
                        If parentelement.Parent IsNot Nothing Then
                            If Not adjust_layouts_list.Contains(parentelement.Parent.ExtendedTag) Then adjust_layouts_list.Add(parentelement.Parent.ExtendedTag)
                        End If
                        _undo_number = 0
                        ' The number from BeginUndo is passed to EndUndo, so every change made
                        ' until then, including the layout runs, becomes a single undo step.
                        _undo_number = m.BeginUndo("Property protective device edit", True, False)
                        _undo_open = True
                        ' Clearing the checkbox only turns useCPD off; the previous device key,
                        ' settings, poles and current-limiting flag stay on the element.
                        If Not i.CheckBoxUse.Checked Then
                            parentelement.useCPD = False
                        Else
                            parentelement.useCPD = True
                            parentelement.PDSCID = i.ProtectiveDeviceSelectorControl1._DeviceIn.Key
                            parentelement.DeviceSettings = i.ProtectiveDeviceSelectorControl1._DeviceSettings
                            parentelement.CPDPoles = i.ProtectiveDeviceSelectorControl1.ComboBoxPoles.SelectedItem
                            parentelement.UseLimited = i.ProtectiveDeviceSelectorControl1.CheckBoxCurrentLimiting.Checked
                        End If
                        ' The name prefix decides which circuit editor re-applies the element.
                        ' That editor is loaded with it and its Button1_Click is run with
                        ' FromCableChange true, which is reset afterwards. Elements with other
                        ' prefixes skip this step.
                        If parentelement.Name.StartsWith("ELEMENT") Then
                            m.FinalCircuitEditorForGrid.FromCableChange = True
                            m.FinalCircuitEditorForGrid.this = parentelement
                            m.FinalCircuitEditorForGrid.Dialog1_Load()
                            m.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                            m.FinalCircuitEditorForGrid.FromCableChange = False
                        ElseIf parentelement.Name.StartsWith("DB") Then
                            m.DBCircuitEditor1.FromCableChange = True
                            m.DBCircuitEditor1.this = parentelement
                            m.DBCircuitEditor1.Dialog1_Load()
                            m.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                            m.DBCircuitEditor1.FromCableChange = False
                        End If
                        m.TreeView1.RaiseStopPastingTree()
                        ' Layout must be enabled again before _RunLayout is called below.
                        m.__schematics_control._ptr_root.EnableLayout(_ptr_layout)
                        _layout_disabled = False
                        For Each _layout As LayoutOM In adjust_layouts_list
                            ' An acting extension board is swapped for the layout returned by
                            ' _obtain_upstream_db, and that layout is the one that runs.
                            If _layout._acting_extension Then
                                _layout = CType(_layout, ExtensionBoardOM)._obtain_upstream_db
                            End If
                            _layout._RunLayout()
                        Next
                        ' The undo group is closed only after the layouts have run, so their
                        ' changes are undone together with the device edit.
                        m.EndUndo(_undo_number)
                        _undo_open = False
                        ' BypasCircuitDetails is true only around this synthetic AfterSelect call,
                        ' which refreshes the views for the node that is already selected.
                        m.BypasCircuitDetails = True
                        m.TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(m.TreeView1.SelectedNode))
                        m.BypasCircuitDetails = False
                        m.updatecalcs(False)
                        m.is_save()
                        ' Redraw comes back last, after recalculation and the save-state update,
                        ' so the schematic repaints once with the final state.
                        m.__schematics_control._ptr_root.EnableRedraw(_ptr, True)
                        _redraw_disabled = False
                        m.Cursor = Cursors.Default

                    End If
                    Return intermediate_dev

                End If
            Catch ex As Exception
                ' An edit that had started is closed and restored before the error is passed on.
                If _redraw_disabled Then
                    ' The flags are checked because the error may come between suspensions. The
                    ' order follows the success path: layout first, then the undo group, then
                    ' redraw. Throw rethrows the original exception.
                    If _layout_disabled Then m.__schematics_control._ptr_root.EnableLayout(_ptr_layout)
                    If _undo_open Then m.EndUndo(_undo_number)
                    m.__schematics_control._ptr_root.EnableRedraw(_ptr, True)
                    m.Cursor = Cursors.Default
                    Throw
                End If
            End Try
            ' Reached when the editor service is missing or a step before the edit starts throws.
            Return Nothing

        End Function
    End Class
End Class
''' <summary>
''' View of one of an element's devices for a given position; its text in the grid comes from
''' DeviceInConverter.
''' </summary>
<TypeConverter(GetType(DeviceInConverter))>
Public Class IntermediateDevice
    Public element As element
    ''' <summary>
    ''' Only the CPD position produces values from the properties below.
    ''' </summary>
    Public DevicePosition As EnumDevicePosition
    Enum EnumDevicePosition
        CPD
        RCD
        InCPD
        InRCD
        InSwitch
    End Enum
    ''' <summary>
    ''' Like Type, Famely and Rating, this returns Nothing when there is no element or the position
    ''' is not CPD. Each property reads through DeviceInSC on every call, so it always reflects the
    ''' element's current device.
    ''' </summary>
    Public ReadOnly Property Manufacture As String
        Get
            If Not element Is Nothing Then
                If DevicePosition = EnumDevicePosition.CPD Then
                    Return element.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property Type As String
        Get
            If Not element Is Nothing Then
                If DevicePosition = EnumDevicePosition.CPD Then
                    Return element.DeviceInSC.DeviceFamelyParent.DeviceType.Name
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property Famely As String
        Get
            If Not element Is Nothing Then
                If DevicePosition = EnumDevicePosition.CPD Then
                    Return element.DeviceInSC.DeviceFamelyParent.Name
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property Rating As String
        Get
            If Not element Is Nothing Then
                If DevicePosition = EnumDevicePosition.CPD Then
                    ' The rating is joined with the unit letter, so a rating of 32 reads "32A".
                    Return element.DeviceInSC.Rating & "A"
                End If
            End If
        End Get
    End Property

    Public Sub New(ByVal e As element, ByVal position As EnumDevicePosition)

        element = e
        DevicePosition = position

    End Sub

End Class

''' <summary>
''' Base for property-grid items drawn from schematic shapes. It holds a display name, defaulting to
''' "Symbol", and the element being edited; subclasses supply the shape through BaseShape.
''' </summary>
Public MustInherit Class PropertySchematicItems


    Public Name As String = "Symbol"
    Public _element As element
    ''' <summary>
    ''' Declared order makes No 0 and Yes 1.
    ''' </summary>
    Enum EnumYesNo
        No
        Yes
    End Enum

    Public MustOverride ReadOnly Property BaseShape As VDFTypes.BaseShape

    ''' <summary>
    ''' Fills _element only when it is still unset, so the first successful call wins. The node from
    ''' getTreenode is kept only if it is a DeviceA or DeviceB node. Its two output flags are
    ''' discarded, and a Nothing result leaves _element unchanged.
    ''' </summary>
    Public Sub SetElement(_Shape As ProtectiveDevice)

        If Not _Shape Is Nothing Then
            If _element Is Nothing Then 'For Rcd + Cpd
                Dim n As Tree.TreeNode
                Dim _shape2 As VDFTypes.ProtectiveDevice
                _shape2 = _Shape
                Dim ignored As Boolean
                Dim other_ignored As Boolean
                n = getTreenode(_shape2, ignored, other_ignored)
                If Not n Is Nothing Then
                    If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DeviceA OrElse n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DeviceB Then
                        _element = CType(n, element)
                    Else
                        _element = Nothing
                    End If
                End If


            End If

        End If
    End Sub
    ''' <summary>
    ''' True only when the shape sits on side B of a multi-source circuit on a switchboard and the
    ''' root container reports a tie device owning that way. Every missing link returns False; a
    ''' missing root container makes the comparison Nothing IsNot Nothing, which is also False.
    ''' </summary>
    Shared Function _at_tie_feeding_end(_shape As VDFTypes.BaseShape) As Boolean
        Dim owning_ckt As Primitives.CircuitOM =
            TryCast((If(_shape IsNot Nothing, _shape._owner, Nothing)), Primitives.CircuitOM)
        If owning_ckt Is Nothing OrElse owning_ckt.TreeNode Is Nothing Then Return False
        Dim sbd As Primitives.SwitchBoardOM = TryCast(owning_ckt.TreeNode.Tag, Primitives.SwitchBoardOM)
        Dim pw As VDFTypes.MultiPowerSource = TryCast(owning_ckt.Internal, VDFTypes.MultiPowerSource)
        If sbd Is Nothing OrElse pw Is Nothing Then Return False
        Dim way As Integer = pw.get_way_of_device_at_side_b(_shape)
        If way < 0 Then Return False
        Return sbd._obtain_root_container?.TieDeviceOwnerOfSlot(sbd, way) IsNot Nothing
    End Function
    ''' <summary>
    ''' The branches are tried in order: multi-source incomer, busbar section, final circuit,
    ''' childless power source, any other incomer, group member, then the owner itself. The
    ''' multi-source and switchboard-pair cases continue to the switchboard resolution further down.
    ''' needsActivation is only ever set True here, so callers must initialise it.
    ''' </summary>
    Public Function getTreenode(_shape As VDFTypes.BaseShape, ByRef couple_devices_message As Boolean, ByRef needsActivation As Boolean) As Tree.TreeNode

        couple_devices_message = False
        Dim myowner As Primitives.CircuitOM = Nothing
        ' A shape whose owner is not a CircuitOM yields Nothing.
        If Not _shape._owner Is Nothing AndAlso TypeOf _shape._owner Is Primitives.CircuitOM Then
            myowner = _shape._owner
        End If
        If Not myowner Is Nothing Then
            Dim _sbdTag As Primitives.SwitchBoardOM = TryCast((myowner.TreeNode.Tag), Primitives.SwitchBoardOM)
            Dim _groupTag As Primitives.GroupOM = TryCast((myowner.TreeNode.Tag), Primitives.GroupOM)
            Dim paircktBase As VDFTypes.MultiPowerSource
            Dim paircktway As Integer
            Dim sideB As Boolean = False
            ' For a multi-source incomer, its side-B way is kept in paircktway and sideB is set,
            ' to be resolved against the switchboards below.
            If TypeOf myowner.Internal Is VDFTypes.MultiPowerSource AndAlso
                (TypeOf _shape Is VDFTypes.ClosedSwitch OrElse
                    TypeOf _shape Is VDFTypes.IncomerCPD OrElse
                    TypeOf _shape Is VDFTypes.IncomerRCD OrElse
                   TypeOf _shape Is VDFTypes.IncomerSPDDevice OrElse
                   TypeOf _shape Is VDFTypes.IncomerIsolator OrElse
                   TypeOf _shape Is VDFTypes.Cable OrElse
                    TypeOf _shape Is VDFTypes.Conductor OrElse TypeOf _shape Is VDFTypes.ProtectiveDevice) AndAlso
                myowner.Internal.search_incomer_device(_shape) Then
                '_shape is the incomer

                paircktBase = myowner.Internal
                paircktway = paircktBase.get_way_of_device_at_side_b(_shape)
                sideB = True

                ' A shape with no side-B way on a coupled switchboard reports coupling and returns
                ' Nothing. On an uncoupled one, the negative way later fails the range check and
                ' also gives Nothing.
                If paircktway < 0 Then
                    If _sbdTag.IsCoupled Then
                        couple_devices_message = True
                        Return Nothing
                    End If

                End If
            ElseIf TypeOf myowner.Internal Is VDFTypes.BusBarTrunkingSection Then
                ' Side-B ways map to the second half of the group's circuits and side-A ways to
                ' the first. For example, with 8 circuits, side-B way 1 gives Circuits(5) and
                ' side-A way 1 gives Circuits(1). Any exception is swallowed and Nothing returned.
                Try
                    Dim busbar_section As VDFTypes.BusBarTrunkingSection = CType(myowner.Internal, VDFTypes.BusBarTrunkingSection)
                    paircktway = busbar_section.get_way_of_device_at_side_b(_shape)
                    Dim ways As Double
                    If paircktway >= 0 Then
                        ways = CType(CType(busbar_section.ref, Primitives.CircuitOM).Group, Primitives.GroupOM).Circuits.Length / 2
                        Return CType(CType(busbar_section.ref, Primitives.CircuitOM).Group, Primitives.GroupOM).Circuits(ways + paircktway).TreeNode


                    Else
                        paircktway = busbar_section.get_way_of_device_at_side_a(_shape)
                        If paircktway >= 0 Then
                            Return CType(CType(busbar_section.ref, Primitives.CircuitOM).Group, Primitives.GroupOM).Circuits(paircktway).TreeNode
                        End If

                    End If

                Catch ex As Exception
                End Try
                Return Nothing

            ElseIf TypeOf myowner.Internal Is VDFTypes.FinalCircuit Then
                ' Final circuits and childless power sources resolve to the owner's own node.
                Return myowner.TreeNode
            ElseIf TypeOf myowner.Internal Is VDFTypes.PowerSource AndAlso myowner.TreeNode.Nodes.Count = 0 Then
                Return myowner.TreeNode

            ElseIf (TypeOf _shape Is VDFTypes.ClosedSwitch OrElse
                    TypeOf _shape Is VDFTypes.IncomerCPD OrElse
                    TypeOf _shape Is VDFTypes.IncomerRCD OrElse
                   TypeOf _shape Is VDFTypes.IncomerSPDDevice OrElse
                   TypeOf _shape Is VDFTypes.IncomerIsolator OrElse
                   TypeOf _shape Is VDFTypes.Cable OrElse
                    TypeOf _shape Is VDFTypes.Conductor OrElse TypeOf _shape Is VDFTypes.ProtectiveDevice) AndAlso
                myowner.Internal.search_incomer_device(_shape) Then
                Return myowner.TreeNode

            ElseIf Not _groupTag Is Nothing Then 'for coupled devices
                ' The device's module number is the starting index into the group's circuits;
                ' coupled devices are checked first.
                Dim mygrouptag As Primitives.LayoutOM = _groupTag
                Dim mymodule As UInteger = CType(_shape, VDFTypes.Device)._module

                If TypeOf (mygrouptag) Is Primitives.SwitchBoardOM Then
                    With DirectCast(mygrouptag, Primitives.SwitchBoardOM)
                        Dim ppw As VDFTypes.MultiPowerSource = .Internal
                        ' Only the list at index 0 of each coupled set is searched. A match on
                        ' side A returns the previous switchboard's node, and a match on side B
                        ' returns the next one's.
                        For Each itm As VDFTypes.BaseShape In ppw._coupled_devices_a._devices(0)
                            If CType(itm, VDFTypes.Device) Is _shape Then
                                couple_devices_message = True
                                Return DirectCast(mygrouptag, Primitives.SwitchBoardOM).SwitchboardPrevious.TreeNode
                            End If
                        Next
                        For Each itm As VDFTypes.BaseShape In ppw._coupled_devices_b._devices(0)
                            If CType(itm, VDFTypes.Device) Is _shape Then
                                couple_devices_message = True
                                Return DirectCast(mygrouptag, Primitives.SwitchBoardOM).SwitchboardNext.TreeNode
                            End If
                        Next

                    End With
                End If
                ' The module number is shifted to an index across all ways. On a non-switchboard
                ' db with kind other than "0", side-B devices move past the side-two ways. In a
                ' leveled group, a device not on the owner's side A moves past the owner's ways
                ' and past each lower level before its own. For example, owner 4 ways, levels of 3
                ' and 5, module 2 on the second level gives 2+4+3=9.
                If TypeOf _shape._owner.Treenode Is db Then
                    With DirectCast(_shape._owner.Treenode, db)
                        If Not .isSwitchboard AndAlso .kind <> "0" Then
                            'element of switchboard exit
                            If mygrouptag.Internal.get_way_of_device_at_side_b(_shape) >= 0 Then
                                mymodule += mygrouptag.Internal._number_of_ways(VDFTypes.FeederSide.Two)
                            End If

                        ElseIf Not _shape._owner.Group Is Nothing AndAlso TypeOf _shape._owner.Group Is Primitives.LeveledOM Then
                            If _shape._owner.Internal.get_way_of_device_at_side_a(_shape) < 0 Then
                                mymodule += _shape._owner.Internal.number_ways
                                Dim low_levels = _shape._owner.Group.LowerLevels
                                For Each klev As VDFTypes.LowerLeveledFeeder In low_levels
                                    If klev.get_way_of_device_at_side_a(_shape) >= 0 Then
                                        Exit For
                                    Else
                                        mymodule += CType(klev, VDFTypes.CustomFeeder).number_ways
                                    End If
                                Next
                            End If
                        End If
                    End With

                End If

                paircktway = CType(mymodule, Integer)
                Try
                    ' A failed lookup or cast here returns Nothing.
                    Dim pairCircuit As Primitives.CircuitOM = CType(mygrouptag, Primitives.ExposedGroupOM)._circuit(paircktway)
                    ' For a switchboard pair, the index becomes the position of the switchboard
                    ' whose supply slot matches this index and this owner's group; resolution
                    ' continues below.
                    If TypeOf (pairCircuit) Is Primitives.SwitchBoardOM Then
                        _sbdTag = CType(pairCircuit, Primitives.SwitchBoardOM)
                        paircktBase = _sbdTag.Internal
                        For Each s In _sbdTag.Switchboards

                            Dim switchboardIndex As Integer = _sbdTag.Switchboards.IndexOf(s)
                            If _sbdTag.SuppliesIndexes(CType(switchboardIndex, UInteger)) = paircktway AndAlso _sbdTag.Supplies(CType(switchboardIndex, UInteger)) Is myowner.Group Then
                                paircktway = switchboardIndex
                                Exit For
                            End If
                        Next
                    ElseIf Not pairCircuit Is Nothing Then
                        Return pairCircuit.TreeNode
                    Else
                        Return Nothing
                    End If
                Catch ex As Exception
                    Return Nothing

                End Try

            Else
                ' Anything else resolves to its owner's node.
                Return myowner.TreeNode
            End If
            ' A tie cable owner, checked only for cables, and then a tie device owner for the slot
            ' take priority over choosing a switchboard.
            If Not _sbdTag Is Nothing Then

                Dim tie_dev_owner = If(_shape IsNot Nothing AndAlso TypeOf _shape Is VDFTypes.Cable,
                                              _sbdTag._obtain_root_container?.TieCableOwnerOfSlot(_sbdTag, paircktway),
                                              Nothing)
                If tie_dev_owner IsNot Nothing Then
                    Return tie_dev_owner
                End If
                tie_dev_owner = _sbdTag._obtain_root_container?.TieDeviceOwnerOfSlot(_sbdTag, paircktway)
                If tie_dev_owner IsNot Nothing Then
                    Return tie_dev_owner
                End If

                ' Ways outside the switchboard list give Nothing.
                If paircktway < 0 OrElse paircktway >= _sbdTag.Switchboards.Length Then Return Nothing

                ' If the switch at that way is closed and the active board is coupled, a
                ' single-source supply resolves to the first child of the nearest supply ancestor,
                ' and otherwise to the active board. A side-B incomer that feeds an inactive board
                ' returns that board and sets needsActivation. An open switch returns the board at
                ' that way directly.
                If paircktBase._find_switch_closed(CType(paircktway, UInteger)) Then
                    If CType(_sbdTag.ActiveSwitchboard, Primitives.GroupOM).IsCoupled Then
                        If TypeOf (_sbdTag.Supplies(paircktway)) Is Primitives.SingleSourceOM Then
                            Dim mynode As Tree.TreeNode = CType(_sbdTag.ActiveSwitchboard, Primitives.CircuitOM).TreeNode
                            ' The walk stops at the first supply ancestor or at the root.
                            Do Until TypeOf (mynode) Is supply
                                mynode = mynode.Parent
                                If mynode Is Nothing Then Exit Do
                            Loop
                            If TypeOf (mynode) Is supply Then
                                Return mynode.Nodes(0)
                            Else
                                Return Nothing
                            End If

                        End If
                        Return CType(_sbdTag.ActiveSwitchboard, Primitives.CircuitOM).TreeNode

                    ElseIf sideB AndAlso _sbdTag.Switchboards.IndexOf(_sbdTag.ActiveSwitchboard) <> paircktway Then
                        needsActivation = True
                        Return _sbdTag.Switchboards(paircktway).TreeNode
                    Else
                        Return CType(_sbdTag.ActiveSwitchboard, Primitives.CircuitOM).TreeNode
                    End If
                Else
                    Return _sbdTag.Switchboards(paircktway).TreeNode
                End If

            End If

        Else
            Return Nothing
        End If
        ' Reached when a group member's resolution leaves no switchboard to resolve against.
        Return Nothing
    End Function

End Class
