' Element status handling for the main form: it lets the user set a status and a status comment on
' tree nodes, and it keeps the tree texts, editors, lookup and schematic status legends up to date
' afterwards. Commands start from the context menu that _fillStatusContextMenu rebuilds each time
' it opens, and _statusTargets decides which nodes they apply to. SetElementStatus and
' SetElementStatusCommentText each wrap their changes in one BeginUndo/EndUndo step and then call
' AfterElementStatusChange, which fans the refresh out to every open view. Legends are drawing
' figures marked with an XProperty tag, or "Status" schematic content objects, and they are
' rebuilt from the current status list rather than edited in place.
Imports System.IO
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionCollection
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Exceptions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports PanelName = ElectricalOMCommon.Constants.PanelName

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "Element status"
    'Status: selection-driven context menu, status comments and the status legend
    'in the schematic sheet.

    'XProperty tag telling the status legend meta content from ordinary drawing
    Private Const StatusLegendTag As String = "_status_legend_"
    ''' <summary>
    ''' Marks the legend's title text; _replaceStatusLegend reads its height back to recover the
    ''' scale the legend was placed at.
    ''' </summary>
    Private Const StatusLegendTitleTag As String = "_status_legend_title_"

    'Status switch: a board's status is also set on the circuits it feeds

    ''' <summary>Selects the given nodes in the tree, expanding their parents and
    ''' turning on multi selection when needed.</summary>
    Friend Sub SelectNodesInTree(nodes As List(Of ElectricalOMCommon.Tree.TreeNode))
        ' Nothing to select; the current tree selection is left as it is.
        If nodes Is Nothing OrElse nodes.Count = 0 Then
            Return
        End If

        ' The tree's multi selection flag is not set directly; the menu item is checked instead,
        ' and only when more than one node must be selected.
        If nodes.Count > 1 AndAlso Not TreeView1.EnableMultiSelections Then
            MultiSelectionsToolStripMenuItem.Checked = True
        End If
        ' Parents are expanded inside BeginUpdate/EndUpdate so the tree repaints once, and the
        ' Finally makes sure EndUpdate runs even if an expand throws.
        TreeView1.BeginUpdate()
        Try
            For Each n As ElectricalOMCommon.Tree.TreeNode In nodes
                'expands all parents
                While Not n.Parent Is Nothing
                    If Not n.Parent.IsExpanded Then
                        n.Parent.Expand()
                    End If
                    n = n.Parent
                End While
            Next
        Finally
            TreeView1.EndUpdate()
        End Try

        ByPassTreeSelectCollapseExpand = False

        ' The first node becomes the focused selection; with several nodes, SelectedNodes is then
        ' replaced by the whole list.
        Me.TreeView1.SelectedNode = nodes(0)
        If nodes.Count > 1 Then
            '//multiselection
            Me.TreeView1.SelectedNodes = New ArrayList(nodes)
        End If
    End Sub

    ''' <summary>Closes the status lookup if opened</summary>
    Friend Sub CloseStatusLookup()
        ' Errors raised while closing are ignored, and the reference is cleared in every case so a
        ' new lookup can be opened later.
        Try
            If Not StatusLookupForm Is Nothing Then
                StatusLookupForm.Close()
            End If
        Catch
        End Try
        StatusLookupForm = Nothing
    End Sub

    Private Sub ShowStatusToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShowStatusToolStripMenuItem.Click

        'Save to registry the last status (ShowStatusToolStripMenuItem.Checked)
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            ' The checked state is saved under "TreeShowStatus"; registry failures are swallowed
            ' so the tree refresh below still runs.
            regKey.SetValue("TreeShowStatus", ShowStatusToolStripMenuItem.Checked)
            regKey.Close()
        Catch

        End Try

        RefreshTreeTexts()

    End Sub

    Friend Sub RefreshTreeTexts()
        ' Reuses the refresh path of the DB menu handler, with the refresh menu item as sender, so
        ' the tree texts pick up the show-status option.
        ShowDBToolStripMenuItem_Click(RefreshTreeToolStripMenuItem, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Rebuilds the status submenu from scratch each time it opens, so it reflects the current
    ''' status definitions and the current selection.
    ''' </summary>
    Private Sub _fillStatusContextMenu(sender As Object, e As EventArgs)
        Dim en = _en()
        With ElementStatusContextMenuItem.DropDownItems
            .Clear()

            'Display the common status, if any, on each targeted element
            Dim targets As List(Of ElectricalOMCommon.Tree.TreeNode) = _statusTargets()
            ' -1 means no target has been seen yet and -2 means the targets disagree; for statuses
            ' 3, 3 the result is 3 and that item is checked, while for 3, 5 it becomes -2 and no
            ' status item is checked.
            Dim commonStatus As Integer = -1
            For Each n As ElectricalOMCommon.Tree.TreeNode In targets
                If commonStatus = -1 Then
                    commonStatus = n._Status
                ElseIf commonStatus <> n._Status Then
                    commonStatus = -2
                End If
            Next

            Dim iUndefined As New ToolStripMenuItem(ElectricalOMCommon.ElementStatus.UndefinedName())
            With iUndefined
                ' Tag 0 stands for the undefined status; _statusChosen passes the Tag straight to
                ' SetElementStatus as the status id.
                .Tag = 0
                .Checked = (commonStatus = 0)
            End With
            AddHandler iUndefined.Click, AddressOf _statusChosen
            .Add(iUndefined)

            For Each st As ElectricalOMCommon.ElementStatus In ProjectData.GetElementStatuses()
                Dim i As New ToolStripMenuItem(st.Name)
                With i
                    .Tag = st.Id
                    .Checked = (commonStatus = st.Id)
                    .Image = main.StatusSwatch(st)
                End With
                AddHandler i.Click, AddressOf _statusChosen
                .Add(i)
            Next

            .Add(New ToolStripSeparator)
            Dim iAlsoFedCircuits As New ToolStripMenuItem(If(en, "Boards: also the circuits they feed", "Πίνακες: και τα κυκλώματα που τροφοδοτούν"))
            With iAlsoFedCircuits
                .CheckOnClick = True
                ' The toggle starts from the form-level flag, and the handler below writes the new
                ' value back to that flag, which SetElementStatus reads.
                .Checked = _statusAlsoFedCircuits
                ' This String tag lets _statusContextMenuClosing recognise the toggle and keep the
                ' dropdown open, and the Integer check below skips it.
                .Tag = "fed"
            End With
            AddHandler iAlsoFedCircuits.CheckedChanged, Sub(s As Object, ev As EventArgs)
                                                            _statusAlsoFedCircuits = iAlsoFedCircuits.Checked
                                                        End Sub
            .Add(iAlsoFedCircuits)
            Dim iComment As New ToolStripMenuItem(If(en, "Status comment...", "Σχόλιο κατάστασης..."))
            AddHandler iComment.Click, AddressOf _statusCommentChosen
            .Add(iComment)

            .Add(New ToolStripSeparator)
            Dim i2 As New ToolStripMenuItem(If(en, "Statuses...", "Καταστάσεις..."))
            AddHandler i2.Click, AddressOf ShowElementStatusEditor
            .Add(i2)
            Dim iLookup As New ToolStripMenuItem(If(en, "Status lookup...", "Αναζήτηση κατάστασης..."))
            AddHandler iLookup.Click, AddressOf ShowStatusLookup
            .Add(iLookup)

            ' Only items with an Integer Tag (the status choices) are disabled when there is
            ' nothing to target; the editor and lookup items have no Tag and stay enabled.
            Dim onElements As Boolean = targets.Count > 0
            For Each it As System.Windows.Forms.ToolStripItem In ElementStatusContextMenuItem.DropDownItems
                If it.Tag IsNot Nothing AndAlso TypeOf it.Tag Is Integer Then
                    it.Enabled = onElements
                End If
            Next
            iComment.Enabled = onElements
        End With
    End Sub

    ''' <summary>
    ''' Cancels the close only when the clicked item is the fed-circuits toggle, so the user can
    ''' change it and then pick a status in the same menu session.
    ''' </summary>
    Private Sub _statusContextMenuClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)
        'keeps the dropdown open when the fed-circuits option is clicked
        If Not e.CloseReason = ToolStripDropDownCloseReason.ItemClicked Then
            Return
        End If

        Dim ddown As ToolStripDropDown = ElementStatusContextMenuItem.DropDown

        'gets the clicked item from the coordinates
        Dim position As Drawing.Point = ddown.PointToClient(Windows.Forms.Cursor.Position)
        Dim clickedItem As ToolStripItem = ddown.GetItemAt(position)

        If clickedItem IsNot Nothing Then
            If "fed".Equals(clickedItem.Tag) Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub _statusChosen(sender As Object, e As EventArgs)
        SetElementStatus(CInt(DirectCast(sender, ToolStripItem).Tag))
    End Sub

    ''' <summary>Small color swatch used in the status context menu, legend and lookup</summary>
    Friend Shared Function StatusSwatch(ByVal s As ElectricalOMCommon.ElementStatus) As Drawing.Bitmap
        ' 16x16 image with a 2-pixel margin; the 12x12 fill covers pixels 2..13, and the outline
        ' is drawn 11x11 because DrawRectangle spans width+1 pixels, so it also ends at pixel 13.
        ' The caller owns the returned bitmap.
        Dim bmp As New Drawing.Bitmap(16, 16)
        Using g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
            Using b As New Drawing.SolidBrush(s.StatusColor)
                g.FillRectangle(b, 2, 2, 12, 12)
            End Using
            g.DrawRectangle(Drawing.Pens.Gray, 2, 2, 11, 11)
        End Using
        Return bmp
    End Function

    ''' <summary>Nodes targeted by a status command: the tree multi selection, else the
    ''' schematic selection, else the selected tree node.</summary>
    Friend Function _statusTargets() As List(Of ElectricalOMCommon.Tree.TreeNode)
        Dim result As New List(Of ElectricalOMCommon.Tree.TreeNode)
        ' Skips Nothing and duplicates so that a node selected both ways, or reached through
        ' several figures, is changed once.
        Dim add = Sub(n As ElectricalOMCommon.Tree.TreeNode)
                      If n IsNot Nothing AndAlso Not result.Contains(n) Then
                          result.Add(n)
                      End If
                  End Sub

        If TreeView1.HasMultiSelections() Then
            For Each node As ElectricalOMCommon.Tree.TreeNode In TreeView1.SelectedNodes
                add(node)
            Next
        ElseIf _schematics_control._multi_selections IsNot Nothing AndAlso _schematics_control._multi_selections.Count > 0 Then
            For Each f As vdFigure In _schematics_control._multi_selections
                Try
                    If _schematics_control.AllowInSelection(f) Then
                        add(CType(CType(f, PelmeRa.VDFTypes.BaseShape).ref.TreeNode, ElectricalOMCommon.Tree.TreeNode))
                    End If
                Catch
                End Try
            Next
        End If

        ' Last fallback is the single selected tree node; if there is none, the list stays empty
        ' and callers do nothing.
        If result.Count = 0 Then
            add(TreeView1.SelectedNode)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Targets default to the current selection. All changes, including those on fed circuits, form
    ''' one undo step.
    ''' </summary>
    Friend Sub SetElementStatus(id As Integer, Optional targets As List(Of ElectricalOMCommon.Tree.TreeNode) = Nothing)
        If targets Is Nothing Then
            targets = _statusTargets()
        End If

        If targets.Count <> 0 Then
            Dim changed As New List(Of ElectricalOMCommon.Tree.TreeNode)
            Dim undoId As Integer = BeginUndo("Element status", False, False)
            For Each node As ElectricalOMCommon.Tree.TreeNode In targets
                node.Status = id
                changed.Add(node)
                ' For a node of type db with the option on, only its direct child nodes of type
                ' element are changed, excluding spare ones and children already handled in this
                ' call.
                If _statusAlsoFedCircuits AndAlso TypeOf node Is ElectricalOMCommon.db Then
                    For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
                        If TypeOf child Is ElectricalOMCommon.element AndAlso Not TypeOf child Is ElectricalOMCommon.spare AndAlso Not changed.Contains(child) Then
                            child.Status = id
                            changed.Add(child)
                        End If
                    Next
                End If
            Next
            EndUndo(undoId)
            ' A non-Nothing list is passed, so only the changed nodes are refreshed and the
            ' legends are not rebuilt.
            AfterElementStatusChange(changed)
        End If
    End Sub

    ''' <summary>
    ''' Calls to this method are dropped by the compiler unless DEBUG is defined.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Sub _trace_status_set(id As Integer, changed As List(Of ElectricalOMCommon.Tree.TreeNode))
        Try
            Dim line As String = String.Format("status {0} set on {1}: ", id, changed.Count) &
                String.Join("; ", changed.Select(Function(n As ElectricalOMCommon.Tree.TreeNode) String.Format("{0} now {1}", n.Text, n._Status))) &
                String.Format(" (tree multi {0}, schematic selections {1}, method {2})", TreeView1.HasMultiSelections(), If(_schematics_control._multi_selections Is Nothing, -1, _schematics_control._multi_selections.Count), _schematics_control.ColoringMethod)
            ' Appends one timestamped line per call to a log file in the user's temp folder; any
            ' I/O error is ignored so that tracing never interrupts the status change.
            System.IO.File.AppendAllText(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "status_colour_trace.log"), DateTime.Now.ToString("HH:mm:ss.fff") & " " & line & Environment.NewLine)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shows a dialog built in code; a single text is applied to all targets only when the user
    ''' confirms with OK.
    ''' </summary>
    Friend Sub SetElementStatusComment(Optional targets As List(Of ElectricalOMCommon.Tree.TreeNode) = Nothing)
        If targets Is Nothing Then
            targets = _statusTargets()
        End If

        If targets.Count <> 0 Then
            Dim en As Boolean = _en()
            Using dlg As New System.Windows.Forms.Form With {
                .Text = If(en, "Status comment", "Σχόλιο κατάστασης"),
                .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog,
                .MinimizeBox = False,
                .MaximizeBox = False,
                .ShowInTaskbar = False,
                .StartPosition = System.Windows.Forms.FormStartPosition.CenterParent,
                .AutoScaleDimensions = New Drawing.SizeF(96.0F, 96.0F),
                .AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi,
                .ClientSize = New Drawing.Size(420, 130)}

                If Functions._MainForm IsNot Nothing Then
                    dlg.Icon = Functions._MainForm.Icon
                    dlg.ShowIcon = True
                End If

                Dim lbl As New System.Windows.Forms.Label With {
                    .AutoSize = False,
                    .Location = New Point(12, 10),
                    .Size = New Drawing.Size(396, 18),
                    .Text = If(en, String.Format("Comment of the {0} element(s) selected:", targets.Count), String.Format("Σχόλιο των {0} επιλεγμένων στοιχείων:", targets.Count))}
                Dim txt As New System.Windows.Forms.TextBox With {
                    .Location = New Point(12, 32),
                    .Size = New Drawing.Size(396, 50),
                    .Multiline = True,
                    .ScrollBars = System.Windows.Forms.ScrollBars.Vertical,
                    .MaxLength = 1000,
                    .Text = If(targets(0)._StatusComment, "")}
                Dim okButton As New System.Windows.Forms.Button With {
                    .Text = "OK",
                    .Size = New Drawing.Size(75, 25),
                    .Location = New Point(252, 94),
                    .FlatStyle = System.Windows.Forms.FlatStyle.Popup,
                    .DialogResult = System.Windows.Forms.DialogResult.OK}
                Dim cancelButton As New System.Windows.Forms.Button With {
                    .Text = If(en, "Cancel", "Άκυρο"),
                    .Size = New Drawing.Size(75, 25),
                    .Location = New Point(333, 94),
                    .FlatStyle = System.Windows.Forms.FlatStyle.Popup,
                    .DialogResult = System.Windows.Forms.DialogResult.Cancel}
                dlg.Controls.AddRange(New System.Windows.Forms.Control() {lbl, txt, okButton, cancelButton})
                dlg.AcceptButton = okButton
                dlg.CancelButton = cancelButton

                ' Cancel or closing the dialog returns without changes; the Using block still
                ' disposes the dialog.
                If dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                    Return
                End If
                SetElementStatusCommentText(txt.Text, targets)
            End Using
        End If
    End Sub

    Friend Sub SetElementStatusCommentText(text As String, targets As List(Of ElectricalOMCommon.Tree.TreeNode))
        If targets IsNot Nothing AndAlso targets.Count <> 0 Then
            Dim undoId As Integer = BeginUndo("Element status comment", False, False)
            For Each node As ElectricalOMCommon.Tree.TreeNode In targets
                ' One undo step covers the comment of every target, so a single undo restores them
                ' all.
                node.StatusComment = text
            Next
            EndUndo(undoId)
            AfterElementStatusChange(targets)
        End If
    End Sub

    ''' <summary>Refreshes the tree texts, editors, legends and lookup after a status change.
    ''' Nothing means that the status definitions changed.</summary>
    Friend Sub AfterElementStatusChange(changed As IEnumerable(Of ElectricalOMCommon.Tree.TreeNode))
        ' Tree texts are rebuilt only while statuses are shown in the tree, and only for element
        ' nodes; when changed is Nothing this step is skipped.
        If ShowStatusToolStripMenuItem IsNot Nothing AndAlso ShowStatusToolStripMenuItem.Checked AndAlso changed IsNot Nothing Then
            TreeView1.BeginUpdate()
            For Each node As ElectricalOMCommon.Tree.TreeNode In changed
                If TypeOf node Is ElectricalOMCommon.element Then
                    ElectricalOMCommon.element.SetNodeText(DirectCast(node, ElectricalOMCommon.element), True, getTreeShowOptions(False), False)
                End If
            Next
            TreeView1.EndUpdate()
        End If

        If _DBCircuitEditor1 IsNot Nothing Then
            _DBCircuitEditor1.RefreshStatusControls(changed)
        End If
        If _FinalCircuitEditor1 IsNot Nothing Then
            _FinalCircuitEditor1.RefreshStatusControls(changed)
        End If
        ' A Nothing argument means the definitions changed, so every legend on the sheet is
        ' rebuilt; ordinary node changes leave the legends alone.
        If changed Is Nothing Then
            RefreshStatusLegends()
        End If
        If Me.CircuitsDetailsEditor IsNot Nothing Then
            Me.CircuitsDetailsEditor.RefreshStatusCells()
        End If
        If StatusLookupForm IsNot Nothing Then
            StatusLookupForm.RefreshLookup()
        End If
        _schematics_control.ActiveDoc.Redraw(True)
        ' Every status change redraws the schematic and marks the project as modified.
        isSave = "*"
    End Sub

    Friend Function AllStatusNodes() As List(Of ElectricalOMCommon.Tree.TreeNode)
        Dim result As New List(Of ElectricalOMCommon.Tree.TreeNode)
        ' The lambda is declared first and assigned afterwards so it can call itself; the walk
        ' lists each parent before its children, depth first in tree order.
        Dim walk As Action(Of ElectricalOMCommon.Tree.TreeNode) = Nothing
        walk = Sub(n As ElectricalOMCommon.Tree.TreeNode)
                   result.Add(n)
                   For Each child As ElectricalOMCommon.Tree.TreeNode In n.Nodes
                       walk(child)
                   Next
               End Sub
        For Each node As ElectricalOMCommon.Tree.TreeNode In TreeView1.Nodes
            walk(node)
        Next
        Return result
    End Function

    Friend Sub InsertStatusLegend(Optional target As CustomVDFObjects.Schematic.SchematicContentFigure = Nothing)
        Dim doc As vdDocument = _schematics_control.ActiveDoc
        ' A legend needs at least one status definition, so the user is told and nothing is drawn.
        If ProjectData.GetElementStatuses().Count = 0 Then
            MessageBox.Show(If(_en(), "The project has no statuses (Statuses...).", "Το έργο δεν έχει καταστάσεις (Καταστάσεις...)."), "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Clicking the button is the way drawing mode is entered here; if neither mode is on after
        ' the click, the method does nothing.
        If Not ToolStripButtonDrawingMode.Checked AndAlso Not ToolStripButtonDrawingModeOnEntity.Checked Then
            ToolStripButtonDrawingMode.PerformClick()
        End If

        If ToolStripButtonDrawingMode.Checked OrElse ToolStripButtonDrawingModeOnEntity.Checked Then
            Dim activeLayer As vdLayer = doc.ActiveLayer
            Dim pageLayers As List(Of vdLayer) = GetSchematicPageLayers()
            ' The order is: a given or found "Status" content object is refreshed in place, then
            ' tagged legend figures on the active layer are replaced, and only then is a new
            ' legend placed.
            If target Is Nothing AndAlso pageLayers IsNot Nothing Then
                target = FindSchematicContent("Status", pageLayers, Nothing)
            End If

            If target IsNot Nothing Then
                ' The True/False calls bracket the legend edit, so a single undo removes it.
                doc.UndoHistory.StoreUndoGroup(True, "Status legend")
                _refreshStatusLegendObject(target)
                doc.UndoHistory.StoreUndoGroup(False, "Status legend")
                doc.Redraw(True)
                isSave = "*"
                Return
            End If

            ' Legend figures on the active layer or on its "_draw" companion layer are replaced
            ' where they stand, at their old scale.
            Dim existing As List(Of vdFigure) = _statusLegendFigures(activeLayer)
            If existing.Count > 0 Then
                doc.UndoHistory.StoreUndoGroup(True, "Status legend")
                _replaceStatusLegend(existing(0).Layer, existing)
                doc.UndoHistory.StoreUndoGroup(False, "Status legend")
                doc.Redraw(True)
                isSave = "*"
                Return
            End If

            Dim layer As vdLayer = If(pageLayers IsNot Nothing, pageLayers(pageLayers.Count - 1), activeLayer)
            Dim sel As vdSelection = _buildStatusLegend(doc, New gPoint(0.0, 0.0), 1.0, layer)
            Dim ortho As Boolean = doc.OrthoMode
            ' Ortho mode is switched off while placing and restored afterwards; undo recording is
            ' paused around both switches so that only the placement goes into the undo group.
            doc.UndoHistory.PushEnable(False)
            doc.OrthoMode = False
            doc.UndoHistory.PopEnable()
            doc.UndoHistory.StoreUndoGroup(True, "Status legend")
            ' A new legend is built at the origin at scale 1, and PlaceSchematicContent gets a
            ' scale of 0.5 and the last page layer, or the active layer when there are no page
            ' layers.
            PlaceSchematicContent(_figuresOf(sel), "Status", "", Nothing, layer, 0.5, Nothing)
            doc.UndoHistory.StoreUndoGroup(False, "Status legend")
            doc.UndoHistory.PushEnable(False)
            doc.OrthoMode = ortho
            doc.UndoHistory.PopEnable()
            doc.Redraw(True)
            isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every legend on the active document after the status definitions change; both kinds
    ''' of legend are refreshed in one pass.
    ''' </summary>
    Friend Sub RefreshStatusLegends()
        If _schematics_control IsNot Nothing AndAlso _schematics_control.ActiveDoc IsNot Nothing Then
            Dim doc As vdDocument = _schematics_control.ActiveDoc
            Dim legends As New Dictionary(Of vdLayer, List(Of vdFigure))
            For Each f As vdFigure In doc.Model.Entities
                If Not f.Deleted AndAlso f.XProperties(StatusLegendTag) IsNot Nothing Then
                    ' Tagged figures are grouped by layer so each legend is deleted and rebuilt as
                    ' a whole.
                    If Not legends.ContainsKey(f.Layer) Then
                        legends.Add(f.Layer, New List(Of vdFigure))
                    End If
                    legends(f.Layer).Add(f)
                End If
            Next

            Dim contents As List(Of CustomVDFObjects.Schematic.SchematicContentFigure) = AllSchematicContent("Status")
            If legends.Count <> 0 OrElse contents.Count <> 0 Then
                ' Undo recording is paused because this refresh follows an edit and is not a user
                ' action of its own; Finally restores it even if a rebuild throws.
                doc.UndoHistory.PushEnable(False)
                Try
                    For Each kv As KeyValuePair(Of vdLayer, List(Of vdFigure)) In legends
                        _replaceStatusLegend(kv.Key, kv.Value)
                    Next
                    For Each obj As CustomVDFObjects.Schematic.SchematicContentFigure In contents
                        _refreshStatusLegendObject(obj)
                    Next
                Finally
                    doc.UndoHistory.PopEnable()
                End Try
            End If
        End If
    End Sub

    Private Sub _refreshStatusLegendObject(obj As CustomVDFObjects.Schematic.SchematicContentFigure)
        ' A fresh legend is built at the origin at scale 1 and handed to PlaceSchematicContent
        ' together with the existing object and its layer.
        Dim sel As vdSelection = _buildStatusLegend(_schematics_control.ActiveDoc, New gPoint(0.0, 0.0), 1.0, obj.Layer)
        PlaceSchematicContent(_figuresOf(sel), "Status", Nothing, obj, obj.Layer, 1.0, Nothing)
    End Sub

    ''' <summary>
    ''' Copies the selection into a list, the form PlaceSchematicContent takes.
    ''' </summary>
    Private Shared Function _figuresOf(sel As vdSelection) As List(Of vdFigure)
        Dim result As New List(Of vdFigure)
        For Each f As vdFigure In sel
            result.Add(f)
        Next
        Return result
    End Function

    Private Function _statusLegendFigures(layer As vdLayer) As List(Of vdFigure)
        Dim result As New List(Of vdFigure)
        ' Matches the layer itself or its companion layer named after it, case-insensitive; for a
        ' layer "Page1", figures on "PAGE1_DRAW" are included.
        Dim drawLayerName As String = layer.Name & "_draw"
        For Each f As vdFigure In _schematics_control.ActiveDoc.Model.Entities
            If Not f.Deleted AndAlso f.XProperties(StatusLegendTag) IsNot Nothing AndAlso f.Layer IsNot Nothing Then
                If f.Layer Is layer OrElse String.Equals(f.Layer.Name, drawLayerName, StringComparison.OrdinalIgnoreCase) Then
                    result.Add(f)
                End If
            End If
        Next
        Return result
    End Function

    Private Sub _replaceStatusLegend(layer As vdLayer, existing As List(Of vdFigure))
        Dim doc As vdDocument = _schematics_control.ActiveDoc
        Dim bounds As New Box()
        ' 0.5 is the scale used when no title with a positive height is found, the same scale
        ' InsertStatusLegend uses for a new legend.
        Dim scale As Double = 0.5
        Dim sel As vdSelection
        For Each f As vdFigure In existing
            bounds.AddBox(f.BoundingBox)
            If f.XProperties(StatusLegendTitleTag) IsNot Nothing AndAlso TypeOf f Is vdMText Then
                Dim h As Double = DirectCast(f, vdMText).Height
                If h > 0 Then
                    ' Recovers the placement scale from the title height: a title of height 0.3
                    ' gives 0.3 / 0.6 = 0.5, and a height of 1.2 gives 2.
                    scale = h / 0.6
                End If
            End If
            ' Old figures are only flagged as deleted; their combined bounds, gathered above, fix
            ' where the new legend goes.
            f.Deleted = True
        Next
        sel = _buildStatusLegend(doc, New gPoint(0.0, 0.0), 1.0, layer)
        ' The new legend is anchored at the old legend's top-left corner (minimum x, maximum y),
        ' so it keeps its place even if the number of statuses changes.
        PlaceSchematicContent(_figuresOf(sel), "Status", "", Nothing, layer, scale, New gPoint(bounds.Min.x, bounds.Max.y))
    End Sub

#End Region


End Class
