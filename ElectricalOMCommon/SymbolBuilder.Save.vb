' Saves the symbol or page frame drawn in the builder into the library drawing file as a block
' that carries extended properties. The click handler first checks the name and category. It then
' opens the library file if one exists and removes any block with the same Name and Category. Next
' it copies the model entities into a new block, writes the properties and saves the file.
' FromFrame chooses between frame-page settings and the symbol's markers, price, legend and wiring
' defaults.
Imports System.Text.Json
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

Partial Public Class SymbolBuilder

    ''' <summary>
    ''' Saves the drawing as a block of the library file: the block of the same name and category
    ''' is replaced, and the block carries the properties LoadExistingBlock reads back.
    ''' </summary>
    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        Dim name = ToolStripTextBoxName.Text.Trim()
        ' With no selected item, category is Nothing, and the check below rejects it.
        Dim category = CStr(ToolStripComboBoxCategories.SelectedItem)
        If name.Length = 0 OrElse category Is Nothing Then
            MessageBox.Show("Enter a name and select a category first.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ActiveDoc.ActionRemoveAll(True)
        Dim library As New MiviTro.Professional.Components.vdDocumentComponent
        ' If the file does not exist yet, the empty new document is used, so the first save
        ' creates the library.
        If IO.File.Exists(VDFFile) Then library.Document.Open(VDFFile)
        Dim doc = library.Document

        ' The block of the same name and category is replaced.
        Dim existing As vdBlock = Nothing
        For Each bl As vdBlock In doc.Blocks
            If bl.XProperties("Name") IsNot Nothing AndAlso bl.XProperties("Category") IsNot Nothing AndAlso
               bl.XProperties("Name").ToString = name AndAlso bl.XProperties("Category").ToString = category Then existing = bl : Exit For
        Next
        ' A replaced block keeps its internal name, and a new block gets a fresh GUID name. The
        ' old block is removed only after its name has been read.
        Dim b As New vdBlock(doc, If(existing IsNot Nothing, existing.Name, Functions.getGUID(False)))
        If existing IsNot Nothing Then doc.Blocks.RemoveItem(existing)
        For Each fig As vdFigure In ActiveDoc.Model.Entities
            ' The frame outline rectangle belongs to the editor and is left out of the saved
            ' block.
            If fig Is FrameRect Then Continue For
            ' Clone(doc) gives the library document its own copies of the figures.
            b.Entities.AddItem(fig.Clone(doc))
        Next
        b.XProperties("Name") = name
        b.XProperties("Category") = category
        If FromFrame Then
            b.XProperties("ShowPage") = ToolStripButtonShowPageFrameBox.Checked
            b.XProperties("HideBox") = CheckBoxHideFrameOutline.Checked
            ' When FrameAttributes is Nothing, no FrameAttributes property is written.
            If FrameAttributes IsNot Nothing Then b.XProperties("FrameAttributes") = JsonSerializer.Serialize(FrameAttributes)
        Else
            ' The start and end markers are the first two entities (see LoadExistingBlock).
            If ActiveDoc.Model.Entities.Count > 0 AndAlso TypeOf ActiveDoc.Model.Entities(0) Is vdPoint Then
                b.XProperties("start") = CType(ActiveDoc.Model.Entities(0), vdPoint).InsertionPoint
            End If
            ' In plan mode only the start marker is stored, never an end marker.
            If Not FromPlan AndAlso ActiveDoc.Model.Entities.Count > 1 AndAlso TypeOf ActiveDoc.Model.Entities(1) Is vdPoint Then
                b.XProperties("end") = CType(ActiveDoc.Model.Entities(1), vdPoint).InsertionPoint
            End If
            b.XProperties("Price") = NumericUpDownPrice.Value
            b.XProperties("DefaultElevation") = NumericUpDownElevation.Value
            b.XProperties("DefaultInstallationPoints") = NumericUpDownInstallationPoints.Value
            ' Line breaks become the two characters \n, so the property holds a single line of
            ' text.
            b.XProperties("LegendDescription") = TextBoxLegendDescription.Text.Replace(Environment.NewLine, "\n")
            b.XProperties("LegendDescriptionSchematic") = TextBoxLegendDescriptionSchematic.Text.Replace(Environment.NewLine, "\n")
            b.XProperties("UseInLegendPlan") = CheckBoxUsePlan.Checked
            b.XProperties("Monochrome") = CheckBoxMonochrome.Checked
            b.XProperties("PrintColour") = CheckBoxPrintSymbolColour.Checked
            b.XProperties("UseLegend") = CheckBoxUseInLegend.Checked
            b.XProperties("DefaultSnapToWall") = CheckBoxDefaultSnapToWall.Checked
            b.XProperties("Wiring_Elevation") = NumericUpDownWire_Elevation.Value
            b.XProperties("Wiring_StartLength") = NumericUpDownExtraLengthStart.Value
            b.XProperties("Wiring_EndLength") = NumericUpDownEndExtraLength.Value
            ' The directions are stored as combo indexes, so reordering the combo items would
            ' change what saved blocks mean.
            b.XProperties("Wiring_StartDirection") = ComboBoxStartDir.SelectedIndex
            b.XProperties("Wiring_EndDirection") = ComboBoxEndDir.SelectedIndex
        End If
        b.Update()
        doc.Blocks.AddItem(b)
        ' SaveAs writes the whole library back to VDFFile, which replaces the file's earlier
        ' contents.
        doc.SaveAs(VDFFile)
        ' The library that opened the builder reads these back to reload its list.
        SaveToBlock = b
        Saved = True
        RefreshFormName("")
    End Sub

End Class
