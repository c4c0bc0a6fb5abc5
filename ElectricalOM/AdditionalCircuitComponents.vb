' Lists the schematic's text entities that carry an "Additional" extended property, shows them as
' editable rows, and lets the user insert new ones. Inserting opens a text editor dialog, then
' runs the document's multi-line text command and stamps the resulting entity with default
' properties. The grid is rebuilt from the schematics control's user figure list after every
' change. Each row keeps its entity in Tag, so edits are written straight back to that entity.
' _main must be assigned before the form loads, because every handler reaches the drawing through
' it.
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects

Public Class AdditionalCircuitComponents
    Friend _main As ElectricalOM.main
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            Dim _doc As MiviTro.Professional.vdObjects.vdDocument = _main._schematics_control.ActiveDoc

            Dim activeFig As PelmeRa.VDFTypes.CustomFigure = _main.TreeView1.SelectedNode.Tag.Internal

            Dim txt As New MiviTro.Professional.vdFigures.vdMText(_doc)
            txt.Height = 0.5
            txt.TextString = "Text..."

            Dim _txt_editor As New ElectricalOMCommon.TextEditor
            _txt_editor.InsetAction = True
            _txt_editor.ToolStripButton1.Text = "Insert"
            _txt_editor.TextEntity = txt

            If _txt_editor.ShowDialog(Me) = DialogResult.OK Then
                ' The form is hidden while the interactive text command runs, and shown again only
                ' if it was not disposed in the meantime.
                Me.Hide()
                ' The schematics control holds the pending text for the length of the command; it
                ' is cleared after the dialog closes, whether or not OK was chosen.
                _main._schematics_control._tmp_txt_additional_comp = txt
                If _doc.CommandAction.CmdMText(txt.TextString, txt.Rotation, "USER", txt.Height, 0, 0) Then
                    ' Assumes the successful command appended the new text as the last entity of
                    ' the model.
                    Dim mtext As vdMText = _doc.Model.Entities.Last
                    mtext.XProperties.Item("EquipmentId") = "Equipment Id"
                    mtext.XProperties.Item("Additional") = "Description"
                    mtext.XProperties.Item("Category") = "Generic"
                End If
                If Not Me.IsDisposed Then Me.Show()
            End If
            _main._schematics_control._tmp_txt_additional_comp = Nothing
            refreshGrid()
            dg.ClearSelection()
            ' Selects the last row after the grid is rebuilt.
            If dg.Rows.Count > 0 Then
                dg.Rows(dg.Rows.Count - 1).Selected = True
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Insert", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Sub AdditionalCircuitComponents_Load(sender As Object, e As EventArgs) Handles Me.Load

        refreshGrid()


    End Sub
    Public Sub refreshGrid()

        dg.SuspendLayout()
        dg.Rows.Clear()
        ' Deleted figures and figures without "Additional" are skipped, and only multi-line text
        ' gets a row, in the column order text, equipment id, category, description; a missing
        ' Category is shown as "Generic".
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In _main._schematics_control._user_figures
            If f.Deleted Then Continue For
            If f.XProperties.Item("Additional") Is Nothing Then Continue For

            If TypeOf f Is vdMText Then
                Dim txt As vdMText = f
                Dim index As Integer = dg.Rows.Add(txt.TextString, f.XProperties.Item("EquipmentId"), If(f.XProperties.Item("Category") Is Nothing, "Generic", f.XProperties.Item("Category")), f.XProperties.Item("Additional"))
                ' The entity stored in Tag is what the edit and click handlers read back.
                dg.Rows(index).Tag = txt
            End If


        Next
        dg.ResumeLayout()
    End Sub

    Private Sub dg_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellEndEdit
        If e.RowIndex >= 0 Then
            Dim row As DataGridViewRow = dg.Rows(e.RowIndex)
            Dim txt As vdMText = row.Tag

            If Not txt Is Nothing Then
                ' Column 0 edits are ignored here because the text is changed through the editor
                ' dialog in CellContentClick, and column 2 is set only by the template picker.
                If e.ColumnIndex = 0 Then
                ElseIf e.ColumnIndex = 1 Then
                    txt.XProperties.Item("EquipmentId") = row.Cells(e.ColumnIndex).Value
                ElseIf e.ColumnIndex = 3 Then
                    txt.XProperties.Item("Additional") = row.Cells(e.ColumnIndex).Value
                End If
            End If
        End If
    End Sub

    Private Sub dg_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellContentClick
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = 0 Then
                Dim txt As MiviTro.Professional.vdFigures.vdMText = dg.Rows(e.RowIndex).Tag
                Dim txted As New ElectricalOMCommon.TextEditor
                txted.TextEntity = txt
                txted.InsetAction = True
                txted.TextBox1.Text = txt.TextString
                If txted.ShowDialog = Windows.Forms.DialogResult.OK Then
                    txt.TextString = txted.TextBox1.Text
                    ' The entity is updated and the document redrawn so the new text appears on
                    ' the drawing, then the grid is rebuilt to match.
                    txt.Update()
                    Dim _doc As MiviTro.Professional.vdObjects.vdDocument = txt.Document
                    _doc.Redraw(True)
                    refreshGrid()
                End If
            ElseIf e.ColumnIndex = 2 Then
                Dim eqp_boq_form As New ElectricalOMCommon.EquipmentTagTemplates
                If eqp_boq_form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim txt As vdMText = dg.Rows(e.RowIndex).Tag
                    ' The category comes from the parent of the selected template node, and the
                    ' description from the selected node itself, so a node that has a parent must
                    ' be selected.
                    txt.XProperties.Item("Category") = eqp_boq_form.TreeView1.SelectedNode.Parent.Tag.Attribute("Name").Value
                    txt.XProperties.Item("Additional") = eqp_boq_form.TreeView1.SelectedNode.Tag.Attribute("Name").Value
                    refreshGrid()
                End If
            End If
        End If
    End Sub


    Private Sub AdditionalCircuitComponents_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Drops the reference to the main form when this form closes.
        _main = Nothing
    End Sub
End Class
