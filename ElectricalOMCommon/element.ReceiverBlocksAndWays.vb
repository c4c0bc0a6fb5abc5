' Works out the voltages a tree node receives from its parent supply or board, pushes that
' recalculation down the tree, and finds and toggles the drawing shapes of the ways a circuit
' takes on its parent. GetVoltsBeforeAdding derives the phase and earth voltages and copies the
' DC, CTE, isolation and _PhPh state from the parent. UpdateReceiverBlockByNode stores those
' results and starts cable symbolization when the cable label changes.
' UpdateDownReceiverBlockByNode walks the subtree parent first, because a child reads its parent's
' stored VoltsPhase, VoltsEarth and VoltsThreePhase. The way methods map a node to its parent's
' way indexes and return transformed boxes, and the last methods compute grouping factors through
' getCg.
Imports ElectricalOMCommon.Data.FinalCircuits

Partial Public Class element
    Inherits Tree.TreeNode

    ''' <summary>
    ''' Returns the voltage feeding this node and writes the earth voltage into vearth only on some
    ''' paths; the caller treats a vearth left at 0 as unset. Parent must be a supply or a db,
    ''' because any other parent type makes the DirectCast in the Else branch fail.
    ''' </summary>
    Public Function GetVoltsBeforeAdding(ByRef vearth As Double) As Double
        ' Isolation state is cleared first so that each branch below sets it again from the
        ' current parent and no value from an earlier parent survives.
        _IsolationPointNode = Nothing
        _IsolatedNoEarth = False
        If TypeOf Parent Is supply Then
            Dim psupply = DirectCast(Parent, supply)
            DC = psupply._TransformerDC
            DC_Source3PHRectifier = False
            _IsolatedNoEarth = psupply._ITSystem
            ' A single-way board that is not itself a transformer, fed from a split-phase supply,
            ' becomes phase-to-phase and is flagged _TxSP, with half the supply voltage to earth,
            ' e.g. 240 gives 120. If the supply is no longer split-phase, a board still flagged
            ' goes back to _PhPh 0.
            If (Me.type = 1) AndAlso TypeOf Me Is db AndAlso Not DirectCast(Me, db).IsTransformer Then
                If psupply.IsSplitPhase() Then
                    _PhPh = 1
                    DirectCast(Me, db)._TxSP = True
                    vearth = psupply.VoltsPhase / 2
                ElseIf DirectCast(Me, db)._TxSP Then
                    _PhPh = 0
                    DirectCast(Me, db)._TxSP = False
                End If
            End If
            Return psupply.VoltsPhase
        Else
            Dim parentDb = DirectCast(Parent, db)
            If parentDb.IsTransformer Then
                DC = (Not parentDb._TransformerInverter) AndAlso (parentDb._TransformerDC OrElse parentDb.DC)
                CTE = parentDb._TransformerCTE
                ' A non-rectifier transformer starts a new isolation domain when isolated, but a
                ' detailed transformer with a TN or TT earth system cancels it. A rectifier passes
                ' on the parent's isolation state unchanged.
                If parentDb.IsRectifier = False Then
                    _IsolatedNoEarth = parentDb._TransformerIsolated
                    If parentDb._TransformerIsolated Then
                        _IsolationPointNode = parentDb
                    End If
                    If parentDb._TransformerDetails AndAlso (parentDb.EarthSys = db.EnumEarthSys.TN OrElse parentDb.EarthSys = db.EnumEarthSys.TT) Then
                        _IsolatedNoEarth = False
                        _IsolationPointNode = Nothing
                    End If
                Else
                    _IsolatedNoEarth = parentDb._IsolatedNoEarth
                    _IsolationPointNode = parentDb._IsolationPointNode
                End If
                ' On a split-phase transformer _PhPh is capped at 1 and the earth voltage is half
                ' the line-to-line voltage. The return is the full or half value, e.g. 240 gives
                ' 240 for phase-to-phase and 120 otherwise.
                If parentDb.IsSplitPhase() Then
                    DC_Source3PHRectifier = False
                    If _PhPh > 1 Then
                        _PhPh = 1
                    End If
                    Dim temp As Double = parentDb.SplitPhaseVoltsLL()
                    vearth = temp / 2
                    If Me.type = 1 AndAlso TypeOf Me Is db Then
                        DirectCast(Me, db).MakeSamePhPh(True)
                    End If
                    If IsPhPh() Then
                        Return temp
                    Else
                        Return temp / 2
                    End If
                Else
                    Dim phaseVolts As Double
                    If parentDb.type = 3 Then
                        DC_Source3PHRectifier = True
                    Else
                        DC_Source3PHRectifier = False
                    End If
                    ' DC forces _PhPh to 0. verifyIsPhPh can reset the parent's own _PhPh, so this
                    ' call changes the parent as well as this node.
                    If DC = True Then
                        _PhPh = 0
                    ElseIf parentDb.IsPhPh() Then
                        If Not verifyIsPhPh(parentDb) Then
                            parentDb._PhPh = 0
                        End If
                        If parentDb.SupplyConnection <> supply.EnumSupplyConnection.Delta Then
                            _PhPh = parentDb.WaysPhPh()
                        End If
                    ElseIf (parentDb.type <> 3) AndAlso (parentDb.type = 1) Then
                        _PhPh = 0
                    End If
                    If Me.type = 1 AndAlso TypeOf Me Is db Then
                        DirectCast(Me, db).MakeSamePhPh(True)
                    End If

                    phaseVolts = parentDb.TxVoltsPhaseEffective()
                    ' Earth voltage is the effective phase voltage, halved for a single-way CTE
                    ' parent, e.g. 240 gives 120.
                    vearth = phaseVolts / If((parentDb.type = 1) AndAlso parentDb._TransformerCTE, 2, 1)
                    If DC = False AndAlso IsPhPh() = True AndAlso parentDb.type = 3 Then ' three phase transformer
                        phaseVolts = parentDb.getTransformer3PhVoltage()
                    ElseIf DC = False Then
                        ' A Black delta child of a three-way transformer gets the phase voltage
                        ' times √3, rounded, e.g. 230 gives 398.
                        If SupplyConnection = supply.EnumSupplyConnection.Delta _
                              AndAlso parentDb.type = 3 _
                              AndAlso Color = Color.Black Then
                            phaseVolts = Math.Round(phaseVolts * Math.Sqrt(3))
                        ElseIf IsDeltaConnection() Then
                            If SupplyConnection = supply.EnumSupplyConnection.Delta Then
                                phaseVolts = Math.Round(phaseVolts)
                            Else
                                phaseVolts = parentDb.getTransformer3PhVoltage()
                            End If
                        End If
                    End If
                    Return phaseVolts
                End If
            Else
                ' A plain board is not a conversion point, so every flag passes unchanged from the
                ' parent.
                DC = parentDb.DC
                CTE = parentDb.CTE
                _IsolatedNoEarth = parentDb._IsolatedNoEarth
                _IsolationPointNode = parentDb._IsolationPointNode
                DC_Source3PHRectifier = parentDb.DC_Source3PHRectifier
                ' Split-phase handling here matches the transformer case above, but it runs only
                ' for AC.
                If DC = False AndAlso parentDb.IsSplitPhase() Then
                    If _PhPh > 1 Then
                        _PhPh = 1
                    End If
                    Dim temp As Double = parentDb.SplitPhaseVoltsLL()
                    vearth = temp / 2
                    If Me.type = 1 AndAlso TypeOf Me Is db Then
                        DirectCast(Me, db).MakeSamePhPh(True)
                    End If
                    If IsPhPh() Then
                        Return temp
                    Else
                        Return temp / 2
                    End If
                Else
                    Dim volts As Double
                    If DC Then
                        _PhPh = 0
                    ElseIf parentDb.IsPhPh() Then
                        If Not verifyIsPhPh(parentDb) Then
                            parentDb._PhPh = 0
                        End If
                        If parentDb.SupplyConnection <> supply.EnumSupplyConnection.Delta Then
                            ' Unlike the transformer branch, the child copies the parent's _PhPh
                            ' directly rather than calling WaysPhPh.
                            _PhPh = parentDb._PhPh
                        End If
                    ElseIf (parentDb.type <> 3) AndAlso (parentDb.type = 1) Then
                        _PhPh = 0
                    End If
                    volts = parentDb.VoltsPhase
                    vearth = parentDb.VoltsEarth
                    ' An AC phase-to-phase child of a three-way or delta parent takes the parent's
                    ' three-phase voltage and jumps to ret, which skips the single-way halving
                    ' below.
                    If DC = False AndAlso IsPhPh() = True Then
                        If parentDb.type = 3 OrElse parentDb.SupplyConnection = supply.EnumSupplyConnection.Delta Then
                            volts = parentDb.VoltsThreePhase
                            GoTo ret
                        End If
                    End If
                    ' A single-way non-phase-to-phase child of a delta parent gets half the
                    ' three-phase voltage, e.g. 240 gives 120.
                    If Me.type = 1 AndAlso IsPhPh() <> True AndAlso parentDb.SupplyConnection = supply.EnumSupplyConnection.Delta Then
                        volts = parentDb.VoltsThreePhase / 2
                    End If
ret:
                    ' For a Black, non-phase-to-phase delta child of a three-way parent: 240 / 2 ×
                    ' √3 = 207.8, rounded to 208. Other delta connections apply only when the
                    ' parent's phase voltage is below its three-phase voltage.
                    If SupplyConnection = supply.EnumSupplyConnection.Delta _
                          AndAlso parentDb.type = 3 _
                          AndAlso Color = Color.Black AndAlso (IsPhPh() <> True) Then
                        volts = Math.Round(parentDb.VoltsThreePhase / 2 * Math.Sqrt(3))
                    ElseIf IsDeltaConnection() AndAlso parentDb.VoltsPhase < parentDb.VoltsThreePhase Then
                        If Me.type = 1 AndAlso SupplyConnection = supply.EnumSupplyConnection.Delta AndAlso IsPhPh() <> True Then
                            volts = (parentDb.VoltsThreePhase / 2)
                        Else
                            volts = parentDb.VoltsThreePhase
                        End If
                    End If
                    ' MakeSamePhPh runs only when this board's own connection is not delta, so a
                    ' delta board keeps its _PhPh.
                    If Me.type = 1 AndAlso TypeOf Me Is db Then
                        If SupplyConnection <> supply.EnumSupplyConnection.Delta Then
                            DirectCast(Me, db).MakeSamePhPh(True)
                        End If
                    End If
                    Return volts
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' True when the board's parent is a single-way phase-to-phase board or a three-way board. In
    ''' every other case, including a board with no db parent, the result depends only on whether
    ''' the board itself is delta-connected.
    ''' </summary>
    Public Function verifyIsPhPh(db As db) As Boolean
        If TypeOf db.Parent Is db Then
            Dim grandparentBoard = DirectCast(db.Parent, db)
            If grandparentBoard.type = 1 AndAlso grandparentBoard.IsPhPh() = True Then
                Return True
            ElseIf grandparentBoard.type = 3 Then
                Return True
            End If
        End If
        Return db.SupplyConnection = supply.EnumSupplyConnection.Delta
    End Function

    ''' <summary>
    ''' Updates p, then each non-spare child, and recurses only into db children, so every parent is
    ''' refreshed before its children read its voltages. A db child is refreshed in the loop and
    ''' again at the start of its own recursive call.
    ''' </summary>
    Public Shared Sub UpdateDownReceiverBlockByNode(p As element, Optional do_undo As Boolean = False)
        p.UpdateReceiverBlockByNode(do_undo)
        For Each dbb1 As element In p.Nodes
            If Not (TypeOf dbb1 Is spare) Then
                dbb1.UpdateReceiverBlockByNode(do_undo)
                If TypeOf dbb1 Is db Then
                    UpdateDownReceiverBlockByNode(dbb1, do_undo)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs only for nodes that have both an ExtendedTag and a parent. The label is taken before
    ''' recalculation so that a change caused by new voltages can be detected.
    ''' </summary>
    Public Sub UpdateReceiverBlockByNode(Optional do_undo As Boolean = False)
        If Me.ExtendedTag IsNot Nothing AndAlso Parent IsNot Nothing Then
            Dim lastLabel As String = CableLabelForSchematic
            ' Voltages are skipped only for a node that is both an inverter load and DC.
            If (Me.InverterLoad = False) OrElse (DC = False) Then
                Dim vearth As Double = 0
                VoltsPhase = GetVoltsBeforeAdding(vearth)
                If (vearth = 0) Then
                    vearth = VoltsPhase
                End If
                ' A single-way node keeps its three-phase voltage equal to its phase voltage.
                If Me.type = 1 Then
                    Me.VoltsThreePhase = Me.VoltsPhase
                End If
                VoltsEarth = vearth
            End If
            ' When the label changes, symbolization is either deferred by setting
            ' RaiseCableSymbolizatioRequired or run at once, depending on
            ' DisableCableSymbolizationRaise.
            If CableLabelForSchematic <> lastLabel Then
                If _UseCableMakeUp Then
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                    Else
                        Me.Tag.CableSymbolization()
                    End If
                End If
            End If
        End If
    End Sub

    Public Function _condition_to_treat_ways_of_final_circuit_for_two_three_phase(node As element) As Boolean
        'in case of compacted mode we show ways of db but we show fc as usual
        If TypeOf node Is db Then
            Return True
        End If

        ' Both tags are late-bound objects, so the member names below are resolved only at run
        ' time.
        Dim nt As Object = node.ExtendedTag
        Dim pt As Object = node.Parent.ExtendedTag

        If pt IsNot Nothing AndAlso nt IsNot Nothing Then
            ' A node with both tags is shown if it is forced, or if the parent is not compacted
            ' and the node is not hidden for normal mode. Without both tags, only a spare under a
            ' non-compacted parent qualifies.
            Return nt._forced_display _
                OrElse (Not pt.CompactedMode AndAlso Not nt._hidden_for_normal_mode)
        Else
            Return TypeOf node Is spare AndAlso Not pt.CompactedMode
        End If
    End Function

    ''' <summary>
    ''' True when the parent's way at this index and side is not visible. Any exception gives False,
    ''' which counts as not cleared.
    ''' </summary>
    Private Shared Function _way_cleared_on_parent(_parent_layout As Object, _index As Integer) As Boolean
        'this function is used only to know if children has no ways, so we need to look on the parent cable ways and see if it is visibile or not
        Try
            Return Not _parent_layout.Source._graphic._way_visible(_parent_layout._internal_index(CUInt(_index)), _parent_layout._side(CUInt(_index)))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns boxes in drawing coordinates for the ways this node takes on its parent. The result
    ''' is Nothing when there is no parent, when the node is not treated, or when any exception
    ''' occurs, and it is empty when the parent has no tag. setVisibility makes every found figure
    ''' count and lets the method switch figures on or off.
    ''' </summary>
    Public Function GetWayRectangleBoxesAndSetVisibleInvisibleForTwoThreePhaseByTreeNode(Optional setVisibility As Boolean = True, Optional active_lay As MiviTro.Professional.vdPrimaries.vdLayer = Nothing) As List(Of MiviTro.Geometry.Box)
        Try
            Dim [me] As element = Me
            If [me].Parent Is Nothing Then
                Return Nothing
            End If
            If [me].Parent.ExtendedTag IsNot Nothing Then
                If Not _condition_to_treat_ways_of_final_circuit_for_two_three_phase([me]) Then
                    Return Nothing
                End If
            End If
            Dim result As New List(Of MiviTro.Geometry.Box)
            Dim figvisible As MiviTro.Professional.vdPrimaries.vdFigure
            Dim ptg As Object = [me].Parent.ExtendedTag
            If ptg IsNot Nothing Then
                Dim ctm = CType(ptg.Source._graphic.ECSMatrix, MiviTro.Geometry.Matrix)
                ' The node takes type consecutive ways from this index, e.g. index 4 and type 3
                ' give 4, 5 and 6.
                Dim index As Double = ptg._find_real_index_from_node_index([me], [me].Parent)
                Dim wayInCircuit As Integer = 1
                ' For a non-split, non-switchboard board of kind 0, the matrix of the level object
                ' that holds this index is used instead, when one is found.
                If (TypeOf [me].Parent Is db) AndAlso (DirectCast([me].Parent, db).isSwitchboard = False) AndAlso (CDbl(DirectCast([me].Parent, db).kind) = 0) Then
                    If DirectCast([me].Parent, db).isSplitDB = False Then
                        Dim tgtmp = [me].Parent.ExtendedTag._determine_level_and_local_index(index, 0, 0)
                        If tgtmp IsNot Nothing Then
                            ctm = CType(tgtmp.ECSMatrix, MiviTro.Geometry.Matrix)
                        End If
                    End If
                End If

                For i As Integer = CInt(index) To CInt(index + [me].type - 1)
                    If [me].Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.None Then
                        figvisible = Nothing
                    ElseIf DirectCast([me].Parent, db).kind = "0" OrElse DirectCast([me].Parent, db).isSwitchboard Then
                        Dim pg = ptg.Source._graphic
                        If pg.HasWay(i) Then
                            figvisible = pg.WayShapes(i)
                        Else
                            figvisible = Nothing
                        End If
                    Else 'there is not support group for design cable path so we try to find using slow procedure
                        Dim active_gr = ptg.Source._graphic
                        ' An index past the main way list is looked up on side ck with the count
                        ' removed, e.g. a count of 12 and i 14 give shape 2 on that side. Side 0
                        ' falls back to the main list.
                        If i > active_gr.Ways.shapes.Count - 1 Then 'to avoid calculation for nothing for each element just verify is is in range
                            Dim ck = [me].Parent.ExtendedTag._side(i)
                            If Not ck = 0 Then
                                If active_gr.HasWay(i - active_gr.Ways.shapes.Count, ck) Then
                                    Dim ctm2 = active_gr.Ways(ck)
                                    figvisible = ctm2.shapes(i - active_gr.Ways.shapes.Count)
                                Else
                                    figvisible = Nothing
                                End If
                            Else
                                If active_gr.HasWay(i) Then
                                    figvisible = active_gr.WayShapes(i)
                                Else
                                    figvisible = Nothing
                                End If
                            End If
                        Else
                            If active_gr.HasWay(i) Then
                                figvisible = active_gr.WayShapes(i)
                            Else
                                figvisible = Nothing
                            End If
                        End If
                    End If
                    If figvisible IsNot Nothing Then 'not all layout has display for three phase L2-L3 or the phase for single phase circuit
                        ' A figure counts if it is visible on the active layer, or on any layer
                        ' when none is given, or always when setVisibility is set.
                        If (figvisible.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible AndAlso ((active_lay Is Nothing) OrElse figvisible.Layer Is active_lay)) Or setVisibility Then ' the way is visible add to box list
                            Dim box As New MiviTro.Geometry.Box(figvisible.BoundingBox)
                            box.TransformBy(ctm)
                            ' wayInCircuit is the 1-based position of the way inside the circuit. For a
                            ' DP three-phase setting, a position whose digit is not in
                            ' TwoPhaseType is hidden and gets no box, e.g. "13" hides the
                            ' second way.
                            If [me].type = 3 AndAlso [me].TypeElement IsNot Nothing AndAlso [me].TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP AndAlso Not [me].TwoPhaseType.Contains(CStr(wayInCircuit)) Then
                                If setVisibility Then
                                    If figvisible.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible Then
                                        figvisible.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                                    End If
                                End If
                            Else
                                ' A box is returned only when the parent layout's layer is the
                                ' document's active layer, but visibility changes still happen on
                                ' other layers.
                                If ptg.Document IsNot Nothing AndAlso ptg.Layer Is ptg.Document.ActiveLayer Then
                                    result.Add(box)
                                End If
                                ' An invisible way is shown again unless the parent's own way at
                                ' that index is cleared.
                                If setVisibility Then
                                    If figvisible.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible Then
                                        If Not _way_cleared_on_parent(ptg, i) Then
                                            figvisible.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' The counter advances for every index, even when no figure exists, so the
                    ' TwoPhaseType digits stay matched to way positions.
                    wayInCircuit += 1
                Next
            End If
            Return result
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' NEC_USA always gives 1. Otherwise the factor is computed for 2 groups, and either way the
    ''' value is stored in SDCgResult before it is returned.
    ''' </summary>
    Public Function getCgForStarDelta() As Double
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
            SDCgResult = 1
        Else
            SDCgResult = Electrical2OMeditionFunctions.getCg(InstallMethodNum, getReferenceMethod(False), 2, cable_core, 0, False, False, _StandardForCable, 0, False, getIsMethodEmbedded(), CableActualCode)
        End If
        Return SDCgResult
    End Function

    ''' <summary>
    ''' The same calculation as the star-delta factor, but with the caller's group count, and the
    ''' result is stored in Cg.
    ''' </summary>
    Public Sub SetCgFAfterExternalImport(groups As Integer)
        Cg = Electrical2OMeditionFunctions.getCg(InstallMethodNum, getReferenceMethod(False), groups, cable_core, 0, False, False, _StandardForCable, 0, False, getIsMethodEmbedded(), CableActualCode)
    End Sub

    Public Function getIsMethodEmbedded() As Boolean
        ' Checks only whether the method description has an "embedded" key; the value under that
        ' key is never read.
        Dim info_id As String = Electrical2OMeditionFunctions.getInstallationMethod(MethodCode)("info_code")

        Return Electrical2OMeditionFunctions.methods_descriptions.ContainsKey(info_id) AndAlso Electrical2OMeditionFunctions.methods_descriptions(info_id).ContainsKey("embedded")
    End Function
End Class
