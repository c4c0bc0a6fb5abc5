' Lays out a source that feeds a group of circuits. Atoms that are not groups are treated as final
' circuits: they are placed, then each gets a conductor drawn. Distribution circuits taken from
' the managed dbs are placed in auto mode relative to the box holding the final circuits, then
' wired together with their triplet pairs. Copying clones each source circuit through a map held
' by the root container. Adjustment either realigns the final circuits in place or reruns the
' whole layout.
Imports PelmeRa.VDFTypes
Imports PelmeRa.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Electrical_Equipment.LowVoltage
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Namespace Layouts
    
    Partial Public Class SourceToGroup(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits DistributionCircuit(Of SourceType, ContainerType)

        Implements Runtime.Serialization.ISerializable
        Public Sub New()
            MyBase.New()
        End Sub

        Protected Sub _default_copy_constructor(cp As SourceToGroup(Of SourceType, ContainerType))
            ' The count comes from this instance's Atoms while entries are read from cp.List by
            ' the same index, so cp.List must hold at least L entries.
            Dim L As UInt32 = [Atoms].Length
            Dim c As RootContainer = _obtain_root_container()

            For i As Int32 = 0 To L - 1
                Dim circuit As CircuitOM = Nothing
                Dim cpcircuit = cp.List.ElementAt(i)
                If Not cpcircuit Is Nothing Then
                    ' The map lives on the root container, so a circuit reached from several
                    ' copied layouts is cloned once and every copy then shares that clone.
                    If c._copied_circuits.ContainsKey(cpcircuit) Then
                        circuit = c._copied_circuits.Item(cpcircuit)
                    Else
                        circuit = cpcircuit.clone_with_treenode()
                        c._copied_circuits(cpcircuit) = circuit
                    End If
                    ' The copy keeps the source index i, and a Nothing entry in cp.List is skipped
                    ' without adding anything.
                    Me._AddCopy(circuit, i)
                    ' Collapsed state is carried over without triggering a layout pass.
                    If cp.List.Collapsed(i) Then
                        Me._CollapseNoLayout(i)
                    End If
                End If
            Next
        End Sub
        Public Overrides Sub Add(who As CircuitOM)
            Dim container As RootContainer = Me._obtain_root_container()
            ' The added circuit passes through _ReorientateDependent with 0 before the base class
            ' stores it.
            Me._ReorientateDependent(who, 0)
            MyBase._Add(who)
        End Sub

        Public Overrides Sub Add(who As CircuitOM, index As UInt32)
            Dim container As RootContainer = Me._obtain_root_container()
            Me._ReorientateDependent(who, 0)
            MyBase._Add(who, index)
        End Sub
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
            ' In compacted mode, only circuits flagged _forced_display are laid out, and the rest
            ' return without drawing.
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            Dim index As Int32 = [Atoms].IndexOf(circuit)
            _playout_final_circuit(Me.Atoms, circuit, index, Me.Internal, Me.fpX, Me.fpY)
            ' Conductors are redrawn for every non-group atom, not only for the circuit just
            ' placed.
            Dim l As IEnumerable(Of CircuitOM) = Me.Atoms.Where(Function(_circuit)
                                                                    Return TryCast(_circuit, GroupOM) Is Nothing
                                                                End Function)
            Me._draw_conductors_final_circuits(l)
            Me._handle_adjustment_dbs(True)
        End Sub

        ''' <summary>
        ''' Same as the overload above, except the caller supplies the index instead of a lookup in
        ''' Atoms.
        ''' </summary>
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInt32, Optional _handle_adjustment As Boolean = True)
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            _playout_final_circuit(Me.Atoms, circuit, index, Me.Internal, Me.fpX, Me.fpY)
            Dim l As IEnumerable(Of CircuitOM) = Me.Atoms.Where(Function(_circuit)
                                                                    Return TryCast(_circuit, GroupOM) Is Nothing
                                                                End Function)
            Me._draw_conductors_final_circuits(l)
            Me._handle_adjustment_dbs(True)
        End Sub


        ''' <summary>
        ''' ByRef replaces the caller's variables, which drops manual-mode circuits from both
        ''' inputs. The dbs stay a deferred query, while the pairs are materialised into a new list.
        ''' </summary>
        Protected Sub _filter_managed_dbs(ByRef _managed_dbs As IEnumerable(Of CircuitOM),
                                      ByRef _pairs As List(Of Triplet))
            _managed_dbs = _managed_dbs.Where(Function(circuit)
                                                  Return Not circuit.IsManualMode
                                              End Function)
            _pairs = _pairs.Where(Function(_pair)
                                      Return Not _pair._circuit.IsManualMode
                                  End Function).ToList
        End Sub

        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Dim _pairs As List(Of Triplet) = Nothing
            ' Managed dbs and their pairs are gathered before any placement.
            Dim managed_dbs = Me._obtain_managed_dbs(_pairs, FeederSide.One, False)
            If _final_circuits Then
                ' Final circuits are placed before the distribution circuits, because the latter
                ' are positioned against _box_with_final_circuits.
                Me._playout_final_circuits(Me.Atoms, Me.Internal, Me.fpX, Me.fpY)
                Dim UnManagedCircuits = Me.Atoms.Where(Function(_circuit As CircuitOM)
                                                           Return Not TypeOf _circuit Is GroupOM
                                                       End Function)
                Me._draw_conductors_final_circuits(UnManagedCircuits)
            End If

            Me._playout_distribution_circuits_auto_mode(managed_dbs, Me.Internal, Me._box_with_final_circuits(), Me.pX, Me.pY)
            ' Filtering runs after auto placement, so manual-mode dbs are still placed but get no
            ' conductors drawn by the auto-mode pass.
            Me._filter_managed_dbs(managed_dbs, _pairs)
            _pdraw_conductors_groups_auto_mode(Me, managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub

        Private Sub _draw_conductors_final_circuits(_final_circuits As IEnumerable(Of CircuitOM))
            For Each circuit As CircuitOM In _final_circuits
                Me._pdraw_conductor(Me.Atoms, Me.Internal, circuit)
            Next
        End Sub
        Public Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One)
            ' If the padding matches the last layout, the final circuits are only realigned and
            ' rewired. Otherwise a full layout with final circuits runs again.
            If Me.LastLayoutPadding = Me.pX Then
                Dim l = Me.Atoms.Where(Function(_circuit)
                                           Return TryCast(_circuit, GroupOM) Is Nothing
                                       End Function)
                Me._palign_final_circuits(l, Me.Internal)
                Me._draw_conductors_final_circuits(l)
                Me._handle_adjustment_dbs()
            Else
                Me._RunLayout(True)
            End If
        End Sub

    End Class
End Namespace
