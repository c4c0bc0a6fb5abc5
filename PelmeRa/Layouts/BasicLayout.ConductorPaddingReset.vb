' Holds part of a generic layout group's behaviour: clearing unused module slots, building
' phase-matched bus bars and rails, working out pivot offsets, attaching the layout to a drawing
' document, and resetting stored conductor paddings. The Document setter is the main entry point.
' It suspends overlapping and, when needed, layout handling around the base assignment. It then
' runs orientation fixes or pending preparations, and finally regrows, re-runs or refreshes the
' layout. The padding resets store the copy padding under the single key for the current group and
' then cascade to every child layout.
Imports ElectricalCommon

Imports PelmeRa.Layouts.Algo


Imports ElectricalOMCommon

Imports PelmeRa.Groups

Imports PelmeRa.General

Imports PelmeRa.Primitives

Imports MiviTro.Geometry

Imports PelmeRa.VDFTypes

Imports Wintellect.PowerCollections

Imports ElectricalCommon.vdVariant
Imports PelmeRa.Models
Imports MiviTro.Generics

Namespace Layouts

    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})

        Inherits BasicGroup(Of SourceType)

        Implements LayoutOM

#Region "OM Implementation"

        ''' <summary>
        ''' Walks the atom slots once; the loop bound is fixed at entry. A slot with no circuit has
        ''' all its devices removed at its internal index and side. PB1 to PB3 circuits advance one
        ''' slot. Any other phase also adds 2 to i, so with the loop's own step it skips the next
        ''' two slots. For example, a P3 circuit at slot 0 makes the next slot examined 3.
        ''' </summary>
        Public Overridable Sub _clear_empty_modules() Implements LayoutOM._clear_empty_modules

            Dim db As CircuitOM

            Dim side_ As FeederSide

            Dim index As Integer

            Dim phs As ElectricalOMCommon.Elements.Phase

            For i As Integer = 0 To Me.Atoms.Length - 1

                db = Me._circuit_extended(i, False)

                If Not db Is Nothing Then

                    phs = db.Phase

                    Select Case phs

                        Case ElectricalOMCommon.Elements.Phase.PB1, ElectricalOMCommon.Elements.Phase.PB2, ElectricalOMCommon.Elements.Phase.PB3

                            'do nothing

                        Case Else

                            ' Changing the For variable is honoured, so this combines with Next to
                            ' move three slots ahead.
                            i += 2

                    End Select

                Else

                    index = Me._internal_index(i)

                    side_ = Me._side(i)

                    Me.Internal._remove_all_devices(index, side_)

                End If

            Next

        End Sub

#End Region

#Region "method overrides"

        ''' <summary>
        ''' Picks the three-phase bus bar only for P3; every other phase gets the single-phase one.
        ''' In both cases the new bar takes this layout's phase.
        ''' </summary>
        Function BusBarFromPhase()

            Dim bus_bar As CircuitOM

            If Me.Phase = ElectricalOMCommon.Elements.Phase.P3 Then

                bus_bar = New _3PhBusBar("distribution_board_h15_")

            Else

                bus_bar = New _1PhBusBar("distribution_board_h15_")

            End If

            bus_bar.Phase = Me.Phase

            Return bus_bar

        End Function

        ''' <summary>
        ''' Same phase rule as BusBarFromPhase, applied to leveled rails.
        ''' </summary>
        Function DinRailFromPhase()

            Dim din_rail As CircuitOM

            If Me.Phase = ElectricalOMCommon.Elements.Phase.P3 Then

                din_rail = New _3PhLeveledRail("distribution_board_h15_")

            Else

                din_rail = New _1PhLeveledRail("distribution_board_h15_")

            End If

            din_rail.Phase = Me.Phase

            Return din_rail

        End Function

        Private Property pX1 As Double
            Get
                Return Me.pX
            End Get
            Set(value As Double)

                ' Skipping equal values keeps a no-op assignment from registering an undo step.
                If value <> Me.pX Then

                    Me._check_undo()

                    Me.pX = value

                End If

            End Set
        End Property

        Private Property pY1 As Double
            Get
                Return Me.pY
            End Get
            Set(value As Double)

                If value <> Me.pY Then

                    Me._check_undo()

                    Me.pY = value

                End If

            End Set
        End Property

        ''' <summary>
        ''' Tests _t1 and then _t2 against the relative pivot R and then the cumulative pivot D.
        ''' Horizontal components are checked before vertical ones, and the first match wins. A
        ''' match means the terminal's direction is the exact opposite of the pivot's and not zero.
        ''' The offset is Origin minus the pivot point on the bounding box, kept only along the
        ''' matched axis. For example, if _t1._pX(1) is 1 and R's _pX(1) is -1, the first branch
        ''' returns the x distance with y set to 0. With no match, a default gPoint is returned.
        ''' </summary>
        Function _off_pair(Of R As {New, Relative}, D As {New, Cumulative})(_t1 As Relative, _t2 As Relative) As gPoint

            Dim relativePivot As New R()

            Dim cumulativePivot As New D()

            Dim _t1_pX As Double = _t1._pX(1)

            Dim _t1_pY As Double = _t1._pY(1)

            Dim _t2_pX As Double = _t2._pX(1)

            Dim _t2_pY As Double = _t2._pY(1)

            Dim _offset As gPoint

            If _t1_pX <> 0 And _t1_pX = -relativePivot._pX(1) Then

                _offset = relativePivot._pivot(Me.BoundingBox)

                _offset = Me.Origin - _offset

                _offset.y = 0

                Return _offset

            ElseIf _t1_pY <> 0 And _t1_pY = -relativePivot._pY(1) Then

                _offset = relativePivot._pivot(Me.BoundingBox)

                _offset = Me.Origin - _offset

                _offset.x = 0

                Return _offset

            ElseIf _t1_pX <> 0 And _t1_pX = -cumulativePivot._pX(1) Then

                ' The cumulative pivot is asked with True, unlike the relative pivot.
                _offset = cumulativePivot._pivot(Me.BoundingBox, True)

                _offset = Me.Origin - _offset

                _offset.y = 0

                Return _offset

            ElseIf _t1_pY <> 0 And _t1_pY = -cumulativePivot._pY(1) Then

                _offset = cumulativePivot._pivot(Me.BoundingBox, True)

                _offset = Me.Origin - _offset

                _offset.x = 0

                Return _offset

            ElseIf _t2_pX <> 0 And _t2_pX = -relativePivot._pX(1) Then

                _offset = relativePivot._pivot(Me.BoundingBox)

                _offset = Me.Origin - _offset

                _offset.y = 0

                Return _offset

            ElseIf _t2_pY <> 0 And _t2_pY = -relativePivot._pY(1) Then

                _offset = relativePivot._pivot(Me.BoundingBox)

                _offset = Me.Origin - _offset

                _offset.x = 0

                Return _offset

            ElseIf _t2_pX <> 0 And _t2_pX = -cumulativePivot._pX(1) Then

                _offset = cumulativePivot._pivot(Me.BoundingBox, True)

                _offset = Me.Origin - _offset

                _offset.y = 0

                Return _offset

            ElseIf _t2_pY <> 0 And _t2_pY = -cumulativePivot._pY(1) Then

                _offset = cumulativePivot._pivot(Me.BoundingBox, True)

                _offset = Me.Origin - _offset

                _offset.x = 0

                Return _offset

            Else

                Return New gPoint()

            End If

        End Function

        Protected Function _fix_for_old_projects() As Boolean

            ' The flag is raised only for the duration of the orientation pass, and the result of
            ' that pass is passed through.
            Me._bypass_repositioning = True

            Dim _result As Boolean = Me._put_devices_into_orientation()

            Me._bypass_repositioning = False

            Return _result

        End Function

        Protected Overridable Sub _do_the_preparations()

            Me.Internal._preparations()

        End Sub

        ''' <summary>
        ''' Re-entrancy guard for the Document setter: while it is True, nested assignments are
        ''' ignored entirely.
        ''' </summary>
        Private eh As Boolean = False

        Public Overrides Property Document As MiviTro.Professional.vdObjects.vdDocument
            Get
                Return MyBase.Document
            End Get
            Set(value As MiviTro.Professional.vdObjects.vdDocument)

                If Not Me.eh Then

                    ' A Nothing document is dropped before any state changes.
                    If value Is Nothing Then Return

                    Me.eh = True

                    Dim _b As Boolean = Me._parent IsNot Nothing AndAlso Me._parent._will_run_layout

                    Dim _c As Boolean = Me._will_run_layout

                    Dim _root_container As RootContainer = RootContainer.ProjectResources(value)._root_container

                    ' The returned token is handed back to EnableOverlapping at the end of the
                    ' setter.
                    Dim _uid As Guid = _root_container.DisableOverlapping()

                    ' While deserializing or in print preview, no layout locks are taken and no
                    ' regrow, layout or refresh runs below.
                    Dim _dee As Boolean = RootContainer._deserializing OrElse _root_container._schematics_control._print_preview

                    Dim _disable_layouts As Boolean = False

                    Dim layoutLockId, _new_layout_handler_after As Guid

                    Dim drawAboveLockId As Guid

                    ' Layout, layout handler-after and draw-above are locked only when this layout
                    ' or its parent is about to run a layout. This keeps the base assignment from
                    ' laying out prematurely.
                    If Not _dee AndAlso (_c OrElse _b) Then

                        _disable_layouts = True

                        layoutLockId = Me.DisableLayout

                        _new_layout_handler_after = Me.DisableLayoutHandlerAfter

                        drawAboveLockId = Me.DisableRaiseDrawConductorAbove

                    End If

                    Dim _db As db

                    ' Evaluated before the base assignment. _db is used later only if it is not
                    ' Nothing.
                    Dim _regrow_ok As Boolean = Me._regrow_ok(_db, _root_container)

                    MyBase.Document = value

                    If _disable_layouts Then

                        Me.EnableLayout(layoutLockId)

                        Me.EnableLayoutHandlerAfter(_new_layout_handler_after)

                        Me.EnableRaiseDrawConductorAbove(drawAboveLockId)

                    End If

                    Dim _needs_corrections As Boolean = False

                    If RootContainer._deserializing AndAlso _root_container._needs_corrections_for_device_orientations() Then

                        ' A True result here suppresses the pending preparations below.
                        _needs_corrections = Me._fix_for_old_projects

                    End If

                    If Not _needs_corrections AndAlso Me.Internal.PendingPreparations Then

                        Me._do_the_preparations()

                    End If

                    If Not _dee Then

                        If _regrow_ok Then

                            ' After a regrow, both this layout and _db get NoRegrow set so the
                            ' regrow is not repeated.
                            Me.Regrow()

                            Me.NoRegrow = True

                            If Not _db Is Nothing Then

                                _db.NoRegrow = True

                            End If

                        Else

                            ' Without a regrow, a full layout runs only if this layout itself was
                            ' pending one; otherwise it is just refreshed.
                            If _c Then

                                Me._RunLayout(True)

                            Else

                                Me._refresh()

                            End If

                        End If

                    End If

                    ' These closing steps run on every non-Nothing first-level assignment,
                    ' whichever branch ran above.
                    Me.NoRegrow = True

                    Me.NoInitialLayout = True

                    _root_container.EnableOverlapping(_uid)

                    Me.EnableLayoutHandlerAfter(_new_layout_handler_after)

                    Me.EnableRaiseDrawConductorAbove(drawAboveLockId)

                    Me.eh = False

                End If

            End Set
        End Property

        Public Overridable Sub _switchboards_padding_information(_source As LayoutOM, _switchboard As SwitchBoardOM, ByRef _display_index As UInteger, ByRef _display_length As UInteger, Optional _side As FeederSide = FeederSide.One) Implements LayoutOM._switchboards_padding_information

            Dim _dbs As List(Of Algo.Triplet)

            ' The managed dbs for the given side are gathered first and passed, with the
            ' by-reference display index and length, to the internal routine that fills them.
            Me._switchboards_padding_information_internal(Me._obtain_managed_dbs(_dbs, _side, True), _source, _switchboard, _display_index, _display_length, _side)

        End Sub

        ''' <summary>
        ''' Keeps the terminal point with the largest coordinate among the elements' bounding boxes.
        ''' X is compared when t's x and y components sum below zero, and Y otherwise. For example,
        ''' components (-1, 0) give a sum of -1, so the point with the greatest x wins. Ties keep
        ''' the earlier element. An empty list returns Nothing.
        ''' </summary>
        Function Pivot(_list, t) As gPoint

            Dim _x = t._pX(1), _y = t._pY(1)

            Dim _max As Func(Of gPoint, gPoint, Integer)

            If _x + _y < 0 Then

                _max = Function(x As gPoint, y As gPoint) If(x.x > y.x, 1, If(x.x < y.x, -1, 0))

            Else

                _max = Function(x As gPoint, y As gPoint) If(x.y > y.y, 1, If(x.y < y.y, -1, 0))

            End If
            Dim _value As gPoint = Nothing

            For Each _elm In _list

                Dim _p As gPoint = (t.TerminalPoint(_elm.BoundingBox))

                If _value Is Nothing Then _value = _p Else If _max(_p, _value) = 1 Then _value = _p

            Next

            Return _value

        End Function

        Public Sub ExtensionsHandler()

            ' Only an attached layout that is not being copied reacts. When _acting_extension is
            ' False, nothing is rebuilt.
            If Not Me.Copying And Not Me._parent Is Nothing Then

                Dim _db = CType(Me._source.TreeNode, ElectricalOMCommon.db)

                If _db.isSplitDb And Me._acting_extension Then

                    Me.MakeSplitDB()

                ElseIf Not _db.isSplitDb And Me._acting_extension Then

                    Me.MakeRegularDB()

                End If

            End If
        End Sub

        Overridable Function _copy_conductor_padding_restricted() As gPoint Implements Primitives.LayoutOM._copy_conductor_padding_restricted

            Dim _padding As gPoint

            Dim _pad As gPoint

            ' Without a copy padding, the first stored padding whose key supplies this layout's
            ' group is returned, or a default gPoint if that entry is Nothing. If no key matches,
            ' the result is Nothing.
            If Me._pad_for_copy Is Nothing Then

                For Each _key In Me._conductor_padding.Keys

                    If _key._supply Is Me.Group Then

                        _pad = Me._conductor_padding(_key)

                        If Not _pad Is Nothing Then

                            _padding = _pad

                        Else

                            _padding = New gPoint()

                        End If

                        Exit For

                    End If

                Next

            Else

                ' A copy padding, when present, takes precedence over the stored paddings.
                _padding = New gPoint(Me._pad_for_copy)

            End If

            Return _padding

        End Function

        Protected Sub _reset_downstream_conductor_paddings()

            Dim _layout As LayoutOM

            ' Each child that is itself a layout resets its own padding and cascades further, so
            ' the whole subtree is reset.
            For i As Integer = 0 To Me.Atoms.Length - 1

                _layout = TryCast(Me._circuit(i), LayoutOM)

                If Not _layout Is Nothing Then _layout._reset_conductor_padding()

            Next

        End Sub

        Overridable Sub _reset_conductor_padding() Implements Primitives.LayoutOM._reset_conductor_padding

            If Not Me.Group Is Nothing Then

                Dim _key As PaddingKey = Me._retrieve_key(Group)

                ' Only when both a copy padding and a key exist is the dictionary cleared down to
                ' one entry for the current group. _pad_for_copy is consumed in the process.
                If Not Me._pad_for_copy Is Nothing And Not _key Is Nothing Then

                    Me._check_undo()

                    Me._conductor_padding.Clear()

                    Me._conductor_padding(_key) = New gPoint(Me._pad_for_copy)

                    Me._pad_for_copy = Nothing

                End If

                ' The cascade runs whenever a group exists, even if nothing was reset here.
                Me._reset_downstream_conductor_paddings()

            End If

        End Sub

        Overridable Sub _reset_conductor_padding_with_reorientation() Implements Primitives.LayoutOM._reset_conductor_padding_with_reorientation

            Dim _group As LayoutOM = Me.Group

            If Not _group Is Nothing Then

                Dim _key As PaddingKey = Me._retrieve_key(_group)

                ' Orientation of the side on which the group holds this layout; it is used to
                ' reorient the copied padding.
                Dim _t As Relative = _group.Orientation(_group._side(_group._index_of(Me)))

                If Not Me._pad_for_copy Is Nothing And Not _key Is Nothing Then

                    Me._check_undo()

                    Me._conductor_padding.Clear()

                    Me._conductor_padding(_key) = Me._corrected_conductor_padding_orientations(New gPoint(Me._pad_for_copy), _t)

                    Me._pad_for_copy = Nothing

                End If

                ' Children receive the plain _reset_conductor_padding, not the reorienting
                ' variant.
                Me._reset_downstream_conductor_paddings()

            End If

        End Sub

#End Region

#Region "method overrides"

#Region "addup"


#End Region


        Protected Sub _clean_up()

            ' Finalises the modification, then switches off drawing conductors above.
            Me._after_modification(True)

            Me.RaiseDrawConductorAbove(False)

        End Sub

        Protected Overridable Sub _f(circuit As CircuitOM)

            ' Final circuits are laid out only when the layout condition accepts them.
            If Me._condition_for_layout_final_circuit(circuit) Then

                Me.LayoutFinalCircuit(circuit, True)

            End If

        End Sub

        Protected Overridable Sub _f(circuit As CircuitOM, index As UInteger)

            If Me._condition_for_layout_final_circuit(circuit) Then

                Me.LayoutFinalCircuit(circuit, index, True)

            End If

        End Sub

        ''' <summary>
        ''' Lays out a distribution circuit. If that layout requests a rearrangement, the flag is
        ''' cleared and the layout is repeated under a forced-layout token without clean-up.
        ''' Clean-up therefore runs once, only at the outermost call. The inner call checks the flag
        ''' again, so it can nest further.
        ''' </summary>
        Protected Overridable Sub _d(circuit As CircuitOM, Optional _do_clean_up As Boolean = True)

            Me.Rearrangement = False

            Me.LayoutDistributionCircuit(circuit)

            If Me.Rearrangement Then

                Me.Rearrangement = False

                Dim uid As Guid = Me.ForceLayout

                Me._d(circuit, False)

                Me.DisableForceLayout(uid)

            End If

            If _do_clean_up Then

                Me._clean_up()

            End If

        End Sub

        ''' <summary>
        ''' Index-specific counterpart of the overload above, with the same retry and single
        ''' clean-up behaviour.
        ''' </summary>
        Protected Overridable Sub _d(circuit As CircuitOM, index As UInteger, Optional _do_clean_up As Boolean = True)

            Me.Rearrangement = False

            Me.LayoutDistributionCircuit(circuit, index)

            If Me.Rearrangement Then

                Me.Rearrangement = False

                Dim uid As Guid = Me.ForceLayout

                Me._d(circuit, index, False)

                Me.DisableForceLayout(uid)

            End If

            If _do_clean_up Then

                Me._clean_up()

            End If

        End Sub

#End Region

    End Class

End Namespace
