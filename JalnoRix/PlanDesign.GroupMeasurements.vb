' Pushes lengths measured on a plan drawing group into the circuit editors, and routes the export
' document's file dialogs, loads and saves to converters. ApplyGroupMeasurements finds the symbol
' that owns a group and looks up its circuit by group name. It writes the cable length and/or
' conduit length into the DB editor or the final-circuit editor, then invokes that editor's
' Button1_Click. The toolbar handlers wrap each apply between StartApplyMeasurements and
' EndApplyMeasurements, which must run in that order: the first opens an undo step and suspends
' schematic redraw, and the second closes both using the tokens the first returned.
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionCollection.Actions
Imports MiviTro.Professional.DXFCollection
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.TreeView
Imports MiviTro.Render
Imports MiviTro.Serialize

Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Graph
Imports ElectricalOMCommon.Utilities
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon.Extends
Imports CustomVDFObjects
Imports CustomVDFObjects.Plan
Imports DBCircuitEditor_NS
Imports FinalCircuitEditorForGrid_NS
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.Constants.vdConstants
Imports MiviTro.Actions
Imports ElectricalOMCommon.UserControls
Imports System.Text.RegularExpressions
Imports JalnoRix.BoxGrouping
Imports MiviTro.Professional.Actions

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl

#Region "Functions"

    ''' <summary>
    ''' The type argument selects what is applied: 0 applies both lengths, 1 only the total cable
    ''' length, 2 only the conduit length. Returns True only when an editor was loaded and its
    ''' Button1_Click invoked; every other path returns False.
    ''' </summary>
    Public Function ApplyGroupMeasurements(ByVal g As vdGroup, Optional ByVal type As Integer = 0) As Boolean
        If g Is Nothing Then Return False
        Dim s_changed As Boolean = False

        Dim SG As BaseSymbol = Nothing
        ' Takes the first non-deleted BaseSymbol whose Group is g itself. Figures without a
        ' document get ActiveDoc attached before they are inspected.
        For Each v As vdFigure In g
            If v.Document Is Nothing Then
                v.SetUnRegisterDocument(ActiveDoc)
            End If
            If Not v.Deleted Then
                If TypeOf v Is BaseSymbol Then
                    If CType(v, BaseSymbol).Group Is g Then
                        SG = CType(v, BaseSymbol)
                        Exit For
                    End If
                End If
            End If
        Next

        ' A group with no owning symbol has nothing to apply.
        If SG Is Nothing Then Return False
        If SG.Document Is Nothing Then
            SG.SetUnRegisterDocument(ActiveDoc)
        End If

        If Not SG.Group Is Nothing AndAlso SG.NodeName IsNot Nothing Then


            Dim total_length As Double = SG.TotalLength
            ' The conduit length is read from the group's XProperties under the ConduitLength key
            ' and converted to Double on assignment.
            Dim conduit_length As Double = SG.Group.XProperties(SymbolContainer.EnumXpropertiesSymbolContainer.ConduitLength.ToString)

            ' The circuit is matched by the group's name in scir.CircuitNameToNode; a name with no
            ' entry falls through to False.
            If scir.CircuitNameToNode.ContainsKey(SG.Group.Name) Then

                If scir.CircuitNameToNode.Item(SG.Group.Name).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    Dim db1 As ElectricalOMCommon.db = scir.CircuitNameToNode.Item(SG.Group.Name)

                    If db1 Is Nothing Then Return False

                    ' DB circuits take only the cable length, so type 2, or a total length of zero
                    ' or less, returns False here. Example: a total of 12.346 is rounded and
                    ' written as 12.35.
                    If total_length > 0.0 And (type = 0 Or type = 1) Then

                        ' FromCableChange is True while the editor is loaded and its button is
                        ' invoked, and it is reset afterwards.
                        _main.DBCircuitEditor1.FromCableChange = True
                        _main.DBCircuitEditor1.this = db1

                        ' The editor is loaded with db1 first, then the length is written into
                        ' TextBox4, and then Button1_Click is called as if pressed, so the
                        ' editor's own handler processes the new value.
                        _main.DBCircuitEditor1.Dialog1_Load()

                        _main.DBCircuitEditor1.TextBox4.Text = Math.Round(total_length, 2)
                        _main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                        _main.DBCircuitEditor1.FromCableChange = False

                        Return True

                    End If
                ElseIf scir.CircuitNameToNode.Item(SG.Group.Name).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Then
                    Dim f As ElectricalOMCommon.element = scir.CircuitNameToNode.Item(SG.Group.Name)

                    If Not f Is Nothing Then
                        Dim enabled As Boolean = False

                        ' The editor is driven if either applicable measurement is positive.
                        ' Example: type 2 with conduit 3 and total 10 sets only NumericUpDown1 and
                        ' leaves TextBox4 unchanged.
                        If (total_length > 0.0 And (type = 0 Or type = 1)) Then enabled = True
                        If (conduit_length > 0.0 And (type = 0 Or type = 2)) Then enabled = True

                        If enabled Then

                            _main.FinalCircuitEditorForGrid.FromCableChange = True
                            _main.FinalCircuitEditorForGrid.this = f

                            _main.FinalCircuitEditorForGrid.Dialog1_Load()

                            If conduit_length > 0.0 And (type = 0 Or type = 2) Then
                                _main.FinalCircuitEditorForGrid.NumericUpDown1.value = conduit_length
                            End If

                            If total_length > 0.0 And (type = 0 Or type = 1) Then
                                _main.FinalCircuitEditorForGrid.TextBox4.Text = Math.Round(total_length, 2)

                                ' The second length box is filled only for FinalCircuit diversity
                                ' with a conduit length above 1. It uses the IntendedorActual
                                ' XProperty when that is positive, otherwise half the total.
                                ' Example: a total of 25.5 gives 12.75.
                                If conduit_length > 1 AndAlso Not f.TypeElement Is Nothing AndAlso f.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.FinalCircuit Then
                                    Dim cleng As Double = SG.Group.XProperties(SymbolContainer.EnumXpropertiesSymbolContainer.IntendedorActual.ToString)
                                    If cleng > 0 Then
                                        _main.FinalCircuitEditorForGrid.TextBox22.text = cleng
                                    Else
                                        _main.FinalCircuitEditorForGrid.TextBox22.text = Math.Round(total_length / 2, 2)
                                    End If
                                End If
                            End If

                            _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                            _main.FinalCircuitEditorForGrid.FromCableChange = False
                            Return True
                        End If
                    End If
                End If


            End If
        End If
        Return False

    End Function

    ''' <summary>
    ''' Returns {undo lock, redraw token, layout guid} as a List(Of Object). Callers pass items 0, 1
    ''' and 2 back to EndApplyMeasurements in that order.
    ''' </summary>
    Public Function StartApplyMeasurements(ByVal undoDescr As String) As List(Of Object)
        Dim _redraw_guid As Guid = Guid.NewGuid()
        Dim _layout_guid As Guid = Guid.NewGuid()
        ' The Guid created above is replaced by the token DisableRedraw returns, and EnableRedraw
        ' needs that same token.
        _redraw_guid = _main.__schematics_control._ptr_root.DisableRedraw()

        Dim _undo_lock As Integer = _main.BeginUndo(undoDescr, True)
        Return New List(Of Object) From {_undo_lock, _redraw_guid, _layout_guid}
    End Function

    ''' <summary>
    ''' Undoes StartApplyMeasurements: it ends the undo step, then re-enables redraw with the
    ''' matching token. When updateCalcs is True it also recalculates, calls is_save and re-fires
    ''' the tree selection event with BypasCircuitDetails held True only for that call.
    ''' </summary>
    Public Sub EndApplyMeasurements(ByVal _undo_lock As Integer, redraw_guid As Guid, layout_guid As Guid, Optional updateCalcs As Boolean = True)
        _main.EndUndo(_undo_lock)
        _main.__schematics_control._ptr_root.EnableRedraw(redraw_guid)
        If updateCalcs Then
            _main.updatecalcs()
            _main.is_save()
            _main.BypasCircuitDetails = True
            _main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(_main.TreeView1.SelectedNode))
            _main.BypasCircuitDetails = False
        End If

    End Sub

#End Region

#Region "EventsMain"


    Private Sub ToolStripButtonApplySelectedGroupMeasurements_Click(sender As Object, e As EventArgs) Handles ToolStripButtonApplySelectedGroupMeasurements.Click
        ' Commits pending cell edits in all three grids before the apply runs.
        DataGridViewGroupSymbols.EndEdit()
        DataGridViewGroupWires.EndEdit()
        DataGridViewGroups.EndEdit()

        Dim applyState = StartApplyMeasurements("Apply plan design measurements")
        ' Type 0 applies both lengths to the currently redrawn group.
        Dim s_changed As Boolean = ApplyGroupMeasurements(RedrawGroup)
        EndApplyMeasurements(applyState(0), applyState(1), applyState(2))


        ' EndApplyMeasurements has already recalculated with its default argument; this second
        ' recalculation runs only when an editor was driven.
        If s_changed Then
            _main.updatecalcs()
        End If

    End Sub

    Private Sub ToolStripButtonZoomSymbol_Click(sender As Object, e As EventArgs) Handles ToolStripButtonZoomSymbol.Click

        ' Zooms to the union of the bounding boxes of the selected symbol rows. Each row index is
        ' used directly as an index into GroupSymbols, so the grid rows must stay in list order.
        If GroupSymbols.Count > 0 AndAlso DataGridViewGroupSymbols.SelectedRows.Count > 0 Then

            Dim box As New Box()
            Dim b_valid As Boolean = False
            For Each SR As DataGridViewRow In DataGridViewGroupSymbols.SelectedRows
                Dim x As BaseSymbol = GroupSymbols(SR.Index)
                If x.Deleted = False Then
                    box.AddBox(x.BoundingBox)
                    b_valid = True
                End If
            Next

            ' Deleted symbols add nothing, and if every selected symbol was deleted the view is
            ' left as it is.
            If b_valid Then
                ActiveDoc.ZoomWindow(box.Min, box.Max)
                ActiveDoc.Redraw(True)
            End If

        End If



    End Sub

    Private Sub ToolStripButtonZoomWire_Click(sender As Object, e As EventArgs) Handles ToolStripButtonZoomWire.Click

        ' Same as the symbol zoom, but over the wire grid and GroupWires.
        If GroupWires.Count > 0 AndAlso DataGridViewGroupWires.SelectedRows.Count > 0 Then

            Dim box As New Box()
            Dim b_valid As Boolean = False
            For Each SR As DataGridViewRow In DataGridViewGroupWires.SelectedRows
                Dim x As BaseSymbol = GroupWires(SR.Index)
                If x.Deleted = False Then
                    box.AddBox(x.BoundingBox)
                    b_valid = True
                End If
            Next

            If b_valid Then
                ActiveDoc.ZoomWindow(box.Min, box.Max)
                ActiveDoc.Redraw(True)
            End If

        End If

    End Sub

    Private Sub ToolStripButtonApplyPoints_Click(sender As Object, e As EventArgs) Handles ToolStripButtonApplyPoints.Click
        DataGridViewGroupSymbols.EndEdit()
        DataGridViewGroupWires.EndEdit()
        DataGridViewGroups.EndEdit()

        Dim applyState = StartApplyMeasurements("Apply plan design measurements")
        ' Type 2 applies only the conduit length, and only final circuits accept it.
        Dim s_changed As Boolean = ApplyGroupMeasurements(RedrawGroup, 2)
        EndApplyMeasurements(applyState(0), applyState(1), applyState(2))


        If s_changed Then
            _main.updatecalcs()
        End If

    End Sub

    Private Sub ToolStripButtonApplyLengths_Click(sender As Object, e As EventArgs) Handles ToolStripButtonApplyLengths.Click

        DataGridViewGroupSymbols.EndEdit()
        DataGridViewGroupWires.EndEdit()
        DataGridViewGroups.EndEdit()

        Dim applyState = StartApplyMeasurements("Apply plan design measurements")
        ' Type 1 applies only the cable length, to DB or final circuits.
        Dim s_changed As Boolean = ApplyGroupMeasurements(RedrawGroup, 1)
        EndApplyMeasurements(applyState(0), applyState(1), applyState(2))


        If s_changed Then
            _main.updatecalcs()
        End If

    End Sub



    Private Sub doc_OnGetSaveFileFilterFormat(ByRef saveFilter As String) Handles ExportDoc.OnGetSaveFileFilterFormat
        Dim _result As String()
        Dim newsaveFilter As String = ""
        Dim s As String = ""
        ' Splits at the first "||" into at most two parts and keeps only the tail. The head is
        ' replaced by a fixed list of formats.
        _result = saveFilter.Split(New String() {"||"}, 2, StringSplitOptions.None)
        Dim _ss = _result(0) & "|"

        If (_result.Length > 1) Then
            s = _result(1)
        End If
        newsaveFilter = _ss

        newsaveFilter = "Dwg (*.dwg)|*.dwg|" & "Dxf (*.dxf)|*.dxf|" & "Dgn (*.dgn)|*.dgn|" & "Vdml (*.vdml)|*.vdml|" & "Vdcl (*.vdcl)|*.vdcl|" & "Pdf (*.pdf)|*.pdf|" & "Png (*.png)|*.png|"
        ' Example: an incoming "A|*.a||B|*.b" keeps "B|*.b" and becomes the fixed list ending "Png
        ' (*.png)|*.png|", then "|", then "B|*.b".
        saveFilter = Convert.ToString(newsaveFilter & Convert.ToString("|")) & s


    End Sub

    Private Sub doc_OnIsValidOpenFormat(ByVal sender As Object, ByVal extension As String, ByRef success As Boolean) Handles ExportDoc.OnIsValidOpenFormat
        ' Extensions are matched case-insensitively with the invariant culture. Pdf and png appear
        ' in the save filter but are not accepted for opening.
        If (extension.EndsWith(".dwg", True, Globalization.CultureInfo.InvariantCulture)) Then
            success = True
            Return
        End If

        If (extension.EndsWith(".dgn", True, Globalization.CultureInfo.InvariantCulture)) Then
            success = True
            Return
        End If

        If (extension.EndsWith(".dxf", True, Globalization.CultureInfo.InvariantCulture)) Then
            success = True
            Return
        End If


        If (extension.EndsWith(".vdml", True, Globalization.CultureInfo.InvariantCulture)) Then
            success = True
            Return
        End If


        If (extension.EndsWith(".vdcl", True, Globalization.CultureInfo.InvariantCulture)) Then
            success = True
            Return
        End If

        success = False
    End Sub

    Private Sub doc_OnLoadUnknownFileName(ByVal sender As Object, ByVal fileName As String, ByRef success As Boolean) Handles ExportDoc.OnLoadUnknownFileName
        ' The sender is expected to be the vdDocument being loaded; extensions not handled below
        ' leave success False.
        Dim doc As MiviTro.Professional.vdObjects.vdDocument = TryCast(sender, MiviTro.Professional.vdObjects.vdDocument)
        success = False

        If (fileName.EndsWith(".dwg", True, Globalization.CultureInfo.InvariantCulture)) Then
            ' Dgn files are opened through the same OpenDwg conversion as dwg files.
            success = vdxFcnv.ConversionUtilities.OpenDwg(doc, fileName)
            Return
        End If


        If (fileName.EndsWith(".dgn", True, Globalization.CultureInfo.InvariantCulture)) Then
            success = vdxFcnv.ConversionUtilities.OpenDwg(doc, fileName)
            Return
        End If


        If (fileName.EndsWith(".dxf", True, Globalization.CultureInfo.InvariantCulture)) Then
            Dim opendxf As New talveRia.vdDXFopen()
            ' The document is cleared and its actions frozen while the DXF loads, then
            ' EnsureDefaults runs before actions are unfrozen again.
            doc.ClearAll()
            doc.FreezeActions = True
            success = opendxf.LoadDXF(doc, fileName)
            doc.EnsureDefaults()

            doc.FreezeActions = False

            Return
        End If
    End Sub

    Private Sub doc_OnSaveUnknownFileName(ByVal sender As Object, ByVal fileName As String, ByRef success As Boolean) Handles ExportDoc.OnSaveUnknownFileName
        Dim doc As MiviTro.Professional.vdObjects.vdDocument = TryCast(sender, MiviTro.Professional.vdObjects.vdDocument)
        success = False


        ' Saving matches extensions with the current culture ignoring case, unlike the invariant
        ' culture used when opening; unmatched extensions leave success False.
        If (fileName.EndsWith(".dwg", StringComparison.CurrentCultureIgnoreCase)) Then

            success = vdxFcnv.ConversionUtilities.SaveDwg(doc, fileName)

            Return
        End If

        If (fileName.EndsWith(".dgn", StringComparison.CurrentCultureIgnoreCase)) Then

            success = vdxFcnv.ConversionUtilities.SaveDwg(doc, fileName)

            Return
        End If


        If (fileName.EndsWith(".dxf", StringComparison.CurrentCultureIgnoreCase)) Then
            ' The DXF output version is set to DXF2004 before the writer runs.
            doc.Document.Version = "DXF2004"
            Dim dxfsave As New talveRia.vdDXFSAVE()
            success = dxfsave.SaveDXF(doc, fileName)
            Return
        End If

    End Sub

#End Region

End Class
