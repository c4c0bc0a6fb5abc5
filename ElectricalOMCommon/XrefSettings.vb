' Lists the active document's model inserts whose block is an xref named with the "DXF_" prefix,
' one grid row per insert, and acts on the inserted block through button columns: reload, repoint
' to another file, toggle visibility, or delete. Each row keeps the vdInsert object itself in
' column 0, so later clicks work on the live entity rather than on the text shown. Document edits
' are bracketed by PushEnable, StoreUndoGroup(True), StoreUndoGroup(False), PopEnable so each
' action undoes as one step. ActiveDoc and _Plan must be set before the form is shown.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Public Class XrefSettings

	''' <summary>
	''' Read by the Load handler as soon as the form opens, so it must already be assigned.
	''' </summary>
	Public ActiveDoc As vdDocument
	''' <summary>
	''' Untyped, so SelectPageFromLayer is resolved late, at run time.
	''' </summary>
	Public _Plan
	''' <summary>
	''' Shared by every instance and True only while ActiveDoc.Purge runs, so other code can tell
	''' purge-driven removals apart.
	''' </summary>
	Public Shared UnderPurge As Boolean

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub XrefSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Dim row As Object()

		For Each Ent As vdFigure In ActiveDoc.Model.Entities

			' Deleted entities stay in the collection, so they are skipped explicitly.
			If Ent.Deleted Then Continue For

			If TypeOf Ent Is MiviTro.Professional.vdFigures.vdInsert Then

				Dim xrefInsert As MiviTro.Professional.vdFigures.vdInsert = Ent
				If xrefInsert.Block.IsXref = True AndAlso xrefInsert.Block.Name.StartsWith("DXF_") Then

					' The action column shows "Show" while the insert is visible and "Hide"
					' otherwise, matching the toggle in column 6.
					If xrefInsert.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible Then
						row = {xrefInsert, xrefInsert.Block.ExternalReferencePath, xrefInsert.visibility.ToString, xrefInsert.Layer.XProperties("Name"), "Refresh", "Change", "Show", "Delete"}
					Else
						row = {xrefInsert, xrefInsert.Block.ExternalReferencePath, xrefInsert.visibility.ToString, xrefInsert.Layer.XProperties("Name"), "Refresh", "Change", "Hide", "Delete"}
					End If
					Me.DataGridView1.Rows.Add(row)

				End If
			End If

		Next


	End Sub

	Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

		' Header-row clicks report RowIndex -1.
		If e.RowIndex < 0 Then Exit Sub

		If e.ColumnIndex = 4 Then 'Refresh
			_ActiveMain.Cursor = Cursors.WaitCursor

			Dim xrefInsert As MiviTro.Professional.vdFigures.vdInsert = Me.DataGridView1.Rows(e.RowIndex).Cells(0).Value
			' Clears a flag that the visibility toggle may have set, so XrefReLoad actually loads
			' the file again.
			xrefInsert.Block.IsXrefUnloaded = False
			Dim path As String = System.IO.Path.GetDirectoryName(xrefInsert.Block.ExternalReferencePath)
			' The directory is appended only if no ';'-separated entry matches it exactly, e.g.
			' "C:\x;C:\y" with "C:\y" stays unchanged.
			If Array.IndexOf(ActiveDoc.SupportPath.Split(";"c), path) < 0 Then
				ActiveDoc.SupportPath += ";" + path
				ActiveDoc.Update()
			End If

			xrefInsert.Block.XrefReLoad()

			DrawingCommands.ReLoadXrefs(ActiveDoc, _Plan)

			xrefInsert.Update()

			_Plan.SelectPageFromLayer(xrefInsert.Layer)

			' Frames the reloaded insert by its bounding box.
			ActiveDoc.ZoomWindow(xrefInsert.BoundingBox.Min, xrefInsert.BoundingBox.Max)
			ActiveDoc.Redraw(True)
			_ActiveMain.Cursor = Cursors.Default

		ElseIf e.ColumnIndex = 5 Then 'Change xref

			Dim xrefInsert As MiviTro.Professional.vdFigures.vdInsert = Me.DataGridView1.Rows(e.RowIndex).Cells(0).Value


			Dim fbd As New OpenFileDialog

			' InitialDirectory is set only when the current xref file still exists; any path error
			' is swallowed and the dialog opens at its default location.
			If System.IO.File.Exists(xrefInsert.Block.ExternalReferencePath) Then
				fbd.FileName = xrefInsert.Block.ExternalReferencePath
				Try
					If System.IO.File.Exists(fbd.FileName) Then
						fbd.InitialDirectory = System.IO.Path.GetDirectoryName(fbd.FileName)
					End If
				Catch ex As Exception

				End Try
			End If

			fbd.Filter = "Drawing files(*.dxf;*.dwg;*.dgn)|*.dxf;*.dwg;*.dgn;"
			fbd.Filter += "|Pdf files(*.pdf)|*.pdf;"
			fbd.Filter += "|Image files(*.jpg;*.jpeg;*.png;*.bmp)|*.jpg;*.jpeg;*.png;*.bmp;"
			fbd.Title = "Xref file browser"
			fbd.Multiselect = True
			If fbd.ShowDialog = DialogResult.OK Then
				Dim block As vdBlock = xrefInsert.Block
				Dim doc As vdDocument = xrefInsert.Document

				' Only FileName is used, so with several files picked just that one is applied.
				Dim newXref As String = fbd.FileName

				ActiveDoc.UndoHistory.PushEnable(True)
				ActiveDoc.UndoHistory.StoreUndoGroup(True)

				' The new folder joins the support path only when the full path differs but the
				' file name matches case-insensitively, e.g. C:\a\plan.dxf to D:\b\plan.dxf adds
				' "D:\b".
				If String.Compare(newXref, block.ExternalReferencePath, True) <> 0 Then
					If System.IO.Path.GetFileName(newXref).ToLower = System.IO.Path.GetFileName(block.ExternalReferencePath).ToLower Then
						Dim path As String = System.IO.Path.GetDirectoryName(newXref)
						If Array.IndexOf(doc.SupportPath.Split(";"c), path) < 0 Then
							doc.SupportPath += ";" + path
							doc.Update()
						End If
					End If
				End If

				xrefInsert.Block.ExternalReferencePath = newXref

				xrefInsert.Block.XrefReLoad()
				xrefInsert.Block.Update()
				xrefInsert.Update()

				' Closes the undo group opened above; the reload and zoom that follow are outside
				' it.
				ActiveDoc.UndoHistory.StoreUndoGroup(False)
				ActiveDoc.UndoHistory.PopEnable()

				DrawingCommands.ReLoadXrefs(ActiveDoc, _Plan)
				xrefInsert.Update()
				_Plan.SelectPageFromLayer(xrefInsert.Layer)

				ActiveDoc.ZoomWindow(xrefInsert.BoundingBox.Min, xrefInsert.BoundingBox.Max)
				ActiveDoc.Redraw(True)
				Me.DataGridView1.Rows(e.RowIndex).Cells(1).Value = fbd.FileName

			End If
		ElseIf e.ColumnIndex = 6 Then 'Remove xref
			_ActiveMain.Cursor = Cursors.WaitCursor

			Dim xrefInsert As MiviTro.Professional.vdFigures.vdInsert = Me.DataGridView1.Rows(e.RowIndex).Cells(0).Value

			ActiveDoc.UndoHistory.PushEnable(True)
			ActiveDoc.UndoHistory.StoreUndoGroup(True)

			' Hiding also marks the block unloaded; showing clears the flag and reloads, so a
			' hidden xref is refreshed when shown again.
			If xrefInsert.visibility = vdFigure.VisibilityEnum.Visible Then
				xrefInsert.visibility = vdFigure.VisibilityEnum.invisible
				xrefInsert.Block.IsXrefUnloaded = True
				Me.DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Hide"
			Else
				xrefInsert.visibility = vdFigure.VisibilityEnum.Visible
				xrefInsert.Block.IsXrefUnloaded = False
				xrefInsert.Block.XrefReLoad()
				Me.DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Show"
			End If

			ActiveDoc.UndoHistory.StoreUndoGroup(False)
			ActiveDoc.UndoHistory.PopEnable()

			ActiveDoc.Redraw(True)
			' Column 2 receives the enum value here, whereas Load stored its string form.
			Me.DataGridView1.Rows(e.RowIndex).Cells(2).Value = xrefInsert.visibility
			_ActiveMain.Cursor = Cursors.Default

		ElseIf e.ColumnIndex = 7 Then 'remove entire from drawing

			Dim dres As DialogResult = MessageBox.Show("Please confirm deletion", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
			If dres = DialogResult.OK Then
				_ActiveMain.Cursor = Cursors.WaitCursor

				ActiveDoc.UndoHistory.PushEnable(True)
				ActiveDoc.UndoHistory.StoreUndoGroup(True)
				Try
					Dim xrefInsert As MiviTro.Professional.vdFigures.vdInsert = Me.DataGridView1.Rows(e.RowIndex).Cells(0).Value

					If True Then

						' Every insert of the same block in that document is deleted, not only the
						' insert on this row.
						For Each Ent As vdFigure In xrefInsert.Document.Model.Entities
							If TypeOf Ent Is MiviTro.Professional.vdFigures.vdInsert Then
								Dim Insert As MiviTro.Professional.vdFigures.vdInsert = Ent
								If Insert.Block Is xrefInsert.Block Then
									Insert.Deleted = True
								End If
							End If
						Next

						xrefInsert.Block.Deleted = True
						' Removes the xref's file path text from the support path string, wherever
						' it occurs.
						xrefInsert.Document.SupportPath = xrefInsert.Document.SupportPath.Replace(xrefInsert.Block.ExternalReferencePath, "")
						xrefInsert.Document.Update()

					End If
					' The row is removed only when no exception occurred; on failure the message
					' is shown and the undo group is still closed below.
					Me.DataGridView1.Rows.RemoveAt(e.RowIndex)
				Catch ex As Exception
					MessageBox.Show("Error:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End Try


				ActiveDoc.UndoHistory.StoreUndoGroup(False)
				ActiveDoc.UndoHistory.PopEnable()

				ActiveDoc.Redraw(True)
				_ActiveMain.Cursor = Cursors.Default
			End If
		End If

	End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

		Me.Cursor = Cursors.WaitCursor
		DrawingCommands.ReLoadXrefs(ActiveDoc, _Plan)
		ActiveDoc.Redraw(True)
		Me.Cursor = Cursors.Default

	End Sub

	Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPurge.Click

		Dim dres As DialogResult = MessageBox.Show("Delete all unused objects? Please confirm.", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)

		If dres = DialogResult.OK Then
			' Purge runs inside a named undo group, and the count it returns is reported to the
			' user.
			UnderPurge = True
			ActiveDoc.UndoHistory.PushEnable(True)
			ActiveDoc.UndoHistory.StoreUndoGroup(True, "purge")
			Dim Num As Integer = ActiveDoc.Purge()
			ActiveDoc.UndoHistory.StoreUndoGroup(False, "purge")
			ActiveDoc.UndoHistory.PopEnable()
			UnderPurge = False
			MessageBox.Show(Num & " object(s) removed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If


	End Sub

End Class
