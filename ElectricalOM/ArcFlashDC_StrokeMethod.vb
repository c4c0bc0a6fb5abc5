' Edits the DC arc-flash inputs held on an ArcCalc object that it shares with the parent
' ArchFlashControl, and shows the calculated results. init must run first, because it sets both
' Arc and ArcFlashControl and fills the controls from Arc. After that, edits to the distance box,
' the G box and the enclosure combo are written to Arc and trigger ArcFlashControl.Calc. Calc here
' pushes the current inputs into Arc and displays incident energy, boundary, arcing current and
' the level text and colour. Save copies the inputs back without recalculating.
Imports ElectricalOMCommon

Public Class ArcFlashDC_StrokeMethod
  Friend Arc As ArcCalc
  Public ArcFlashControl As ArchFlashControl
  ''' <summary>
  ''' True only while init fills the controls, so the change handlers fired by those assignments
  ''' neither write back to Arc nor recalculate.
  ''' </summary>
  Dim under_init As Boolean
  Public Sub init(ByVal a As ArchFlashControl)
    under_init = True
    ArcFlashControl = a
    ' Arc is taken from the parent control, so values written here are the ones its Calc uses.
    Arc = a.Arc
    Me.ComboBoxEnclosureType.SelectedIndex = Arc.BoxSizeDC
    Me.TextBoxExG.Text = Arc.G
    Me.TextBoxExD.Text = Arc.DistancePerson
    Me.TextBoxExMaxReactionTime.Text = Arc.MaxReactionTime
    CheckBoxShowEnergy.Checked = Arc.ShowEnergyLevel
    under_init = False
  End Sub

  Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    Dim f As New IEEE2018_WorkingDistances
    If f.ShowDialog(Me) = DialogResult.OK Then
      Me.TextBoxExD.Text = f.Res
      ValidateText(Me.TextBoxExD)
    End If
    f.Dispose()
  End Sub
  Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
    Dim f As New IEEE2018_ConductorGap
    ' Setting the third column's width to 0 hides that column in the gap dialog before it is
    ' shown.
    f.TableLayoutPanel1.ColumnStyles(2).Width = 0
    If f.ShowDialog(Me) = DialogResult.OK Then
      If f.Res IsNot Nothing Then
        Me.TextBoxExG.Text = f.Res
        ValidateText(Me.TextBoxExG)
      End If
    End If
    f.Dispose()
  End Sub
  Public Sub Save()
    Arc.MaxReactionTime = TextBoxExMaxReactionTime.Text
    Arc.DistancePerson = TextBoxExD.Text
    Arc.BoxSizeDC = Me.ComboBoxEnclosureType.SelectedIndex
    Arc.G = TextBoxExG.Text
    Arc.ShowEnergyLevel = CheckBoxShowEnergy.Checked
  End Sub
  Public Sub Calc()
    With Arc
      .MaxReactionTime = TextBoxExMaxReactionTime.Text
      .BoxSizeDC = Me.ComboBoxEnclosureType.SelectedIndex
      .DistancePerson = TextBoxExD.Text
      .G = TextBoxExG.Text
      Dim s As String = ""
      Dim col As Color
      Dim isDanger As Boolean
      ' cal is expected to fill s and col, which set the level box below; isDanger is not read
      ' afterwards.
      Dim energyCal = .cal(s, col, .Incident_Energy(Nothing), isDanger)

      Me.TextBoxWorstCal.Text = Math.Round(energyCal, 2)
      ' The boundary is rounded to a whole number, while energy and arcing current keep 2
      ' decimals.
      Me.TextBoxExCB.Text = Math.Round(.Flash_Protection_Boundary(0, 0))
      Me.TextBoxIarc.Text = Math.Round(.Ia_arcing_current(False), 2)

      Me.TextBoxLevel.Text = s ' energy level
      Me.TextBoxLevel.BackColor = col
    End With
  End Sub

  Private Sub TextBoxExD_Leave(sender As Object, e As EventArgs) Handles TextBoxExD.Leave, TextBoxExG.Leave
    ValidateText(sender)
  End Sub

  Private Sub TextBoxExD_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxExD.KeyDown, TextBoxExG.KeyDown
    If e.KeyCode = Keys.Enter Then
      ' Marking Enter as handled keeps the text box from processing the key further.
      e.Handled = True
      ValidateText(sender)
    End If
  End Sub
  Public Sub ValidateText(sender As TextBoxEx)
    ' Only non-empty numeric text above zero is accepted; for example "0", "-3" or "abc" go to the
    ' Else branch.
    If sender.Text.ToString.Length > 0 AndAlso IsNumeric(sender.Text.ToString) AndAlso sender.Text > 0 Then
      If sender Is TextBoxExD Then
        Arc.DistancePerson = sender.Text
        ArcFlashControl.Calc()
      ElseIf sender Is TextBoxExG Then
        Arc.G = sender.Text
        ArcFlashControl.Calc()
      End If
    Else
      ' On rejected input only the distance box is restored from Arc and recalculated; a rejected
      ' G entry stays in its box.
      If sender Is TextBoxExD Then
        sender.Text = Arc.DistancePerson
        ArcFlashControl.Calc()
      End If
    End If

  End Sub

  Private Sub ComboBoxEnclosureType_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBoxEnclosureType.SelectedIndexChanged
    If under_init = False Then
      ' SelectedIndex is -1 when nothing is selected, and that case is skipped.
      If ComboBoxEnclosureType.SelectedIndex >= 0 Then
        Arc.BoxSizeDC = ComboBoxEnclosureType.SelectedIndex
        ArcFlashControl.Calc()
      End If
    End If
  End Sub
  Private Sub CheckBoxShowEnergy_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxShowEnergy.CheckedChanged
    ' Unlike the other handlers, a change here only stores the flag and does not recalculate.
    If under_init Then Exit Sub
    If Arc IsNot Nothing Then
      Arc.ShowEnergyLevel = CheckBoxShowEnergy.Checked
    End If
  End Sub
  Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
    MessageBox.Show("Panelboard" & vbCrLf & "Width: 305mm , Height: 356mm , Depth: 191mm" & vbCrLf &
                    vbCrLf &
                    "LV Switchgear" & vbCrLf &
                    "Width: 508mm , Height: 508mm , Depth: 508mm" & vbCrLf & vbCrLf &
                    "MV Switchgear" & vbCrLf & "Width: 1143mm , Height: 762mm , Depth: 762mm" & vbCrLf &
                    vbCrLf &
                    "Ref R. Wilkins (IEEE, 2004)", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

  Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
    Me.Cursor = Cursors.WaitCursor
    ' A new GUID per export gives each PDF its own file name in the reporting directory.
    Dim fn = ElectricalOMCommon.Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
    Dim rpt As New ArcFlashPPECategories
    Try
      rpt.XrPageInfo1.Visible = False
      rpt.ExportToPdf(fn, Nothing)
    Catch
      ' Resets the cursor before rethrowing; Finally disposes the report on both paths.
      Me.Cursor = Cursors.Default
      Throw
    Finally
      rpt.Dispose()
    End Try
    Dim r As New ReportViewerPdf
    r._allowprint = True
    r.reportFile = pdfFunctions.EncryptPDF(fn, r._allowprint, True)
    Me.Cursor = Cursors.Default
    r.ShowDialog(Me)
    r.Dispose()
  End Sub
End Class
