' Links plan symbols and wires to electrical circuits chosen from two combo boxes.
' PopulateCircuits loads the boards from the main model into ComboBoxDBs and indexes boards and
' their FC circuits by name. Picking a board fills ComboBoxFC with that board's FC nodes. The
' chosen circuit's name, returned by getGroupName, names a Plan.SymbolContainer group, and
' assigning, disassociating, clearing and selecting all act on that group. Both combos start with
' a "-" placeholder, so item i is read as DBs(i - 1) or Elements(i - 1), and the Dirty, isLoad and
' _Under... flags stop event handlers from re-entering population or settings sync.
Option Explicit On
Imports ElectricalOMCommon
Imports CustomVDFObjects
Imports System.ComponentModel
Imports System.Windows.Forms
Imports MiviTro.Professional

Imports System.Drawing.Image
Public Class SymbolCircuitProperties
    Private _PlanDesign As PlanDesign
    ''' <summary>
    ''' Declared without a type, so ActiveSupply, MultiThreadDbs and FixKeyNodeNameInTheSameModel
    ''' are resolved at run time.
    ''' </summary>
    Private _main
    ''' <summary>
    ''' Boards in the order loaded; ComboBoxDBs item i (i &gt; 0) is read as DBs(i - 1).
    ''' </summary>
    Friend DBs As New List(Of ElectricalOMCommon.db)
    ''' <summary>
    ''' FC nodes of the selected board, parallel to ComboBoxFC items after the "-" placeholder.
    ''' </summary>
    Friend Elements As New List(Of element)
    ''' <summary>
    ''' False while ComboBoxDBs is being rebuilt, so its SelectedIndexChanged handler does not
    ''' rebuild ComboBoxFC from a half-filled list.
    ''' </summary>
    Dim isLoad As Boolean
    ''' <summary>
    ''' Maps a group name, which is a board or FC node name, to its tree node; SetElement uses it to
    ''' go from a symbol's group back to combo positions.
    ''' </summary>
    Friend CircuitNameToNode As New Dictionary(Of String, ElectricalOMCommon.Tree.TreeNode)

    ''' <summary>
    ''' Starts True so the first PopulateCircuits call loads data; later calls do nothing until a
    ''' refresh sets it again.
    ''' </summary>
    Public Dirty As Boolean = True

    Public Sub New(p As PlanDesign)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _PlanDesign = p
        SymbolMeasurement1._Plan = p
        _main = _PlanDesign._main
    End Sub
    ''' <summary>
    ''' Re-entrancy guard: LinkCircuit, called from inside PopulateCircuits, calls PopulateCircuits
    ''' again, and this flag makes that inner call return at once.
    ''' </summary>
    Dim _UnderPopulateCircuits As Boolean
    Public Sub PopulateCircuits()
        If Not Dirty Then
            Exit Sub
        End If
        If _UnderPopulateCircuits Then
            Exit Sub
        End If
        ' The cursor is reset on each early exit below and at the end.
        _PlanDesign.Cursor = Cursors.WaitCursor
        If _main Is Nothing Then
            _PlanDesign.Cursor = Cursors.Default
            Exit Sub
        End If
        If _main.ActiveSupply Is Nothing Then
            _PlanDesign.Cursor = Cursors.Default
            Exit Sub
        End If
        isLoad = False

        _UnderPopulateCircuits = True
        CircuitNameToNode.Clear()
        DBs.Clear()
        DBs.AddRange(_main.MultiThreadDbs)

        Dim old = ComboBoxDBs.SelectedItem
        ComboBoxDBs.Items.Clear()
        ComboBoxDBs.Items.Add("-")
        Dim addedElements As New List(Of element)
        For Each item In DBs
            ' A board whose name is already mapped gets one chance to be renamed via
            ' FixKeyNodeNameInTheSameModel; if the name still clashes it is left out of the combo
            ' and the map.
            Dim add = Not CircuitNameToNode.ContainsKey(item.Name)
            If Not add Then
                If Not addedElements.Contains(item) Then
                    _main.FixKeyNodeNameInTheSameModel(item)
                    add = Not CircuitNameToNode.ContainsKey(item.Name)
                End If
            End If
            If add Then
                addedElements.Add(item)
                ComboBoxDBs.Items.Add(item.Description)
                CircuitNameToNode.Add(item.Name, item)
                ' Only FC-type children are indexed; an FC whose name is already mapped keeps the
                ' earlier entry.
                For Each node As ElectricalOMCommon.Tree.TreeNode In item.Nodes
                    If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Then
                        If Not CircuitNameToNode.ContainsKey(node.Name) Then
                            addedElements.Add(node)
                            CircuitNameToNode.Add(node.Name, node)
                        End If
                    End If
                Next
            End If
        Next
        ' Set before restoring the selection so the restore fires the board handler and rebuilds
        ' ComboBoxFC.
        isLoad = True
        Dirty = False
        ' The previous board is found again by its description text; if it is gone, the "-"
        ' placeholder is selected.
        If old IsNot Nothing AndAlso ComboBoxDBs.Items.Contains(old) Then
            ComboBoxDBs.SelectedItem = old
        Else
            ComboBoxDBs.SelectedIndex = 0
        End If
        ' Clears SymbolMeasurement1 before any auto-link picks a new target.
        SymbolMeasurement1.setElement(Nothing)
        If Me.CheckBoxAutoSelect.Checked AndAlso _
            Not SymbolMeasurement1.UnderApplyMeasurements Then
            LinkCircuit()

        End If
        _UnderPopulateCircuits = False
        _PlanDesign.Cursor = Cursors.Default
    End Sub

    Private Sub ComboBoxDBs_VisibleChanged(sender As Object, e As EventArgs) Handles ComboBoxDBs.VisibleChanged
        ' The caption label shows or hides together with its combo.
        Me.Label1.Visible = sender.visible
    End Sub

    Private Sub ComboBoxFC_VisibleChanged(sender As Object, e As EventArgs) Handles ComboBoxFC.VisibleChanged
        Me.Label2.Visible = sender.visible
    End Sub

    Private Sub ComboBoxDBs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxDBs.SelectedIndexChanged
        ' Ignored while PopulateCircuits is clearing and refilling ComboBoxDBs.
        If Not isLoad Then Exit Sub
        Elements.Clear()
        Dim old = ComboBoxFC.SelectedItem
        Dim oldIndex As Integer = ComboBoxFC.SelectedIndex
        ComboBoxFC.Items.Clear()
        ComboBoxFC.Items.Add("-")
        If ComboBoxDBs.SelectedIndex <= 0 Then Exit Sub
        ' Rebuilds Elements and overwrites map entries, so CircuitNameToNode points at the FC node
        ' objects of the board now shown.
        For Each node As element In DBs(ComboBoxDBs.SelectedIndex - 1).Nodes
            If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Then
                Elements.Add(node)
                If CircuitNameToNode.ContainsKey(node.Name) Then
                    CircuitNameToNode(node.Name) = node
                Else
                    CircuitNameToNode.Add(node.Name, node)
                End If

                ComboBoxFC.Items.Add(node.Text)
            End If
        Next

        ' While measurements are being applied, the FC choice is restored by position if that
        ' index still exists; otherwise by matching text, else "-". For example, old index 3 with
        ' 5 items restores index 3.
        If _
            oldIndex > 0 AndAlso
            SymbolMeasurement1.UnderApplyMeasurements AndAlso
            ComboBoxFC.Items.Count > oldIndex Then

            ComboBoxFC.SelectedIndex = oldIndex
            Exit Sub
        End If

        If old IsNot Nothing AndAlso ComboBoxFC.Items.Contains(old) Then
            ComboBoxFC.SelectedItem = old
        Else
            ComboBoxFC.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs for both combos; an FC choice wins over a board choice, and "-" in both clears
    ''' SymbolMeasurement1.
    ''' </summary>
    Public Sub setGroupName() Handles ComboBoxDBs.SelectedIndexChanged, ComboBoxFC.SelectedIndexChanged
        If ComboBoxFC.SelectedIndex > 0 Then
            SymbolMeasurement1.setElementByGroupName(Elements(ComboBoxFC.SelectedIndex - 1).Name)
        ElseIf ComboBoxDBs.SelectedIndex > 0 Then
            SymbolMeasurement1.setElementByGroupName(DBs(ComboBoxDBs.SelectedIndex - 1).Name)
        Else

            SymbolMeasurement1.setElement(Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Moves the combos to the circuit of a symbol's group; both combos are reset to "-" first, so
    ''' an unknown or ungrouped symbol leaves "-" shown.
    ''' </summary>
    Public Sub SetElement(el As Plan.GeneralSymbol)
        If el Is Nothing Then
            If ComboBoxDBs.Items.Count > 0 Then
                ComboBoxDBs.SelectedIndex = 0
            End If
            If ComboBoxFC.Items.Count > 0 Then
                ComboBoxFC.SelectedIndex = 0
            End If

            Exit Sub
        Else
            If ComboBoxDBs.Items.Count > 0 Then
                ComboBoxDBs.SelectedIndex = 0
            End If
            If ComboBoxFC.Items.Count > 0 Then
                ComboBoxFC.SelectedIndex = 0
            End If
            If el.Group Is Nothing Then
                Exit Sub
            End If
            Dim groupName As String = el.Group.Name
            If Not CircuitNameToNode.ContainsKey(groupName) Then
                Exit Sub
            End If

            Dim node = CircuitNameToNode(groupName)
            If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Then
                If Not DBs.Contains(node.Parent) Then
                    Exit Sub
                End If
                ' The board must be selected before the FC lookup, because selecting it fires the
                ' handler that rebuilds Elements.
                ComboBoxDBs.SelectedIndex = DBs.IndexOf(node.Parent) + 1
                If Not Elements.Contains(node) Then
                    Exit Sub
                End If
                ComboBoxFC.SelectedIndex = Elements.IndexOf(node) + 1
            ElseIf node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                If Not DBs.Contains(node) Then
                    Exit Sub
                End If
                ComboBoxDBs.SelectedIndex = DBs.IndexOf(node) + 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the FC name if one is chosen, else the board name, else Nothing; any exception also
    ''' gives Nothing.
    ''' </summary>
    Public Function getGroupName() As String
        Try
            If ComboBoxFC.SelectedIndex > 0 Then
                Dim elname As String = Elements(ComboBoxFC.SelectedIndex - 1).Name
                ' Side effect: each call with an FC chosen writes the circuit's way position and
                ' feeder onto the group's XProperties, with undo recording switched off.
                Dim cont As New Plan.SymbolContainer(_PlanDesign.ActiveDoc, elname)
                _PlanDesign.ActiveDoc.UndoHistory.PushEnable(False)
                Try
                If cont.Group IsNot Nothing Then
                cont.Group.XProperties("Way") = Elements(ComboBoxFC.SelectedIndex - 1).WaysPosition
                Dim par = CType(Elements(ComboBoxFC.SelectedIndex - 1), ElectricalOMCommon.Tree.TreeNode).Parent
                ' Feeder is the supply's Text when the FC hangs off a supply, or the board's
                ' PlanPrefix when it hangs off a board.
                If TypeOf par Is ElectricalOMCommon.supply Then
                    cont.Group.XProperties("Feeder") = CType(par, ElectricalOMCommon.supply).Text
                ElseIf TypeOf par Is ElectricalOMCommon.db Then
                    cont.Group.XProperties("Feeder") = CType(par, ElectricalOMCommon.element).PlanPrefix
                End If
                End If
                Finally
                ' PopEnable runs in Finally so undo recording is switched back on even if writing
                ' the properties throws.
                _PlanDesign.ActiveDoc.UndoHistory.PopEnable()
                End Try
                Return Elements(ComboBoxFC.SelectedIndex - 1).Name
            ElseIf ComboBoxDBs.SelectedIndex > 0 Then
                Return DBs(ComboBoxDBs.SelectedIndex - 1).Name
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        ' Forces a reload even though the data was already loaded.
        Dirty = True
        PopulateCircuits()
    End Sub

    Public Sub ButtonLink_Click(sender As Object, e As EventArgs) Handles ButtonLink.Click
        LinkCircuit()
    End Sub
    ''' <summary>
    ''' With no node given, the node selected in the main tree is used; only board and FC nodes are
    ''' handled, matched by reference.
    ''' </summary>
    Public Sub LinkCircuit(Optional node As element = Nothing)
        If _PlanDesign._main Is Nothing Then Exit Sub
        PopulateCircuits()
        If node Is Nothing Then
            Dim x = _PlanDesign._main.getSelectedTreeNode
            If TypeOf x Is element Then node = x
        End If
        If node Is Nothing Then Exit Sub
        Dim targetCombo As ComboBox = Nothing
        If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
            targetCombo = ComboBoxDBs
        ElseIf node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Then
            targetCombo = ComboBoxFC
        End If
        If targetCombo Is Nothing Then Exit Sub
        If targetCombo Is ComboBoxFC Then
            ' Selecting the parent board first rebuilds Elements; if the parent is not in DBs the
            ' FC cannot be found and ComboBoxFC stays as it was.
            For Each db In DBs
                If db Is node.Parent Then
                    ComboBoxDBs.SelectedIndex = DBs.IndexOf(db) + 1
                    Exit For
                End If
            Next
            For Each el In Elements
                If el Is node Then
                    ComboBoxFC.SelectedIndex = Elements.IndexOf(el) + 1
                    Exit Sub
                End If
            Next
        Else
            For Each db In DBs
                If db Is node Then
                    targetCombo.SelectedIndex = DBs.IndexOf(db) + 1
                    ' A board link shows "-" for the circuit, so getGroupName returns the board
                    ' name.
                    ComboBoxFC.SelectedIndex = 0
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Private Sub ButtonApply_Click(sender As Object, e As EventArgs) Handles ButtonApply.Click
        AssingDissociateSymbolsToGroup(True)
    End Sub
    ''' <summary>
    ''' Lists the non-deleted symbols and wires in the current circuit's group; figures without a
    ''' document are first attached to the active document.
    ''' </summary>
    Public Function getAllSymbolWires() As List(Of Plan.GeneralSymbol)
        Dim col = New Plan.SymbolContainer(_PlanDesign.ActiveDoc, getGroupName).Group
        Dim res As New List(Of Plan.GeneralSymbol)
        If col Is Nothing OrElse col.Count = 0 Then Return res
        For Each itm As vdPrimaries.vdFigure In col
            If itm.Document Is Nothing Then itm.SetUnRegisterDocument(_PlanDesign.ActiveDoc)
            If itm.Deleted Then Continue For
            If TypeOf itm Is Plan.GeneralSymbol Then

                res.Add(itm)
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' isAssign True adds symbols to the current group and False removes them; ForceClear acts on
    ''' every figure in the group instead of the grip selection and skips the empty-selection check.
    ''' </summary>
    Private Sub AssingDissociateSymbolsToGroup(isAssign As Boolean, Optional ForceClear As Boolean = False)
        Dim sel As vdCollections.vdSelection = _PlanDesign._DrawingCommands.GetGripSelection(False, Nothing)
        If Not ForceClear AndAlso sel.Count = 0 Then
            MessageBox.Show("Please select some symbols / wires!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim symbols As New List(Of Plan.GeneralSymbol)
        If ForceClear Then
            symbols = getAllSymbolWires()
        Else

            For i As Integer = 0 To sel.Count - 1
                If TypeOf sel(i) Is Plan.GeneralSymbol Then
                    Dim sym As Plan.GeneralSymbol = sel(i)
                    ' Symbols on locked layers are taken only when their layer is the one selected
                    ' in the layers tree.
                    If sym.Layer Is _PlanDesign.LayersTree1.SelectedLayer OrElse Not sym.Layer.Lock Then
                        symbols.Add(sym)
                    End If
                End If
            Next
        End If

        Dim actname = "Assign"
        If Not isAssign Then
            actname = "Disassociate"
        End If

        If symbols.Count > 0 Then
            _PlanDesign.symbolAwait = False
            ' Pending actions are cancelled and the redo stack cleared before the work is wrapped
            ' in one undo group, closed further down.
            _PlanDesign.ActiveDoc.ActionRemoveAll(True)
            _PlanDesign.ActiveDoc.UndoHistory.ClearRedoStack()
            _PlanDesign.ActiveDoc.UndoHistory.StoreUndoGroup(True, actname & " Symbols to Circuit")
            Dim count As Integer = 0
            Dim count_w As Integer = 0
            Dim found As Boolean = False
            Dim tagFound As Boolean = False
            If getGroupName() IsNot Nothing Then
                Dim sc As New Plan.SymbolContainer(_PlanDesign.ActiveDoc, getGroupName)
                For Each symbol As Plan.GeneralSymbol In symbols

                    ' Cleanup first: a symbol with no NodeName is taken out of this group and its
                    ' own group. In a clear-all, such symbols are then no longer members and are
                    ' not counted.
                    If symbol.NodeName Is Nothing AndAlso sc.Group IsNot Nothing AndAlso sc.Group.FindItem(symbol) Then
                        sc.Group.RemoveItem(symbol)
                    End If

                    If symbol.NodeName Is Nothing AndAlso symbol.Group IsNot Nothing AndAlso symbol.Group.FindItem(symbol) Then
                        symbol.Group.RemoveItem(symbol)
                    End If
                    If Not sc.Group.FindItem(symbol) Then
                        If isAssign Then
                            ' Assigning moves a symbol: its old group is flagged with OLdName and
                            ' loses it before it joins the new group.
                            If symbol.Group IsNot Nothing Then 'elimino vecchia associazione
                                symbol.Group.XProperties(Plan.SymbolContainer.EnumXpropertiesSymbolContainer.OLdName.ToString) = True
                                symbol.Group.RemoveItem(symbol)
                                symbol.NodeName = Nothing
                            End If
                            sc.Group.Add(symbol)
                            symbol.NodeName = sc.Group.Name.Clone
                            If TypeOf symbol Is Plan.WireLine Then
                                count_w += 1
                            Else
                                ' Non-wire symbols take the circuit's PlanPrefix as their prefix
                                ' when it is non-empty; the text is rebuilt and a redraw is
                                ' requested afterwards.
                                If CType(CircuitNameToNode.Item(getGroupName), ElectricalOMCommon.element).PlanPrefix IsNot Nothing AndAlso CType(CircuitNameToNode.Item(getGroupName), ElectricalOMCommon.element).PlanPrefix.Length > 0 Then
                                    symbol.PrefixString = CType(CircuitNameToNode.Item(getGroupName), ElectricalOMCommon.element).PlanPrefix
                                    symbol.Update()
                                    symbol.reset_text()
                                    tagFound = True
                                End If
                                count += 1
                            End If
                        End If
                    ElseIf Not isAssign Then
                        sc.Group.XProperties(Plan.SymbolContainer.EnumXpropertiesSymbolContainer.OLdName.ToString) = True
                        sc.Group.RemoveItem(symbol)
                        symbol.NodeName = Nothing
                        If TypeOf symbol Is Plan.WireLine Then
                            count_w += 1
                        Else
                            count += 1
                        End If
                    End If
                Next

                ' An emptied group is marked deleted, and a group with members is undeleted, so
                ' re-assigning to a cleared circuit revives it.
                If sc.Group.Count = 0 Then
                    sc.Group.Deleted = True
                Else
                    sc.Group.Deleted = False
                End If
                found = True
            Else
                MessageBox.Show("Select an electrical element circuit first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ' Both measurement panels are pointed at the first handled symbol, even when no
            ' circuit was chosen.
            SymbolMeasurement1.setElement(symbols(0))
            If Not (SymbolMeasurement1 Is _PlanDesign.grou) Then
                _PlanDesign.grou.setElement(symbols(0))
            End If
            _PlanDesign.ActiveDoc.UndoHistory.StoreUndoGroup(False, actname & " Symbols to Circuit")


            If tagFound Then
                _PlanDesign.ActiveDoc.Redraw(True)
            End If
            ' The "-" placeholder counts as a selected item too. For example, assigning 3 symbols
            ' and 2 wires reports "3 symbols and 2 wires assigned to circuit".
            If ComboBoxFC.SelectedItem IsNot Nothing Then
                If found Then
                    If isAssign Then
                        MessageBox.Show(count & " symbols and " & count_w & " wires assigned to circuit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(count & " symbols and " & count_w & " wires disassociated from circuit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Else
            MessageBox.Show("Please select some symbols / wires!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' True while RefreshValues sets the checkbox, so the CheckedChanged handler neither writes
    ''' back nor opens an undo group.
    ''' </summary>
    Public _UnderRefreshValues As Boolean = False
    Public Sub RefreshValues()
        _UnderRefreshValues = True
        ' The auto-link setting is stored per document on the first layer's "Global AutoLink"
        ' property.
        Me.CheckBoxAutoSelect.Checked = _PlanDesign.ActiveDoc.Layers(0).XProperties("Global AutoLink")
        _UnderRefreshValues = False
    End Sub
    Private Sub CheckBoxAutoSelect_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAutoSelect.CheckedChanged
        If _UnderRefreshValues Then Exit Sub
        ' The property change is recorded as one undoable step, together with any auto-link it
        ' triggers.
        _PlanDesign.ActiveDoc.UndoHistory.StoreUndoGroup(True, "Global AutoSelect Circuit")
        _PlanDesign.ActiveDoc.Layers(0).XProperties("Global AutoLink") = CheckBoxAutoSelect.Checked
        If CheckBoxAutoSelect.Checked AndAlso
            Not SymbolMeasurement1.UnderApplyMeasurements Then

            LinkCircuit()
        End If
        _PlanDesign.ActiveDoc.UndoHistory.StoreUndoGroup(False, "Global AutoSelect Circuit")
    End Sub

    Private Sub ButtonRemove_Click(sender As Object, e As EventArgs) Handles ButtonRemove.Click
        AssingDissociateSymbolsToGroup(False)
    End Sub
    ''' <summary>
    ''' Selects the circuit group's figures on unlocked layers and adds each to count_s or count_w,
    ''' which are added to rather than reset. Undo recording is switched off here and left off; the
    ''' caller must call PopEnable afterwards, as ButtonSelect_Click does.
    ''' </summary>
    Public Function SelectAssociatedFigures(ByRef count_s As Integer, ByRef count_w As Integer) As vdCollections.vdSelection
        Dim col = New Plan.SymbolContainer(_PlanDesign.ActiveDoc, getGroupName).Group
        Dim hiddenLayers As New List(Of vdPrimaries.vdLayer)
        Dim hiddenLayerNames As String = ""
        _PlanDesign.ActiveDoc.UndoHistory.PushEnable(False)
        _PlanDesign._DrawingCommands.ClearSelections()


        Dim res As vdCollections.vdSelection = _PlanDesign._DrawingCommands.GetGripSelection(False, Nothing)

        _PlanDesign.SelectionCustom = True
        If col IsNot Nothing AndAlso col.Count > 0 Then
            For Each itm As vdPrimaries.vdFigure In col
                If itm.Document Is Nothing Then itm.SetUnRegisterDocument(_PlanDesign.ActiveDoc)
                If itm.Deleted Then Continue For
                ' Any live figure in the group undeletes the group itself.
                col.Deleted = False
                Dim il As Boolean = itm.Layer.Lock
                If Not il Then
                    itm.ShowGrips = True
                    res.Add(itm)
                End If
                ' Figures on locked layers are skipped, and each such layer is named once in the
                ' warning below.
                If il AndAlso Not hiddenLayers.Contains(itm.Layer) Then
                    hiddenLayers.Add(itm.Layer)
                    hiddenLayerNames = hiddenLayerNames & itm.Layer.Name & vbCrLf
                End If
                If Not il Then
                    If TypeOf itm Is Plan.WireLine Then
                        count_w = count_w + 1
                    Else
                        count_s = count_s + 1
                    End If

                End If
            Next

        End If
        If hiddenLayerNames.Length > 0 Then MessageBox.Show("The circuit contains figures in hidden/locked layers! To be able to select all figures you need to unlock and show the layers below:" & vbCrLf & vbCrLf & hiddenLayerNames, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        _PlanDesign.SelectionCustom = False

        Return res
    End Function
    Private Sub ButtonSelect_Click(sender As Object, e As EventArgs) Handles ButtonSelect.Click
        If getGroupName() Is Nothing Then
            MessageBox.Show("Select an electrical element circuit first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim count_s As Integer
        Dim count_w As Integer
        Dim res As vdCollections.vdSelection = SelectAssociatedFigures(count_s, count_w)
        ' Selection is reported through the normal grip-selection path, then undo recording
        ' switched off by SelectAssociatedFigures is restored.
        _PlanDesign.SelectionCustom = False
        _PlanDesign.ActiveDoc_GripSelectionModified(_PlanDesign.ActiveDoc, _PlanDesign.ActiveDoc.ActiveLayOut, res)
        _PlanDesign.ActiveDoc.Redraw(True)
        _PlanDesign.ActiveDoc.UndoHistory.PopEnable()

        MessageBox.Show(count_s & " symbols and " & count_w & " wires selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    Private Sub ButtonClearAll_Click(sender As Object, e As EventArgs) Handles ButtonClearAll.Click
        If MessageBox.Show("Please confim the action", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            ' Disassociates every figure of the current circuit's group, whatever is selected.
            AssingDissociateSymbolsToGroup(False, True)
        End If
    End Sub
End Class
