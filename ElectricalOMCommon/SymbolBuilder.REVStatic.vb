' On button click, creates one row of four tagged text entities per revision number, starting at
' the lower-right corner of the model's extents. The user then drags the block into place. If that
' move fails, the texts are removed again. Ortho mode is turned off for the drag and restored
' afterwards.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Partial Public Class SymbolBuilder
    Inherits System.Windows.Forms.Form

    Private Sub ButtonREVStatic_Click(sender As Object, e As EventArgs) Handles ButtonREVStatic.Click
        Dim sel As New vdSelection
        Dim mtextList As List(Of vdMText) = New List(Of vdMText)
        Dim pt As gPoint = ActiveDoc.Model.Entities.GetBoundingBox(True, True).LowerRight
        Dim orthoState As Boolean

        ' Sets the row count; zero creates no texts.
        Dim revNo As Integer = Convert.ToInt32(NumericUpDownRevNo.Value)

        For i As Integer = 1 To revNo
            ' Saved so every row starts in the same column.
            Dim oldX As Double = pt.x

            ' --- RV_N ---
            Dim mtextN As vdMText = New vdMText(ActiveDoc, "RV_N_" & i, pt, 2.0)
            mtextN.PenColor.ByBlock = True
            ' Each text records its row number under a key that matches its name prefix.
            mtextN.XProperties("RV_N") = i
            ' Columns are 25 units apart: from x=100, N, B, D and C sit at 100, 125, 150 and 175.
            pt += New MiviTro.Geometry.gPoint(25, 0)

            ' --- RV_B ---
            Dim mtextB As MiviTro.Professional.vdFigures.vdMText = New vdMText(ActiveDoc, "RV_B_" & i, pt, 2.0)
            mtextB.PenColor.ByBlock = True
            mtextB.XProperties("RV_B") = i
            pt += New MiviTro.Geometry.gPoint(25, 0)

            ' --- RV_D ---
            Dim mtextD As MiviTro.Professional.vdFigures.vdMText = New vdMText(ActiveDoc, "RV_D_" & i, pt, 2.0)
            mtextD.PenColor.ByBlock = True
            mtextD.XProperties("RV_D") = i
            pt += New MiviTro.Geometry.gPoint(25, 0)

            ' --- RV_C ---
            Dim mtextC As vdMText = New vdMText(ActiveDoc, "RV_C_" & i, pt, 2.0)
            mtextC.PenColor.ByBlock = True
            mtextC.XProperties("RV_C") = i

            ActiveDoc.Model.Entities.AddItem(mtextN)
            mtextList.Add(mtextN)
            sel.Add(mtextN)

            ActiveDoc.Model.Entities.AddItem(mtextB)
            mtextList.Add(mtextB)
            sel.Add(mtextB)

            ActiveDoc.Model.Entities.AddItem(mtextD)
            mtextList.Add(mtextD)
            sel.Add(mtextD)

            ActiveDoc.Model.Entities.AddItem(mtextC)
            mtextList.Add(mtextC)
            sel.Add(mtextC)

            pt.x = oldX
            ' Rows step down by twice the height of the D text.
            pt.y -= 2 * mtextD.Height

        Next
        ActiveDoc.Redraw(True)
        orthoState = ActiveDoc.OrthoMode
        ActiveDoc.OrthoMode = False
        ' The upper-left corner of the selection's bounding box is used as the drag base point.
        If ActiveDoc.CommandAction.CmdMove(sel, sel.GetBoundingBox.UpperLeft, "USER") = False Then

            ' The list kept alongside the selection is what allows every added text to be rolled
            ' back.
            For Each mt As vdMText In mtextList
                ActiveDoc.Model.Entities.RemoveItem(mt)
            Next
            ActiveDoc.Redraw(True)
        End If

        ' Runs whether or not the move succeeded.
        ActiveDoc.OrthoMode = orthoState

    End Sub
End Class
