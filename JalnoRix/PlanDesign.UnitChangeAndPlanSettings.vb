' Switches a plan drawing's declared units between metres and millimetres, either by scaling all
' geometry or by only relabelling the units and resizing chosen kinds of figure. The entry points
' are the units status drop-down, the default-properties dialog and the prompt after an xref is
' inserted. They lead to ConvertUnits or ChangeUnitsUnitOnly, either through the UnitsChangeForm
' choice or directly, and then to SaveAfterUnitChange. Both conversions commit editor actions
' first and wrap their edits in one undo group named UnitsUndoName. They write the new unit flag
' with PlanUnits.Store, then refresh the unit UI, mark circuits dirty and redraw. The two toolbar
' buttons are created lazily and guarded so they are added once.
Imports System.IO
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements ElectricalOMCommon.IViewportHost

    ''' <summary>
    ''' Scales every entity by 1000 (m to mm) or 0.001 (mm to m), so a 2.5 m wall becomes 2500. When
    ''' withUndo is False, no undo group is opened.
    ''' </summary>
    Friend Sub ConvertUnits(ByVal toMm As Boolean, ByVal withUndo As Boolean, Optional ByVal keepSize As vdInsert = Nothing)
        If (ActiveDoc Is Nothing) Then
            Return
        End If

        ' Returning when the document is already in the target units keeps a repeated call from
        ' compounding the factor.
        If CustomVDFObjects.Plan.PlanUnits.IsMm(ActiveDoc) = toMm Then
            Return
        End If

        Dim factor As Double = If(toMm, 1000.0, 0.001)
        Dim savedCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        ' Commit any editor state.
        ActiveDoc.ActionRemoveAll(True)

        ' One undo step covering every conversion below.
        If withUndo Then
            ' The PushEnable/StoreUndoGroup pair is closed in the Finally block, so the
            ' undo-enable state stays balanced even if a scaling step throws.
            ActiveDoc.UndoHistory.ClearRedoStack()
            ActiveDoc.UndoHistory.PushEnable(True)
            ActiveDoc.UndoHistory.StoreUndoGroup(True, UnitsUndoName)
        End If
        Try
            ' Entities are copied into a list first, so the loop walks a fixed snapshot while
            ' figures are changed; Nothing entries are dropped.
            Dim figures As New List(Of vdFigure)()
            For Each fig As vdFigure In ActiveDoc.Model.Entities
                If fig IsNot Nothing Then figures.Add(fig)
            Next

            For Each fig As vdFigure In figures
                ' The match is by reference. The DirectCast holds because keepSize is typed
                ' vdInsert. Only the position scales, e.g. (3, 4, 0) with factor 1000 becomes
                ' (3000, 4000, 0), while its scale and so its drawn size stay as they were.
                If fig Is keepSize Then
                    ' Keep this insert's scale: move only its InsertionPoint.
                    Dim ins As vdInsert = DirectCast(fig, vdInsert)
                    ins.InsertionPoint = New MiviTro.Geometry.gPoint(
                        ins.InsertionPoint.x * factor,
                        ins.InsertionPoint.y * factor,
                        ins.InsertionPoint.z * factor)
                    ins.Update()
                Else
                    CustomVDFObjects.Plan.PlanUnits.ScaleFigure(fig, factor, toMm)
                End If
            Next

            ' Dimension text follows the units: with factor 1000 and precision 0, a 1.25 m
            ' dimension reads 1250 instead of 1.25.
            For Each dimstyle As vdDimstyle In ActiveDoc.DimStyles
                dimstyle.ScaleFactor *= factor
                dimstyle.DecimalPrecision = If(toMm, CShort(0), CShort(2))
            Next

            ' Doc-level linear units.
            ActiveDoc.CloudDistance *= factor
            ActiveDoc.FilletRadius *= factor

            ' The unit flag is written only after all scaling succeeds, so an exception in an
            ' earlier step leaves the stored units unchanged.
            CustomVDFObjects.Plan.PlanUnits.Store(ActiveDoc, toMm)

            ' Re-apply the grid snap distance.
            ApplyGridSnapDistance()
        Finally
            ' Runs even on an exception, closing the group opened above so that one undo reverts
            ' every conversion step.
            If withUndo Then
                ActiveDoc.UndoHistory.StoreUndoGroup(False, UnitsUndoName)
                ActiveDoc.UndoHistory.PopEnable()
            End If
            Cursor.Current = savedCursor
        End Try

        ' Rescale the view too (view center and view size), outside the undo group.
        ActiveDoc.ViewCenter = New MiviTro.Geometry.gPoint(
            ActiveDoc.ViewCenter.x * factor,
            ActiveDoc.ViewCenter.y * factor,
            ActiveDoc.ViewCenter.z * factor)
        ' The view center and view size are scaled by the same factor, so the same area stays on
        ' screen. Both happen after the undo group closes, so undo does not restore the view.
        ActiveDoc.ViewSize *= factor

        ' These run only when no exception escaped the Try block.
        RefreshUnitUI()
        DirtyCircuits()
        ActiveDoc.Redraw(True)
    End Sub

    ' Unit-only change: flip the declared units WITHOUT scaling the geometry;
    ' resize only the kinds the user ticked (kinds). Unchecked kinds keep their size.
    Friend Sub ChangeUnitsUnitOnly(ByVal toMm As Boolean, ByVal kinds As System.Collections.Generic.HashSet(Of CustomVDFObjects.Plan.PlanUnitRelabel.SizedKind))
        ' Always records an undo group. The geometry keeps its numbers; only figures whose kind is
        ' in kinds are passed to Resize. If kinds is Nothing, no figure is resized.
        If (ActiveDoc Is Nothing) Then Return
        If CustomVDFObjects.Plan.PlanUnits.IsMm(ActiveDoc) = toMm Then Return

        Dim factor As Double = If(toMm, 1000.0, 0.001)
        Dim savedCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        ActiveDoc.ActionRemoveAll(True)

        ActiveDoc.UndoHistory.ClearRedoStack()
        ActiveDoc.UndoHistory.PushEnable(True)
        ActiveDoc.UndoHistory.StoreUndoGroup(True, UnitsUndoName)
        Try
            Dim figures As New List(Of vdFigure)()
            For Each fig As vdFigure In ActiveDoc.Model.Entities
                If fig IsNot Nothing Then figures.Add(fig)
            Next

            For Each fig As vdFigure In figures
                ' KindOf returns a negative value for figures that have no sized kind; those are
                ' never resized.
                Dim k As Integer = CustomVDFObjects.Plan.PlanUnitRelabel.KindOf(fig)
                If k >= 0 AndAlso kinds IsNot Nothing AndAlso kinds.Contains(CType(k, CustomVDFObjects.Plan.PlanUnitRelabel.SizedKind)) Then
                    CustomVDFObjects.Plan.PlanUnitRelabel.Resize(fig, CType(k, CustomVDFObjects.Plan.PlanUnitRelabel.SizedKind), factor, toMm)
                End If

                ' The GridDistance extended property is rescaled on every figure, whatever its
                ' kind. For example, 0.6 becomes 600 going to mm. Missing or non-numeric values
                ' are left alone.
                Dim gridProp As vdXProperty = fig.XProperties.FindName("GridDistance")
                If gridProp IsNot Nothing AndAlso gridProp.PropValue IsNot Nothing AndAlso
                   IsNumeric(gridProp.PropValue) Then
                    gridProp.PropValue = CDbl(gridProp.PropValue) * factor
                End If
            Next

            ' Dimension styles, cloud distance and fillet radius are scaled just as in
            ' ConvertUnits. The view is not rescaled here, because the geometry does not move.
            For Each dimstyle As vdDimstyle In ActiveDoc.DimStyles
                dimstyle.ScaleFactor *= factor
                dimstyle.DecimalPrecision = If(toMm, CShort(0), CShort(2))
            Next

            ActiveDoc.CloudDistance *= factor
            ActiveDoc.FilletRadius *= factor

            CustomVDFObjects.Plan.PlanUnits.Store(ActiveDoc, toMm)

            ApplyGridSnapDistance()
        Finally
            ActiveDoc.UndoHistory.StoreUndoGroup(False, UnitsUndoName)
            ActiveDoc.UndoHistory.PopEnable()
            Cursor.Current = savedCursor
        End Try

        RefreshUnitUI()
        DirtyCircuits()
        ActiveDoc.Redraw(True)
    End Sub

    ' Returns a note when an embedded xref is already at its real size in the new
    ' units (and not in the current ones), or "" when there is no such xref.
    Private Function XrefFitsNewUnitNote(ByVal toMm As Boolean) As String
        ' newFactor is the number of document units per metre in the target units. rendered is
        ' document units per real metre for the xref. Example with a UnitFactor of 1: a mm xref
        ' (0.001 m per unit) at Xscale 1 gives rendered 1000, which matches 1000 for mm and
        ' differs from 1, so the note is returned.
        Dim newFactor As Double = If(toMm, 1000.0, 1.0)
        Dim docFactor As Double = Me.UnitFactor
        For Each ent As vdFigure In ActiveDoc.Model.Entities
            Dim ins As vdInsert = TryCast(ent, vdInsert)
            ' Deleted inserts, non-xref blocks and zero X scales are skipped; only the first
            ' matching xref produces a note.
            If ins Is Nothing OrElse ins.Deleted OrElse ins.Block Is Nothing OrElse ins.Block.ExternalReference Is Nothing OrElse ins.Xscale = 0 Then Continue For
            Dim xr = ins.Block.ExternalReference
            Dim xUnits = CustomVDFObjects.Plan.PlanUnitGuess.Guess(xr).Units
            ' The guessed units take priority; the units stamped in the xref are used only when
            ' the guess is Unspecified.
            If xUnits = vdDocument.InsUnitsEnum.Unspecified Then xUnits = xr.InsUnits
            Dim xMetresPerUnit As Double = XrefUnitsForm.MetresPerUnit(xUnits)
            ' Units with no known metres-per-unit give a non-positive value and are skipped, which
            ' also avoids dividing by zero.
            If xMetresPerUnit <= 0 Then Continue For
            Dim rendered As Double = Math.Abs(ins.Xscale) / xMetresPerUnit  ' the xref's render scale, relative to a real-world size
            ' Both checks use a 1% tolerance.
            If Math.Abs(rendered / newFactor - 1) < 0.01 AndAlso Math.Abs(rendered / docFactor - 1) > 0.01 Then
                Dim nm = Path.GetFileName(If(ins.Block.ExternalReferencePath, ""))
                Return "The xref '" & nm & "' is at its real size in " & If(toMm, "mm", "m") & "."
            End If
        Next
        Return ""
    End Function

    ' Ask whether to rescale the drawing; apply or cancel in place. True if applied.
    Private Function AskAndChangeUnits(ByVal toMm As Boolean) As Boolean
        ' Returns False when there is no document, the units already match, or the dialog is not
        ' confirmed; the save runs only after a conversion.
        If (ActiveDoc Is Nothing) OrElse CustomVDFObjects.Plan.PlanUnits.IsMm(ActiveDoc) = toMm Then Return False
        ActiveDoc.ActionRemoveAll(True)   ' commit any editor state
        Dim fitsNote As String = XrefFitsNewUnitNote(toMm)  ' warn about an xref at real size
        ' The note is passed twice: as a flag telling whether it is non-empty, and as the text
        ' itself.
        Using f As New UnitsChangeForm(toMm,
                                      CustomVDFObjects.Plan.PlanUnitRelabel.CountKinds(ActiveDoc),
                                      fitsNote <> "",
                                      fitsNote)
            If f.ShowDialog(Me.FindForm()) <> DialogResult.OK Then Return False
            ' UnitOnly selects relabelling with per-kind resizing; otherwise the whole drawing is
            ' scaled, with undo.
            If f.UnitOnly Then
                ChangeUnitsUnitOnly(toMm, f.Kinds)  ' relabel units only; resize only the ticked kinds
            Else
                ConvertUnits(toMm, True)
            End If
        End Using
        SaveAfterUnitChange()
        Return True
    End Function

#Region "Plan default properties (button next to the palette options)"
    Private WithEvents ToolStripButtonPlanSettings As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Exits when the palette options button has no owner strip yet or the button already exists,
    ''' so repeated calls add one button. It is placed right after the palette options button.
    ''' </summary>
    Private Sub AddPlanSettingsButton()
        Dim strip As System.Windows.Forms.ToolStrip = ToolStripButtonPaletteOptions.Owner
        If strip Is Nothing Then Exit Sub
        If ToolStripButtonPlanSettings IsNot Nothing Then Exit Sub

        Me.ToolStripButtonPlanSettings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPlanSettings.Name = "ToolStripButtonPlanSettings"
        Me.ToolStripButtonPlanSettings.Text = "Default properties"
        Me.ToolStripButtonPlanSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPlanSettings.Image = My.Resources.Resources.PlanSettings
        Me.ToolStripButtonPlanSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPlanSettings.AutoToolTip = False
        Me.ToolStripButtonPlanSettings.ToolTipText = "Default properties"
        Me.ToolStripButtonPlanSettings.Size = Me.ToolStripButtonPaletteOptions.Size
        strip.Items.Insert(strip.Items.IndexOf(Me.ToolStripButtonPaletteOptions) + 1, Me.ToolStripButtonPlanSettings)
    End Sub

    Private Sub ToolStripButtonPlanSettings_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPlanSettings.Click
        ShowPlanDefaultProperties()
    End Sub

    ' Opens the Default symbol properties popup (Plan layer). Optionally keeps a
    ' just-imported insert's on-screen size when the units are switched.
    Private Sub ShowPlanDefaultProperties(Optional ByVal keepSize As vdInsert = Nothing)
        ' The dialog starts from the current units; a change is applied only on OK and when the
        ' chosen units differ.
        Using dlg As New ElectricalOMCommon.DefaultSymbolPropertiesPlan()
            dlg.ProjectUnitsMm = CustomVDFObjects.Plan.PlanUnits.IsMm(ActiveDoc)
            dlg.CleanDrawingAction = Sub(owner) ShowCleanDrawing(owner, False)
            If dlg.ShowDialog(Me) = DialogResult.OK AndAlso dlg.ProjectUnitsMm <> CustomVDFObjects.Plan.PlanUnits.IsMm(ActiveDoc) Then
                ' Without keepSize the user is asked how to convert. With an insert, the full
                ' conversion runs directly and keeps that insert's drawn size, then saves.
                If keepSize Is Nothing Then
                    AskAndChangeUnits(dlg.ProjectUnitsMm)
                Else
                    ConvertUnits(dlg.ProjectUnitsMm, True, keepSize)
                    SaveAfterUnitChange()
                End If
            End If
        End Using
    End Sub

    ' Calls the main window's is_save after a unit change; errors are ignored.
    Private Sub SaveAfterUnitChange()
        ' Exceptions from is_save are swallowed, so a failed save does not undo or interrupt the
        ' unit change already applied.
        Try
            _main.is_save()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Project units status button (command status strip)"
    Private WithEvents UnitsStatusButton As System.Windows.Forms.ToolStripDropDownButton

    Private Sub AddUnitsStatusButton()
        If UnitsStatusButton IsNot Nothing Then Exit Sub
        Dim strip As System.Windows.Forms.ToolStrip = Nothing
        Try
            ' CommandStatusStrip is read by reflection, including non-public fields; any failure
            ' leaves strip as Nothing and no button is added.
            Dim fi = GetType(vdControls.vdFramedControl).GetField("CommandStatusStrip", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            If fi IsNot Nothing Then strip = TryCast(fi.GetValue(VdFramedControl1), System.Windows.Forms.ToolStrip)
        Catch ex As Exception
        End Try
        If strip Is Nothing Then Exit Sub

        Me.UnitsStatusButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.UnitsStatusButton.Name = "UnitsStatusButton"
        Me.UnitsStatusButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.UnitsStatusButton.AutoToolTip = False
        Me.UnitsStatusButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.UnitsStatusButton.Font = New System.Drawing.Font(strip.Font, System.Drawing.FontStyle.Bold)

        ' Each item's Tag ("m" or "mm") is compared with UnitName when the check marks are
        ' refreshed, so an item is ticked only when UnitName returns exactly that tag.
        For Each u As String In New String() {"m", "mm"}
            Dim item As New System.Windows.Forms.ToolStripMenuItem(If(u = "mm", "mm (millimetres)", "m (metres)"))
            item.Tag = u
            AddHandler item.Click, AddressOf UnitsStatusItem_Click
            Me.UnitsStatusButton.DropDownItems.Add(item)
        Next

        strip.Items.Add(Me.UnitsStatusButton)
        RefreshUnitsStatusButton()
    End Sub

    Private Sub RefreshUnitsStatusButton()
        If UnitsStatusButton Is Nothing OrElse ActiveDoc Is Nothing Then Exit Sub
        Dim cur As String = CustomVDFObjects.Plan.PlanUnits.UnitName(ActiveDoc)
        UnitsStatusButton.Text = "Units: " & cur
        For Each mi As System.Windows.Forms.ToolStripMenuItem In UnitsStatusButton.DropDownItems
            mi.Checked = (CStr(mi.Tag) = cur)
        Next
    End Sub

    Private Sub UnitsStatusItem_Click(sender As Object, e As EventArgs)
        ' Picking the unit already in use does nothing.
        Dim toMm As Boolean = (CStr(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Tag) = "mm")
        If ActiveDoc Is Nothing OrElse toMm = CustomVDFObjects.Plan.PlanUnits.IsMm(ActiveDoc) Then Exit Sub
        AskAndChangeUnits(toMm)
    End Sub
#End Region

    ''' <summary>
    ''' Shows the xref units dialog and applies its choice: scale the xref, convert the project
    ''' keeping this insert's size, or open default properties.
    ''' </summary>
    Public Sub AfterXrefInserted(ByVal ins As MiviTro.Professional.vdFigures.vdInsert, ByVal file As String)
        If ins Is Nothing OrElse ins.Block Is Nothing OrElse ins.Block.ExternalReference Is Nothing Then Return
        If ActiveDoc Is Nothing Then Return
        Dim xRefUnits As vdDocument.InsUnitsEnum = ins.Block.ExternalReference.InsUnits
        ' When the units can be guessed, prefer the guess over stamped InsUnits
        ' that are unitless, metres or millimetres.
        Dim guess = CustomVDFObjects.Plan.PlanUnitGuess.Guess(
            ins.Block.ExternalReference)
        Dim preferredUnits As MiviTro.Professional.vdObjects.vdDocument.InsUnitsEnum =
            xRefUnits
        ' The guess replaces only Unspecified, Meters or Millimeters stamps; any other stamped
        ' unit is kept.
        If guess.Units <> MiviTro.Professional.vdObjects.vdDocument.InsUnitsEnum.Unspecified AndAlso
           (xRefUnits = MiviTro.Professional.vdObjects.vdDocument.InsUnitsEnum.Unspecified OrElse
            xRefUnits = MiviTro.Professional.vdObjects.vdDocument.InsUnitsEnum.Meters OrElse
            xRefUnits = MiviTro.Professional.vdObjects.vdDocument.InsUnitsEnum.Millimeters) Then
            preferredUnits = guess.Units
        End If
        Dim xRefMetresPerUnit As Double = XrefUnitsForm.MetresPerUnit(preferredUnits)
        ' Factor that scales the xref to its real-world size in the project's units.
        Dim scaleXrefTo As Double = 0.0
        ' Example: a mm xref (0.001 m per unit) with UnitFactor 1 and Xscale 1 gives 0.001. The
        ' value stays 0 when the units are unknown or Xscale is zero.
        If xRefMetresPerUnit > 0 AndAlso ins.Xscale <> 0 Then
            scaleXrefTo = xRefMetresPerUnit * UnitFactor / Math.Abs(ins.Xscale)
        End If

        Dim projectIsMm As Boolean = CustomVDFObjects.Plan.PlanUnits.IsMm(ActiveDoc)
        Dim choice As XrefUnitsForm.XrefUnitsChoice
        Using dlg As New XrefUnitsForm(file, preferredUnits, projectIsMm,
                                       scaleXrefTo, xRefUnits, guess.Evidence)
            dlg.ShowDialog(Me.FindForm())
            choice = dlg.Choice
        End Using

        Select Case choice
            Case XrefUnitsForm.XrefUnitsChoice.ScaleXref
                ' Only the X and Y scales are multiplied, inside their own undo group.
                If scaleXrefTo > 0 Then
                    ActiveDoc.UndoHistory.PushEnable(True)
                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "Scale xref")
                    ins.Xscale *= scaleXrefTo
                    ins.Yscale *= scaleXrefTo
                    ins.Update()
                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "Scale xref")
                    ActiveDoc.UndoHistory.PopEnable()
                End If
            Case XrefUnitsForm.XrefUnitsChoice.ConvertProject
                ' The project goes to mm only when the preferred units are Millimeters, and to m
                ' for any other unit. If the project is already in that unit, ConvertUnits returns
                ' at once, but the save still runs.
                ConvertUnits(preferredUnits = MiviTro.Professional.vdObjects.vdDocument.InsUnitsEnum.Millimeters, True, ins)
                SaveAfterUnitChange()
            Case XrefUnitsForm.XrefUnitsChoice.DefaultProperties
                ShowPlanDefaultProperties(ins)
        End Select

        ' Any choice except Cancel zooms to the insert's bounding box and enlarges the view by 15%
        ' to leave a margin.
        If choice <> XrefUnitsForm.XrefUnitsChoice.Cancel Then
            ActiveDoc.ZoomWindow(ins.BoundingBox.Min, ins.BoundingBox.Max)
            ActiveDoc.ViewSize *= 1.15
            ActiveDoc.Redraw(True)
        End If
    End Sub

End Class
