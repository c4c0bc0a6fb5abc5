' Computes, compares and draws the arc-flash labels on the schematic, and also holds a tree text
' search, a recursive circuit update and a few menu and toolbar handlers. The calculation path
' writes each arc's expected label signature into SchematicLabel and sets
' SchematicLabelCalculated. The refresh path compares that signature with SchematicLabelApplied,
' clears the flag, and redraws only the nodes that changed through ArcFlashSchematic.
' _set_arc_label records in SchematicLabelApplied what was actually drawn. The calculation must
' run before the refresh, because with no flags set the refresh finds nothing to redraw.
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports PelmeRa
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ButtonsPanelControl
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon.Undo
Imports DevExpress.XtraSpreadsheet.Commands


Partial Public Class main
  Inherits System.Windows.Forms.Form
  Implements IUndoRedo, IUndoHistoryOwner

  ''' <summary>
  ''' Four CRLF-separated lines: level, arc current in kA, incident energy and working distance in
  ''' mm. The numbers go through CStr, so they follow the current culture. Both the drawing path and
  ''' the calculation path build text here, which keeps their signatures comparable.
  ''' </summary>
  Private Function _arc_label_text(arc As ArcCalc, level As String) As String
    Return "Energy level: " & level & vbCrLf & "Arc fault: " & CStr(arc._schematic_ia) & "kA" & vbCrLf & "Energy: " & CStr(arc._schematic_e_rating) & " cal/cm²" & vbCrLf & "Work dist.: " & CStr(arc.DistancePerson) & " mm"
  End Function

  ''' <summary>
  ''' Joins the text and the color's ARGB integer with "|", so a change of color alone changes the
  ''' signature. For example, text "X" in white gives "X|-1".
  ''' </summary>
  Private Function _arc_label_signature(text As String, c As Color) As String
    Return text & "|" & CStr(c.ToArgb())
  End Function

  ''' <summary>
  ''' A Nothing arc draws nothing. When the arc is inactive, hidden from the schematic, or all
  ''' labels are hidden, it draws empty invisible text and sets the applied signature to "". That ""
  ''' matches the SchematicLabel an inactive arc gets in _recalculate_arc_label_shown, so no change
  ''' is reported for it later.
  ''' </summary>
  Private Sub _set_arc_label(arc As ArcCalc, _set As Action(Of String, vdFigure.VisibilityEnum, Color))
    Dim labelColor As Color
    Dim level As String
    Dim energy As Double
    Dim calFlag As Boolean
    If arc IsNot Nothing Then
      If Not arc.Active OrElse Not arc.ShowInSchematic OrElse ProjectData.ArcFlashLabelsHidden Then
        _set.Invoke("", vdFigure.VisibilityEnum.Invisible, Color.White)
        arc.SchematicLabelApplied = ""
        Exit Sub
      End If
      level = ""
      energy = arc.Incident_Energy(Nothing)
      ' The label text and color come from whatever level and labelColor hold after cal returns.
      ' calFlag is not read afterwards.
      arc.cal(level, labelColor, energy, calFlag)
      Dim labelText As String = _arc_label_text(arc, level)
      _set.Invoke(labelText, vdFigure.VisibilityEnum.Visible, labelColor)
      ' Stores the signature of what was actually drawn, so _arc_label_changed compares later
      ' results against it.
      arc.SchematicLabelApplied = _arc_label_signature(labelText, labelColor)
    End If
  End Sub

  ''' <summary>
  ''' Refreshes the expected label for every arc a node owns: way, load end, and for db nodes also
  ''' the incomer and isolator. Exceptions are swallowed, so one failing arc skips only the rest of
  ''' this node. When labels are hidden no flags are set, so the refresh reports nothing for this
  ''' node.
  ''' </summary>
  Private Sub _recalculate_arc_labels_shown(node As element)
    If Not ProjectData.ArcFlashLabelsHidden Then
      Try
        _recalculate_arc_label_shown(node.ArcCalc, node)
        _recalculate_arc_label_shown(node.ArcCalcLoadEnd, node)
        Dim board As db = TryCast(node, db)
        If board IsNot Nothing Then
          _recalculate_arc_label_shown(board.ArcCalcIncomer, node)
          _recalculate_arc_label_shown(board.ArcCalcIsolator, node)
        End If
      Catch ex As Exception
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Arcs not shown in the schematic are skipped and keep their flag unchanged. An inactive arc
  ''' expects an empty label. An active arc is re-initialised for the project's short-circuit
  ''' scenarios and then goes through the same energy, cal and text steps as _set_arc_label, so that
  ''' equal drawings produce equal signatures.
  ''' </summary>
  Private Sub _recalculate_arc_label_shown(arc As ArcCalc, node As element)
    Dim labelColor As Color
    Dim level As String
    Dim energy As Double
    Dim calFlag As Boolean
    If arc IsNot Nothing AndAlso arc.ShowInSchematic Then
      arc.element = node
      If Not arc.Active Then
        arc.SchematicLabel = ""
      Else
        arc.InitElement(ProjectData.ShortCircuitSchenarios)
        level = ""
        energy = arc.Incident_Energy(Nothing)
        arc.Flash_Protection_Boundary(0, 0)
        arc.cal(level, labelColor, energy, calFlag)
        arc.SchematicLabel = _arc_label_signature(_arc_label_text(arc, level), labelColor)
      End If
      ' The flag is consumed by _arc_label_changed, which clears it.
      arc.SchematicLabelCalculated = True
    End If
  End Sub

  ''' <summary>
  ''' Reports False unless a fresh calculation is pending, and clears the flag so that one
  ''' calculation is reported at most once. A differing signature is adopted as applied before any
  ''' redraw takes place. For example, applied "A|-1" against calculated "A|-65536" returns True and
  ''' sets applied to "A|-65536". With equal signatures it is True only when a label is expected and
  ''' the figure reports it is not shown.
  ''' </summary>
  Private Function _arc_label_changed(arc As ArcCalc, figure As BaseShape) As Boolean
    Dim changed As Boolean
    If arc Is Nothing OrElse Not arc.SchematicLabelCalculated Then
      changed = False
    Else
      arc.SchematicLabelCalculated = False
      If arc.SchematicLabel <> arc.SchematicLabelApplied Then
        arc.SchematicLabelApplied = arc.SchematicLabel
        changed = True
      Else
        changed = arc.SchematicLabel <> "" AndAlso figure IsNot Nothing AndAlso Not figure.CalcLabelShown()
      End If
    End If
    Return changed
  End Function

  ''' <summary>
  ''' Walks every db in MultiThreadDbs that sits in a tree view. It redraws the db itself when its
  ''' own arcs changed, then each direct child of type Element that changed, one single-node list at
  ''' a time. An exception stops the rest of that db's children but not the other dbs.
  ''' </summary>
  Private Function _refresh_arc_labels_changed() As Boolean
    Dim changed As Boolean = False
    For Each board As db In MultiThreadDbs
      If board.TreeView IsNot Nothing Then
        Try
          If _arc_labels_changed_of(board) Then
            ArcFlashSchematic(New List(Of ElectricalOMCommon.Tree.TreeNode) From {board})
            changed = True
          End If
          For Each child As ElectricalOMCommon.Tree.TreeNode In board.Nodes
            If child.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element AndAlso _arc_labels_changed_of(CType(child, element)) Then
              ArcFlashSchematic(New List(Of ElectricalOMCommon.Tree.TreeNode) From {child})
              changed = True
            End If
          Next
        Catch ex As Exception
        End Try
      End If
    Next
    Return changed
  End Function

  ''' <summary>
  ''' True only when labels are not hidden and the isolator arc exists, is shown in the schematic
  ''' and is active.
  ''' </summary>
  Private Function _board_shows_arc_label(d As db) As Boolean
    Dim shows As Boolean
    If d Is Nothing OrElse ProjectData.ArcFlashLabelsHidden Then
      shows = False
    Else
      Dim isolator As ArcCalc = d.ArcCalcIsolator
      shows = isolator IsNot Nothing AndAlso isolator.ShowInSchematic AndAlso isolator.Active
    End If
    Return shows
  End Function

  ''' <summary>
  ''' The node's own shape is used for the load-end and isolator checks. The way and incomer checks
  ''' use their devices. No check returns early, so every pending flag on the node is consumed in
  ''' one call.
  ''' </summary>
  Private Function _arc_labels_changed_of(node As element) As Boolean
    Dim changed As Boolean = False
    Dim shape As BaseShape = Nothing
    If node.Tag IsNot Nothing Then
      shape = TryCast(node.Tag.Internal, BaseShape)
    End If
    If node.ArcCalc IsNot Nothing AndAlso node.ArcCalc.SchematicLabelCalculated AndAlso _arc_label_changed(node.ArcCalc, _arc_label_device_of_way(node)) Then
      changed = True
    End If
    If node.ArcCalcLoadEnd IsNot Nothing AndAlso node.ArcCalcLoadEnd.SchematicLabelCalculated AndAlso _arc_label_changed(node.ArcCalcLoadEnd, shape) Then
      changed = True
    End If
    Dim board As db = TryCast(node, db)
    If board IsNot Nothing Then
      If board.ArcCalcIncomer IsNot Nothing AndAlso board.ArcCalcIncomer.SchematicLabelCalculated AndAlso _arc_label_changed(board.ArcCalcIncomer, _arc_label_device_of_incomer(board)) Then
        changed = True
      End If
      If board.ArcCalcIsolator IsNot Nothing AndAlso board.ArcCalcIsolator.SchematicLabelCalculated Then
        ' The isolator passes no figure, so only a signature difference counts here. The next test
        ' also compares the isolator signature with the one returned for the node's shape.
        If _arc_label_changed(board.ArcCalcIsolator, Nothing) Then
          changed = True
        End If
        If board.ArcCalcIsolator.SchematicLabel <> _board_arc_label_signature(shape) Then
          changed = True
        End If
      End If
    End If
    Return changed
  End Function

  ''' <summary>
  ''' Copies label placement from the devices of from_node onto the arcs of to_node. Nothing happens
  ''' unless from_node is in a tree view. If from_node is not a db, the incomer lookup gets Nothing
  ''' and no incomer placement is noted. Exceptions are swallowed.
  ''' </summary>
  Private Sub _carry_arc_labels(to_node As element, from_node As element)
    Try
      Dim board As db = TryCast(to_node, db)
      If from_node Is Nothing OrElse from_node.TreeView Is Nothing Then
        Exit Sub
      End If
      _note_arc_label_placement(to_node.ArcCalc, _arc_label_device_of_way(from_node))
      If board IsNot Nothing Then
        _note_arc_label_placement(board.ArcCalcIncomer, _arc_label_device_of_incomer(TryCast(from_node, db)))
      End If
    Catch ex As Exception
    End Try
  End Sub

  Private Sub _note_arc_label_placement(arc As ArcCalc, device As Device)
    If arc IsNot Nothing AndAlso device IsNot Nothing AndAlso arc.ShowInSchematic Then
      ' The result of GetCalcLabelPlacement goes into CopiedLabelKept. The arc's other CopiedLabel
      ' fields are passed along as arguments.
      arc.CopiedLabelKept = device.GetCalcLabelPlacement(arc.CopiedLabelMoved, arc.CopiedLabelTurned, arc.CopiedLabelX, arc.CopiedLabelY)
    End If
  End Sub

  ''' <summary>
  ''' Returns the first CPD among the parent feeder's devices at this node's schematic way index. It
  ''' returns Nothing if any link is missing or the parent's tag is not a CustomFeeder.
  ''' </summary>
  Private Function _arc_label_device_of_way(node As element) As Device
    If node Is Nothing OrElse node.Parent Is Nothing OrElse node.Parent.Tag Is Nothing Then
      Return Nothing
    End If
    Dim feeder As CustomFeeder = TryCast(node.Parent.Tag.Internal, CustomFeeder)
    If feeder Is Nothing Then
      Return Nothing
    End If
    Dim devices As List(Of Object) = feeder.getDevicesOfWay(DBPrintPages.getSchematicWayIndex(node), False)
    If devices Is Nothing Then
      Return Nothing
    End If
    For Each item As Object In devices
      If TypeOf item Is CPD Then
        Return CType(item, Device)
      End If
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Returns the first IncomerCPD among the incomer devices, or Nothing.
  ''' </summary>
  Private Function _arc_label_device_of_incomer(board As db) As Device
    If board Is Nothing OrElse board.Tag Is Nothing Then
      Return Nothing
    End If
    Dim devices As List(Of Object) = _arc_incomer_devices(board)
    If devices Is Nothing Then
      Return Nothing
    End If
    For Each item As Object In devices
      If TypeOf item Is IncomerCPD Then
        Return CType(item, Device)
      End If
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Busbar trunking sections have no incomer devices. A switchboard whose receiver is a
  ''' MultiPowerSource lists all its incomers; any other receiver gives its page 0 devices.
  ''' board.Tag must be set, because Tag.Internal is read without a check.
  ''' </summary>
  Private Function _arc_incomer_devices(board As db) As List(Of Object)
    If board.BusBarTrunkingSection Then
      Return Nothing
    End If
    Dim boardReceiver As Receiver = TryCast(board.Tag.Internal, Receiver)
    If boardReceiver Is Nothing Then
      Return Nothing
    End If
    Dim multiSource As MultiPowerSource = TryCast(boardReceiver, MultiPowerSource)
    If board.isSwitchboard AndAlso multiSource IsNot Nothing Then
      Return multiSource.getIncomerDevicesForSingleLineDB()
    Else
      Return boardReceiver.GetDevicesForSingleLinePageDB(0)
    End If
  End Function

  ''' <summary>
  ''' Needs both ArcFlash and ActiveSupply. It redraws the active supply first, then every db in
  ''' MultiThreadDbs.
  ''' </summary>
  Public Sub ArcFlashSchematicAll()
    If ArcFlash IsNot Nothing AndAlso ActiveSupply IsNot Nothing Then
      Dim nodes As New List(Of ElectricalOMCommon.Tree.TreeNode)
      nodes.Add(ActiveSupply)
      nodes.AddRange(MultiThreadDbs.ToArray())
      ArcFlashSchematic(nodes)
    End If
  End Sub

  Public Sub ArcFlashSchematic(list As List(Of ElectricalOMCommon.Tree.TreeNode))
    For Each node As ElectricalOMCommon.Tree.TreeNode In list
      Dim devices As List(Of Object)
      ' The db test comes before the element test, so a db node never falls into the element
      ' branch.
      If TypeOf node Is db Then
        Dim board As db = CType(node, db)
        devices = Nothing
        ' The way label goes on the first CPD found in the parent feeder at the db's schematic way
        ' index.
        If board.useCPD AndAlso board.ArcCalc IsNot Nothing Then
          If board.Parent IsNot Nothing Then
            Dim parentTag As Object = board.Parent.Tag
            devices = CType(parentTag.Internal, CustomFeeder).getDevicesOfWay(DBPrintPages.getSchematicWayIndex(board), False)
            If devices IsNot Nothing Then
              For Each item As Object In devices
                If TypeOf item Is CPD Then
                  Dim breaker As CPD = CType(item, CPD)
                  Dim arc As ArcCalc = board.ArcCalc
                  SetArcLabel(breaker, arc)
                  Exit For
                End If
              Next
            End If
          End If
        End If
        devices = Nothing
        If board.useIncomerSC AndAlso board.ArcCalcIncomer IsNot Nothing Then
          devices = _arc_incomer_devices(board)
          If devices IsNot Nothing Then
            For Each item As Object In devices
              If TypeOf item Is IncomerCPD Then
                Dim incomer As IncomerCPD = CType(item, IncomerCPD)
                Dim arc As ArcCalc = board.ArcCalcIncomer
                SetArcLabel(incomer, arc)
                ' A switchboard labels every IncomerCPD with the same incomer arc; any other db
                ' labels only the first one.
                If Not board.isSwitchboard Then
                  Exit For
                End If
              End If
            Next
          End If
        End If
        ' The isolator label is set on the db's own feeder, and then the db's label is refreshed.
        If board.ArcCalcIsolator IsNot Nothing Then
          SetArcLabelDB(CType(board.Tag.Internal, CustomFeeder), board.ArcCalcIsolator)
          RefreshBoardLabel(board, False)
        End If
      ElseIf TypeOf node Is element Then
        Dim circuit As element = CType(node, element)
        If circuit.kind <> "1000" Then
          devices = Nothing
          If circuit.useCPD AndAlso circuit.ArcCalc IsNot Nothing Then
            If node.Parent IsNot Nothing Then
              Dim parentTag As Object = node.Parent.Tag
              devices = CType(parentTag.Internal, CustomFeeder).getDevicesOfWay(DBPrintPages.getSchematicWayIndex(circuit), False)
              If devices IsNot Nothing Then
                For Each item As Object In devices
                  If TypeOf item Is CPD Then
                    Dim breaker As CPD = CType(item, CPD)
                    Dim arc As ArcCalc = circuit.ArcCalc
                    SetArcLabel(breaker, arc)
                    Exit For
                  End If
                Next
              End If
            End If
          End If
          ' The load-end label target depends on the tag's type. A floating circuit labels a
          ' FloatingLoad, or a TransformerB through its CustomFeeder. A fixed circuit labels a
          ' FinalCircuit or a Spare. Any other type gets no load-end label.
          If circuit.DeviceInSC IsNot Nothing AndAlso circuit.ArcCalcLoadEnd IsNot Nothing AndAlso circuit.kind <> "1000" Then
            Dim nodeTag As Object = node.Tag
            If nodeTag IsNot Nothing Then
              If circuit.Floating Then
                If TypeOf nodeTag.Internal Is FloatingLoad Then
                  SetArcLabelFinalLoadFloading(CType(nodeTag.Internal, FloatingLoad), circuit.ArcCalcLoadEnd)
                ElseIf TypeOf nodeTag.Internal Is TransformerB Then
                  SetArcLabelDB(CType(nodeTag.Internal, CustomFeeder), circuit.ArcCalcLoadEnd)
                End If
              ElseIf TypeOf nodeTag.Internal Is FinalCircuit Then
                SetArcLabelFinalLoad(CType(nodeTag.Internal, FinalCircuit), circuit.ArcCalcLoadEnd)
              ElseIf TypeOf nodeTag.Internal Is VDFTypes.Spare Then
                SetArcLabelSpareLoad(CType(nodeTag.Internal, VDFTypes.Spare), circuit.ArcCalcLoadEnd)
              End If
            End If
          End If
        End If
      ElseIf TypeOf node Is supply Then
        Dim source As supply = CType(node, supply)
        ' A supply labels only its first special device, using the MV arc.
        If source.UsingSpecialDeviceOne Then
          Dim special As Device = CType(source.ExtendedTag.Internal, PowerSource).getSpecialDeviceOne()
          If special IsNot Nothing Then
            SetArcLabel(CType(special, PowerSource.SpecialDeviceOne), source.ArcCalcMV)
          End If
        End If
      End If
    Next
  End Sub

  ''' <summary>
  ''' Depth-first: nested dbs update themselves before the loop continues, spare children are
  ''' skipped, and the db's own tag updates last, after all its children. Each child is cast to
  ''' element by the For Each.
  ''' </summary>
  Public Sub UpdateCircuits(db As db)
    For Each child As element In db.Nodes
      If TypeOf child Is db Then
        UpdateCircuits(CType(child, db))
      ElseIf Not TypeOf child Is ElectricalOMCommon.spare Then
        child.ExtendedTag.Update()
      End If
    Next
    db.ExtendedTag.Update()
  End Sub

  ''' <summary>
  ''' Appends matches to list. Only the node text is lowercased, so name must already be lowercase
  ''' for case-insensitive matching. For example, "mcc" matches the description "MCC-1 Feed".
  ''' AndAlso binds tighter than OrElse, so a node matches on description or on a non-empty CableID.
  ''' Nested dbs are searched through recursion, which tests each nested db itself and then its
  ''' children.
  ''' </summary>
  Public Sub searchByText(ByRef list As List(Of ElectricalOMCommon.Tree.TreeNode), node As ElectricalOMCommon.Tree.TreeNode, name As String)
    Dim item As element
    If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
      If node.Text.Length > 0 AndAlso node.Text.ToLower().Contains(name) Then
        list.Add(node)
      End If
    ElseIf node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Db Then
      item = CType(node, element)
      If item.Description.Length > 0 AndAlso item.Description.ToLower().Contains(name) OrElse item.CableID IsNot Nothing AndAlso item.CableID.Length > 0 AndAlso item.CableID.ToLower().Contains(name) Then
        list.Add(node)
      End If
    End If
    For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
      If child.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then
        Dim circuit As element = CType(child, element)
        If circuit.Description.Length > 0 AndAlso circuit.Description.ToLower().Contains(name) OrElse circuit.CableID IsNot Nothing AndAlso circuit.CableID.Length > 0 AndAlso circuit.CableID.ToLower().Contains(name) Then
          list.Add(child)
        End If
      ElseIf child.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Db Then
        searchByText(list, child, name)
      End If
    Next
  End Sub

  Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSymbols.Click
    ' The symbols panel is shown only while the button is checked.
    SplitContainer1.Panel2Collapsed = Not ToolStripButtonSymbols.Checked
  End Sub

  Private Sub ElementTypesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ElementTypesToolStripMenuItem.Click
    Dim typesForm As New ElectricalOMCommon.Data.FinalCircuits.EditFinalCircuitTypes()
    typesForm.ShowDialog()
  End Sub

  Private Sub ProdectiveDevicesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProdectiveDevicesToolStripMenuItem.Click
    Dim editor As New PDEditor() With {.pdselector = InitVariables.ProdectiveDeviceSelector}
    editor.ShowDialog()
  End Sub

  ''' <summary>
  ''' Stores the new check state of the item at e.Index. It then reruns the warnings-type handler
  ''' with FromCalcsWarning cleared both before and after the call.
  ''' </summary>
  Private Sub CheckedComboBox1_SelectedIndexChanged(sender As Object, e As ItemCheckEventArgs)
    Dim isChecked As Boolean = False
    If e.NewValue = CheckState.Checked Then
      isChecked = True
    End If
    CheckedWarnigns(e.Index) = isChecked
    FromCalcsWarning = False
    ToolStripComboBoxWarningsType_SelectedIndexChanged(Nothing, Nothing)
    FromCalcsWarning = False
  End Sub

  ''' <summary>
  ''' Three guards, each showing its message in English when lang is "_en" and in Greek otherwise,
  ''' then exiting: an empty tree, no active supply, or an active supply with no circuits.
  ''' </summary>
  Private Sub ToolStripMenuItemLoadChanges_Click(sender As Object, e As EventArgs)
    If TreeView1.Nodes.Count = 0 Then
      If lang = "_en" Then
        MessageBox.Show("Please insert circuits first by right clicking on the input panel", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
      Else
        MessageBox.Show("Θα πρέπει πρώτα να εισαχθούν κυκλώματα με δεξί κλικ στο περιβάλλον εισαγωγής", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
      End If
      Exit Sub
    End If
    If ActiveSupply Is Nothing Then
      If lang = "_en" Then
        MessageBox.Show("No active supply found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
      Else
        MessageBox.Show("Δεν βρέθηκε κεντρική παροχή σε λειτουργία", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
      End If
      Exit Sub
    End If
    If ActiveSupply.Nodes.Count = 0 Then
      If lang = "_en" Then
        MessageBox.Show("Please insert circuits to the active supply by right clicking on it", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
      Else
        MessageBox.Show("Θα πρέπει πρώτα να εισαχθούν κυκλώματα στην κεντρική παροχή που βρίσκεται σε λειτουργία με δεξί κλικ πάνω της", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
      End If
      Exit Sub
    End If
    TreeView1.SelectedNode = ActiveSupply
    TreeView1.SelectedNode.EnsureVisible()

    ' The dialog works on the active supply. Only OK recalculates and marks the project for
    ' saving, and the dialog is disposed either way.
    Dim d As New ChangeLoad
    elementToShow = Nothing
    d.Main = Me : d.Supply = ActiveSupply
    If d.ShowDialog(Me) = DialogResult.OK Then
      updatecalcs(False)
      is_save()
    End If
    d.Dispose()
  End Sub
  ''' <summary>
  ''' Runs whatever ToolStripMenuItem2's click does.
  ''' </summary>
  Private Sub ButtonEditSpare_Click(sender As Object, e As EventArgs)
    ToolStripMenuItem2.PerformClick()
  End Sub
End Class
