' Pushes incomer changes (earth, isolator, short-circuit, conductor) from Source down to each
' supply position that has both a supply layout and a switchboard, then resets that position's
' external connection on Internal. Every handler first calls _check_undo and ends by updating
' Internal and then Me. The earth, isolator and short-circuit handlers also pass the change to a
' coupled board when the active supply is the active next or previous board and TreeNode is an
' ElectricalOMCommon.db.
Imports PelmeRa.Groups
Imports PelmeRa.Interfaces
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes


Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New},
                                            ContainerType As {BasicContainer(Of Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchboardOM

#Region "Supply Handlers"
#End Region


        Protected Sub _IncomerEarthHandler()

            _check_undo()


            Dim supply_layout As Primitives.LayoutOM
            Dim _coupled_previous As Primitives.SwitchboardOM
            Dim _coupled_next As Primitives.SwitchboardOM
            ' Positions are visited in index order from 0, so Source sees position 0 first.
            For i As Integer = 0 To _supplies.Length - 1 'add at beginning
                supply_layout = _supplies.ActualStore(i)

                ' The index bound is checked before the nested Item call, so positions past the
                ' end of _switchboards are skipped. For example, 4 supplies and 3 switchboards
                ' leave position 3 untouched.
                If supply_layout IsNot Nothing And i < _switchboards.Length Then
                    If _switchboards.Item(i) IsNot Nothing Then


                        ' The position is passed as an unsigned index, so position 2 becomes
                        ' CUInt(2).
                        Source.IncomerEarthHandler(_switchboards.Item(i).TreeNode, CUInt(i))
                        ' Runs only after Source has changed that position, so the reset sees the
                        ' new incomer state on side Two.
                        _reset_external_connection(Internal, i, 0, FeederSide.Two)
                    End If

                End If
            Next
            _coupled_next = _get_active_next()
            _coupled_previous = _get_active_previous()
            ' ActiveSupply is compared by reference. The next board is tested first, so if both
            ' neighbours are the same object, the After side is used.
            If TypeOf TreeNode Is ElectricalOMCommon.db Then
                If ActiveSupply Is _coupled_next Then
                    _handle_coupled_incomer_earth(TreeNode, Nothing, Nothing, CoupledSide.After, True)

                ElseIf ActiveSupply Is _coupled_previous Then
                    _handle_coupled_incomer_earth(TreeNode, Nothing, Nothing, CoupledSide.Before, True)
                End If
            End If
            Internal.Update()
            Me.Update()
        End Sub

        ''' <summary>
        ''' This loop does no undo check and no update, so callers must do both around it.
        ''' </summary>
        Protected Sub _install_incomer_isolator_under_supplies()
            Dim supply_layout As Primitives.LayoutOM
            For i As Integer = 0 To _supplies.Length - 1 'add at beginning
                supply_layout = _supplies.ActualStore(i)

                If supply_layout IsNot Nothing And i < _switchboards.Length Then
                    If _switchboards.Item(i) IsNot Nothing Then


                        Source.IncomerIsolatorHandler(_switchboards.Item(i).TreeNode, CUInt(i))
                        _reset_external_connection(Internal, i, 0, FeederSide.Two)
                    End If

                End If
            Next

        End Sub

        Protected Sub _IncomerIsolatorHandler()

            _check_undo()


            _install_incomer_isolator_under_supplies()
            ' Either neighbour matching leads to one call with no side given, unlike the earth and
            ' short-circuit handlers, which pick Before or After.
            If ActiveSupply Is _get_active_next() Or ActiveSupply Is _get_active_previous() Then
                If TypeOf TreeNode Is ElectricalOMCommon.db Then
                    _handle_coupled_incomer_isolator(Nothing)
                End If
            End If
            ' Internal is refreshed before Me, so the board's own update sees the reset
            ' connections.
            Internal.Update()
            Me.Update()
        End Sub

        Protected Sub _IncomerSCHandler()
            _check_undo()
            Dim supply_layout As Primitives.LayoutOM
            Dim _coupled_previous As Primitives.SwitchboardOM
            Dim _coupled_next As Primitives.SwitchboardOM
            For i As Integer = 0 To _supplies.Length - 1 'add at beginning
                supply_layout = _supplies.ActualStore(i)

                If supply_layout IsNot Nothing And i < _switchboards.Length Then
                    If _switchboards.Item(i) IsNot Nothing Then


                        Source.IncomerSCHandler(_switchboards.Item(i).TreeNode, CUInt(i))
                        _reset_external_connection(Internal, i, 0, FeederSide.Two)
                    End If

                End If
            Next
            'maybe couple
            _coupled_next = _get_active_next()
            _coupled_previous = _get_active_previous()
            If TypeOf TreeNode Is ElectricalOMCommon.db Then
                If ActiveSupply Is _coupled_next Then
                    _handle_coupled_incomer_sc(TreeNode, Nothing, Nothing, CoupledSide.After, True)

                ElseIf ActiveSupply Is _coupled_previous Then
                    _handle_coupled_incomer_sc(TreeNode, Nothing, Nothing, CoupledSide.Before, True)
                End If
            End If

            Internal.Update()
            Me.Update()
        End Sub

        ''' <summary>
        ''' The conductor change is pushed to supply positions only and is not passed to a coupled
        ''' board.
        ''' </summary>
        Protected Sub _IncomerConductorHandler()
            _check_undo()
            Dim supply_layout As Primitives.LayoutOM
            For i As Integer = 0 To _supplies.Length - 1 'add at beginning
                supply_layout = _supplies.ActualStore(i)

                If supply_layout IsNot Nothing And i < _switchboards.Length Then
                    If _switchboards.Item(i) IsNot Nothing Then


                        Source.IncomerConductorHandler(_switchboards.Item(i).TreeNode, CUInt(i))
                        _reset_external_connection(Internal, i, 0, FeederSide.Two)
                    End If

                End If
            Next
            Internal.Update()
            Me.Update()
        End Sub


    End Class
End Namespace
