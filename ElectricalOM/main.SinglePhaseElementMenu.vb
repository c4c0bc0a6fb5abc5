' Handles the menu commands that add a single-phase final circuit to the tree. It builds a new
' element with default electrical settings, then places it in a free way of the selected node or
' in place of the selected node. When the clicked item carries a Tag, the element replaces the
' selected circuit or switchboard node and keeps its key, name and colour. Otherwise it fills the
' first usable spare, replaces a selected spare, or is appended to a switchboard. Redraw and
' tree-select events are suspended during insertion and restored at the end, when calculations
' rerun and the select handler is called by hand.
Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports ElectricalOMCommon.DeviceIn
Imports PelmeRa
Imports PelmeRa.Primitives
Imports DevExpress.XtraSpreadsheet
Imports ElectricalOMCommon

Partial Public Class main : Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Three menu entries share this handler, and the floating entry is told apart later by
    ''' reference comparison. Nothing happens without a selected tree node.
    ''' </summary>
    Private Sub SinglePhElementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SinglePhElementToolStripMenuItem.Click, ToolStripMenuItemFCMenu1PH.Click, SPhToolStripMenuItemFloaring.Click
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        Dim Index As Integer
        Dim Button_Click As Boolean
        Index = 0
        ' Button_Click is true only for a ToolStripItem with a non-null Tag. In that case sender
        ' is swapped for the Tag object, so every later "sender Is ..." test compares against the
        ' tag, not the clicked item.
        Button_Click = (Not sender.Tag Is Nothing AndAlso TypeOf (sender) Is ToolStripItem)
        If Button_Click Then
            sender = sender.Tag
        End If
        ' Without a tag, the target comes from the selection. A SwitchBoard-type node whose
        ' isSwitchboard is false must hold a usable spare. Any other non-spare node ends the
        ' command, and a selected spare is used as is.
        If Not Button_Click Then
            If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SwitchBoard Then
                If Not CType(TreeView1.SelectedNode, db).isSwitchboard Then


                    ' Index counts the children skipped before the first spare that is neither
                    ' OccupiedBySwitchboard nor IsPhPh_EmptyWay, and it is later the position
                    ' replaced. Example: children circuit, occupied spare, free spare give Index
                    ' 2. With no children the loop never runs and Index stays 0.
                    For Each treenode As Tree.TreeNode In TreeView1.SelectedNode.Nodes

                        If treenode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare And Not (TypeOf treenode Is spare AndAlso (DirectCast(treenode, spare).OccupiedBySwitchboard OrElse DirectCast(treenode, spare).IsPhPh_EmptyWay)) Then
                            Exit For
                        Else
                            Index = Index + 1
                            ' Passing the last child means no usable spare exists. The menus
                            ' close, the tree stays visible, and the command ends before any
                            ' counter or element is touched.
                            If Index > TreeView1.SelectedNode.Nodes.Count - 1 Then
                                If lang = "_en" Then
                                    MessageBox.Show("No available way found" + vbNewLine + "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Else
                                    MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση.", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                End If
                                TreeView1.ContextMenuStrip.Hide()
                                InsertToolStripMenuItem.HideDropDown()
                                TreeView1.Visible = True
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            ElseIf TreeView1.SelectedNode.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.spare Then
                Exit Sub
            End If
        End If


        Dim oldGuid As Guid
        ' This guard matches the conditions guarding EnableRedraw and the cursor reset near the
        ' end. So the redraw token kept in oldGuid is only taken when it will be handed back, and
        ' the wait cursor is always restored.
        If Not addingMotorStarter AndAlso Not UnderAutoLCGenerator Then
            TreeView1.ZoomToNodeAllow = False
            TreeView1.SkipTreeSelectEvent = True


            oldGuid = _schematics_control._ptr_root.DisableRedraw
            Me.Cursor = Cursors.WaitCursor
        End If

        FC_CALC += 1

        Dim _1phFC As New element
        ' The prefix is built from TotalFCs before the increment on the next line. With TotalFCs
        ' at 4 the element gets "FC5" and the counter becomes 5, though a plan call may overwrite
        ' the prefix below.
        _1phFC._PlanPrefix = "FC" & TotalFCs + 1
        With _1phFC
            TotalFCs += 1


            ._Description = ""


            ._kind = "25"
            .RCD_Backup = Options.CheckBoxRCDBackUp.Checked
            ._watt = 1000

            ' Calls from a plan replace the defaults just set for prefix, description, kind and
            ' watts with planArgs entries 1, 2, 3 and 5.
            If SenderIsPlan(sender) AndAlso planArgs IsNot Nothing Then
                ._PlanPrefix = planArgs(1)
                ._Description = planArgs(2)
                ._kind = planArgs(3)
                ._watt = planArgs(5)
            End If

            .type = 1
            InitValvanix_elementLoad(_1phFC)
            .R1 = 0.32909
            .X1 = 0
            .R1_1ph = 0.33
            .R2 = 0.33
            .X2 = 0
            .it = 13.5

            ' Because sender may have been swapped for a Tag, this holds for the floating entry
            ' itself or for any tagged item whose Tag is that entry.
            If sender Is SPhToolStripMenuItemFloaring Then
                .Floating = True
            End If

            If ElectricalCalc Then
                .install_method = element.EnumInstallationMethod.Other
                .MethodCode = "G7_1"
            End If
            ' install_method_code is set whether or not ElectricalCalc is on; only install_method
            ' and MethodCode depend on it.
            .install_method_code = "7/1/1"

            InitMaxTemp(_1phFC)


            ' Motor-starter context comes from the sender or from the selected db's IsMotorStarter
            ' or IsParentMotorStarter(0, 0) checks. It switches kind to "16", sets the
            ' starting-current factor and turns useCPD off.
            If sender Is MOTORSTARTER_1PhNToolStripMenuItem9 OrElse (TypeOf TreeView1.SelectedNode Is db AndAlso CType(TreeView1.SelectedNode, db).IsMotorStarter) OrElse (TypeOf TreeView1.SelectedNode Is db AndAlso CType(TreeView1.SelectedNode, db).IsParentMotorStarter(0, 0)) Then
                .kind = "16"
                .MotorStartingCurrentM = 6.5
                .useCPD = False
            End If

            If lang = "_en" Then
                .kind_description = "Fixed equipment"

                ' Under HSR2014 the English InstallationSetting keeps whatever value the element
                ' already has.
                If CoreRegulation <> EnumCoreRegulation.HSR2014 Then
                    .InstallationSetting = "Plastic Conduit Φ16 Light 1 Bends"
                End If
                .CPC_Installation = "Separate conductor"
            Else
                .kind_description = "Σταθερή συσκευή"
            End If

            ' For a SwitchBoard-type node that is a switchboard with kind 100 or more and none of
            ' the excluded kinds, the new way's _useCPD is the opposite of the node's useCPD.
            If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SwitchBoard AndAlso (CType(TreeView1.SelectedNode, db).isSwitchboard And CType(TreeView1.SelectedNode, db).kind >= 100) AndAlso Not CType(TreeView1.SelectedNode, db).IsUPS AndAlso Not CType(TreeView1.SelectedNode, db).IsRectifier AndAlso Not CType(TreeView1.SelectedNode, db).IsTransformer AndAlso Not CType(TreeView1.SelectedNode, db).StreetLight AndAlso Not CType(TreeView1.SelectedNode, db).UnknownNet Then
                ._useCPD = Not CType(TreeView1.SelectedNode, db).useCPD
            End If

            ' DC, CTE and InverterLoad are inherited from a selected switchboard-type node, or
            ' from the parent of a selected spare. A selected Circuit node matches no case and
            ' keeps the element's values. Kind "102" is tested after the rule above, so it forces
            ' _useCPD on and takes the watt value from TxVoltsPhaseEffective.
            Select Case TreeView1.SelectedNode.TreeNodeType
                Case Tree.TreeNode.EnumTreeNodeType.SwitchBoard
                    .DC = Not CType(TreeView1.SelectedNode, db)._TransformerInverter AndAlso (CType(TreeView1.SelectedNode, db).DC Or CType(TreeView1.SelectedNode, db)._TransformerDC)
                    .CTE = CType(TreeView1.SelectedNode, db).CTE OrElse CType(TreeView1.SelectedNode, db)._TransformerCTE
                    .InverterLoad = CType(TreeView1.SelectedNode, element).InverterLoad OrElse CType(TreeView1.SelectedNode, db).IsRectifierInverter
                    If CType(TreeView1.SelectedNode, db).isSwitchboard And CType(TreeView1.SelectedNode, db).kind = "102" Then
                        ._useCPD = True
                        ._watt = CType(TreeView1.SelectedNode, db).TxVoltsPhaseEffective
                    End If
                Case Tree.TreeNode.EnumTreeNodeType.spare
                    .DC = CType(TreeView1.SelectedNode.Parent, db).DC
                    .CTE = CType(TreeView1.SelectedNode.Parent, db).CTE
                    .InverterLoad = CType(TreeView1.SelectedNode, element).InverterLoad
            End Select

            ' The curve is built from properties read off the element at this point, after the
            ' inherited flags are set and before setDefault and SetDefaultOptions run.
            .TimeAmperesCurve = New TimeAmparesCurve(.DeviceInSC, .DeviceSettings, .DC_Ikm, .getParallelProtectionWithDerating, False, 1, _1phFC, False, False, False)

            .setDefault()
            SetDefaultOptions(_1phFC)


            If TypeOf TreeView1.SelectedNode Is db AndAlso CType(TreeView1.SelectedNode, db).StreetLight Then
                MakeLightCircuit(_1phFC)
            End If


            ' Tagged command: the selected Circuit or SwitchBoard node is replaced in place.
            ' _mirror copies that node into the new element, so key, name, floating flag and kind
            ' are saved first and written back. Type is forced to 1 and colour is taken from the
            ' replaced node.
            If Button_Click Then


                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit OrElse TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SwitchBoard Then


                    With CType(TreeView1.SelectedNode, element)
                        Dim keyOld As String = _1phFC.Key
                        Dim keyText As String = CType(_1phFC, Tree.TreeNode).Name
                        Dim floating = _1phFC.Floating
                        Dim kind = _1phFC.kind


                        If .TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit Then
                            _1phFC._mirror(TreeView1.SelectedNode)
                        Else
                            _1phFC._mirror(TreeView1.SelectedNode)
                        End If
                        _1phFC._type = 1
                        _1phFC._kind = kind
                        _1phFC.__color = CType(TreeView1.SelectedNode, element).Color
                        _1phFC.Key = keyOld
                        CType(_1phFC, Tree.TreeNode).Name = keyText
                        _1phFC.Floating = floating


                        ' Index1 is captured before Remove so the new element is inserted at the
                        ' replaced node's position.
                        Dim Index1 As Integer = .Index


                        Dim Group_ID As Integer
                        ' One undo group covers removal and insertion, so the replacement undoes
                        ' as a single step. EndUndo still runs when the parent is not a
                        ' SwitchBoard and nothing was changed.
                        Group_ID = BeginUndo(_1phFC.kind_description + " replace with", True, False)

                        If Not .Parent Is Nothing AndAlso .Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SwitchBoard Then
                            Dim db As db = .Parent
                            If db.isSwitchboard Then
                                ' The add/remove handler is suppressed only around Remove and
                                ' re-enabled before Insert, so only the insertion reaches it.
                                db.ExtendedTag._disable_circuit_add_remove_handler = True
                                .Remove()
                                db.ExtendedTag._disable_circuit_add_remove_handler = False

                                db.Nodes.Insert(Index1, _1phFC)

                            Else
                                .Remove()
                                db.Nodes.Insert(Index1, _1phFC)
                                ' When the replaced node had type 3, two spares follow the new
                                ' element. Inserting Black and then Gray, both at Index1 + 1,
                                ' leaves the order: new element, Gray spare, Black spare.
                                If .type = 3 Then
                                    Dim s As New spare
                                    s.Color = Color.Black
                                    db.Nodes.Insert(Index1 + 1, s)
                                    s = New spare
                                    s.Color = Color.Gray
                                    db.Nodes.Insert(Index1 + 1, s)

                                End If
                            End If
                        End If
                        EndUndo(Group_ID)
                    End With
                End If
            Else

                ' An InverterLoad target turns the element into a PV string with preset kind
                ' "888", protection, cable and string values. When the parent has an Opt, that
                ' same object is shared by the element and its PVString.
                If .InverterLoad Then
                    ._kind = "888"
                    .kind_description = "Solar PV panel"
                    ._PlanPrefix = "Solar PV string"
                    ._CPDPoles = 2
                    .useCPD = False
                    ._BiDir = True
                    ._PDSCId = DefaultPVFuseID()
                    .protection_KA = 33
                    .protectionService_KA = 33
                    .cable_code = "SolarCleveland/S/Cu"
                    .CableActualCode = .cable_code
                    .cable = 191
                    ._watt = 550
                    .InstallationMethodNeedsComply = ""
                    .Class2 = True
                    .VoltDropPercentageUserDefined = 3
                    .VoltDropSetting = element.EnumVoltDropSetting.UserDefinedAtCurrentCalcs
                    .PVString = New element.PV
                    .PVString.Isc_stc = 14
                    .PVString.IMOD_MAX_OCPR = 25
                    .PVString.Imp = 13
                    .PVString.Uoc_stc = 50
                    .PVString.Ump_stc = 42
                    .PVString._Kcorr = 1
                    .PVString.Kcorr_type = 0
                    .PVString.Kcorr_Isc_BNPI = 15.4
                    ._CableShortDiscription = "Solar/S/Cu"
                    ._CableSymbolization = "2x1Cx1.5mm²"
                    .s1 = 1.5

                    .it = 24
                    Dim dbParent As db
                    ' dbParent stays Nothing for any other node type, and the check below covers
                    ' that.
                    If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SwitchBoard Then
                        dbParent = CType(TreeView1.SelectedNode, db)
                    ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare OrElse TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit Then
                        dbParent = CType(TreeView1.SelectedNode.Parent, db)
                    End If

                    If Not dbParent Is Nothing AndAlso Not dbParent.Opt Is Nothing Then
                        .Opt = dbParent.Opt
                        .PVString._Opt = .Opt
                    End If
                End If

                ' Colour for a new way on a switchboard-type node comes from the first that
                ' applies: the auto generator's next values (with its length and watts), the
                ' split-phase rule, the db's own colour when its type is 1, or
                ' FixColorForSwitchBoardInsetion.
                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SwitchBoard Then


                    Dim db As db = TreeView1.SelectedNode

                    If UnderAutoLCGenerator Then
                        _1phFC.__color = LC_AutoGen_Next_Color
                        _1phFC._length = LC_AutoGen_Height
                        _1phFC._watt = LC_AutoGen_Watts

                    ElseIf db.IsSplitPhase Then

                        _1phFC.__color = SplitPhaseNewWayColor(db)
                    ElseIf CType(db, element).type = 1 Then
                        _1phFC.__color = db.Color
                    Else
                        FixColorForSwitchBoardInsetion(db, _1phFC)
                    End If


                    ' For IsTransformerAC with TransformerCTE the way is two-pole. On a type 3 db
                    ' its colour picks the phase pair: Sienna L12, Black L23, Gray L31, anything
                    ' else L12. Other dbs get two poles only when NewWayTwoPoleOnLL returns true.
                    If db.IsTransformerAC AndAlso db.TransformerCTE Then
                        _1phFC._CPDPoles = 2
                        If CType(db, element).type = 3 Then
                            If _1phFC.__color = Color.Sienna Then
                                _1phFC._PhPh = element.PhEnum.L12
                            ElseIf _1phFC.__color = Color.Black Then
                                _1phFC._PhPh = element.PhEnum.L23
                            ElseIf _1phFC.__color = Color.Gray Then
                                _1phFC._PhPh = element.PhEnum.L31
                            Else
                                _1phFC._PhPh = element.PhEnum.L12
                            End If
                        End If

                    Else
                        If NewWayTwoPoleOnLL(db) Then
                            _1phFC._CPDPoles = 2
                        End If
                    End If

                End If


                ' A switchboard node gets the element appended. Otherwise the spare found by the
                ' earlier scan at Index is replaced, and the new element takes that spare's colour
                ' and the device defaults for that position. No undo group is opened under the
                ' auto generator.
                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SwitchBoard Then
                    Dim Group_ID As Integer

                    If Not UnderAutoLCGenerator Then Group_ID = BeginUndo("Insert Final Circuit", True, False)

                    If CType(TreeView1.SelectedNode, db).isSwitchboard Then


                        TreeView1.SelectedNode.Nodes.Add(_1phFC)
                    Else

                        SetDefaultDevice(_1phFC, Index, CType(TreeView1.SelectedNode, db))

                        _1phFC.Color = CType(TreeView1.SelectedNode.Nodes(Index), element).Color
                        TreeView1.SelectedNode.Nodes.RemoveAt(Index)

                        TreeView1.SelectedNode.Nodes.Insert(Index, _1phFC)


                    End If
                    If Not UnderAutoLCGenerator Then EndUndo(Group_ID)
                ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then


                    ' A selected spare is replaced at its own index in its parent, inside one undo
                    ' group, with device defaults set for that position.
                    Dim Group_ID As Integer
                    Group_ID = BeginUndo("Insert Final Circuit", True, False)
                    _1phFC.Color = CType(TreeView1.SelectedNode, element).Color
                    Dim s As spare = CType(TreeView1.SelectedNode, spare)
                    Dim Index1 As Integer = TreeView1.SelectedNode.Index

                    Dim db As db = TreeView1.SelectedNode.Parent

                    SetDefaultDevice(_1phFC, Index1, db)

                    s.Remove()


                    db.Nodes.Insert(Index1, _1phFC)

                    EndUndo(Group_ID)
                End If

                ' phaseForSwitchBoard follows the final colour: Sienna L1, Black L2, Gray L3. Any
                ' other colour leaves it unchanged.
                If _1phFC.Color = Color.Sienna Then
                    _1phFC.phaseForSwitchBoard = "L1"
                ElseIf _1phFC.Color = Color.Black Then
                    _1phFC.phaseForSwitchBoard = "L2"
                ElseIf _1phFC.Color = Color.Gray Then
                    _1phFC.phaseForSwitchBoard = "L3"
                End If

                ' Once placed under a type 1 SwitchBoard schedule parent, _PhPh is set from
                ' PhPhForNewWay of that parent.
                If _1phFC.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SwitchBoard AndAlso CType(_1phFC.ParentForSchedules, element).type = 1 Then
                    _1phFC._PhPh = PhPhForNewWay(_1phFC.ParentForSchedules)
                End If
            End If
            If Not addingMotorStarter Then
                ' A floating element added to a switchboard layout in compacted mode makes that
                ' layout regrow.
                If sender Is SPhToolStripMenuItemFloaring AndAlso Not _1phFC.Parent Is Nothing AndAlso _1phFC.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SwitchBoard Then
                    Dim swbSchematicsNode As LayoutOM = _1phFC.Parent.Tag
                    If swbSchematicsNode.CompactedMode Then

                        CType(swbSchematicsNode, ExposedLayoutOM).Regrow()

                    End If
                End If
                If Not UnderAutoLCGenerator Then TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked

                ' Text is set and selection moved with SkipTreeSelectEvent on, so the normal
                ' select handling does not run here. TreeView1_AfterSelect is called by hand at
                ' the end, once calculations and redraw are done.
                TreeView1.SkipTreeSelectEvent = True
                element.SetNodeText(_1phFC, True, Nothing, True)
                TreeView1.SelectedNode = _1phFC
                TreeView1.SkipTreeSelectEvent = False


                If Not UnderAutoLCGenerator Then

                    If ToolStripButtonFollowSelection.Checked Then
                        TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                    End If

                    If SaveOutFC Then
                        TreeView1.ContextMenuStrip.Hide()
                        InsertToolStripMenuItem.HideDropDown()

                        If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                            TreeView1.SelectedNode.EnsureVisible()
                        End If
                    End If

                    ' Calculations run before a PV element's optimiser symbol is refreshed and its
                    ' parent relaid out. Redraw is re-enabled with the saved token only after
                    ' both.
                    updatecalcs(False)


                    If _1phFC.kind = "888" AndAlso _1phFC.Opt IsNot Nothing AndAlso _1phFC.Opt.ShowOptSymbol Then
                        _1phFC.RefreshOptimiser()
                        _1phFC.Parent.Tag._RunLayout()
                    End If

                    _schematics_control._ptr_root.EnableRedraw(oldGuid, True)

                    is_save()
                    TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
                    Me.Cursor = Cursors.Default
                End If
            Else
                ' With addingMotorStarter set, the element is calculated directly. ActiveSupply
                ' falls back to the first root node, and an empty tree ends the command without
                ' calculating.
                If ActiveSupply Is Nothing Then
                    If TreeView1.Nodes.Count > 0 Then
                        ActiveSupply = TreeView1.Nodes(0)
                    Else
                        Exit Sub
                    End If
                End If
                _1phFC.ActiveSupply = ActiveSupply 'default in case of mixed cable calcs without userforms running

                calcElement(_1phFC)

            End If
        End With

    End Sub

End Class
