' A Windows Forms panel for entering arc flash inputs and showing the results. It works on a
' calculation object that it borrows from a parent control. init copies the object's values into
' the controls. Combo, checkbox and validated text changes write into that object and ask the
' parent control to recalculate. Calc pushes all inputs back into the object, then shows current,
' energy, PPE level and approach boundaries. Picture-box clicks show notes or open a PPE category
' report as a PDF.
Imports ElectricalOMCommon

Public Class ArcFlashIEEE2002
    Friend Arc As ArcCalc
    Public ArcFlashControl As ArchFlashControl
    ''' <summary>
    ''' True only while init fills the controls. Setting SelectedIndex or Checked in code raises the
    ''' change handlers, and this flag stops them writing half-loaded values back or recalculating.
    ''' </summary>
    Dim under_init As Boolean
    Public Sub init(a As ArchFlashControl)
        under_init = True

        ArcFlashControl = a
        Arc = a.Arc

        TextBoxExE.Text = Arc.Eb
        TextBoxExG.Text = Arc.G
        CheckBoxReducedIa.Checked = Arc.ReducedIa
        TextBoxExD.Text = Arc.DistancePerson
        TextBoxExMaxReactionTime.Text = Arc.MaxReactionTime

        ' The selected indexes are stored directly as the object's integer settings, so the order
        ' of the combo items must match those values.
        ComboBoxK2.SelectedIndex = Arc.Grounding
        ComboBoxK.SelectedIndex = Arc.ElectrodeConfiguration
        ComboBoxEquipmentType.SelectedIndex = Arc.EquipmentType
        under_init = False
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxK.SelectedIndexChanged
        If Not under_init Then
            ' SelectedIndex is -1 when nothing is selected, and that value is never stored.
            If ComboBoxK.SelectedIndex < 0 Then Exit Sub
            Arc.ElectrodeConfiguration = ComboBoxK.SelectedIndex
            ArcFlashControl.Calc()
        End If
    End Sub
    Private Sub ComboBoxK2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxK2.SelectedIndexChanged
        If Not under_init Then
            If ComboBoxK2.SelectedIndex < 0 Then Exit Sub
            Arc.Grounding = ComboBoxK2.SelectedIndex
            ArcFlashControl.Calc()
        End If
    End Sub

    Private Sub ComboBoxEquipmentType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEquipmentType.SelectedIndexChanged
        If Not under_init Then
            If ComboBoxEquipmentType.SelectedIndex < 0 Then Exit Sub
            Arc.EquipmentType = ComboBoxEquipmentType.SelectedIndex
            ' Changing the equipment type replaces any gap the user typed with the typical gap for
            ' that type. The textbox is refreshed so that Calc reads the new gap and not the old
            ' text.
            Arc.SetTypicalG()
            TextBoxExG.Text = Arc.G
            ArcFlashControl.Calc()
        End If
    End Sub
    Private Sub CheckBoxReducedIa_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxReducedIa.CheckedChanged
        If Not under_init Then
            ' CheckedChanged can fire before init has assigned the calculation object.
            If Arc Is Nothing Then Exit Sub
            Arc.ReducedIa = CheckBoxReducedIa.Checked
            ArcFlashControl.Calc()
        End If
    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MessageBox.Show("Boundary Energy can be set at 5.0 J/cm² (1.2 cal/cm²) for bare skin or at the rating of any proposed PPE. 5.0 J/cm² (1.2 cal/cm²) is the limit at which a person is likely to receive second degree burns.", "Notes", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Me.Cursor = Cursors.WaitCursor
        ' A GUID in the file name gives each export its own file in the reporting directory.
        Dim file As String = Directories.Dir.Reporting.ToString & getGUID() & ".pdf"
        Using report As New ArcFlashPPECategories
            report.XrPageInfo1.Visible = False
            report.ExportToPdf(file)
        End Using

        Dim viewer As New ReportViewerPdf
        viewer._allowprint = True
        ' The viewer shows the file path returned by EncryptPDF, not the raw export, and gets the
        ' same print permission.
        viewer.reportFile = pdfFunctions.EncryptPDF(file, viewer._allowprint)
        Me.Cursor = Cursors.Default
        viewer.ShowDialog(Me)
        viewer.Dispose()
    End Sub
    Sub Calc()
        Dim arc1 As ArcCalc = Arc
        ' Textbox text is converted implicitly into the numeric properties. ValidateText rejects
        ' non-numeric or non-positive text when a box is left or Enter is pressed.
        arc1.MaxReactionTime = TextBoxExMaxReactionTime.Text
        arc1.EquipmentType = ComboBoxEquipmentType.SelectedIndex
        arc1.Grounding = ComboBoxK2.SelectedIndex
        arc1.ElectrodeConfiguration = ComboBoxK.SelectedIndex

        arc1.DistancePerson = TextBoxExD.Text
        arc1.Eb = TextBoxExE.Text
        arc1.G = TextBoxExG.Text
        arc1.ReducedIa = CheckBoxReducedIa.Checked

        ' Arcing currents are rounded to two decimals, and the protection boundary is rounded to a
        ' whole number.
        TextBoxExIa.Text = Math.Round(arc1.Ia_arcing_current(False), 2)
        TextBoxExCB.Text = Math.Round(arc1.Flash_Protection_Boundary())
        TextBoxExMinIa.Text = Math.Round(arc1.Min_Ia_arcing_current(), 2)
        Dim level As String = ""

        Dim col As Color

        Dim isRed As Boolean
        ' cal returns the energy and fills level, col and isRed through ByRef arguments. Only
        ' level and col are shown.
        Dim energyCal = arc1.cal(level, col, arc1.Incident_Energy, isRed)

        TextBoxExCal.Text = Math.Round(energyCal, 2)
        TextBoxLevel.Text = level
        TextBoxLevel.BackColor = col
        ' The boundaries come back in metres and are shown multiplied by 1000, so 1.2 m appears as
        ' 1200.
        TextBoxLimitedBoundary.Text = Arc.getLimitedApproachBoundaryMeters() * 1000
        TextBoxRestrictedBoundary.Text = Arc.getRestrictedApproachBoundaryMeters() * 1000
    End Sub
    ''' <summary>
    ''' Only the four text inputs are written here, because the combos and checkbox write to the
    ''' object as soon as they change.
    ''' </summary>
    Sub Save()
        Arc.MaxReactionTime = TextBoxExMaxReactionTime.Text
        Arc.DistancePerson = TextBoxExD.Text
        Arc.G = TextBoxExG.Text
        Arc.Eb = TextBoxExE.Text
    End Sub

    Private Sub TextBoxExD_Leave(sender As Object, e As EventArgs) Handles TextBoxExD.Leave, TextBoxExE.Leave, TextBoxExG.Leave, TextBoxExMaxReactionTime.Leave
        ValidateText(sender)
    End Sub

    Private Sub TextBoxExD_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxExD.KeyDown, TextBoxExE.KeyDown, TextBoxExG.KeyDown, TextBoxExMaxReactionTime.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled keeps Enter from being processed any further by the control.
            e.Handled = True
            ValidateText(sender)
        End If

    End Sub
    Sub ValidateText(sender As TextBoxEx)
        'textbox D
        If sender.Text.ToString.Length > 0 AndAlso IsNumeric(sender.Text.ToString) AndAlso sender.Text > 0 Then
            If sender Is TextBoxExD Then
                Arc.DistancePerson = sender.Text
                ArcFlashControl.Calc()
            ElseIf sender Is TextBoxExG Then
                Arc.G = sender.Text
                ArcFlashControl.Calc()
            ElseIf sender Is TextBoxExE Then
                Arc.Eb = sender.Text
                ArcFlashControl.Calc()
            ElseIf sender Is TextBoxExMaxReactionTime Then
                ' A reaction time under 2 is raised to 2 with a warning before it is stored. For
                ' example, 1.5 becomes 2.
                If sender.Text < 2 Then
                    MessageBox.Show("Minimum value 2 sec", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    sender.Text = 2
                End If
                Arc.MaxReactionTime = sender.Text
                ArcFlashControl.Calc()
            End If

        Else
            ' Invalid input is replaced by the object's current value, and the recalculation still
            ' runs so the displayed results match.
            If sender Is TextBoxExD Then
                sender.Text = Arc.DistancePerson
                ArcFlashControl.Calc()
            ElseIf sender Is TextBoxExG Then
                sender.Text = Arc.G
                ArcFlashControl.Calc()
            ElseIf sender Is TextBoxExE Then
                sender.Text = Arc.Eb
                ArcFlashControl.Calc()
            ElseIf sender Is TextBoxExMaxReactionTime Then
                sender.Text = Arc.MaxReactionTime
                ArcFlashControl.Calc()
            End If
        End If
    End Sub


    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Dim msg = "According to IEEE 1584:" & vbNewLine & vbNewLine &
            "If the time is longer than two seconds, consider how long a person is likely to remain in the location of the arc flash. It is likely that a person exposed to an arc flash will move away quickly if it is physically possible and two seconds is a reasonable maximum time for calculations." & vbNewLine & vbNewLine &
            "A person in a bucket truck or a person who has crawled into equipment will need more time to move away."
        MessageBox.Show(msg, "Notes", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
