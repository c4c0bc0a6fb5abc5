' Menu handlers of the main form that open modal dialogs for load allowances, default PD
' manufacturers, circuit search and diversity factors, plus helpers that push phase changes and
' undo activation onto boards. Each handler first checks the tree selection or the active supply,
' shows an English or Greek message depending on lang, and exits when the input is unusable. Model
' edits are wrapped between BeginUndo and EndUndo and followed by is_save and updatecalcs(False).
' ChangePhase rewrites an element's type, colour and installation defaults and replays them
' through DBCircuitEditor1 or FinalCircuitEditorForGrid. It then adds or removes the spare ways
' that follow the element in its parent board.
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Spreadsheet.Layout
Imports DevExpress.XtraSpreadsheet.Commands
Imports ExpandableGridView
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports JalnoRix
Imports PelmeRa
Imports PelmeRa.Primitives
Imports DevExpress.Data

Partial Public Class main
    Inherits Form

    Private Sub LoadAllowanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadAllowanceToolStripMenuItem.Click
        ' The Using block disposes the dialog on every exit path.
        Using allowanceForm = New LoadAllowanceForm
            Dim result = allowanceForm.ShowDialog(Me)

            ' Recalculation runs only when the user confirmed and the dialog reports an actual
            ' change, so cancelling or confirming unchanged settings costs nothing.
            If result = Windows.Forms.DialogResult.OK AndAlso allowanceForm.Changed Then
                updatecalcs(False)
            End If
        End Using
    End Sub

    Private Sub DefaultPDManufacturersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefaultPDManufacturersToolStripMenuItem.Click
        Dim manufacturerEditor As New DefaultPDManufacturerEditor
        ' The editor gets a back reference to this form while it is open; the reference is cleared
        ' before Dispose so the disposed editor does not keep the form reachable.
        manufacturerEditor._main = Me
        If manufacturerEditor.ShowDialog(Me) = DialogResult.OK Then
            updatecalcs(False)
        End If
        manufacturerEditor._main = Nothing
        manufacturerEditor.Dispose()
    End Sub


    Private Sub ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem.Click
        ' Diversity factors apply only to a supply or a board, so an empty selection and any other
        ' node type both stop with the same message.
        If TreeView1.SelectedNode Is Nothing Then
            If lang = "_en" Then
                MessageBox.Show("Please select the main supply or a board to apply the diversity factors", "Stop", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Παρακαλώ επιλέξτε την κεντρική παροχή ή έναν πίνακα διανομής", "Stop", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            Exit Sub
        ElseIf TreeView1.SelectedNode.TreeNodeType = element.EnumTreeNodeType.supply Or TreeView1.SelectedNode.TreeNodeType = element.EnumTreeNodeType.db Then
            'ok
        Else
            If lang = "_en" Then
                MessageBox.Show("Please select the main supply or a board to apply the diversity factors", "Stop", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Παρακαλώ επιλέξτε την κεντρική παροχή ή έναν πίνακα διανομής", "Stop", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            Exit Sub
        End If

        ' A supply without child nodes has no board to start from, so the user is asked to add its
        ' main board first.
        If TreeView1.SelectedNode.TreeNodeType = element.EnumTreeNodeType.supply AndAlso TreeView1.SelectedNode.Nodes.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please add the main board of the supply", "Stop", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Παρακαλώ εισάγετε τον κεντρικό πίνακα της παροχής", "Stop", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If

            Exit Sub
        ElseIf TreeView1.SelectedNode.TreeNodeType = element.EnumTreeNodeType.supply AndAlso CType(TreeView1.SelectedNode, supply).MainDb IsNot Nothing Then
            If lang = "_en" Then
                If MessageBox.Show("Calculate the diversity factors for all boards?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = DialogResult.Cancel Then
                    Exit Sub
                End If
            ElseIf MessageBox.Show("Υπολογισμός συντελεστών ετεροχρονισμού για όλους του πίνακες?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = DialogResult.Cancel Then
                Exit Sub
            End If

            ' The whole calculation is grouped as one undo step, so a single undo reverts every
            ' board that fixDF touched.
            Dim diversityUndoGroup = BeginUndo("Calculate the diversity factors", True, False)

            ' The supply's first child node is taken as its main board; fixDF is called with True
            ' here and with False for a single selected board.
            Dim cb = CType(TreeView1.SelectedNode.Nodes(0), db)

            fixDF(cb, True)

            TreeView1.SelectedNode.EnsureVisible()

            EndUndo(diversityUndoGroup)


            Call is_save()

            updatecalcs(False)

            Exit Sub
        ElseIf TreeView1.SelectedNode.TreeNodeType = element.EnumTreeNodeType.db Then
            Dim cb = CType(TreeView1.SelectedNode, db)
            If lang = "_en" Then
                If MessageBox.Show("Calculate the diversity factors for the board: " & cb.Description & "?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = DialogResult.Cancel Then
                    Exit Sub
                End If
            Else

                If MessageBox.Show("Υπολογισμός συντελεστών ετεροχρονισμού του πίνακα: " & cb.Description & ";", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            ' For a single board the undo group closes before EnsureVisible, and updatecalcs runs
            ' before is_save, which is the reverse of the supply branch above.
            Dim diversityUndoGroup = BeginUndo("Calculate the diversity factors", True, False)
            fixDF(cb, False)
            EndUndo(diversityUndoGroup)
            TreeView1.SelectedNode.EnsureVisible()
            updatecalcs(False)
            Call is_save()
        End If
    End Sub

    ''' <summary>
    ''' Loads the board into the shared DBCircuitEditor1 and runs its phase-change events.
    ''' FromCableChange is held True only for the duration of that load and run, then reset so later
    ''' editor use behaves normally.
    ''' </summary>
    Private Sub _do_phase_change_event_internal(_child_node As db)
        With DBCircuitEditor1
            .this = _child_node
            .FromCableChange = True
            .Dialog1_Load()
            ._do_phase_change_events()
            .FromCableChange = False
        End With
    End Sub

    ''' <summary>
    ''' Runs the phase-change events for el, which is handed over as a db, and then for each direct
    ''' child that is a board. Deeper descendants are not visited.
    ''' </summary>
    Private Sub _do_phase_change_events(el As element)
        _do_phase_change_event_internal(el)

        For Each _child_item In el.Nodes
            Dim _child_node = TryCast(_child_item, element)
            If _child_node.TreeNodeType = element.EnumTreeNodeType.db Then
                _do_phase_change_event_internal(_child_node)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Re-enables undo on a single board by clearing its prevent flag and marking its ExtendedTag
    ''' as undo-active.
    ''' </summary>
    Private Sub _activate_for_undo_internal(_child_node As db)
        _child_node._prevent_undo_active = False
        _child_node.ExtendedTag._undo_active = True
    End Sub

    Private Sub _activate_for_undo(el As element)
        ' When the element's ExtendedTag is a GroupOM, the group forces undo activation itself;
        ' otherwise the board-level flags are set directly.
        Dim g = TryCast(el.ExtendedTag, Primitives.GroupOM)

        If g Is Nothing Then
            _activate_for_undo_internal(el)
        Else
            g._force_undo_active()
        End If

    End Sub

    Private Sub ΕύρεσηΚυκλώματοςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΕύρεσηΚυκλώματοςToolStripMenuItem.Click
        ' Three guards run in order: the tree has nodes, there is an active supply, and that
        ' supply has child nodes; the first that fails shows its message and exits.
        If TreeView1.Nodes.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please insert circuits first by right clicking on the input panel", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Θα πρέπει πρώτα να εισαχθούν κυκλώματα με δεξί κλικ στο περιβάλλον εισαγωγής", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            Exit Sub
        End If
        If ActiveSupply Is Nothing Then
            If lang = "_en" Then
                MessageBox.Show("No active supply found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Δεν βρέθηκε κεντρική παροχή σε λειτουργία", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If

            Exit Sub
        End If
        If ActiveSupply.nodes.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please insert circuits to the active supply by right clicking on it", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Θα πρέπει πρώτα να εισαχθούν κυκλώματα στην κεντρική παροχή που βρίσκεται σε λειτουργία με δεξί κλικ πάνω της", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If

            Exit Sub
        End If

        Dim f = New FindCircuit

        ' elementToShow is cleared before the dialog opens, so no value from an earlier search is
        ' left while FindCircuit, which receives this form through Main, runs.
        elementToShow = Nothing

        f.Main = Me
        f.Supply = ActiveSupply
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    Private Sub ChangePhase(EL As element, SHOWEDIT As Boolean, PhaseToChangeTo As Color, head As Boolean, Optional _disable_events As Boolean = False)
        ' Called before any field is touched, so it sees the element as it was before the change.
        _add_fields_replacement_action(EL)

        ' The original values are captured before anything is modified; it/itt (type), ic
        ' (colour), iw (watt), iCPC_Installation and elPhase are used later to restore editor
        ' fields and to decide how spare ways change.
        Dim ikind = EL.kind
        Dim ik = EL.install_method_code
        Dim ik2 = EL.install_method
        Dim ik3 = EL._MethodCode
        Dim ic = EL.Color
        Dim it = EL.type
        Dim itt = EL.type
        Dim iw = EL.watt
        Dim iCPC_Installation = EL.CPC_Installation
        Dim elPhase As Phase = element._find_phase(EL)

        ' The installation reset is skipped only when a type-1 element moves to a non-White
        ' colour. Example: type 1 to White with SHOWEDIT takes the first branch; type 3 to Black
        ' takes the ElseIf; type 1 to White without SHOWEDIT matches neither branch and changes
        ' nothing here.
        If Not ((EL.type = 1) And PhaseToChangeTo <> Color.White) Then
            If PhaseToChangeTo = Color.White And SHOWEDIT Then
                EL.install_method_code = "1/2/3"
                EL.install_method = 1
                EL._MethodCode = ""
                If lang = "_en" Then
                    EL.CPC_Installation = "Separate conductor"
                Else
                    EL.CPC_Installation = "Χωριστά από το καλώδιο"
                End If
                EL.cable = 0
                EL.cable_code = "PVC70/S/Cu"

                ' Boards and elements whose kind is "999" or "1000" keep their kind; every other
                ' circuit falls back to kind "0".
                If Not TypeOf (EL) Is db AndAlso Not (EL.kind = "999" Or EL.kind = "1000") Then
                    EL.kind = "0"
                End If
            ElseIf EL.type = 3 Then
                EL.install_method_code = "1/1/1"
                EL.install_method = 1
                EL._MethodCode = ""
                If lang = "_en" Then
                    EL.CPC_Installation = "Separate conductor"
                Else
                    EL.CPC_Installation = "Χωριστά από το καλώδιο"
                End If
                EL.cable = 0
                EL.cable_code = "PVC70/S/Cu"

                If Not TypeOf (EL) Is db AndAlso EL._kind <> "999" AndAlso EL._kind <> "1000" Then
                    EL._kind = "0"
                End If
            End If
        End If

        ' The new type follows from the target: White together with SHOWEDIT gives type 3, and
        ' every other combination gives type 1.
        If PhaseToChangeTo = Color.White And SHOWEDIT Then
            EL.type = 3
        Else
            EL.type = 1
        End If

        EL.Color = PhaseToChangeTo

        If EL.Tag IsNot Nothing Then
            ' elPhase was found before the colour was overwritten, so the handler receives the
            ' element's previous phase.
            EL.Tag.ChangeOfKindHandler(elPhase)
            EL.Tag.CableSymbolization()
        End If

        If EL.TreeNodeType = element.EnumTreeNodeType.db Then
            With DBCircuitEditor1
                .FromCableChange = True
                .this = CType(EL, db)
                .Dialog1_Load()
                ' IndexOf returns -1 when the earlier CPC installation text is not among the combo
                ' items; in that case the selection that Dialog1_Load produced is kept.
                Dim b = .ComboBox9.Items.IndexOf(iCPC_Installation)
                If b >= 0 Then
                    .ComboBox9.SelectedIndex = b
                End If
                ._Button1_Click(Nothing, Nothing, False, _disable_events)
                .FromCableChange = False
            End With
        ElseIf EL.TreeNodeType = element.EnumTreeNodeType.final Then
            ' Under a motor-starter board the kind follows the new type: "16" for type 1 and "0"
            ' otherwise.
            If EL.Parent IsNot Nothing AndAlso CType(EL.Parent, db).IsMotorStarter Then
                If EL.type = 1 Then
                    EL._kind = "16"
                Else
                    EL._kind = "0"
                End If
            End If

            With FinalCircuitEditorForGrid
                .FromCableChange = True
                .this = EL
                .Dialog1_Load()
                ' Dialog1_Load fills the editor from the element, and the wattage captured before
                ' the change is then written back before the editor applies its values.
                CType(.TextBox2, TextBox).Text = iw
                Dim b = .ComboBox9.Items.IndexOf(iCPC_Installation)
                If b >= 0 Then
                    .ComboBox9.SelectedIndex = b
                End If
                ._Button1_Click(Nothing, Nothing, False)
            End With

        End If

        setCableSymbolization(EL, False, 0, 0, -1.0)

        'CHANGE db ETC
        If EL.Tag IsNot Nothing Then EL.Tag.CableSymbolization()

        ' After the phase change each incomer feature enabled on the board (short circuit, earth,
        ' isolating switch, SPD) has its handler rerun on the board's source.
        If EL.TreeNodeType = element.EnumTreeNodeType.db AndAlso EL.Tag IsNot Nothing Then
            Dim elx = CType(EL, db)
            If elx.useIncomerSC Then
                elx.Tag.Source.IncomerSCHandler()
            End If
            If elx.useIncomerEarth Then
                elx.Tag.Source.IncomerEarthHandler()
            End If
            If elx.use_isolating_switch Then
                elx.Tag.Source.IncomerIsolatorHandler()
            End If
            If elx.useIncomerSPD Then
                elx.Tag.Source.IncomerSPDHandler()
            End If
        End If

        EL.RefreshNote(False)
        element.SetNodeText(EL, False, Nothing, False)

        ' Spare ways are adjusted only inside a board that is not a switchboard. Example: a type-3
        ' element at index 4 that turns Black gets spares inserted at 5 (Black) and 6 (Gray), both
        ' type 1.
        If EL.Parent IsNot Nothing AndAlso EL.Parent.TreeNodeType = element.EnumTreeNodeType.db AndAlso Not CType(EL.Parent, db).isSwitchboard Then
            If it = 3 And PhaseToChangeTo <> Color.White Then
                Dim i = EL.Parent.nodes.IndexOf(EL)
                Dim s = New spare
                s.__color = Color.Black
                s.type = 1
                s._Description = SpareTxt

                EL.Parent.Nodes.Insert(i + 1, s)

                Dim s2 = New spare
                s2.__color = Color.Gray
                s2.type = 1
                s2._Description = SpareTxt

                EL.Parent.Nodes.Insert(i + 2, s2)
            ElseIf it = 1 AndAlso PhaseToChangeTo = Color.White AndAlso ic = Color.Sienna Then
                If head Then
                    Dim i = EL.Parent.nodes.IndexOf(EL)
                    EL.Parent.Nodes.RemoveAt(i + 1)
                    EL.Parent.Nodes.RemoveAt(i + 1)
                End If
            End If
        End If

        Dim _db As db = TryCast(EL, db)

        If _db IsNot Nothing Then
            ' ways_factor is True only for a board that was type 3 before the change and is type 1
            ' now; every other transition clears it.
            If itt = 3 And _db.type = 1 Then
                _db.ways_factor = True
            Else
                _db.ways_factor = False
            End If
        End If
    End Sub

End Class
