' Adds coupling behaviour between neighbouring switchboards to this part of the class. Most
' private methods ending in _ifc pass straight through to the matching member without the suffix.
' The coupling properties read whether the next or previous switchboard link holds a value in
' _val. Coupling boards have their protective devices and incomer options switched off. Conductors
' whose supply sits on a different layer are deleted from Source by supply index.
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports ElectricalOMCommon
Imports PelmeRa.Groups

Namespace Layouts

    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of PelmeRa.Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

        ''' <summary>
        ''' Obtains vdgroup from right supply
        ''' </summary>
        ''' <param name="_cond"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function _obtain_vdgroups_from_right_ifc(Optional ByVal _cond As Boolean = False) As vdPrimaries.vdGroup
            ' The optional flag is passed through unchanged, so its default of False also applies
            ' to the inner call.
            Return _obtain_vdgroups_from_right(_cond)
        End Function

        Private Function _obtain_vdgroups_from_left_ifc(Optional ByVal _cond As Boolean = False) As vdPrimaries.vdGroup
            Return _obtain_vdgroups_from_left(_cond)
        End Function

        Private Sub _add_from_other_vdgroups_ifc()
            _add_from_other_vdgroups()
        End Sub

        Private Sub _remove_from_other_vdgroups_ifc()
            _remove_from_other_vdgroups()
        End Sub

        ''' <summary>
        ''' Utilized on coupling switchboards, to remove all the coupling devices
        ''' </summary>
        ''' <param name="s"></param>
        ''' <remarks></remarks>
        Protected Sub _remove_devices_from_coupling_swb(ByVal s As SwitchBoardOM)

            ' TreeNode must be a db, or CType throws InvalidCastException. The cast to element
            ' reaches the RCD and CPD flags.
            Dim db = CType(s.TreeNode, db)
            CType(db, element)._use_rcd = False
            CType(db, element)._useCPD = False
            db._useIncomerEarth = False
            db._useIncomerSC = False
            db._use_isolating_switch = False
            db._HideConductor = True

        End Sub

        Private Sub _create_switchboard_for_previous_switchboard_ifc()
            _create_switchboard_for_previous_switchboard()
        End Sub

        ''' <summary>
        ''' Removes all conductors that are not in the same layer with the current switchboard
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _remove_conductors_other_layers()

            'remove all conductors in other layer
            'we gotta go through the supplies
            Dim _supply As CircuitOM
            ' The loop index is also the index given to DeleteConductor, so supply i is treated as
            ' conductor i of Source. An empty _supplies array deletes nothing.
            For _si As Integer = 0 To _supplies.Length - 1 Step 1

                _supply = _supplies(_si)

                ' Null supply slots are skipped, so they never remove a conductor.
                If _supply IsNot Nothing Then
                    'note that if that is performed on the next switchboard something like that
                    If Not _supply.Layer Is Layer Then
                        'remove conductors only if it has got
                        With Source
                            ' The layer test uses Is, which compares references, so a separate
                            ' Layer object with equal contents still counts as another layer.
                            .DeleteConductor(_si)
                        End With
                    End If
                End If

            Next

        End Sub

        ''' <summary>
        ''' _check_undo runs before the removal, so it runs even when the internal removal returns
        ''' False.
        ''' </summary>
        Public Function _remove_previous_switchboard() As Boolean Implements SwitchBoardOM._remove_previous_switchboard
            _check_undo()
            Return _remove_previous_switchboard_internal()
        End Function

        Private Sub _manage_vdgroup_for_decoupling_left_ifc()
            _manage_vdgroup_for_decoupling_left()
        End Sub

        Private Sub _manage_vdgroup_for_decoupling_right_ifc()
            _manage_vdgroup_for_decoupling_right()
        End Sub

        ''' <summary>
        ''' Like _coupled_after, this tests only the next switchboard, so a board linked only to a
        ''' previous one reports False here.
        ''' </summary>
        ReadOnly Property _coupled() As Boolean Implements SwitchBoardOM._coupled
            Get
                Return _next_switchboard._val IsNot Nothing
            End Get
        End Property

        ReadOnly Property _coupled_previously() As Boolean Implements SwitchBoardOM._coupled_previously
            Get
                ' True when the previous switchboard link holds a value.
                Return _previous_switchboard._val IsNot Nothing
            End Get
        End Property

        ReadOnly Property _coupled_after() As Boolean Implements SwitchBoardOM._coupled_after
            Get
                Return _next_switchboard._val IsNot Nothing
            End Get
        End Property

        Private Sub _qmake_closed_next_ifc()
            _qmake_closed_next()
        End Sub

        Private Sub _qmake_closed_previous_ifc()
            _qmake_closed_previous()
        End Sub

        ''' <summary>
        ''' Protective-device usage is copied first and then the device ids. Both go from the supply
        ''' node into this board's TreeNode, which must be a db.
        ''' </summary>
        Protected Sub _copy_protective_devices_information(ByVal _supply As db)
            _copy_node_protective_devices_usage_internal(_supply, CType(TreeNode, db))
            _copy_node_protective_devices_ids(_supply, CType(TreeNode, db))
        End Sub


    End Class

End Namespace
