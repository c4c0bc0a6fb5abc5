' Rescales an inserted reference drawing, held in the shared
' DrawingFunctions.ACTION_SCALE_XREF_INSERT, either from two picked points spanning a known
' distance or by a fixed metre/millimetre factor. Loading the form turns autosave off and closing
' it turns autosave back on. The OK path hides the form, publishes the distance and axis choices
' through DrawingFunctions flags, collects two points, then multiplies the chosen axis scales.
' Both scaling paths wrap the change in one undo group, refresh the insert, zoom to its new bounds
' and redraw.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DrawingFunctions
Imports MiviTro.Professional.vdFigures

Public Class ScaleXRef

    Friend Plan As PlanDesign

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' A zero distance would give a zero scale factor and collapse the insert, so the dialog
        ' stays open for correction.
        If NumericUpDownScaleDistance.Value <= 0 Then
            MessageBox.Show("The distance value must be > 0", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' The form is hidden rather than closed so the user can pick points in the drawing. The
        ' flag marks a pick in progress and is cleared below whether or not both picks succeed.
        Me.Hide()
        DrawingFunctions.ACTION_SCALE_XREF = True
        DrawingFunctions.ACTION_SCALE_XREF_VALUE = Convert.ToDouble(NumericUpDownScaleDistance.Value)
        DrawingFunctions.ACTION_SCALE_XREF_SCALE_X = CheckBoxX.Checked
        DrawingFunctions.ACTION_SCALE_XREF_SCALE_Y = CheckBoxY.Checked

        MessageBox.Show("Pick two points to define the distance of " & DrawingFunctions.ACTION_SCALE_XREF_VALUE & CustomVDFObjects.Plan.PlanUnits.UnitName(Plan.ActiveDoc), "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Dim p1 As New MiviTro.Geometry.gPoint
        If Plan.ActiveDoc.ActionUtility.getUserPoint(p1) = MiviTro.Actions.StatusCode.Success Then
            Dim p2 As New MiviTro.Geometry.gPoint
            If Plan.ActiveDoc.ActionUtility.getUserPoint(p2) = MiviTro.Actions.StatusCode.Success Then

                ' Both points pass through the world-to-user matrix before measuring, so the
                ' distance is taken in user coordinates.
                Plan.ActiveDoc.World2UserMatrix.TransformPt(p1, p1)
                Plan.ActiveDoc.World2UserMatrix.TransformPt(p2, p2)

                ' Example: a known distance of 5000 with picks 2500 apart gives 2, so an Xscale of
                ' 0.5 becomes 1.0.
                Dim ScaleFactor As Double = ACTION_SCALE_XREF_VALUE / MiviTro.Geometry.gPoint.Distance2D(p1, p2)

                ' The True/False pair brackets the changes so a single undo reverts both axes.
                Plan.ActiveDoc.UndoHistory.StoreUndoGroup(True, "Scale xref")

                If DrawingFunctions.ACTION_SCALE_XREF_SCALE_X Then
                    ACTION_SCALE_XREF_INSERT.Xscale *= ScaleFactor
                End If

                If DrawingFunctions.ACTION_SCALE_XREF_SCALE_Y Then
                    ACTION_SCALE_XREF_INSERT.Yscale *= ScaleFactor
                End If

                ' Update runs before the zoom so the bounding box reflects the new scales.
                ACTION_SCALE_XREF_INSERT.Update()

                Plan.ActiveDoc.UndoHistory.StoreUndoGroup(False, "Scale xref")

                Plan.ActiveDoc.ZoomWindow(DrawingFunctions.ACTION_SCALE_XREF_INSERT.BoundingBox.Min, DrawingFunctions.ACTION_SCALE_XREF_INSERT.BoundingBox.Max)

                Plan.ActiveDoc.Redraw(True)

                MessageBox.Show("Scaled by: " & ScaleFactor, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        DrawingFunctions.ACTION_SCALE_XREF = False
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ScaleXRef_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub

    Private Sub ScaleXRef_Load(sender As Object, e As EventArgs) Handles Me.Load
        ElectricalOMCommon.Functions.DisableAutoSave = True

        Dim isMm As Boolean = CustomVDFObjects.Plan.PlanUnits.IsMm(Plan.ActiveDoc)

        Label1.Text = "Scale based on a known distance (" & If(isMm, "mm", "m") & ")"
        NumericUpDownScaleDistance.Maximum = 100000000
        Button1.Text = If(isMm, "Scale m to mm", "Scale mm to m")

        ' An X scale already equal to the quick factor, such as 1000 on a millimetre plan, means
        ' that conversion is already applied, so its button and label are hidden and the form is
        ' shortened.
        If DrawingFunctions.ACTION_SCALE_XREF_INSERT.Xscale = QuickScale() Then
            Button1.Visible = False
            Label2.Visible = False
            Me.Height = 130
        End If
    End Sub

    ''' <summary>
    ''' Returns 1000 for millimetre plans and 0.001 otherwise.
    ''' </summary>
    Private Function QuickScale() As Double
        Return If(CustomVDFObjects.Plan.PlanUnits.IsMm(Plan.ActiveDoc), 1000, 0.001)
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ScaleFactor = QuickScale()

        If MessageBox.Show("Scale by: " & ScaleFactor & " ?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then

            Plan.ActiveDoc.UndoHistory.StoreUndoGroup(True, "Scale xref")

            ' The axis choice comes from the shared flags as last written by the OK path, not from
            ' the checkboxes.
            If DrawingFunctions.ACTION_SCALE_XREF_SCALE_X Then
                ACTION_SCALE_XREF_INSERT.Xscale *= ScaleFactor
            End If

            If DrawingFunctions.ACTION_SCALE_XREF_SCALE_Y Then
                ACTION_SCALE_XREF_INSERT.Yscale *= ScaleFactor
            End If

            ACTION_SCALE_XREF_INSERT.Update()

            Plan.ActiveDoc.UndoHistory.StoreUndoGroup(False, "Scale xref")

            Plan.ActiveDoc.ZoomWindow(DrawingFunctions.ACTION_SCALE_XREF_INSERT.BoundingBox.Min, DrawingFunctions.ACTION_SCALE_XREF_INSERT.BoundingBox.Max)

            Plan.ActiveDoc.Redraw(True)

            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
