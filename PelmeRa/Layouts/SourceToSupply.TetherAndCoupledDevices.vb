' Manages tethering, layer changes, managed-board collection and coupled-device edits for a
' switchboard chained to neighbours on its left and right. The tether, untether and layer-change
' handlers run left neighbours, then right neighbours, then this board, and finish with
' layout-wide updates. Board queries are redirected to the central switchboard when this one is
' not central. Device edits before this board re-place the chain from the active previous
' switchboard when one exists, otherwise from this board.
Imports MiviTro.Generics
Imports PelmeRa.Primitives
Imports PelmeRa.Groups

Namespace Layouts


    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New},
                                    ContainerType As {BasicContainer(Of CircuitOM), New}
                                  ) : Inherits BaseExtensionBoard(Of SourceType, ContainerType) : Implements SwitchBoardOM

        Protected Sub _handle_untether_for_self()

            Call _HandlePage(True)

        End Sub

        ''' <summary>
        ''' Neighbours are processed before this board, so the padding adjustment and
        ''' AfterModification run once, after every board in the chain has been untethered. The
        ''' padding step is skipped when no layout manager is attached.
        ''' </summary>
        Protected Sub _handle_untether_internal() _
            Implements SwitchBoardOM._handle_untether_internal

            Call _handle_untether_from_left(False)
            Call _handle_untether_from_right(False)
            Call _handle_untether_for_self()

            If Not LayoutManager Is Nothing Then LayoutManager._padding_adjustment_handler()

            Call AfterModification()

        End Sub


        Protected Sub _handle_tether_for_self()


            Call _HandleRestore(True)

        End Sub

        ''' <summary>
        ''' Mirrors the untether handler step for step, but restores this board with _HandleRestore
        ''' instead of paging it.
        ''' </summary>
        Protected Sub _handle_tether_internal() _
                Implements SwitchBoardOM._handle_tether_internal

            Call _handle_tether_from_left(False)
            Call _handle_tether_from_right(False)
            Call _handle_tether_for_self()

            If Not LayoutManager Is Nothing Then LayoutManager._padding_adjustment_handler()

            Call AfterModification()

        End Sub

        ''' <summary>
        ''' Conductors on other layers are removed before downstream switchboards are notified, and
        ''' labels are rebuilt before the conductor is redrawn.
        ''' </summary>
        Protected Sub _after_change_of_layer_for_self() _
                Implements SwitchBoardOM._after_change_of_layer_for_self

            Call _HandlePage()

            Call _remove_conductors_other_layers()

            Call _notify_downstream_switchboards_of_change_of_layer()

            Call _recreate_db_labels()

            Call RaiseDrawConductor()

        End Sub

        Protected Overrides Sub _after_change_of_layer_internal()

            Call _after_change_of_layer_from_left(False)
            Call _after_change_of_layer_from_right(False)
            Call _after_change_of_layer_for_self()

        End Sub

        ''' <summary>
        ''' Re-entrancy flag; it is set only while the base layer-change handling for this board is
        ''' running.
        ''' </summary>
        Private _after_change_of_layer As Boolean
        Public Overrides Sub AfterChangeofLayer(_old_layer As MiviTro.Professional.vdPrimaries.vdLayer)

            ' A nested call made while the base handler runs returns at once, as does any call
            ' while _making_layer is set, which prevents recursion through coupled boards.
            If _after_change_of_layer Or _making_layer Then Return

            _after_change_of_layer = True

            Call MyBase.AfterChangeofLayer(_old_layer)

            _after_change_of_layer = False

        End Sub

        ''' <summary>
        ''' The recursive call uses the default _inclusive of True, so every board to the left gets
        ''' prepended. For a chain A-B-C called on C, the lists become C, then B C, then A B C,
        ''' ordered leftmost first. Each triplet holds the original source, the board and Nothing.
        ''' </summary>
        Protected Sub _add_from_coupled_switchboards_left(_pairs As List(Of Algo.Triplet),
            _list As List(Of CircuitOM),
                                                    _source As CircuitOM,
                                                    Optional _inclusive As Boolean = True) _
                                             Implements SwitchBoardOM._add_from_coupled_switchboards_left

            If _inclusive Then
                _pairs.Insert(0, New Algo.Triplet(_source, Me, Nothing))
                _list.Insert(0, Me)
            End If

            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous._add_from_coupled_switchboards_left(_pairs, _list, _source)
            End If

        End Sub

        ''' <summary>
        ''' The right-hand results are appended after the left-hand ones in both the board list and
        ''' the pair list, so both keep left-to-right order. The left-hand query excludes downstream
        ''' boards.
        ''' </summary>
        Protected Function _obtain_managed_dbs_internal(ByRef _pairs As List(Of Algo.Triplet),
                     Optional _inclusive As Boolean = False) As List(Of CircuitOM)

            Dim _pairs_left As List(Of Algo.Triplet) = Nothing

            Dim _pairs_right As List(Of Algo.Triplet) = Nothing

            Dim _list_right = _obtain_managed_dbs_from_right(_pairs_right, _inclusive:=_inclusive)

            Dim _list = _obtain_managed_dbs_from_left(_pairs_left, _inclusive:=_inclusive, _include_downstream:=False)

            _list.AddRange(_list_right)

            ' This relies on the left-hand call having filled _pairs_left through its ByRef
            ' argument.
            _pairs_left.AddRange(_pairs_right)

            _pairs = _pairs_left

            Return _list

        End Function

        Public Overrides Function _obtain_all_dbs(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) _
            As IEnumerable(Of CircuitOM)

            ' A non-central board delegates to the central switchboard and always asks for side
            ' One, whatever side was passed in.
            If Not _is_central Then Return DirectCast(_obtain_central_switchboard(), LayoutOM)._obtain_all_dbs(VDFTypes.FeederSide.One)

            Return _obtain_all_dbs_internal()

        End Function

        Public Overrides Function _obtain_managed_dbs(ByRef _pairs As List(Of Algo.Triplet),
                        Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One,
                         Optional _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)

            ' Unlike _obtain_all_dbs, this forwards the caller's side and _inclusive values to the
            ' central switchboard.
            If Not _is_central Then Return DirectCast(_obtain_central_switchboard(), LayoutOM)._obtain_managed_dbs(_pairs, _side, _inclusive)

            Return _obtain_managed_dbs_internal(_pairs, _inclusive)

        End Function

        ''' <summary>
        ''' Placing from the active previous switchboard means boards to the left are repositioned
        ''' as well, which matters after a device is added or removed before this board.
        ''' </summary>
        Protected Sub _have_placement()
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous()._place_next_switchboards()
            Else
                _place_next_switchboards()
            End If
        End Sub

        ''' <summary>
        ''' A device after this board only moves boards further along the chain, so placement starts
        ''' from this board.
        ''' </summary>
        Public Sub InstallCoupledDeviceAfter(_device As VDFTypes.BaseShape) Implements Primitives.SwitchBoardOM.InstallCoupledDeviceAfter

            Call Internal._install_device_next(_device)

            Call _place_next_switchboards()

        End Sub


        Public Sub InstallCoupledDeviceAfter(_device As VDFTypes.BaseShape, _u As UInt32) Implements Primitives.SwitchBoardOM.InstallCoupledDeviceAfter

            Call Internal._install_device_next(_device, _u)

            Call _place_next_switchboards()

        End Sub


        Public Sub InstallCoupledDeviceBefore(_device As VDFTypes.BaseShape) Implements Primitives.SwitchBoardOM.InstallCoupledDeviceBefore

            Call Internal._install_device_previous(_device)

            Call _have_placement()

        End Sub

        Public Sub InstallCoupledDeviceBefore(_device As VDFTypes.BaseShape, _u As UInt32) Implements Primitives.SwitchBoardOM.InstallCoupledDeviceBefore

            Call Internal._install_device_previous(_device, _u)

            Call _have_placement()

        End Sub


        ''' <summary>
        ''' The remaining devices after this board are repositioned before the switchboards are
        ''' placed, so placement sees the closed-up positions.
        ''' </summary>
        Public Sub RemoveCoupledDeviceAfter(_u As UInt32) Implements Primitives.SwitchBoardOM.RemoveCoupledDeviceAfter

            Call Internal._remove_coupled_batch_next(_u)
            Call Internal._reposition_coupled_devices_next()

            Call _place_next_switchboards()

        End Sub

        Public Sub RemoveCoupledDeviceBefore(_u As UInt32) Implements Primitives.SwitchBoardOM.RemoveCoupledDeviceBefore

            Call Internal._remove_coupled_batch_previous(_u)
            Call Internal._reposition_coupled_devices_previous()

            Call _have_placement()

        End Sub

        ''' <summary>
        ''' _check_undo runs before the label orientation changes, in both the before and after
        ''' variants.
        ''' </summary>
        Public Sub ChangeCoupledDeviceLabelOrientationBefore(_u As UInt32) Implements Primitives.SwitchBoardOM.ChangeCoupledDeviceLabelOrientationBefore

            Call _check_undo()

            Call Internal._change_coupled_device_label_orientation_before(_u)

        End Sub

        Public Sub ChangeCoupledDeviceLabelOrientationAfter(_u As UInt32) Implements Primitives.SwitchBoardOM.ChangeCoupledDeviceLabelOrientationAfter

            Call _check_undo()

            Call Internal._change_coupled_device_label_orientation_after(_u)

        End Sub

    End Class


End Namespace
