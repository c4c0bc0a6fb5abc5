Imports ElectricalOMCommon
Imports PelmeRa
Imports WelneZo

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

    Private Sub _set_texts_showing_the_way_of(ByVal board As ElectricalOMCommon.element)
        Dim tmp_parent = TryCast(board, ElectricalOMCommon.db)
        ' Walks down a chain of single-child nodes of the same type under a motor connection or
        ' starter, so nested ways repeat the parent's position text. It stops at the first node
        ' that has more than one child, is not a db, or has a different type.
        Do While tmp_parent IsNot Nothing AndAlso tmp_parent.Nodes.Count = 1
            Dim tmp_leaf = TryCast(tmp_parent.Nodes(0), ElectricalOMCommon.element)
            If tmp_leaf Is Nothing OrElse tmp_leaf.type <> tmp_parent.type OrElse (Not tmp_parent.IsMotorConnection AndAlso Not tmp_parent.IsMotorStarter) Then Exit Do
            ElectricalOMCommon.element.SetNodeText(tmp_leaf, True, getTreeShowOptions(False), False)
            tmp_parent = TryCast(tmp_leaf, ElectricalOMCommon.db)
        Loop
    End Sub

    Public Sub FixSwitchboardMultiWays()
        'by the way , if you change something here, you must change also "Public Sub AddSpares(ByVal spare_type As Integer, ByVal spare_num As Integer, ByVal qty As Integer)"
        'and also "Sub SingleLinePaste(ByVal e As ElectricalOMCommon.element, ByVal parentDB As DB)"

        Dim phase
        For Each sw In MultiThreadSWBs
            ' Automatic spares are refreshed before numbering, so the loop below counts them as
            ' ways.
            If sw.isSwitchboard AndAlso TypeOf sw.Tag Is Primitives.SwitchBoardOM Then
                CType(sw.Tag, Primitives.SwitchBoardOM).SetSpareAutonodes()
            End If

            'for each phase of the sw first section
            Dim phasenext_way As Double = 0
            Dim text_changed = False 'Flag for nodes having the info text shown under their caption e.g Σαλόνι [4,5,6] L2  12 kW
            For Each way As ElectricalOMCommon.element In sw.Nodes

                'increment of the way starting from the next way of the antecedent node
                phasenext_way += way.type / sw.type


                'PATCH AUTOMATIC WAY FOR THREE GROUPS (6,7,8 group way 8 error)
                If phase = ElectricalOMCommon.Elements.Phase.ThreePhase AndAlso way.type = 1 AndAlso way.Index > 0 AndAlso way.Parent IsNot Nothing AndAlso way.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_ Then
                    'GET THE CONSECUTIVE THREE PHASE BOARD
                    If ElectricalOMCommon.Electrical2OMeditionFunctions.IncreaseNextWayCheck(way.Parent.Nodes(way.Index - 1), way, Math.Ceiling(phasenext_way - 0.1)) Then phasenext_way = Math.Ceiling(phasenext_way - 0.1) + 1 - 2 / 3
                End If

                ' The 0.1 offset absorbs floating drift from summing fractions: an accumulated
                ' 1.0000000002 gives 1 instead of 2, while 1.34 still gives 2.
                way.next_way = Math.Ceiling(phasenext_way - 0.1)

                'in case of contactor
                If way.type = ElectricalOMCommon.element.EnumType.ThreePhase Then
                    ' Snaps the running position to this way's integer number, so the fractional
                    ' remainder from earlier ways is dropped.
                    phasenext_way = way.next_way

                'in case of three phase db (MAKE THIS KIND OF CORRECTION ONLY IN SWITCHBOARDS)
                ElseIf sw.type = ElectricalOMCommon.element.EnumType.ThreePhase AndAlso sw.isSwitchboard AndAlso way.Index > 0 Then
                    Dim cb As ElectricalOMCommon.element = way.Parent.Nodes(way.Index - 1)
                    If cb.type = ElectricalOMCommon.element.EnumType.SinglePhase AndAlso ElectricalOMCommon.Electrical2OMeditionFunctions.IncreaseNextWayCheck(cb, way, Math.Ceiling(phasenext_way - 0.1)) Then
                        ' Restarts the running position one third past the current way. A ceiling
                        ' of 4 gives 4.333, and this way's own number is pushed up by one.
                        phasenext_way = Math.Ceiling(phasenext_way - 0.1) + 1 - 2 / 3
                        way.next_way += 1
                    End If
                End If

                'this flag shows that another db exists in the current section
                'in such a case each node is preceded by its isnext_way
                text_changed = text_changed OrElse (way.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SpareCircuit)

                'in the case that db after a text shower sets also again the text
                If text_changed OrElse Not way.Text.StartsWith("[" & way.getWayPosition(True, False) & "]") Then
                    ElectricalOMCommon.element.SetNodeText(way, True, getTreeShowOptions(False), False)
                    _set_texts_showing_the_way_of(way)

                    If way.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SpareCircuit Then
                        Dim sp As ElectricalOMCommon.spare = CType(way, ElectricalOMCommon.spare)
                        If sp.OccupiedBySwitchboard AndAlso sp.Switchboard IsNot Nothing Then
                            Dim occupying_db As ElectricalOMCommon.db = sp.Switchboard.Treenode
                            ' The board that occupies a spare mirrors the spare's way number and
                            ' caption, so both show the same position.
                            occupying_db.next_way = way.next_way
                            occupying_db.Text = way.Text
                        End If
                    End If

                End If
            Next
        Next

        'SET AUTOMATIC SPARES OF POSSIBLE EXISTING SOURCES
        If _schematics_control._ptr_root.AllowMultiTreeSources Then
            For Each supply As Tree.TreeNode In TreeView1.Nodes
                ' CType throws if a root node's Tag is not a SingleSourceOM.
                CType(supply.Tag, Primitives.SingleSourceOM).SetSpareAutonodes()
                If supply.Nodes.Count > 0 Then supply.Expand()
            Next
        Else
            'if multiple sources are not permitted then remove all the spare nodes in the second levels of nodes. 
            'They will be added in the sldtree
            For Each temp_node As Tree.TreeNode In TreeView1.Nodes
                For i As Integer = temp_node.Nodes.Count - 1 To 0 Step -1
                    Dim sp_node As Tree.TreeNode = CType(temp_node.Nodes(i), Tree.TreeNode)
                    If sp_node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SpareCircuit Then sp_node.Remove()
                Next
            Next
        End If
    End Sub

    Public Sub FinishActionForUKForms()
        Try
            If UKForms Is Nothing Then Exit Sub
            ' A pending test-results form on the context menu takes precedence over the active
            ' certificate. Clearing the Tag makes that update run only once.
            If TreeView1.ContextMenuStrip IsNot Nothing AndAlso TreeView1.ContextMenuStrip.Tag IsNot Nothing AndAlso TypeOf TreeView1.ContextMenuStrip.Tag Is WelneZo.DB_TestResults Then
                CType(TreeView1.ContextMenuStrip.Tag, WelneZo.DB_TestResults).UpdateFromTreeView(TreeView1.SelectedNode)
                TreeView1.ContextMenuStrip.Tag = Nothing
            ElseIf UKForms.ActiveCertificateForm IsNot Nothing Then
                UKForms.ActiveCertificateForm.RefreshDBsFromMain(TreeView1.SelectedNode)
            End If
        Catch ex As Exception
            ' Errors are swallowed and only shown when maintenance mode is checked.
            If _MainForm.MaintenanceModeToolStripMenuItem.Checked Then MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
        End Try

    End Sub

    Private Sub fixDF(DB As ElectricalOMCommon.db, All As Boolean)
        'in case that the user brings only an empty treenode (without premisesettings, 
        'it is mandatory to create a copy from the active supply premisesettings
        If DB.PremisesSettings Is Nothing AndAlso ActiveSupply IsNot Nothing Then DB.PremisesSettings = ActiveSupply.PremisesSettings.Clone
        Dim applied_kinds As New List(Of String)
        'First setting the saved df.... (load sldtree may be loading saved df)
        DB.df = DB.dfSaved
        DB.Harmonics_L1_calc = 0
        DB.Harmonics_L1_calc_per = 0
        DB.Harmonics_L2_calc = 0
        DB.Harmonics_L2_calc_per = 0
        DB.Harmonics_L3_calc = 0
        DB.Harmonics_L3_calc_per = 0
        If DB.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_ Then
            ' A board is active only if it was saved active and its parent board is active. This
            ' runs before the recursion below, so inactivity passes down the tree.
            DB.IsActive = DB.IsActiveSaved And CType(DB.Parent, ElectricalOMCommon.db).IsActive
        Else
            DB.IsActive = DB.IsActiveSaved
        End If

        'FIRST CHECK IF THIS DB CONTAINS ANY SPARE OR A SUBCIRCUIT WHICH EXISTS AS AUTOELEMENT
        'THEN THESE ELEMENTS SHALL BE ALSO CHECKED FOR DF AND NOT ONLY THE BOARD
        Dim els As New List(Of ElectricalOMCommon.Tree.TreeNode) 'All Elements Which is circuit element or subcircuit of the parent parameter DB (can be lower level
        ' Without premises settings no child is collected and no diversity is applied.
        If DB.PremisesSettings IsNot Nothing Then
            For Each el As Tree.TreeNode In DB.Nodes
                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.CircuitElement Then
                    Dim circuit_el As ElectricalOMCommon.element = CType(el, ElectricalOMCommon.element)
                    ' Kinds 1000, 999 and 888 are excluded from diversity.
                    If circuit_el.kind <> "1000" AndAlso circuit_el.kind <> "999" AndAlso circuit_el.kind <> "888" Then
                        els.Add(el)
                    End If
                ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_ Then
                    ' Sub-boards are only gathered when All is set, but a split board's circuits
                    ' are always gathered. A split board is never recursed into, so its circuits
                    ' are rated together with this board's.
                    If All Then els.Add(el)

                    Dim tmp_DB As ElectricalOMCommon.db = CType(el, ElectricalOMCommon.db)
                    If tmp_DB.isSplitDB Then 'if the DB is split then its subelements must be also set for spare diversity
                        For Each subel As Tree.TreeNode In tmp_DB.Nodes
                            If subel.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.CircuitElement Then
                                Dim circuit_subel As ElectricalOMCommon.element = CType(subel, ElectricalOMCommon.element)
                                If circuit_subel.kind <> "1000" AndAlso circuit_subel.kind <> "999" AndAlso circuit_subel.kind <> "888" Then
                                    els.Add(subel)
                                End If
                            End If
                        Next
                    End If


                End If
            Next
            For Each el As Tree.TreeNode In els
                If All AndAlso el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_ Then
                    Dim subboard_db As ElectricalOMCommon.db = CType(el, ElectricalOMCommon.db)
                    If Not subboard_db.isSplitDB Then fixDF(subboard_db, All)
                ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.CircuitElement Then
                    Dim subel As ElectricalOMCommon.element = CType(el, ElectricalOMCommon.element)
                    ' Spares and PFC elements keep their IsActive and df untouched.
                    If subel.TypeElement.IsSpare OrElse subel.TypeElement.IsPFC Then
                        Continue For
                    Else
                        subel.IsActive = subel.IsActiveSaved AndAlso DB.IsActive
                        If subel.IsActive AndAlso Not subel.IsStandBy Then
                            If DB.PremisesSettings.UsesASNZSDemand Then
                                'this is well related to the automatic assignment but not equal
                                'see member inserted directly into tree
                                'find Verify Phase Occurence (insert new element)
                                subel.dfSaved = 1.0
                            ElseIf DB.PremisesSettings.DiversityTemplate IsNot Nothing AndAlso Not ElectricalOMCommon.GlobalData.IsASNZS3000 Then
                                'here we shall apply a newer approach which comes from a scattered kVA approach (Retail and Offices group and Residential)
                                Dim lift_motor As Boolean = IsLiftMotorCircuit(subel)

                                ' The template rates a whole kind, phase and lift group in one
                                ' call, so each group is applied once per board.
                                Dim lookup_key As String = subel.kind & "_" & CStr(subel.type) & "_" & CStr(lift_motor)
                                If Not applied_kinds.Contains(lookup_key) Then
                                    ApplyDiversityTemplate(DB.PremisesSettings.DiversityTemplate, els, subel.type, subel.kind, lift_motor)
                                    applied_kinds.Add(lookup_key)
                                End If
                            ElseIf DB.PremisesSettings.DFApplicable Then
                                ' This key uses MotorUseType where the template key uses the lift
                                ' flag, because the rule lookup takes the motor use type.
                                Dim lookup_key As String = subel.kind & "_" & CStr(subel.type) & "_" & CStr(subel.MotorUseType)
                                If Not applied_kinds.Contains(lookup_key) Then
                                    FindElementDiversity(DB, els, subel.TypeElement, subel.MotorUseType)
                                    applied_kinds.Add(lookup_key)
                                End If
                            End If
                        Else
                            ' Sets df, not dfSaved, so the saved factor comes back on the next
                            ' pass.
                            subel.df = 0
                        End If
                    End If
                End If
            Next
        End If

    End Sub

    Private Shared Function IsLiftMotorCircuit(el As ElectricalOMCommon.element) As Boolean
        Return el.TypeElement IsNot Nothing AndAlso el.TypeElement.IsMotor AndAlso el.MotorUseType = 1
    End Function

    Private Shared Function RCDTypeACCalcText(incomer As Boolean) As String

        If ElectricalOMCommon.GlobalData.IsASNZS3000() Then
            Dim lines = ElectricalOMCommon.GlobalData.RCDTypeACWarning(incomer)
            ' Needs at least four warning lines. The line break in the fourth is flattened so the
            ' text stays on one line.
            Return lines(2) & " " & lines(3).Replace(vbCrLf, " ")
        Else
            ' Any language code other than "_en" gets the Greek text.
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                Return If(incomer, "The Incomer RCD type AC is not recommended (Reg 531.3.3).", "The RCD type AC is not recommended (Reg 531.3.3).") &
                    " RCD type AC shall only be used to serve fixed equipment, where it is known that the load current contains no DC components"
            Else
                Return If(incomer, "Το RCD στην άφιξη τύπου AC δεν συστήνενται (Reg 531.3.3).", "Τα RCD τύπου AC δεν συστήνονται (Reg 531.3.3).") &
                " Το AC τύπου RCD θα χρησιμοποιείται μόνο για την εξυπηρέτηση σταθερού εξοπλισμού, όπου είναι γνωστό ότι το ρεύμα φορτίου δεν περιέχει στοιχεία DC"
            End If

        End If
    End Function

    Private Sub ApplyDiversityTemplate(template As ElectricalOMCommon.DiversityTemplate,
                                       nodes As List(Of ElectricalOMCommon.Tree.TreeNode),
                                       phase As Integer, kindID As String, lift As Boolean)
        ' Collect all active, non-standby loads of the given phase/kind/lift
        Dim loads As New List(Of ElectricalOMCommon.element)
        For Each node In nodes
            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.CircuitElement Then
                Dim el As ElectricalOMCommon.element = CType(node, ElectricalOMCommon.element)
                ' Repeats the selection in fixDF, so only active, non-standby loads of this group
                ' share the ranked factors.
                If el.IsActive AndAlso Not el.IsStandBy AndAlso el.type = phase AndAlso el.kind = kindID AndAlso
                   IsLiftMotorCircuit(el) = lift Then
                    loads.Add(el)
                End If
            End If
        Next

        'get the demand factors array
        Dim factors = template.Factors(phase, kindID, lift)

        'assign df based on sorted load order and template factors
        Dim idx As Integer = 0
        ' OrderByDescending is stable, so loads with equal watts keep their order from the list
        ' passed in.
        For Each el In loads.OrderByDescending(Function(x) x.getWatts)
            ' Ranks loads by watts: the largest gets factors(0), the second factors(1), every
            ' other load factors(2). Loads of 5, 3, 2 and 1 kW take indices 0, 1, 2, 2. The array
            ' must hold at least three entries.
            el.dfSaved = factors(Math.Min(idx, 2))
            idx += 1
        Next
    End Sub

End Class
