' Edits one arc-flash calculation (ArcCalc) and shows its result as a gauge value and a boundary
' diagram. Init fills the scenario list and input boxes from the calculation. It then runs Calc,
' which copies either the user's overwritten values or freshly derived ones into the calculation,
' runs the sub-control for the selected standard, and redraws the gauge and diagram. The
' under_init flag keeps the change handlers from writing back into Arc or recalculating while
' fields are filled in code, so Init must run before any handler reaches Arc. The shared functions
' build label reports, the boundary diagram image and a multi-page analysis report from any
' ArcCalc, with no control instance.
Imports ElectricalOMCommon
Imports MiviTro.Professional
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdLinetypes
Imports System.IO
Imports MiviTro.Professional.Constants
Imports MiviTro.Render
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Actions
Imports DevExpress.XtraReports.UI
Imports DevExpress.DataProcessing

Public Class ArchFlashControl

    ''' <summary>
    ''' The calculation being edited. It is assigned in Init and read by every handler, so most
    ''' handlers also guard on under_init or on Nothing.
    ''' </summary>
    Friend Arc As ArcCalc
    ''' <summary>
    ''' True while controls are being set in code. Selection and check handlers test it, so filling
    ''' the form neither writes values back into Arc nor triggers a recalculation.
    ''' </summary>
    Private under_init As Boolean
    ''' <summary>
    ''' Source of the project's short-circuit scenarios, project information and report options used
    ''' throughout this control.
    ''' </summary>
    Friend _main As main
    ''' <summary>
    ''' One sub-control per calculation method. Each is created once with this control and
    ''' re-initialised with init(Me) whenever it is shown. Calc dispatches to exactly one of them,
    ''' and Save writes back the ones that apply to AC or DC.
    ''' </summary>
    Friend IEEE2002 As New ArcFlashIEEE2002
    Friend IEEE2018 As New ArcFlashIEEE2018
    Friend DCMaxPowerMethod As New ArcFlashDC_StrokeMethod

    ''' <summary>
    ''' Order matters here: the scenario combo is filled before Arc is set, and the standard combo
    ''' is set after Arc is set. The standard's change handler needs Arc in order to place the
    ''' chosen sub-control into PanelStandard.
    ''' </summary>
    Public Sub Init(a As ArcCalc, main As main)

        _main = main
        ' Raised before any control is touched, because setting SelectedIndex or Checked below
        ' fires change handlers. Those handlers must not treat this setup as a user edit.
        under_init = True

        Dim selectedScenario As ShortCircuitScenario = Nothing

        ' Index 0 is always "N/A". The scenario handler treats index 0 as no scenario and
        ' recomputes parameters from the calculation itself.
        ComboSenarios.Items.Add("N/A")
        If _main.ProjectData.ShortCircuitSchenarios IsNot Nothing AndAlso _main.ProjectData.ShortCircuitSchenarios.Count > 0 Then

            For Each sc_scenario As ShortCircuitScenario In _main.ProjectData.ShortCircuitSchenarios.Values

                ' Only active scenarios are offered. A stored key that points to an inactive or
                ' deleted scenario finds no match, so the selection falls back to index 0 below.
                If sc_scenario.Active Then
                    ComboSenarios.Items.Add(sc_scenario)
                    If a.IscScenarioKey IsNot Nothing AndAlso sc_scenario.Key = a.IscScenarioKey Then
                        selectedScenario = sc_scenario
                    End If
                End If
            Next
        End If

        ' "Worst case" is appended only when at least one active scenario exists, because "N/A"
        ' already counts as one item. For example, two active scenarios give N/A, S1, S2, Worst
        ' case, and none gives N/A alone.
        If ComboSenarios.Items.Count > 1 Then ComboSenarios.Items.Add("Worst case")

        If a.IscScenarioKey IsNot Nothing AndAlso selectedScenario IsNot Nothing Then
            ComboSenarios.SelectedItem = selectedScenario
        ElseIf a.IscScenarioKey IsNot Nothing AndAlso a.IscScenarioKey = "Worst case" Then
            If ComboSenarios.Items(ComboSenarios.Items.Count - 1) = "Worst case" Then
                ComboSenarios.SelectedItem = "Worst case"
            Else
                ComboSenarios.SelectedIndex = 0
            End If
        Else
            ComboSenarios.SelectedIndex = 0
        End If

        Arc = a

        ' Called with the project's scenarios before any value of the calculation is copied into
        ' the text boxes below.
        Arc.InitElement(_main.ProjectData.ShortCircuitSchenarios)

        ' The check box shows the inverse of ExcludePrintDate; the change handler inverts it again
        ' when writing back.
        CheckBoxPrintDate.Checked = Not a.ExcludePrintDate

        CheckBoxOverwriteParameters.Checked = Arc.OverwriteCalcParameters

        CheckBoxUseUpsteamDevice.Checked = Arc.UseUpstreamDevice
        ' Runs after the upstream check box is set, because whether the disconnection device combo
        ' is enabled depends on UseUpstreamDevice.
        ShowDisconnectionDevice()

        TextBoxDevice.Text = a.Device

        TextBoxEx1.Text = a.EquipmentID

        TextBoxV.Text = a.V
        ' Short-circuit current is shown rounded to 4 decimals. Save parses this rounded text back
        ' into Arc.Isc.
        TextBoxExIbf.Text = Math.Round(a.Isc, 4)
        TextBoxExt.Text = a.t

        ' DC calculations offer only the stroke method, so the standard combo is rebuilt with that
        ' single entry and StandardDC is expected to be 0. AC keeps the combo's designed items,
        ' where index 0 is IEEE 1584-2002 and index 1 is IEEE 1584-2018.
        If a.DC Then

            ToolStripComboBoxStandard.Items.Clear()
            ToolStripComboBoxStandard.Items.Add("Strokes Method")

            ToolStripComboBoxStandard.SelectedIndex = a.StandardDC

        Else

            ' Setting the index fires the standard combo's handler when the index changes. Because
            ' Arc is already assigned, that handler loads the matching sub-control into
            ' PanelStandard, but it skips Calc while under_init is set.
            ToolStripComboBoxStandard.SelectedIndex = a.Standard

        End If

        ' The three calculation inputs can be edited only in overwrite mode; otherwise they just
        ' display values derived by SetCalcParameters.
        TextBoxV.ReadOnly = Not CheckBoxOverwriteParameters.Checked
        TextBoxExIbf.ReadOnly = Not CheckBoxOverwriteParameters.Checked
        TextBoxExt.ReadOnly = Not CheckBoxOverwriteParameters.Checked

        TextBoxEx2.Text = Arc.UserNotes

        ' DC initialises only the stroke-method control, while AC initialises both IEEE controls,
        ' matching what Save later writes back for each case.
        If a.DC Then

            DCMaxPowerMethod.init(Me)

        Else

            IEEE2002.init(Me)
            IEEE2018.init(Me)

        End If

        ' The PFC tools show only when GlobalData.GEVersion is set, the element is a type node and
        ' the scope is Load_End. The label report uses the same scope test before adding its PFC
        ' subreport.
        ToolStripButtonPFC.Visible = GlobalData.GEVersion AndAlso a.element IsNot Nothing AndAlso a.element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.type AndAlso a.DeviceScope = ArcCalc.EnumDeviceScope.Load_End
        ToolStripSeparatorPFC.Visible = GlobalData.GEVersion AndAlso a.element IsNot Nothing AndAlso a.element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.type AndAlso a.DeviceScope = ArcCalc.EnumDeviceScope.Load_End

        ' The flag is cleared before the first Calc so the diagram and gauge are produced once
        ' with the fully loaded values.
        under_init = False

        Calc()


    End Sub

    ''' <summary>
    ''' Brings Arc's inputs up to date, runs the active standard and refreshes every output on the
    ''' control. ValidateText and the check, combo and dialog handlers all call it after changing
    ''' Arc.
    ''' </summary>
    Public Sub Calc()

        If CheckBoxOverwriteParameters.Checked Then

            ' With overwrite on, the time box feeds both t and t_Min. Non-numeric text keeps the
            ' stored value, and ValidateText restores the box on Leave or Enter.
            Dim value As Double
            If Double.TryParse(TextBoxExt.Text, value) Then
                Arc.t = value
                Arc.t_Min = value
            End If

            If Double.TryParse(TextBoxExIbf.Text, value) Then Arc.Isc = value
            If Double.TryParse(TextBoxV.Text, value) Then Arc.V = value
        Else
            ' Without overwrite, all three inputs are rederived from the calculation's own data,
            ' and any text typed in the boxes is ignored.
            Arc.SetCalcParameters()

        End If

        ' DC always runs the stroke method whatever the combo shows. For AC, an index other than 0
        ' or 1 runs no standard, yet the gauge and diagram below are still refreshed from Arc's
        ' current values.
        If Arc.DC Then

            DCMaxPowerMethod.Calc()

        ElseIf ToolStripComboBoxStandard.SelectedIndex = 0 Then
            IEEE2002.Calc()

        ElseIf ToolStripComboBoxStandard.SelectedIndex = 1 Then

            IEEE2018.Calc()

        End If

        ' The worst-case label is cleared on every run. It is filled only when a scenario key is
        ' set and the worst-case key still resolves to a scenario in the project.
        ToolStripWorstCase.Text = ""
        If Arc.WorstCaseKey IsNot Nothing AndAlso Arc.IscScenarioKey IsNot Nothing AndAlso _main.ProjectData.ShortCircuitSchenarios IsNot Nothing AndAlso _main.ProjectData.ShortCircuitSchenarios.ContainsKey(Arc.WorstCaseKey) Then
            ToolStripWorstCase.Text = _main.ProjectData.ShortCircuitSchenarios(Arc.WorstCaseKey).Name
        End If

        ' The gauge reads the energy value held in Arc after the standard's Calc above has run.
        ArcFlashInsidentEnergyGauge1.setValue(Arc._cal_calculated)
        ' The previous bitmap is kept until the new one is assigned, then disposed. This way the
        ' PictureBox never displays a disposed image, and repeated recalculations do not leave
        ' bitmaps undisposed.
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = CreateBoundaryDiagramV2(Arc, _main)
        If oldImage IsNot Nothing Then oldImage.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a one-row label report from an ArcCalc. rep is untyped, so the members used on it
    ''' below are resolved at run time for whichever of the two label report classes the style
    ''' selects. getArcAnalysisReport also embeds this result as a subreport.
    ''' </summary>
    Public Shared Function GetLabelReport(arc As ArcCalc, _main As main)

        Dim rep
        If GlobalData.ArcFlashLabelStyle = 1 Then

            rep = New ArcFlashLabelReport2

        Else
            rep = New ArcFlashLabelReport

        End If


        Dim ds As New ArcFlashLabelDataSet
        Dim arcrow As ArcFlashLabelDataSet.ArcRow = ds.Arc.NewArcRow

        Dim RiskCat As String = ""

        ' Prepares the calculation against the current scenarios before any of its values or
        ' boundaries are read.
        arc.InitElement(_main.ProjectData.ShortCircuitSchenarios)

        arcrow.project = _main.ProjectData.ProjectInfo.ProjectDescription
        arcrow.office = _main.Options.ProjectInfoControl1.getFirmOffice
        arcrow.engineer = _main.ProjectData.ProjectInfo.OfficeDesigner

        arcrow.ShowEnergy = arc.ShowEnergyLevel
        arcrow.ShowLimited = arc.UseLimited
        arcrow.ShowRestricted = arc.UseRestricted

        ' The firm logo from the options page is stored as image bytes in the row's test field.
        arcrow.test = ElectricalOMCommon.Functions.ImageToByte(_main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)

        ' The boundary getters return metres, which are converted to millimetres, so 0.9 m becomes
        ' 900. When the restricted getter also returns a text value, that text replaces the
        ' numeric R.
        If arc.BoundaryType <> ArcCalc.EnumBoundaryType.Other Then
            Dim rest_approach As String = Nothing

            arcrow.R = arc.getRestrictedApproachBoundaryMeters(rest_approach) * 1000
            arcrow.L = arc.getLimitedApproachBoundaryMeters() * 1000
            If rest_approach IsNot Nothing Then arcrow.R = rest_approach

        Else

            ' With the Other boundary type, the user's strings are used as typed, without the
            ' metre conversion. Empty or non-numeric text becomes 0.0.
            arcrow.R = If(arc.RestrictedBoundaryOther IsNot Nothing AndAlso arc.RestrictedBoundaryOther.Length > 0 AndAlso IsNumeric(arc.RestrictedBoundaryOther), CType(arc.RestrictedBoundaryOther, Double), 0.0)
            arcrow.L = If(arc.LimitedBoundaryOther IsNot Nothing AndAlso arc.LimitedBoundaryOther.Length > 0 AndAlso IsNumeric(arc.LimitedBoundaryOther), CType(arc.LimitedBoundaryOther, Double), 0.0)

        End If

        ' EN 50110 uses zone names for both captions; every other boundary type uses approach
        ' names.
        arcrow.Rtext = If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "Live working zone:", "Restricted Approach:")
        arcrow.Ltext = If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "Vicinity zone:", "Limited Approach:")


        Dim rgb As Color

        Dim danger As Boolean

        ' arc.cal fills RiskCat, rgb and danger through its reference arguments and returns the
        ' energy value shown on the label, rounded to 2 decimals.
        arcrow.cal = Math.Round(arc.cal(RiskCat, rgb, arc.Incident_Energy(Nothing), danger), 2)

        arcrow.ID = arc.EquipmentIDForReport

        ' The date is taken from the project's design date, not from today's date, and is left
        ' blank when ExcludePrintDate is set.
        If arc.ExcludePrintDate Then
            arcrow._Date = ""
        Else
            arcrow._Date = _main.ProjectData.ProjectInfo.DesignDate.ToShortDateString
        End If

        ' V is held in kV. Values below 1 are printed in volts, so 0.4 becomes "400V AC" and 11
        ' becomes "11kV AC".
        arcrow.V = If(arc.V < 1, (arc.V * 1000) & "V", arc.V & "kV") & If(arc.DC, " DC", " AC")
        arcrow.Gloves = arc.getMinGloveClass

        arcrow.D = arc.DistancePerson
        ' The arc flash boundary on the label is rounded to a whole number.
        arcrow.Cb = Math.Round(arc.Flash_Protection_Boundary)

        arcrow.RiskCategory = RiskCat
        arcrow.Color = rgb.ToArgb
        arcrow.Danger = danger

        ' The row is added to the table before the PFC fields are set below. Later assignments
        ' still land in this same row, which both the label and the PFC subreport read through ds.
        ds.Arc.AddArcRow(arcrow)
        rep.DataSource = ds

        ' The PFC block needs GlobalData.GEVersion, Load_End scope, PFC data attached and that
        ' data flagged for reporting. Unless the PFC values are overwritten, they are recomputed
        ' with the active supply's frequency multiplier first.
        If GlobalData.GEVersion AndAlso arc.DeviceScope = ArcCalc.EnumDeviceScope.Load_End AndAlso arc._PFCArc IsNot Nothing AndAlso arc._PFCArc.Report Then

            Dim ArcFlashLabelReportPFC1 As New ArcFlashLabelReportPFC

            If Not arc._PFCArc.Overwrite Then
                arc.CalcPFC(_main.ActiveSupply.FreqXMultiplier)
            End If
            ' The three results are read as energy, ear and lung values, in that order, and each
            ' is rounded to 3 decimals.
            Dim res As Double() = PFCArc.Calc(arc._PFCArc.microFarad, arc._PFCArc.PeakVolts, arc.DistancePerson)
            arcrow.PFC_Energy = Math.Round(res(0), 3)
            arcrow.PFC_Ear = Math.Round(res(1), 3)
            arcrow.PFC_Lung = Math.Round(res(2), 3)

            ArcFlashLabelReportPFC1.DataSource = ds

            ' The sub band stays hidden unless the PFC subreport is attached here.
            rep.SubBand1.Visible = True
            rep.XrSubreport1.ReportSource = ArcFlashLabelReportPFC1

        End If

        Return rep

    End Function

    ''' <summary>
    ''' Recalculates first so the exported label reflects what the form currently shows.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Calc()

        Cursor = Cursors.WaitCursor

        ' A GUID file name in the reporting directory keeps each export from overwriting an
        ' earlier one.
        Dim reportfileName As String = Directories.Dir.Reporting.ToString & Functions.getGUID & ".pdf"

        GetLabelReport(Arc, _main).ExportToPdf(reportfileName)

        Dim reportViewerPdf As New ReportViewerPdf

        reportViewerPdf._allowprint = True
        ' EncryptPDF returns the path the viewer should open, with printing allowed as set on the
        ' viewer.
        reportViewerPdf.reportFile = pdfFunctions.EncryptPDF(reportfileName, reportViewerPdf._allowprint, True)

        ' The wait cursor is reset before the modal viewer opens, so it is not shown for the whole
        ' time the dialog is up.
        Cursor = Cursors.Default
        reportViewerPdf.ShowDialog(Me)
        reportViewerPdf.Dispose()

    End Sub


    ''' <summary>
    ''' Writes the text boxes back into Arc and then lets the applicable standard sub-controls save
    ''' their own fields. A box with non-numeric text sets its property to 0, because TryParse
    ''' writes 0 when it fails.
    ''' </summary>
    Public Sub Save()

        Dim text As String

        text = TextBoxV.Text
        Double.TryParse(text, Arc.V)

        text = TextBoxExIbf.Text
        Double.TryParse(text, Arc.Isc)

        text = TextBoxExt.Text
        Double.TryParse(text, Arc.t)

        ' The single time box supplies both t and t_Min, as it does in Calc.
        text = TextBoxExt.Text
        Double.TryParse(text, Arc.t_Min)

        If Arc.DC Then
            DCMaxPowerMethod.Save()
        Else

            IEEE2002.Save()
            IEEE2018.Save()
        End If

    End Sub

    ''' <summary>
    ''' Leaving any of the three input boxes validates it, so typed values reach Arc even without
    ''' pressing Enter.
    ''' </summary>
    Private Sub TextBoxExD_Leave(sender As Object, e As EventArgs) Handles TextBoxV.Leave, TextBoxExt.Leave, TextBoxExIbf.Leave
        ValidateText(CType(sender, TextBoxEx))
    End Sub


    Private Sub TextBoxExD_keydown(sender As Object, e As KeyEventArgs) Handles TextBoxV.KeyDown, TextBoxExt.KeyDown, TextBoxExIbf.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marks the key as handled so the text box does no further processing of Enter before
            ' the value is validated.
            e.Handled = True
            ValidateText(CType(sender, TextBoxEx))
        End If
    End Sub


    ''' <summary>
    ''' In overwrite mode, accepts a positive number and stores it into Arc, or otherwise restores
    ''' the box from Arc; it recalculates either way. Outside overwrite mode the boxes are read-only
    ''' and nothing happens.
    ''' </summary>
    Public Sub ValidateText(sender As TextBoxEx)


        If CheckBoxOverwriteParameters.Checked Then

            If sender.Text.ToString.Length > 0 AndAlso IsNumeric(sender.Text.ToString) AndAlso CType(sender.Text, Double) > 0 Then

                If sender Is TextBoxV Then

                    ' Voltage is capped at 24 kV. Typing 33, for example, shows the warning, sets
                    ' the box to 24 and stores 24 in Arc.V.
                    If CType(sender.Text, Double) > 24 Then

                        MessageBox.Show("Max 24kV", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                        sender.Text = 24

                    End If

                    Arc.V = CType(sender.Text, Double)
                ElseIf sender Is TextBoxExIbf Then
                    Arc.Isc = CType(sender.Text, Double)
                ElseIf sender Is TextBoxExt Then
                    ' Only t is updated here; the Calc that follows copies the same box into both
                    ' t and t_Min.
                    Arc.t = CType(sender.Text, Double)
                End If

                Calc()
            Else
                ' Empty, zero, negative or non-numeric input is discarded by writing Arc's current
                ' value back into the box.
                If sender Is TextBoxV Then
                    sender.Text = Arc.V
                ElseIf sender Is TextBoxExIbf Then

                    sender.Text = Arc.Isc
                ElseIf sender Is TextBoxExt Then
                    sender.Text = Arc.t
                End If

                Calc()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Swaps the sub-control in PanelStandard for the selected method and records the choice on
    ''' Arc. The sub-control is re-initialised before it is added so it shows the current
    ''' calculation.
    ''' </summary>
    Private Sub ToolStripComboBoxStandard_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxStandard.SelectedIndexChanged
        If Arc IsNot Nothing Then

            PanelStandard.Controls.Clear()

            If Arc.DC Then

                ' For DC only index 0, the stroke method, exists; any other index leaves the panel
                ' empty.
                If ToolStripComboBoxStandard.SelectedIndex = 0 Then
                    Arc.StandardDC = ArcCalc.EnumArcFlashStudyStandardDC.Strokes
                    DCMaxPowerMethod.init(Me)
                    PanelStandard.Controls.Add(DCMaxPowerMethod)

                End If


            ElseIf ToolStripComboBoxStandard.SelectedIndex = 1 Then
                Arc.Standard = ArcCalc.EnumArcFlashStudyStandard.IEEE_1584_2018
                IEEE2018.init(Me)
                PanelStandard.Controls.Add(IEEE2018)

            Else
                Arc.Standard = ArcCalc.EnumArcFlashStudyStandard.IEEE_1584_2002
                IEEE2002.init(Me)
                PanelStandard.Controls.Add(IEEE2002)
            End If

            ' During Init the panel is filled but calculation waits for the single Calc at the end
            ' of Init.
            If Not under_init Then Calc()
        End If
    End Sub

    Private Sub CheckBoxOverwriteParameters_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOverwriteParameters.CheckedChanged

        ' Read-only state follows the check box even during Init, so the boxes always match the
        ' mode shown.
        TextBoxV.ReadOnly = Not CheckBoxOverwriteParameters.Checked
        TextBoxExIbf.ReadOnly = Not CheckBoxOverwriteParameters.Checked
        TextBoxExt.ReadOnly = Not CheckBoxOverwriteParameters.Checked

        If Not under_init Then
            Arc.OverwriteCalcParameters = CheckBoxOverwriteParameters.Checked
            ' Leaving overwrite mode discards the user's values: parameters are rederived and
            ' every box, including the 2018 control's corrected and uncorrected time boxes, is
            ' refreshed from Arc.
            If Not Arc.OverwriteCalcParameters Then

                Arc.SetCalcParameters()
                TextBoxV.Text = Arc.V
                TextBoxExIbf.Text = Math.Round(Arc.Isc, 4)
                TextBoxExt.Text = Arc.t
                IEEE2018.TextBoxTCorrection.Text = Arc.t_Min
                IEEE2018.TextBoxTNonCorrected.Text = Arc.t


            End If

            Calc()
        End If

    End Sub

    ''' <summary>
    ''' Notes are copied into Arc on every keystroke, but only after Init has finished filling the
    ''' box.
    ''' </summary>
    Private Sub TextBoxEx2_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEx2.TextChanged
        If Not under_init AndAlso Arc IsNot Nothing Then
            Arc.UserNotes = TextBoxEx2.Text
        End If
    End Sub

    Private Sub CheckBoxPrintDate_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPrintDate.CheckedChanged
        If Not under_init AndAlso Arc IsNot Nothing Then
            ' Stored inverted: a checked box means the date is printed.
            Arc.ExcludePrintDate = Not CheckBoxPrintDate.Checked
        End If
    End Sub


    ''' <summary>
    ''' Renders a fixed 1000 by 1000 pixel diagram of the restricted, limited and schematic arc
    ''' distances as half arcs around a point on the left edge of a square. The caller owns the
    ''' returned bitmap.
    ''' </summary>
    Public Shared Function CreateBoundaryDiagramV1(arc As ArcCalc) As System.Drawing.Image

        Dim drawing As New vdDocumentComponent()
        Dim vDoc As MiviTro.Professional.vdObjects.vdDocument

        vDoc = drawing.Document
        ' The template file supplies the "worker" block inserted below; without it FindName has
        ' nothing to insert.
        vDoc.Open(Electrical2OMeditionFunctions.WORKING_PATH & "worker.vdml")


        vDoc.Palette.Background = Color.White

        Dim distance_worker As Double = arc.DistancePerson
        Dim arc_boundary As Double = arc.getLimitedApproachBoundaryMeters * 1000

        Dim rest_approach As String = Nothing
        Dim restricted_boundary As Double = arc.getRestrictedApproachBoundaryMeters(rest_approach) * 1000
        Dim arc_schematic As Double = arc._schematic_arc_dist

        ' The square is 10% larger than the largest distance, so for a largest distance of 1000 mm
        ' the side is 1100.
        Dim schemrobox As Double = Math.Max(Math.Max(Math.Max(distance_worker, arc_schematic), arc_boundary), restricted_boundary) * 1.1


        Dim rect As New vdRect(vDoc, New gPoint(), schemrobox, schemrobox, 0)

        vDoc.Model.Entities.Add(rect)


        Dim axisLine As New vdLine(vDoc, New gPoint(0, 0), New gPoint(0, schemrobox))
        vDoc.Model.Entities.Add(axisLine)


        Dim workerPoint As New gPoint(distance_worker, schemrobox / 2)

        Dim INS As vdInsert = New vdInsert(vDoc, vDoc.Blocks.FindName("worker"), workerPoint, 0, 1500, 1500, 1)
        vDoc.Model.Entities.Add(INS)


        Dim text_distance As New vdText(vDoc, "Distance (mm)", New gPoint(schemrobox / 2, -20), 70)
        vDoc.Model.Entities.Add(text_distance)

        Dim circle As New vdCircle(vDoc, New gPoint(0, schemrobox / 2), 50)
        circle.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        circle.HatchProperties.FillColor.SystemColor = Color.Orange
        vDoc.Model.Entities.Add(circle)


        'restricted boundary
        Dim restrictedArc As New vdFigures.vdArc(vDoc, New gPoint(0, schemrobox / 2), restricted_boundary, Math.PI * 3 / 2, Math.PI / 2)
        restrictedArc.PenColor.SystemColor = Color.Red
        vDoc.Model.Entities.Add(restrictedArc)

        'arc_boundary
        Dim boundaryArc As New vdFigures.vdArc(vDoc, New gPoint(0, schemrobox / 2), arc_boundary, Math.PI * 3 / 2, Math.PI / 2)
        boundaryArc.PenColor.SystemColor = Color.Blue
        vDoc.Model.Entities.Add(boundaryArc)

        Dim schematicArc As New vdFigures.vdArc(vDoc, New gPoint(0, schemrobox / 2), arc_schematic, Math.PI * 3 / 2, Math.PI / 2)
        schematicArc.PenWidth = 0.1
        vDoc.Model.Entities.Add(schematicArc)

        ' The selection holds the arcs and the rectangle as cutting edges for the trims below and
        ' is registered only with this temporary document.
        Dim trim As New vdSelection
        trim.Name = "Trim"
        trim.SetUnRegisterDocument(vDoc)

        vDoc.Selections.Add(trim)


        trim.Add(restrictedArc)
        trim.Add(boundaryArc)
        trim.Add(schematicArc)
        trim.Add(rect)

        ' Each arc is trimmed twice, picked at the top and bottom of its bounding box at the
        ' centre's x. These picked points are the arc's end regions, where it can run past the
        ' square's edges.
        vDoc.CommandAction.CmdTrim(trim, New Object() {restrictedArc, New gPoint(restrictedArc.Center.x, restrictedArc.BoundingBox.Max.y)})
        vDoc.CommandAction.CmdTrim(trim, New Object() {restrictedArc, New gPoint(restrictedArc.Center.x, restrictedArc.BoundingBox.Min.y)})

        vDoc.CommandAction.CmdTrim(trim, New Object() {boundaryArc, New gPoint(boundaryArc.Center.x, boundaryArc.BoundingBox.Max.y)})
        vDoc.CommandAction.CmdTrim(trim, New Object() {boundaryArc, New gPoint(boundaryArc.Center.x, boundaryArc.BoundingBox.Min.y)})


        vDoc.CommandAction.CmdTrim(trim, New Object() {schematicArc, New gPoint(schematicArc.Center.x, schematicArc.BoundingBox.Max.y)})
        vDoc.CommandAction.CmdTrim(trim, New Object() {schematicArc, New gPoint(schematicArc.Center.x, schematicArc.BoundingBox.Min.y)})

        vDoc.ZoomExtents()
        ' The view centre is scaled by 1.05 after zooming to extents, which shifts the drawing
        ' slightly within the rendered image.
        vDoc.ViewCenter *= 1.05
        vDoc.Redraw(True)

        Dim pheight As Double = 1000
        Dim pwidth As Double = 1000

        Dim image As Bitmap = New Bitmap(CInt(pwidth), CInt(pheight), BitmapWrapper.DefaultPixelFormat)

        Dim gr As Graphics = Graphics.FromImage(image)

        vDoc.Model.RenderToGraphics(gr, CType(Nothing, Box), image.Width, image.Height)
        ' The graphics object and the CAD component are released here; only the bitmap survives
        ' and is returned.
        gr.Dispose()

        drawing.Dispose()

        Return image


    End Function

    ''' <summary>
    ''' Draws the boundary diagram used on the control and in the analysis report: nested discs for
    ''' the limited, arc-flash and restricted distances around the plasma point, a worker at the
    ''' working distance, lettered markers and a legend. The diagram is printed into a square bitmap
    ''' whose size tracks the distances, and the caller must dispose the returned image.
    ''' </summary>
    Public Shared Function CreateBoundaryDiagramV2(arc As ArcCalc, _main As main) As System.Drawing.Image

        Dim drawing As New vdDocumentComponent()
        Dim vDoc As MiviTro.Professional.vdObjects.vdDocument

        vDoc = drawing.Document
        vDoc.Open(Electrical2OMeditionFunctions.WORKING_PATH & "worker.vdml")


        vDoc.Palette.Background = Color.White

        Dim distance_worker As Double = arc.DistancePerson
        ' All distances below are in millimetres; the boundary getters return metres.
        Dim arc_boundary As Double = arc.getLimitedApproachBoundaryMeters * 1000
        Dim rest_approach As String = Nothing
        Dim restricted_boundary As Double = arc.getRestrictedApproachBoundaryMeters(rest_approach) * 1000
        ' When the restricted boundary comes back as text rather than a distance, a small fixed
        ' radius of 60 is drawn, and the legend shows the text instead.
        If rest_approach IsNot Nothing Then restricted_boundary = 60

        ' With the Other boundary type, the user's strings replace the computed boundaries, taken
        ' as millimetres. Text that does not parse keeps the computed value.
        If arc.BoundaryType = ArcCalc.EnumBoundaryType.Other Then
            Dim limited_other As Double = 0
            If Double.TryParse(arc.LimitedBoundaryOther, limited_other) Then
                arc_boundary = limited_other
            End If
            Dim restricted_other As Double = 0
            If Double.TryParse(arc.RestrictedBoundaryOther, restricted_other) Then
                restricted_boundary = restricted_other
            End If
        End If

        ' A zero distance means that boundary's disc, marker and legend row are all skipped below.
        If Not arc.UseLimited Then
            arc_boundary = 0
        End If

        If Not arc.UseRestricted Then
            rest_approach = Nothing
            restricted_boundary = 0
        End If


        Dim schemrobox As Double

        Dim arc_schematic As Double = arc._schematic_arc_dist
        schemrobox = Math.Max(Math.Max(Math.Max(distance_worker, arc_schematic), arc_boundary), restricted_boundary)

        ' The drawing size is the largest distance clamped to between 1200 and 2500. Distances of
        ' 455, 300, 0 and 0 give 1200, while a 3000 mm limited boundary gives 2500, so that disc
        ' runs off the image.
        schemrobox = Math.Max(Math.Min(schemrobox, 2500), 1200)

        ' A 10 by 1500 grey bar stands at the origin, and every disc is centred at its mid-height
        ' of 750.
        Dim rect As New vdRect(vDoc, New gPoint(), 10, 1500, 0)
        rect.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        rect.HatchProperties.FillColor.SystemColor = Color.Gray

        Dim p As New gPoint(distance_worker, 0)

        Dim ins As vdCircle

        If arc_boundary > 0 Then
            ins = New vdCircle(vDoc, New gPoint(0, rect.Height / 2), arc_boundary)
            ins.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            ins.HatchProperties.FillColor.SystemColor = Color.LightBlue
            ' The limited disc is added first with its own transparency, so the discs added after
            ' it come later in the entity list.
            ins.HatchProperties.Solid2dTransparency = 150
            vDoc.Model.Entities.Add(ins)

        End If

        Dim arc_flash As New vdCircle(vDoc, New gPoint(0, rect.Height / 2), arc_schematic)
        arc_flash.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        arc_flash.HatchProperties.FillColor.SystemColor = Color.LightGray
        arc_flash.PenColor.SystemColor = Color.Red
        ' The dash scale grows with the drawing size, so the dashed arc-flash outline keeps a
        ' similar look from 1200 to 2500.
        arc_flash.LineTypeScale = schemrobox / 30
        arc_flash.PenWidth = 0.15
        arc_flash.LineType = vDoc.LineTypes.FindName("DASHED")
        arc_flash.Update()
        vDoc.Model.Entities.Add(arc_flash)

        Dim restricted_boundary_figure As vdCircle

        If restricted_boundary > 0 Then
            restricted_boundary_figure = New vdCircle(vDoc, New gPoint(0, rect.Height / 2), restricted_boundary)
            restricted_boundary_figure.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            restricted_boundary_figure.HatchProperties.FillColor.SystemColor = Color.Orange
            restricted_boundary_figure.HatchProperties.Solid2dTransparency = 100
            vDoc.Model.Entities.Add(restricted_boundary_figure)
            ' The restricted disc is moved ahead of the arc-flash disc only when it is larger, so
            ' the larger disc comes earlier in the entity list than the smaller one it would
            ' cover.
            If restricted_boundary > arc_schematic Then
                vDoc.Model.Entities.swap(restricted_boundary_figure, arc_flash)
            End If
        End If

        ' The same ordering applies between the arc-flash disc and the limited disc, which is ins,
        ' and only when the limited disc was created.
        If arc_boundary > 0 AndAlso arc_schematic > arc_boundary Then
            vDoc.Model.Entities.swap(arc_flash, ins)
        End If

        ' A red disc of radius 50 at the centre marks the plasma; the legend's red "Arc Flash
        ' Plasma" row refers to it.
        Dim handheight As New vdCircle(vDoc, New gPoint(0, rect.Height / 2), 50)
        handheight.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        handheight.HatchProperties.FillColor.SystemColor = Color.Red
        vDoc.Model.Entities.Add(handheight)

        vDoc.Model.Entities.Add(rect)

        Dim INS2 As vdInsert = New vdInsert(vDoc, vDoc.Blocks.FindName("worker"), p, 0, 1750, 1750, 1)
        vDoc.Model.Entities.Add(INS2)

        Dim height As Double = 30
        ' Marker circles and their letters scale with the drawing: 1200 gives a radius of 40, and
        ' 2500 gives about 83.3.
        Dim radius As Double = schemrobox / height

        If Not restricted_boundary_figure Is Nothing Then

            With restricted_boundary_figure

                ' A dashed line drops from the disc's right edge at mid-height down to y = radius,
                ' and a white lettered circle sits at its lower end.
                Dim l As vdLine = New vdLine(vDoc, New gPoint(.BoundingBox.Max.x, .BoundingBox.MidPoint.y), New gPoint(.BoundingBox.Max.x, radius))
                l.LineType = vDoc.LineTypes.FindName("DASHED")
                l.LineTypeScale = schemrobox / height
                l.PenWidth = 0.15
                vDoc.Model.Entities.Add(l)

                Dim c As New vdCircle(vDoc, l.EndPoint, radius)
                c.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                c.HatchProperties.FillColor.SystemColor = Color.White
                vDoc.Model.Entities.Add(c)

                ' The letter follows the boundary naming: zone letters for EN 50110, approach
                ' letters otherwise, matching the legend rows below.
                Dim t As New vdText(vDoc, If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "L", "R"), c.Center, radius, VdConstHorJust.VdTextHorCenter, VdConstVerJust.VdTextVerCen, Nothing)
                vDoc.Model.Entities.Add(t)

            End With
        End If

        If Not ins Is Nothing Then
            With ins

                Dim l2 As vdLine = New vdLine(vDoc, New gPoint(.BoundingBox.Max.x, .BoundingBox.MidPoint.y), New gPoint(.BoundingBox.Max.x, radius))
                l2.LineType = vDoc.LineTypes.FindName("DASHED")
                l2.LineTypeScale = schemrobox / height
                l2.PenWidth = 0.15
                vDoc.Model.Entities.Add(l2)

                Dim c2 As New vdCircle(vDoc, l2.EndPoint, radius)
                c2.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                c2.HatchProperties.FillColor.SystemColor = Color.White
                vDoc.Model.Entities.Add(c2)

                Dim t2 As New vdText(vDoc, If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "V", "L"), c2.Center, radius, VdConstHorJust.VdTextHorCenter, VdConstVerJust.VdTextVerCen, Nothing)
                vDoc.Model.Entities.Add(t2)

            End With
        End If

        With arc_flash

            ' The arc-flash marker is placed higher, at 3.5 × radius, and its x is capped at 2500,
            ' which keeps it apart from the R and L markers that sit at y = radius.
            Dim l3 As vdLine = New vdLine(vDoc, New gPoint(.BoundingBox.Max.x, .BoundingBox.MidPoint.y), New gPoint(Math.Min(.BoundingBox.Max.x, 2500), radius + 2.5 * radius))

            l3.LineType = vDoc.LineTypes.FindName("DASHED")
            l3.LineTypeScale = schemrobox / height
            l3.PenWidth = 0.15

            ' The leader line is added only when it stays vertical, that is when the arc-flash
            ' edge is within 2500. Beyond that, the marker circle is still drawn at x = 2500, with
            ' no line.
            If l3.StartPoint.x = l3.EndPoint.x Then
                vDoc.Model.Entities.Add(l3)
            End If


            Dim c3 As New vdCircle(vDoc, l3.EndPoint, radius)
            c3.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            c3.HatchProperties.FillColor.SystemColor = Color.White
            vDoc.Model.Entities.Add(c3)

            Dim t3 As New vdText(vDoc, "A", c3.Center, radius, VdConstHorJust.VdTextHorCenter, VdConstVerJust.VdTextVerCen, Nothing)
            vDoc.Model.Entities.Add(t3)

        End With

        With handheight
            ' The W marker lies at the end of a horizontal dashed line from the plasma centre to
            ' the working distance.
            Dim l4 As New vdLine(vDoc, New gPoint(0, .BoundingBox.MidPoint.y), New gPoint(distance_worker, .BoundingBox.MidPoint.y))
            l4.LineType = vDoc.LineTypes.FindName("DASHED")
            l4.LineTypeScale = schemrobox / height
            l4.PenWidth = 0.15
            vDoc.Model.Entities.Add(l4)

            Dim c4 As New vdCircle(vDoc, l4.EndPoint, radius)
            c4.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            c4.HatchProperties.FillColor.SystemColor = Color.White
            vDoc.Model.Entities.Add(c4)

            Dim t4 As New vdText(vDoc, "W", c4.Center, radius, VdConstHorJust.VdTextHorCenter, VdConstVerJust.VdTextVerCen, Nothing)
            vDoc.Model.Entities.Add(t4)

        End With

        ' The legend column starts at schemrobox − schemrobox/3.25, about 831 for a 1200 drawing.
        ' Its circles shrink to two thirds of the marker radius.
        Dim xs As Double = schemrobox / 3.25

        radius = radius / 1.5

        Dim legendUpperLeft As New gPoint()
        Dim legendLowerRight As New gPoint()

        ' Legend rows are 2.5 × radius apart: restricted, limited, arc flash, working distance and
        ' plasma. The upper-left corner of the legend box is taken from the first row actually
        ' present.
        If Not restricted_boundary_figure Is Nothing Then

            Dim c5 As New vdCircle(vDoc, New gPoint(schemrobox - xs, schemrobox - 1 * radius / 4), radius)
            c5.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            c5.HatchProperties.FillColor.SystemColor = restricted_boundary_figure.HatchProperties.FillColor.SystemColor

            vDoc.Model.Entities.Add(c5)

            Dim t4 As New vdText(vDoc, If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "L", "R"), c5.Center, radius, VdConstHorJust.VdTextHorCenter, VdConstVerJust.VdTextVerCen, Nothing)
            vDoc.Model.Entities.Add(t4)

            ' When the restricted boundary is text, that text is appended in parentheses to the EN
            ' 50110 caption and drawn in a fixed size of 18.
            Dim t5 As New vdText(vDoc, If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "Live working zone" & If(rest_approach IsNot Nothing, " (" & rest_approach & ")", ""), "Restricted Approach"), c5.Center + New gPoint(c5.Radius * 1.5, 0), If(rest_approach IsNot Nothing, 18, radius),
                                 VdConstHorJust.VdTextHorLeft, VdConstVerJust.VdTextVerCen, Nothing)
            vDoc.Model.Entities.Add(t5)

            legendUpperLeft = New vdCircle(vDoc, New gPoint(schemrobox - xs, schemrobox - 1 * radius / 4), radius).BoundingBox.UpperLeft

        Else

            legendUpperLeft = New vdCircle(vDoc, New gPoint(schemrobox - xs, schemrobox - 1 * radius / 4 - 2.5 * radius), radius).BoundingBox.UpperLeft

        End If

        If Not ins Is Nothing Then

            Dim c6 As New vdCircle(vDoc, New gPoint(schemrobox - xs, schemrobox - 1 * radius / 4 - 2.5 * radius), radius)
            c6.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            c6.HatchProperties.FillColor.SystemColor = ins.HatchProperties.FillColor.SystemColor

            vDoc.Model.Entities.Add(c6)

            Dim t41 As New vdText(vDoc, If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "V", "L"), c6.Center, radius, VdConstHorJust.VdTextHorCenter, VdConstVerJust.VdTextVerCen, Nothing)
            vDoc.Model.Entities.Add(t41)

            Dim t51 As New vdText(vDoc, If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "Vicinity zone", "Limited Approach"), c6.Center + New gPoint(c6.Radius * 1.5, 0), radius,
                                  VdConstHorJust.VdTextHorLeft, VdConstVerJust.VdTextVerCen, Nothing)
            vDoc.Model.Entities.Add(t51)

        ElseIf restricted_boundary_figure Is Nothing Then

            legendUpperLeft = New vdCircle(vDoc, New gPoint(schemrobox - xs, schemrobox - 1 * radius / 4 - 5 * radius), radius).BoundingBox.UpperLeft

        End If

        Dim c7 As New vdCircle(vDoc, New gPoint(schemrobox - xs, schemrobox - 1 * radius / 4 - 5 * radius), radius)
        c7.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        c7.HatchProperties.FillColor.SystemColor = arc_flash.HatchProperties.FillColor.SystemColor
        vDoc.Model.Entities.Add(c7)

        Dim t6 As New vdText(vDoc, "A", c7.Center, radius, VdConstHorJust.VdTextHorCenter, VdConstVerJust.VdTextVerCen, Nothing)
        vDoc.Model.Entities.Add(t6)

        Dim t7 As New vdText(vDoc, "Arc Flash Boundary", c7.Center + New gPoint(c7.Radius * 1.5, 0), radius, VdConstHorJust.VdTextHorLeft, VdConstVerJust.VdTextVerCen, Nothing)
        vDoc.Model.Entities.Add(t7)


        Dim c8 As New vdCircle(vDoc, New gPoint(schemrobox - xs, schemrobox - 1 * radius / 4 - 7.5 * radius), radius)
        c8.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        c8.HatchProperties.FillColor.SystemColor = Color.White
        vDoc.Model.Entities.Add(c8)
        Dim t8 As New vdText(vDoc, "W", c8.Center, radius, VdConstHorJust.VdTextHorCenter, VdConstVerJust.VdTextVerCen, Nothing)
        vDoc.Model.Entities.Add(t8)

        Dim t9 As New vdText(vDoc, "Working Distance", c8.Center + New gPoint(c8.Radius * 1.5, 0), radius, VdConstHorJust.VdTextHorLeft, VdConstVerJust.VdTextVerCen, Nothing)
        vDoc.Model.Entities.Add(t9)
        ' The lower-right corner is overwritten by the plasma row below; the last row sets the
        ' bottom edge of the box.
        legendLowerRight = t9.BoundingBox.LowerRight


        Dim c9 As New vdCircle(vDoc, New gPoint(schemrobox - xs, schemrobox - 1 * radius / 4 - 10 * radius), radius)
        c9.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        c9.HatchProperties.FillColor.SystemColor = Color.Red
        vDoc.Model.Entities.Add(c9)

        Dim t10 As New vdText(vDoc, "Arc Flash Plasma", c9.Center + New gPoint(c9.Radius * 1.5, 0), radius, VdConstHorJust.VdTextHorLeft, VdConstVerJust.VdTextVerCen, Nothing)
        vDoc.Model.Entities.Add(t10)
        legendLowerRight = t10.BoundingBox.LowerRight

        ' The box is padded by one legend radius on every side and then widened by 10% so the
        ' longest caption fits.
        legendUpperLeft.x -= radius / 1
        legendUpperLeft.y += radius / 1
        legendLowerRight.x += radius / 1
        legendLowerRight.y -= radius / 1

        Dim rectlegend As New vdRect(vDoc, New gPoint(legendUpperLeft.x, legendLowerRight.y), legendLowerRight.x - legendUpperLeft.x, legendUpperLeft.y - legendLowerRight.y, 0)

        rectlegend.Width *= 1.1
        rectlegend.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        rectlegend.HatchProperties.Solid2dTransparency = 75
        rectlegend.HatchProperties.FillColor.SystemColor = Color.WhiteSmoke

        rectlegend.Update()
        vDoc.Model.Entities.Add(rectlegend)

        ' The model is printed to a square page 5% larger than the drawing size, with zero margins
        ' and centred, and then drawn into a bitmap of schemrobox by schemrobox pixels.
        Dim sList As New vdPrint
        sList.SetUnRegisterDocument(vDoc)

        Dim prt As vdPrint = sList

        prt.SetLayout(vDoc.Model)
        prt.PrinterName = "printer"

        prt.paperSize = New Rectangle(0, 0, schemrobox * 1.05, schemrobox * 1.05)

        prt.PrintWindow = New Box(New gPoint(0, 0), New gPoint(schemrobox * 1.05, schemrobox * 1.05))
        prt.margins.Left = 0
        prt.margins.Top = 0
        prt.margins.Right = 0
        prt.margins.Bottom = 0
        prt.CenterDrawingToPaper()

        prt.Update()

        Dim pheight As Double = schemrobox
        Dim pwidth As Double = schemrobox

        Dim diagramBitmap As Bitmap = New Bitmap(CInt(pwidth), CInt(pheight), BitmapWrapper.DefaultPixelFormat)

        Dim gr As Graphics = Graphics.FromImage(diagramBitmap)

        prt.DrawToGraphics(gr, New Rectangle(0, 0, CInt(pwidth), CInt(pheight)), 25.4F)

        gr.Dispose()

        ' Only the bitmap outlives this call; the CAD document and its component are disposed
        ' here.
        drawing.Dispose()


        Return diagramBitmap

    End Function

    Private Sub ToolStripButtonReport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonReport.Click

        Cursor = Cursors.WaitCursor

        Dim reportfileName As String = Directories.Dir.Reporting.ToString & Functions.getGUID & ".pdf"

        ' Exports the full analysis report for just this calculation, wrapped in a one-item list.
        getArcAnalysisReport(New List(Of ArcCalc)({Arc}), _main).ExportToPdf(reportfileName)

        Dim reportViewerPdf As New ReportViewerPdf


        reportViewerPdf._allowprint = True
        reportViewerPdf.reportFile = pdfFunctions.EncryptPDF(reportfileName, reportViewerPdf._allowprint, True)

        Cursor = Cursors.Default
        reportViewerPdf.ShowDialog(Me)
        reportViewerPdf.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a separate report with its own dataset for each calculation. The first report becomes
    ''' the result, and the pages of later ones are appended to it, so an empty list returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function getArcAnalysisReport(arcs As List(Of ArcCalc), _main As main) As ArcFlashAnalysisReport
        Dim report As ArcFlashAnalysisReport = Nothing


        For Each arc As ArcCalc In arcs

            Dim ds As New ArcFlashAnalysisReportDataSet

            arc.InitElement(_main.ProjectData.ShortCircuitSchenarios)

            Dim Topframe As ArcFlashAnalysisReportDataSet.TopFrameRow = ds.TopFrame.NewTopFrameRow

            ' Field captions are set explicitly only for English; otherwise the report keeps its
            ' designed captions.
            If Not False And Electrical2OMeditionFunctions.lang = "_en" Then

                Topframe.Label_Date = "Date"
                Topframe.Label_Office = "Company"
                Topframe.Label_Engineer = "Designer"
                Topframe.Label_Scenario = "Scenario"
            End If
            Topframe.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.ArcFlash) + " analysis report"

            ' The heading fields are read straight from the options page controls, so they reflect
            ' what that page currently shows.
            Topframe.Logo = ElectricalOMCommon.Functions.ImageToByte(_main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
            Topframe.Office = _main.Options.ProjectInfoControl1.getFirmOffice
            Topframe.Engineer = _main.Options.ProjectInfoControl1.TextBoxDesigner.Text
            Topframe.ProjectTitle = _main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text

            Topframe.Client = _main.Options.ProjectInfoControl1.TextBoxClient.Text
            Topframe._Date = _main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
            Topframe.Scenario = _main.Options.ProjectInfoControl1.TextBoxScenario.Text

            ds.TopFrame.Rows.Add(Topframe)


            Dim Labels As ArcFlashAnalysisReportDataSet.LabelsRow = ds.Labels.NewRow

            Labels.File_label = _main.FILENAME_PATH
            Labels.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(_main.RegulationString, True)

            ' The default client caption is replaced by "Client: " when the language is English.
            Dim clientlabel As String = "Πελάτης: "
            If Electrical2OMeditionFunctions.lang = "_en" Then
                clientlabel = "Client: "
            End If

            Labels.Project_label = ElectricalOMCommon.Functions._ProjectData(_main).ProjectInfo.Title & vbNewLine & clientlabel & ElectricalOMCommon.Functions._ProjectData(_main).ProjectInfo.GetClientDetail(True)


            Labels.Report_label = reportview.ReportDescription(reportview.EnumReportType.ArcFlash)


            ds.Labels.Rows.Add(Labels)


            Dim r As New ArcFlashAnalysisReport

            Dim arcrow As ArcFlashAnalysisReportDataSet.ArcRow = ds.Arc.NewArcRow

            Dim ms As New MemoryStream
            Dim RiskCat As String = ""
            Dim rgb As Color
            Dim danger As Boolean

            Dim res_en As Double = arc.Incident_Energy(Nothing)
            ' The diagram and the gauge are drawn for each calculation, stored in the row as JPEG
            ' and PNG bytes, and disposed once converted.
            Dim img As Image = CreateBoundaryDiagramV2(arc, _main)

            Dim energyCal As Double = Math.Round(arc.cal(RiskCat, rgb, res_en, danger), 2)

            ' A temporary gauge control is used only to render the energy value to an image, then
            ' disposed.
            Dim arcgauge As New ArcFlashInsidentEnergyGauge
            arcgauge.setValue(energyCal)

            arcgauge.GaugeControl1.ExportToImage(ms, Drawing.Imaging.ImageFormat.Png)
            arcrow.Gauge = ms.ToArray

            ms.Dispose()
            arcgauge.Dispose()

            arcrow.Diagram = ElectricalOMCommon.Functions.ImageToByte(img, System.Drawing.Imaging.ImageFormat.Jpeg)
            img.Dispose()

            Dim no As TreeNode = Nothing

            ' MV devices are identified by their supply; every other scope uses the element, and
            ' the scope then adds a suffix.
            If arc.DeviceScope <> ArcCalc.EnumDeviceScope.MV_Device Then
                no = arc.element
                arcrow.Reference = arc.element.Description
            Else
                no = arc.supply
                arcrow.Reference = arc.supply.Text
            End If


            If arc.DeviceScope = arc.DeviceScope.Incommer Then

                arcrow.Reference &= " (Incomer Protection)"
            ElseIf arc.DeviceScope = arc.DeviceScope.Imcoming_Device Then


                arcrow.Reference &= " (Panel)"

            ElseIf arc.DeviceScope = arc.DeviceScope.Load_End Then

                arcrow.Reference &= " (Load End)"

            ElseIf arc.DeviceScope = arc.DeviceScope.CircuitProtection Then

                arcrow.Reference &= " (Protective Device)"
            ElseIf arc.DeviceScope = arc.DeviceScope.MV_Device Then

                arcrow.Reference &= " (MV Panel)"

            End If

            ' Updates the wait form with the current item's reference while long reports are
            ' built.
            If arc IsNot Nothing Then
                PDimportFunctions.SetWaitFormText(reportview.ReportDescription(reportview.EnumReportType.ArcFlashAnalysis) & vbNewLine _
                                                  & arcrow.Reference)

            End If

            ' Where the equipment is fed from is built as a path: a supply node, a node directly
            ' under a supply, a panel itself for incoming-device or incomer scopes, or otherwise
            ' the node's parent panel. The premises type is appended when present.
            If TypeOf no Is supply Then

                arcrow.From = "HV/MV Network\" & no.Text

                If CType(no, supply).PremisesSettings.PremisesTypeDescription IsNot Nothing AndAlso CType(no, supply).PremisesSettings.PremisesTypeDescription.Length > 0 Then
                    arcrow.From &= " " & CType(no, supply).PremisesSettings.PremisesTypeDescription
                End If

            ElseIf TypeOf no.Parent Is supply Then

                arcrow.From = no.Parent.Text

                If CType(no.Parent, supply).PremisesSettings.PremisesTypeDescription IsNot Nothing AndAlso CType(no.Parent, supply).PremisesSettings.PremisesTypeDescription.Length > 0 Then
                    arcrow.From &= "\" & CType(no.Parent, supply).PremisesSettings.PremisesTypeDescription
                End If

            ElseIf arc.DeviceScope = ArcCalc.EnumDeviceScope.Imcoming_Device OrElse arc.DeviceScope = ArcCalc.EnumDeviceScope.Incommer Then
                arcrow.From = CType(no, db).Description


                If CType(no, db).PremisesSettings.PremisesTypeDescription IsNot Nothing AndAlso CType(no, db).PremisesSettings.PremisesTypeDescription.Length > 0 Then
                    arcrow.From &= "\" & CType(no, db).PremisesSettings.PremisesTypeDescription
                End If
            Else
                arcrow.From = CType(no.Parent, db).Description


                If CType(no.Parent, db).PremisesSettings.PremisesTypeDescription IsNot Nothing AndAlso CType(no.Parent, db).PremisesSettings.PremisesTypeDescription.Length > 0 Then
                    arcrow.From &= "\" & CType(no.Parent, db).PremisesSettings.PremisesTypeDescription
                End If
            End If

            arcrow.Device = arc.Device

            arcrow.ArcEnergy = arc._schematic_e_rating

            ' Load-end results that include capacitor contribution are marked in the energy
            ' column.
            If arc.DeviceScope = arc.DeviceScope.Load_End AndAlso arc._PFCArc IsNot Nothing AndAlso arc._PFCArc.Contr Then
                arcrow.ArcEnergy &= " (with PFC contribution)"
            End If

            arcrow.ArcFault = Math.Round(arc.Ia_arcing_current(False), 4)

            arcrow.ArcTime = Math.Round(arc.t, 4)

            If arc.ARMSEnabled Then
                arcrow.ArcTime &= " (ARMS Maintenance Mode Must Be Enabled)"
            End If

            Dim tarms As Double = 0
            Dim arc_fault As Double = 0

            arcrow.scenario = arc.getScenarioString(_main.ProjectData.ShortCircuitSchenarios)

            If arc.DC Then
                arcrow.Enclosure = arc.getEnclosureTypeForReport(True)
            Else
                arcrow.Enclosure = arc.getEnclosureTypeForReport(True) & "mm"
            End If

            arcrow.Gap = arc.G & "mm"
            arcrow.Config = arc.ElectrodeConfigurationIEEE2018.ToString
            ' Flash_Protection_Boundary also fills arc_fault and tarms through reference
            ' arguments. A positive value in either replaces the arc current and time written
            ' above.
            arcrow.ArcDistance = Math.Round(arc.Flash_Protection_Boundary(arc_fault, tarms), 2)
            arcrow.WorkDistance = arc.DistancePerson

            If arc.DC Then

                arcrow.Config = "-"
                If arc.StandardDC = ArcCalc.EnumArcFlashStudyStandardDC.Strokes Then
                    arcrow.Standard = "DC Strokes Method"
                ElseIf arc.Standard = ArcCalc.EnumArcFlashStudyStandard.IEEE_1584_2018 Then
                    arcrow.Standard = "DC Max Power Method"
                End If
            ElseIf arc.Standard = ArcCalc.EnumArcFlashStudyStandard.IEEE_1584_2002 Then
                arcrow.Standard = "IEEE 1584:2002"

            ElseIf arc.Standard = ArcCalc.EnumArcFlashStudyStandard.IEEE_1584_2018 Then
                arcrow.Standard = "IEEE 1584:2018"
            End If

            ' A positive tarms replaces the time shown, and the ARMS note is appended when ARMS is
            ' enabled.
            If tarms > 0 Then
                arcrow.ArcTime = Math.Round(tarms, 4)
                If arc.ARMSEnabled Then
                    arcrow.ArcTime &= " (ARMS)"
                End If
            End If

            If arc_fault > 0 Then
                arcrow.ArcFault = Math.Round(arc_fault, 4)
            End If

            ' Computed boundaries are converted from metres to millimetres; with Other, the user's
            ' strings are shown as typed with "mm" added.
            If Not arc.BoundaryType = ArcCalc.EnumBoundaryType.Other Then
                Dim rest_approach As String = Nothing
                arcrow.RestrictedApproach = arc.getRestrictedApproachBoundaryMeters(rest_approach) * 1000 & "mm"
                arcrow.LimitedApproach = arc.getLimitedApproachBoundaryMeters() * 1000 & "mm"

                If rest_approach IsNot Nothing Then
                    arcrow.RestrictedApproach = rest_approach
                End If

            Else
                arcrow.RestrictedApproach = arc.RestrictedBoundaryOther & "mm"
                arcrow.LimitedApproach = arc.LimitedBoundaryOther & "mm"
            End If

            ' Disabled boundaries are blanked after being filled, so their value columns and
            ' captions both stay empty.
            If Not arc.UseLimited Then
                arcrow.LimitedApproach = ""
            End If
            If Not arc.UseRestricted Then
                arcrow.RestrictedApproach = ""
            End If


            If arc.UseRestricted Then
                ' Captions name the boundary standard on a second line for EN 50110 and NFPA 70E;
                ' any other type gets the plain caption.
                arcrow.Rtext = If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "Live working zone" & vbNewLine & "EN 50110-1", If(arc.BoundaryType = ArcCalc.EnumBoundaryType.NFPA70E, "Restricted Approach" & vbNewLine & "NFPA 70E", "Restricted Approach"))
            Else
                arcrow.Rtext = ""
            End If

            If arc.UseLimited Then
                arcrow.Ltext = If(arc.BoundaryType = ArcCalc.EnumBoundaryType.EN50110, "Vicinity zone" & vbNewLine & "EN 50110-1", If(arc.BoundaryType = ArcCalc.EnumBoundaryType.NFPA70E, "Limited Approach" & vbNewLine & "NFPA 70E", "Limited Approach"))
            Else
                arcrow.Ltext = ""
            End If


            arcrow.MaxReactionTime = arc.MaxReactionTime

            arcrow.Isc = Math.Round(arc.Isc, 4)
            arcrow.Voltage = If(arc.V < 1, (arc.V * 1000) & "V", arc.V & "kV") & If(arc.DC, " DC", " AC")

            arcrow.RiskColor = rgb.ToArgb
            arcrow.ArcRank = RiskCat

            ' The label is embedded as a subreport with its page header hidden, and it draws on
            ' the same calculation.
            Dim rep = GetLabelReport(arc, _main)

            rep.PageHeader.Visible = False

            r.XrSubreport1.ReportSource = rep


            ds.Arc.AddArcRow(arcrow)

            r.DataSource = ds

            ' Pages are generated and watermarked before merging, because only the first report's
            ' page collection is kept.
            r.CreateDocument()

            _main.Reportview1.AddWatermarkToReport(r.Pages, _main.Reportview1.watermark)

            If report Is Nothing Then
                report = r
            Else
                report.Pages.AddRange(r.Pages)
            End If
        Next


        Return report

    End Function

    ''' <summary>
    ''' Switching to the upstream device changes which device sets the clearing time. The device
    ''' combo and device name are refreshed before recalculating.
    ''' </summary>
    Private Sub CheckBoxUseUpsteamDevice_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseUpsteamDevice.CheckedChanged


        If Not under_init Then

            Arc.UseUpstreamDevice = CheckBoxUseUpsteamDevice.Checked

            ShowDisconnectionDevice()

            TextBoxDevice.Text = Arc.Device

            Calc()

            ' Outside overwrite mode, Calc rederives t, so the time box is refreshed afterwards to
            ' show the new value.
            If Not CheckBoxOverwriteParameters.Checked Then

                TextBoxExt.Text = Arc.t
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the device Arc actually uses and locks the choice while the upstream device applies.
    ''' It hides the choice for MV devices.
    ''' </summary>
    Private Sub ShowDisconnectionDevice()

        If ComboBoxDisconnectionDevice IsNot Nothing AndAlso Arc IsNot Nothing Then
            ' The flag is saved and forced on so that setting SelectedIndex does not fire the
            ' change handler and write DisconnectionDevice. It is then restored, so calls made
            ' during Init keep it set.
            Dim wasUnderInit As Boolean = under_init
            under_init = True
            ComboBoxDisconnectionDevice.SelectedIndex = Arc.EffectiveDisconnectionDevice
            Dim Enabled = Not Arc.UseUpstreamDevice
            ComboBoxDisconnectionDevice.Enabled = Enabled
            LabelDisconnectionDevice.Enabled = Enabled

            Dim Visible = Not Arc.DeviceScope = ArcCalc.EnumDeviceScope.MV_Device
            ComboBoxDisconnectionDevice.Visible = Visible
            LabelDisconnectionDevice.Visible = Visible
            PictureBoxDisconnectionDeviceInfo.Visible = Visible
            under_init = wasUnderInit
        End If

    End Sub

    Private Sub PictureBoxDisconnectionDeviceInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxDisconnectionDeviceInfo.Click

        MessageBox.Show(ArcCalc.DisconnectionDeviceInfo(), "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ComboBoxDisconnectionDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxDisconnectionDevice.SelectedIndexChanged

        ' Index −1, meaning no selection, and any change while the upstream device is in use are
        ' both ignored.
        If Not under_init AndAlso Arc IsNot Nothing AndAlso Not Arc.UseUpstreamDevice AndAlso ComboBoxDisconnectionDevice.SelectedIndex >= 0 Then
            Arc.DisconnectionDevice = ComboBoxDisconnectionDevice.SelectedIndex

            TextBoxDevice.Text = Arc.Device

            Calc()

            If Not CheckBoxOverwriteParameters.Checked Then

                TextBoxExt.Text = Arc.t
            End If
        End If


    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        Dim svd As New SaveFileDialog
        ' A GUID in the suggested file name keeps repeated exports from colliding.
        svd.FileName = "ElectricalOM_Arc_Flash_Label_" + Functions.getGUID(True) + ".docx"
        svd.Filter = "Word document|*.docx"
        If svd.ShowDialog() = DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            GetLabelReport(Arc, _main).ExportToDocx(svd.FileName)
            If MessageBox.Show("Open the file?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' A failure to open the file is caught and ignored, and the saved document stays
                ' on disk.
                Try
                    ElectricalOMCommon.Functions.OpenFileWebSiteProccess(svd.FileName)
                Catch ex As Exception

                End Try

            End If

            Cursor = Cursors.Default
        End If

    End Sub

    Private Sub ComboSenarios_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboSenarios.SelectedIndexChanged

        ' During Init, Arc may not yet be assigned, and the selection only restores the stored
        ' key.
        If under_init Then Return

        ToolStripWorstCase.Text = ""
        If ComboSenarios.SelectedItem IsNot Nothing Then
            If TypeOf ComboSenarios.SelectedItem Is ShortCircuitScenario Then
                Arc.IscScenarioKey = DirectCast(ComboSenarios.SelectedItem, ShortCircuitScenario).Key
            Else
                ' String items, "N/A" or "Worst case", are stored as the key themselves.
                Arc.IscScenarioKey = ComboSenarios.SelectedItem
            End If


            ' In overwrite mode only the key changes and the user's values stay. Otherwise the
            ' inputs are rederived, and the current and time boxes are refreshed from Arc.
            If Not CheckBoxOverwriteParameters.Checked Then

                If ComboSenarios.SelectedIndex = 0 Then
                    Arc.SetCalcParameters()
                End If
                Calc()
                TextBoxExIbf.Text = Math.Round(Arc.Isc, 4)
                TextBoxExt.Text = Arc.t

            End If

        End If
    End Sub


    ''' <summary>
    ''' The capacitor dialog edits Arc directly. Only on OK is the control recalculated and the
    ''' current box refreshed, since the dialog may change Arc's short-circuit current.
    ''' </summary>
    Private Sub ToolStripButtonPFC_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPFC.Click

        Dim ArcFlashCapacitorCalculationsDialog1 As New ArcFlashCapacitorCalculationsDialog

        With ArcFlashCapacitorCalculationsDialog1
            .arc = Arc
            ._main = _main
            If .ShowDialog(Me) = DialogResult.OK Then


                Calc()

                TextBoxExIbf.Text = Math.Round(Arc.Isc, 4)

            End If

        End With
    End Sub
End Class
