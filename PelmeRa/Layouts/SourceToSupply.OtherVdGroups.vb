' Collects drawing figures across a chain of coupled boards and moves them into or out of this
' board's drawing group. _obtain_vdgroups_from_right and _obtain_vdgroups_from_left build a new
' vdGroup by recursing through the active next or previous boards. The add and remove methods call
' them with True so that only the neighbours' figures are handled. The rest covers placing the
' next board, an untether step after a forced normal layout, and a rearrangement request passed to
' the effective group.
Imports System.Drawing
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Serialize
Imports PelmeRa.Elements
Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM
        Implements System.Runtime.Serialization.ISerializable
#Region "Properties"
        Public Property _IsImediatedCouplingSection As Boolean Implements SwitchBoardOM._IsImediatedCouplingSection
#End Region

#Region "Functions Handles"
        Protected Overrides Sub _force_normal_layout_post_op()

            Dim effective_group As LayoutOM = _effective_group()
            Dim upstream_db = _obtain_upstream_db()
            ' TryCast yields Nothing when the upstream DB is not a LeveledOM, so untethering is
            ' skipped instead of failing on the cast.
            Dim leveled_upstream As LeveledOM = TryCast(upstream_db, LeveledOM)
            If effective_group IsNot Nothing Then
                If leveled_upstream IsNot Nothing Then
                    ' Untethering only happens when there is an effective group and the upstream
                    ' DB is leveled with at least one level.
                    If leveled_upstream.NumberOfLevels > 0 Then
                        _handle_untether_internal()
                    End If
                End If
            End If
        End Sub


#End Region
        Public Overrides ReadOnly Property Coupled As Boolean Implements PelmeRa.Primitives.SwitchBoardOM.Coupled
            Get
                ' Always False here; IsCoupled gives the real coupling state.
                Return False

            End Get
        End Property
#Region "Positioning"
#End Region
        Public Overrides Sub NeedsRearrangement()
            ' The flag is set on the effective group, not on this board, so _effective_group must
            ' return a LayoutOM here or the assignment fails on Nothing.
            CType(_effective_group(), LayoutOM).Rearrangement = True
        End Sub
        ''' <summary>
        ''' The base call runs for its side effects only; its outcome is not passed on, and this
        ''' method returns False every time.
        ''' </summary>
        Protected Function _downstream_from_layer_transfer_self(ByVal _circuit As CircuitOM, ByVal _begun_dispose As Boolean) As Boolean
            MyBase._downstream_for_layer_transfer(_circuit, _begun_dispose)
            Return False
        End Function

#Region "Drawing Handlers"

        Public Overrides Sub ShowConductor()


            MyBase.ShowConductor()

        End Sub
#End Region
#Region "Performers"
        ''' <summary>
        ''' Copied by _mirror, and cleared in _open_close_pre_op when the other board is made
        ''' floating.
        ''' </summary>
        Private __active_switchboard As Boolean
        Protected Friend _shift_on_hold As Integer
        Dim _placing As Boolean
        Dim _positionically_update As Boolean
        Public Sub _place_next_switchboard() Implements SwitchBoardOM._place_next_switchboard

            ' The exit comes before _check_undo, so an absent next board records no undo snapshot.
            If _next_switchboard._val Is Nothing Then Exit Sub
            _check_undo()
            ' _placing is set only for the duration of the move of the next board.
            _placing = True
            _place_next_switchboard_internal()
            _placing = False
        End Sub
        Dim _making_not_central As Boolean
        ''' <summary>
        ''' Returns a new vdGroup rather than this board's own group. Items are added in chain
        ''' order: this board's figures (unless _cond), then the next board's, then the one after
        ''' it. For a chain A, B, C, calling A with True yields B's figures followed by C's.
        ''' </summary>
        Protected Function _obtain_vdgroups_from_right(Optional ByVal _cond As Boolean = False) As MiviTro.Professional.vdPrimaries.vdGroup Implements SwitchBoardOM._obtain_vdgroups_from_right
            Dim _result As New MiviTro.Professional.vdPrimaries.vdGroup
            ' _cond True leaves out this board's own figures. Neighbours always include theirs,
            ' since they are called with False.
            If _cond = False Then
                For Each _figure As Object In _group
                    ' Every item in the group must be a vdFigure, otherwise the cast throws
                    ' InvalidCastException.
                    _result.AddItem(DirectCast(_figure, MiviTro.Professional.vdPrimaries.vdFigure))

                Next

            End If
            ' Both checks are needed: _next_switchboard can be set while _get_active_next still
            ' returns Nothing, and in that case the walk stops at this board.
            If _next_switchboard._val IsNot Nothing Then
                Dim tmp_switchboard = _get_active_next()
                If tmp_switchboard IsNot Nothing Then
                    _result.AddRange(tmp_switchboard._obtain_vdgroups_from_right(False))
                End If
            End If
            Return _result
        End Function
        ''' <summary>
        ''' Mirror of _obtain_vdgroups_from_right. It follows _previous_switchboard and
        ''' _get_active_previous, so the figures run from this board towards the left end of the
        ''' chain.
        ''' </summary>
        Protected Function _obtain_vdgroups_from_left(Optional ByVal _cond As Boolean = False) As MiviTro.Professional.vdPrimaries.vdGroup Implements SwitchBoardOM._obtain_vdgroups_from_left
            Dim _result As New MiviTro.Professional.vdPrimaries.vdGroup
            If _cond = False Then
                For Each _figure As Object In _group
                    _result.AddItem(DirectCast(_figure, MiviTro.Professional.vdPrimaries.vdFigure))

                Next

            End If
            If _previous_switchboard._val IsNot Nothing Then
                Dim tmp_switchboard = _get_active_previous()
                If tmp_switchboard IsNot Nothing Then
                    _result.AddRange(tmp_switchboard._obtain_vdgroups_from_left(False))
                End If
            End If
            Return _result
        End Function
        ''' <summary>
        ''' The left side is gathered and added before the right side, so the group receives the
        ''' figures in that order.
        ''' </summary>
        Protected Sub _add_from_other_vdgroups() Implements SwitchBoardOM._add_from_other_vdgroups
            _check_undo_vdgroup()
            ' Called with True so this board's own figures are not added back into its own group.
            Dim tmp_groups_left As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_left(True)
            Dim tmp_groups_right As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_right(True)
            _add_from_group(tmp_groups_left)
            _add_from_group(tmp_groups_right)

        End Sub
        Protected Sub _remove_from_other_vdgroups() Implements SwitchBoardOM._remove_from_other_vdgroups
            _check_undo_vdgroup()
            ' Called with True so only the neighbours' figures are removed from this board's
            ' group.
            Dim tmp_groups_left As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_left(True)
            Dim tmp_groups_right As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_right(True)
            _remove_from_group(tmp_groups_left)
            _remove_from_group(tmp_groups_right)

        End Sub
        ''' <summary>
        ''' Only the left chain is taken out, and any figures from the right stay in this board's
        ''' group; _remove_from_other_vdgroups_right does the same for the right.
        ''' </summary>
        Public Sub _remove_from_other_vdgroups_left() Implements Primitives.SwitchBoardOM._remove_from_other_vdgroups_left
            _check_undo_vdgroup()
            Dim tmp_groups_left As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_left(True)

            _remove_from_group(tmp_groups_left)
        End Sub
        Public Sub _remove_from_other_vdgroups_right() Implements Primitives.SwitchBoardOM._remove_from_other_vdgroups_right
            _check_undo_vdgroup()

            Dim tmp_groups_right As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_right(True)

            _remove_from_group(tmp_groups_right)
        End Sub
#End Region

    End Class

End Namespace
