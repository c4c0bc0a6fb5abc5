''' <summary>
''' A WinForms editor that binds one containment element's fields to text boxes, combo boxes and
''' check boxes, and writes each valid user edit straight back into the element. Init must be called
''' first. It loads the element, keeps the tree node (whose parent and grandparent carry the section
''' and system in their Tag) and the main form, and sets UnderInit so the change handlers ignore the
''' values it loads. Each edit handler raises OnBeforeChange, updates the element, then raises
''' OnChange, so the host can react around the change. Linking to a circuit selected in the main
''' form's tree goes through SetReference, which copies cable data from the circuit into the
''' controls. While it does, the underCircuitReference flag lets those control updates reach the
''' element without each one raising its own event pair.
''' </summary>
Public Class ContainmentElementEditor
    Friend _el As ElectricalOMCommon.ContainmentElement
    Friend _c As ElectricalOMCommon.ContainmentSystem
    Friend _s As ElectricalOMCommon.ContainmentSection
    ''' <summary>
    ''' Tree node shown for this element; its parent's Tag is the containment section and its
    ''' grandparent's Tag the system, and its Text is rewritten as "[Code] Name" whenever code or
    ''' name changes.
    ''' </summary>
    Friend _tn As System.Windows.Forms.TreeNode
    ''' <summary>
    ''' Main form, read for its TreeView1 selection when linking a circuit.
    ''' </summary>
    Friend _main As main
    ''' <summary>
    ''' True only while Init fills the controls, so the change handlers it triggers neither write
    ''' back to the element nor raise events.
    ''' </summary>
    Dim UnderInit As Boolean
    ''' <summary>
    ''' Must run before any other member, since every handler dereferences _el and _tn. tn needs a
    ''' parent and a grandparent node, or the Tag reads fail. A combo index outside its item list
    ''' throws when it is assigned here.
    ''' </summary>
    Public Sub Init(ByVal el As ElectricalOMCommon.ContainmentElement, ByVal m As main, ByVal tn As System.Windows.Forms.TreeNode)
        UnderInit = True
        _el = el

        _s = tn.Parent.Tag
        _c = tn.Parent.Parent.Tag

        _main = m
        _tn = tn
        TextBoxName.Text = el.Name
        TextBoxCode.Text = el.Code
        ComboBoxType.SelectedIndex = el.Type

        TextBoxDiameter.Text = el.CableDiameter
        TextBoxCables.Text = el.NoOfCables
        TextBoxCPCDiameter.Text = el.SeparateCPCDiameter
        TextBoxNoOfCPC.Text = el.NoOfCPC
        TextBoxParallelRuns.Text = el.ParallelRuns
        ComboBoxCoresArrangment.SelectedIndex = el.CoresArrangment
        CheckBoxSpaced2xDE.Checked = el.Spaced2De
        CheckBoxSpaced1xDE.Checked = el.Spaced1De
        TextBoxLength.Text = el.Length
        TextBoxCableWeight.Text = el.Weight
        TextBoxCPCWeight.Text = el.SeparateCPCWeight
        CheckBoxUseSectionLength.Checked = el.UseSectionLength
        ComboBoxSpacingSide.SelectedIndex = el.SpacingSide

        ' Without a linked circuit both reference boxes are cleared, so text from a previously
        ' edited element does not linger.
        If el.Circuit IsNot Nothing Then
            TextBoxCircuit.Text = el.Circuit.DescriptionWithPrefix
            TextBoxSuppliedFrom.Text = el.Circuit.getPatentDBFrefix()
        Else
            TextBoxCircuit.Text = ""
            TextBoxSuppliedFrom.Text = ""
        End If
        UnderInit = False

    End Sub
    Public Event OnChange()
    Public Event OnBeforeChange()
    ''' <summary>
    ''' Panel visibility is updated even during Init, so the reference panel matches the loaded
    ''' type; the model is only written afterwards. Example: choosing the Circuit entry shows the
    ''' panel, any other entry hides it.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxType.SelectedIndexChanged
        PanelReference.Visible = ComboBoxType.SelectedIndex = ElectricalOMCommon.ContainmentElement.EnumContainmentElementType.Circuit
        If Not UnderInit Then
            RaiseEvent OnBeforeChange()
            If ComboBoxType.SelectedIndex >= 0 Then
                _el.Type = ComboBoxType.SelectedIndex
            End If
            RaiseEvent OnChange()
        End If
    End Sub
    Private Sub ButtonLink_Click(sender As Object, e As EventArgs) Handles ButtonLink.Click
        ' Links the node selected in the main tree, provided it is an element and not a
        ' panel-section node; in every other case the warning below is shown. Exit Sub skips that
        ' warning after a successful link.
        If _main.TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf (_main.TreeView1.SelectedNode) Is ElectricalOMCommon.element Then
            Dim myElm As ElectricalOMCommon.element = _main.TreeView1.SelectedNode
            If myElm.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Panel_Section Then
                RaiseEvent OnBeforeChange()
                SetReference(myElm)
                RaiseEvent OnChange()
                Exit Sub
            End If
        End If
        MessageBox.Show("Please select a circuit first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
    Private Sub ButtonUnLink_Click(sender As Object, e As EventArgs) Handles ButtonUnLink.Click
        ' Does nothing unless a circuit is linked and the user confirms with OK.
        If _el.Circuit IsNot Nothing AndAlso MessageBox.Show("Please confirm", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            SetReference(Nothing)
            RaiseEvent OnChange()
        End If

    End Sub
    ''' <summary>
    ''' True while SetReference pushes circuit data into the controls; the handlers still update the
    ''' element but leave event raising to SetReference's caller, so one link produces one
    ''' OnBeforeChange/OnChange pair.
    ''' </summary>
    Dim underCircuitReference As Boolean
    ''' <summary>
    ''' Links el to the element and derives cable settings from it, or unlinks when el is Nothing.
    ''' Each control it sets fires its change handler, which stores the value in the element, so the
    ''' flag must be set before the first assignment and cleared after the last.
    ''' </summary>
    Public Sub SetReference(ByVal el As ElectricalOMCommon.element)
        If el IsNot Nothing Then
            ' check if this circuit is already present in the current group
            If Not UnderInit Then
                ' Scans the other elements of the same section for one already linked to el. The
                ' user is warned once, at the first match, and Cancel leaves everything unchanged
                ' because it exits before any assignment.
                Dim s As ElectricalOMCommon.ContainmentSection = _tn.Parent.Tag
                For Each c As ElectricalOMCommon.ContainmentElement In s.Elements
                    If c IsNot _el AndAlso c.Circuit Is el Then
                        Dim DR As DialogResult = MessageBox.Show("This circuit is already linked in the current containment section! Please confirm the action...", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                        If DR = DialogResult.Cancel Then
                            Exit Sub
                        End If
                        Exit For
                    End If
                Next
            End If
            underCircuitReference = True
            _el.Circuit = el
            TextBoxCircuit.Text = el.DescriptionWithPrefix
            TextBoxSuppliedFrom.Text = el.getPatentDBFrefix()
            Dim cbl As Hashtable = ElectricalOMCommon.Electrical2OMeditionFunctions.getCable(el.CableActualCode)
            TextBoxName.Text = el.GetDescriptionWithParent(False)
            ' Parallel runs come from the circuit's parallel cable count only when parallel cables
            ' are used; otherwise one run.
            TextBoxParallelRuns.Text = If(el.useParallelCables, el.ParallelCables, 1)
            ' Cable count and arrangement follow from the circuit: a core value of 1 gives
            ' multicore with one cable; otherwise type 1 gives two flat touching cables; otherwise
            ' four cables, arranged by the lower-cased method description. Example: a description
            ' containing "Trefoil" matches "trefo" first and gives trefoil, one containing
            ' "spaced" gives flat spaced, anything else flat touching.
            If el.cable_core = 1 Then
                ComboBoxCoresArrangment.SelectedIndex = ElectricalOMCommon.ContainmentElement.EnumCoresArrangment.Multicore
                TextBoxCables.Text = 1
            Else
                If el.type = 1 Then
                    ComboBoxCoresArrangment.SelectedIndex = ElectricalOMCommon.ContainmentElement.EnumCoresArrangment.SingleCoreFlatTouching
                    TextBoxCables.Text = 2
                Else
                    If el.MethodDescription.ToLower.Contains("trefo") Then
                        ComboBoxCoresArrangment.SelectedIndex = ElectricalOMCommon.ContainmentElement.EnumCoresArrangment.SingleCoreTrefoil
                    ElseIf el.MethodDescription.ToLower.Contains("space") Then
                        ComboBoxCoresArrangment.SelectedIndex = ElectricalOMCommon.ContainmentElement.EnumCoresArrangment.SingleCoreFlatSpaced
                    Else
                        ComboBoxCoresArrangment.SelectedIndex = ElectricalOMCommon.ContainmentElement.EnumCoresArrangment.SingleCoreFlatTouching
                    End If
                    TextBoxCables.Text = 4
                End If
            End If
            ' Spacing at twice the diameter is ticked when either the circuit's own flag or its
            ' parallel-grouping flag is set; the one-diameter box is left as it was.
            CheckBoxSpaced2xDE.Checked = el.Spaced2De OrElse el.UseCgForParallel
            ' Separate CPC is recognised by English or Greek wording. Example: s2 = 16 with
            ' ParallelCPC = 2 and UseParallelCPC true gives a CPC value of 32 and a CPC count of
            ' 2; otherwise both boxes show 0.
            If el.CPC_Installation.ToLower.Contains("separate") OrElse el.CPC_Installation.ToLower.Contains("χωριστά") Then
                TextBoxCPCDiameter.Text = el.s2 * el.ParallelCPC
                TextBoxNoOfCPC.Text = If(el.UseParallelCPC, el.ParallelCPC, 1)
            Else
                TextBoxCPCDiameter.Text = 0
                TextBoxNoOfCPC.Text = 0
            End If
            underCircuitReference = False
        Else
            ' Unlinking only clears the circuit and its two text boxes; cable values already
            ' copied into the element stay.
            _el.Circuit = Nothing
            TextBoxCircuit.Text = ""
            TextBoxSuppliedFrom.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Name and code edits both rebuild the node caption, e.g. code "C1" and name "Feeder" give
    ''' "[C1] Feeder".
    ''' </summary>
    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        If Not UnderInit Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.Name = TextBoxName.Text
            _tn.Text = "[" & _el.Code & "] " & _el.Name
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    ''' <summary>
    ''' Re-reads the currently linked circuit into the controls; with no circuit linked it clears
    ''' the reference instead. The duplicate check in SetReference can prompt again.
    ''' </summary>
    Private Sub ButtonRefreshLink_Click(sender As Object, e As EventArgs) Handles ButtonRefreshLink.Click
        SetReference(_el.Circuit)
        RaiseEvent OnChange()
    End Sub
    Private Sub ButtonCopyName_Click(sender As Object, e As EventArgs) Handles ButtonCopyName.Click
        If _el.Circuit IsNot Nothing Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            ' Setting TextBoxName.Text afterwards fires TextBoxName_TextChanged when the text
            ' differs, which stores the same name again and raises its own event pair inside this
            ' one.
            _el.Name = _el.Circuit.GetDescriptionWithParent(False)
            TextBoxName.Text = _el.Name
            _tn.Text = "[" & _el.Code & "] " & _el.Name
            RaiseEvent OnChange()
        End If
    End Sub
    Private Sub TextBoxCode_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCode.TextChanged
        If Not UnderInit Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.Code = TextBoxCode.Text
            _tn.Text = "[" & _el.Code & "] " & _el.Name
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub TextBoxDiameter_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDiameter.TextChanged
        Dim tmp As Double
        ' Only text that parses as a number above zero is stored; empty, zero, negative or
        ' non-numeric text leaves the element unchanged and raises no event. The same rule applies
        ' to the other numeric boxes below.
        If Not UnderInit AndAlso Double.TryParse(TextBoxDiameter.Text, tmp) AndAlso tmp > 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.CableDiameter = tmp
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub TextBoxCables_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCables.TextChanged
        Dim tmp As Double
        If Not UnderInit AndAlso Double.TryParse(TextBoxCables.Text, tmp) AndAlso tmp > 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.NoOfCables = tmp
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub TextBoxNoOfCPC_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNoOfCPC.TextChanged
        Dim tmp As Double
        If Not UnderInit AndAlso Double.TryParse(TextBoxNoOfCPC.Text, tmp) AndAlso tmp > 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.NoOfCPC = tmp
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub TextBoxSeparateCPCCSA_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCPCDiameter.TextChanged
        Dim tmp As Double
        If Not UnderInit AndAlso Double.TryParse(TextBoxCPCDiameter.Text, tmp) AndAlso tmp > 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.SeparateCPCDiameter = tmp
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub TextBoxParallelRuns_TextChanged(sender As Object, e As EventArgs) Handles TextBoxParallelRuns.TextChanged
        Dim tmp As Double
        If Not UnderInit AndAlso Double.TryParse(TextBoxParallelRuns.Text, tmp) AndAlso tmp > 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.ParallelRuns = tmp
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub ComboBoxCoresArrangment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCoresArrangment.SelectedIndexChanged
        ' A cleared selection (-1) is not stored.
        If Not UnderInit AndAlso ComboBoxCoresArrangment.SelectedIndex >= 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.CoresArrangment = ComboBoxCoresArrangment.SelectedIndex
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub CheckBoxSpaced2xDE_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSpaced2xDE.CheckedChanged
        If Not UnderInit Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.Spaced2De = CheckBoxSpaced2xDE.Checked
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub CheckBoxSpaced1xDE_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSpaced1xDE.CheckedChanged
        If Not UnderInit Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.Spaced1De = CheckBoxSpaced1xDE.Checked
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub TextBoxLength_TextChanged(sender As Object, e As EventArgs) Handles TextBoxLength.TextChanged
        Dim tmp As Double
        If Not UnderInit AndAlso Double.TryParse(TextBoxLength.Text, tmp) AndAlso tmp > 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.Length = tmp
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub TextBoxCableWeight_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCableWeight.TextChanged
        Dim tmp As Double
        If Not UnderInit AndAlso Double.TryParse(TextBoxCableWeight.Text, tmp) AndAlso tmp > 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.Weight = tmp
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub TextBoxCPCWeight_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCPCWeight.TextChanged
        Dim tmp As Double
        If Not UnderInit AndAlso Double.TryParse(TextBoxCPCWeight.Text, tmp) AndAlso tmp > 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.SeparateCPCWeight = tmp
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    Private Sub CheckBoxUseSectionLength_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseSectionLength.CheckedChanged
        ' Unlike the other handlers this one raises only OnChange, and it is skipped entirely
        ' while a circuit reference is applied.
        If Not UnderInit AndAlso Not underCircuitReference Then
            _el.UseSectionLength = CheckBoxUseSectionLength.Checked
            RaiseEvent OnChange()
        End If
    End Sub
    Private Sub ComboBoxSpacingSide_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSpacingSide.SelectedIndexChanged
        If Not UnderInit AndAlso ComboBoxCoresArrangment.SelectedIndex >= 0 Then
            If Not underCircuitReference Then RaiseEvent OnBeforeChange()
            _el.SpacingSide = ComboBoxSpacingSide.SelectedIndex
            If Not underCircuitReference Then RaiseEvent OnChange()
        End If
    End Sub
    ''' <summary>
    ''' Serves both the cable and the CPC button, telling them apart by sender; the picker opens on
    ''' the code stored for that button and is disposed by Using.
    ''' </summary>
    Private Sub ButtonSelectCable_Click(sender As Object, e As EventArgs) Handles ButtonSelectCable.Click, ButtonSelectCPC.Click
        Using f As New CableWeightDiameterPicker
        If sender Is ButtonSelectCable Then
            f.SelectedCable = _el.CableSelectedCode
        ElseIf sender Is ButtonSelectCPC Then
            f.SelectedCable = _el.CPCSelectedCode
        End If
        If f.ShowDialog(Me) = DialogResult.OK Then
            ' Needs both a selected code and a selected row. Cell 1 of the first selected row goes
            ' to the diameter box and cell 2 to the weight box. Their change handlers then store
            ' the values in the element, and the chosen code is saved so the picker reopens on it.
            If f.ComboBox1.SelectedItem IsNot Nothing AndAlso f.DataGridView1.SelectedRows.Count > 0 Then
                If sender Is ButtonSelectCable Then
                    TextBoxDiameter.Text = f.DataGridView1.SelectedRows(0).Cells(1).Value
                    TextBoxCableWeight.Text = f.DataGridView1.SelectedRows(0).Cells(2).Value
                    _el.CableSelectedCode = f.ComboBox1.SelectedItem.ToString
                ElseIf sender Is ButtonSelectCPC Then
                    TextBoxCPCDiameter.Text = f.DataGridView1.SelectedRows(0).Cells(1).Value
                    TextBoxCPCWeight.Text = f.DataGridView1.SelectedRows(0).Cells(2).Value
                    _el.CPCSelectedCode = f.ComboBox1.SelectedItem.ToString
                End If
            End If
        End If
        End Using
    End Sub
End Class
