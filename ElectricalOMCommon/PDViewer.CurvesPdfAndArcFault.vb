' Builds PDF reports from the curve viewer and shows or hides groups of cable, CPC and arc fault
' entities in the viewer. getCurvesDetailsPdf turns each curve instance's device and settings into
' a text block. It packs the blocks into columns, enlarges a landscape page in 0.25 steps until
' the columns fit, and prints that page to a new PDF in the reporting directory. getCurvePdf
' prints the viewer's own drawing: either the study frame area, or the drawing extents widened by
' the overlay box. Both return the path of the file they wrote. The toolbar handlers hide their
' entities when the button is checked and do nothing until isLoad is set; the arc fault handler
' also re-applies an IC setting of the last curve instance.
Imports MiviTro.Professional.ActionManagers
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.CommandLine
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ConstantsEnum
Imports MiviTro.Professional.ControlUtilities
Imports MiviTro.Professional.dbCollection
Imports MiviTro.Professional.Dialogs
Imports MiviTro.Professional.Diagnostics
Imports MiviTro.Professional.Forms
Imports MiviTro.Professional.ImportExport
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdColors
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdLinetypes
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdTables
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.render.PlotCommand
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdBlocks
Imports DevExpress.XtraPrinting.Native.Web
Imports DevExpress.XtraRichEdit.Fields.Expression
Imports DevExpress.Utils.Extensions
Imports ElectricalObjectModel
Imports EDDIIntegration
Imports System.Security.Cryptography
Imports DevExpress.Office.Utils
Partial Public Class PDViewer
    Inherits UserControl

    ''' <summary>
    ''' Returns the path of a PDF that lists every counted curve instance as side-by-side text
    ''' columns on a page grown until they fit. The text and frame entities are added to the layout
    ''' of a separate vdDocumentComponent, which is disposed at the end, not to the viewer's layout.
    ''' </summary>
    Public Function getCurvesDetailsPdf() As String

        ' A new GUID name on each call, so every export writes its own file in the reporting
        ' directory.
        Dim toolPdf As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString + Functions.getGUID(False) + ".pdf"

        ' Multiplying by this turns millimetres into hundredths of an inch, e.g. 297 mm becomes
        ' about 1169. In this method it is applied only when the printer paper is set, after the
        ' page has been laid out in millimetres.
        Const mm_per_inch As Double = 3.93701
        ' Base page is 297 by 210 mm, landscape; both sides are multiplied by the scale found
        ' below.
        Dim paper_height As Single = 210 ' mm
        Dim paper_width As Single = 297 ' mm
        ' Used as a spacing unit in several multiples: one or two at the page edges, three between
        ' text columns and four off the column height limit.
        Dim margins_mm As Double = 2.5       ' mm
        Dim dvcDetails As New vdDocumentComponent
        Dim vdLayout As vdLayout = dvcDetails.Document.ActiveLayOut
        ' Ic and InCD carry a digital relay's rating and CT ratio from its first setting to the
        ' curve settings after it; a relay CT setting replaces them partway through.
        Dim Ic As Double = 0
        Dim InCD As Double = 0
        Dim cntdevclean As Integer = 0

        ' Text export flag by default; SpacialTextPdf switches the export to no flags.
        dvcDetails.Document.FileProperties.PDFExportProperties = vdFileProperties.PDFExportPropertiesFlags.DrawTextAsSelected
        If GlobalData.SpacialTextPdf Then
            dvcDetails.Document.FileProperties.PDFExportProperties = vdFileProperties.PDFExportPropertiesFlags.None
        End If
        dvcDetails.Document.FileProperties.DoublePrecision = 3
        ' All device text goes into the single element Report(0); Report(Report.Count - 1) below
        ' always refers to it.
        Dim Report As New List(Of String)
        Report.Add("Devices:" & vbCrLf & "__________________" & vbCrLf & vbCrLf)
        ' Start offset in Report(0) of each curve instance's block, recorded before the block is
        ' appended; used later to cut the text back into per-device pieces.
        Dim linesarrays As New List(Of Integer)
        For Each CurveInstance In CurveViewer1.CurveInstances
            linesarrays.Add(Report(0).Length)
            ' Cleared only for RCCB/RCD devices without settings while the legend hides earth;
            ' such a device then appends nothing, not even the trailing blank lines.
            Dim IsToCount As Boolean = True
            Dim ReportLine As String = ""
            ' Three cases: relay settings (the first setting's selection is a DeviceSettingRelay),
            ' other settings, or no settings at all.
            If CurveInstance.DeviceSettings IsNot Nothing AndAlso CurveInstance.DeviceSettings.Count > 0 Then
                If TypeOf CurveInstance.DeviceSettings(0).Selected Is DeviceIn.DeviceSettingRelay Then
                    Dim RelaySetting As DeviceIn.DeviceSettingRelay = CurveInstance.DeviceSettings(0).Selected

                    cntdevclean += 1

                    ' Header shared by both relay kinds: index, manufacturer | type, then family |
                    ' rating and the Ir worked out from all of the instance's settings.
                    Report(Report.Count - 1) += CurveInstance._index_sld & ". " & RelaySetting.DeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & " | " & RelaySetting.DeviceIn.DeviceFamelyParent.DeviceType.Name & vbCrLf _
                                            & RelaySetting.DeviceIn.DeviceFamelyParent.Name & " | " _
                                            & "In = " & RelaySetting.DeviceIn.RatingForReport(CurveInstance.DeviceSettings) & "A " _
                                            & "(Set to " & RelaySetting.DeviceIn.getIr(CurveInstance.DeviceSettings) & "A)" & vbCrLf

                    ' Non-digital relays report only the first setting's I>, TMS and pickup;
                    ' digital relays walk every setting below.
                    If Not CurveInstance.DeviceIn.DeviceFamelyParent.DigitalRelay Then
                        Report(Report.Count - 1) += "Over current settings:" & vbCrLf _
                                         & "IDMT Pickup Current - I> = " & RelaySetting.Ir & vbCrLf _
                                         & "TMS = " & RelaySetting.TMS & vbCrLf _
                                         & "Pickup x = " & RelaySetting.IrPickUp


                    Else


                        ' RCT holds the latest relay CT setting, needed for the earth fault CT
                        ' line; ECdone lets that line appear once per device, before the first
                        ' earth fault curve met after a CT setting.
                        Dim RCT As DeviceIn.DeviceSettingRelay = Nothing
                        Dim ECdone As Boolean = False
                        For Each setting In CurveInstance.DeviceSettings
                            RelaySetting = setting.Selected
                            ' The first setting writes the In/CT line and seeds Ic and InCD;
                            ' ReportLine is never empty after that, so only the first setting
                            ' takes this branch.
                            If ReportLine = "" Then
                                ReportLine = "In: " & RelaySetting.RelayRating & "A, CT Ratio " & RelaySetting.relayCTPrimary & ":" & RelaySetting.relayCTSecondary & vbCrLf
                                Ic = RelaySetting.RelayRating
                                InCD = RelaySetting.relayCTPrimary / RelaySetting.relayCTSecondary

                            Else
                                If setting.relayCT = True Then
                                    RCT = RelaySetting
                                    Ic = RelaySetting.RelayRating
                                    ' A CT secondary of zero or below gives a ratio of 0, which
                                    ' later suppresses the pickup value.
                                    InCD = If(RelaySetting.relayCTSecondary > 0, RelaySetting.relayCTPrimary / RelaySetting.relayCTSecondary, 0)
                                Else
                                    ' Settings with no relay curve add nothing to the report.
                                    If RelaySetting.relayCurve <> DeviceFamely.EnumRelayType.None Then
                                        If RelaySetting.EFSetting = True AndAlso ECdone = False AndAlso Not RCT Is Nothing Then
                                            ReportLine += "Earth fault In: " & RCT.RelayRating & "A, CT Ratio " & RCT.relayCTPrimary & ":" & RCT.relayCTSecondary & vbCrLf
                                            ECdone = True
                                        End If
                                        ' Trip is rating times the Ir multiple, and pickup is trip
                                        ' divided by the CT ratio, each rounded to 3 decimals.
                                        ' Example: Ic = 5, Ir = 1.2 and CT 400:5 give Trip 6 A and
                                        ' InCD 80, so Pickup 0.075 A. Both are printed only when
                                        ' both are above 0.
                                        Dim Targeted_Ir As Double = RelaySetting.Ir
                                        Dim Trip_current As Double = 0
                                        Dim Pick_up_current As Double = 0


                                        If Ic > 0 Then
                                            Trip_current = Math.Round(Ic * Targeted_Ir, 3)
                                        End If
                                        If InCD > 0 Then
                                            Pick_up_current = Math.Round(Trip_current / InCD, 3)
                                        End If
                                        ' labels(0), (1) and (2) caption the curve, Ir and TMS
                                        ' values for this curve number.
                                        Dim labels() = DeviceIn.RelayReportLabels(CurveInstance.DeviceIn, setting.relay_curve_no, RelaySetting)
                                        Dim CurveTxt As String = If(RelaySetting.EFSetting, "Earth Fault Curve ", "Curve ")

                                        ReportLine += CurveTxt & setting.relay_curve_no & labels(0) & ": " & RelaySetting.CurveText & " | " & labels(1) & ":" & RelaySetting.Ir & " | " _
                                            & labels(2) & ":" & RelaySetting.TMS & DeviceIn.RelayMinOpTimeReportText(RelaySetting) _
                                            & If(Pick_up_current > 0 AndAlso Trip_current > 0, " | Trip:" & Trip_current & "A | Pickup:" & Pick_up_current & "A", "") & vbCrLf

                                    End If
                                End If
                            End If
                        Next
                        ' Appended only after the loop, so a digital relay's lines follow its
                        ' header in setting order.
                        Report(Report.Count - 1) += ReportLine

                    End If

                Else
                    ' Device with settings that are not relay settings: a header, then the
                    ' settings list.
                    cntdevclean += 1


                    Report(Report.Count - 1) += CurveInstance._index_sld & ". " & CurveInstance.DeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & " | " & CurveInstance.DeviceIn.DeviceFamelyParent.DeviceType.Name & vbCrLf _
                                    & CurveInstance.DeviceIn.DeviceFamelyParent.Name

                    ' Instances whose origin is RCD, or RCDIncomer with an adjustable device, show
                    ' RCDAdjustableSettingsText on its own line instead of In and Ir.
                    If CurveInstance.DeviceInOrigin = CurveViewer.CurveInstance.EnumDeviceInOrigin.RCD OrElse (CurveInstance.DeviceInOrigin = CurveViewer.CurveInstance.EnumDeviceInOrigin.RCDIncomer AndAlso CurveInstance.DeviceIn.RCD_Adjustable) Then
                        Report(Report.Count - 1) += vbCrLf & RCDAdjustableSettingsText(CurveInstance) & vbCrLf
                    Else
                        Report(Report.Count - 1) += " | " _
                                    & "In = " & CurveInstance.DeviceIn.Rating & "A " _
                                    & "(Set to Ir = " & CurveInstance.DeviceIn.getIr(CurveInstance.DeviceSettings) & "A)" & vbCrLf
                    End If

                    ' Settings run together on one line, two spaces apart, with no closing break;
                    ' the blank lines added after the instance end the block.
                    For Each setting In CurveInstance.DeviceSettings
                        If setting.IsCharacteristic Then
                            Report(Report.Count - 1) += "Characteristic:" & setting.Selected.GetLabel(setting.Selected.SelectedSettingIndex, CurveInstance.DeviceSettings) & " | " & setting.Name & ":" & setting.Selected.GetValue(setting.Selected.SelectedSettingIndex) & "  "
                        Else
                            Report(Report.Count - 1) += setting.Name & ":" & setting.Selected.GetLabel(setting.Selected.SelectedSettingIndex, CurveInstance.DeviceSettings) + "  "

                        End If
                        ' LT curve and I²t parts are optional: an empty LTCurveText or an I2T of 0
                        ' or below adds nothing.
                        Dim LTCurveTxt As String = DeviceIn.LTCurveText(setting)
                        If LTCurveTxt <> "" Then
                            Report(Report.Count - 1) += LTCurveTxt + "  "
                        End If

                        If setting.Selected.I2T > 0 Then
                            Report(Report.Count - 1) += "I²t Enabled: " & Functions.BoolToYesNo(setting.Selected.I2tEnabled) + "  "
                        End If

                    Next

                End If
            Else
                ' Device without settings: only its rating is printed, or the RCD text.
                cntdevclean += 1
                ' While earth is not shown on the legend, RCCB and RCD devices without settings
                ' are left out of the report.
                If Not CurveViewer1.LegenShowEarth Then
                    If CurveInstance.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCCB OrElse CurveInstance.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD Then
                        IsToCount = False
                    End If
                End If

                If IsToCount Then

                    Report(Report.Count - 1) += CurveInstance._index_sld & ". " & CurveInstance.DeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & " | " & CurveInstance.DeviceIn.DeviceFamelyParent.DeviceType.Name & vbCrLf _
                                    & CurveInstance.DeviceIn.DeviceFamelyParent.Name
                    If CurveInstance.DeviceInOrigin = CurveViewer.CurveInstance.EnumDeviceInOrigin.RCD OrElse (CurveInstance.DeviceInOrigin = CurveViewer.CurveInstance.EnumDeviceInOrigin.RCDIncomer AndAlso CurveInstance.DeviceIn.RCD_Adjustable) Then
                        Report(Report.Count - 1) += vbCrLf & RCDAdjustableSettingsText(CurveInstance) & vbCrLf
                    Else
                        Report(Report.Count - 1) += " | " _
                                    & "In = " & CurveInstance.DeviceIn.Rating & "A" & vbCrLf
                    End If

                End If

            End If
            ' Two line breaks close each printed block so that blocks stay apart once they are
            ' joined into columns.
            If IsToCount Then
                Report(Report.Count - 1) += vbCrLf & vbCrLf
            End If
        Next

        ' Combine all lines
        Dim allText As String = Report(0)
        ' lines gets one entry per non-empty device block, while the header before the first
        ' offset goes into currentLine. With no curve instances, currentLine is the whole text and
        ' lines stays empty.
        Dim lines As List(Of String) = New List(Of String)

        ' Split into lines based on original line break positions
        Dim currentLine As String = allText.Substring(0, If(linesarrays.Count > 0, linesarrays(0), allText.Length))

        ' Each block runs from its own offset to the next offset, or to the end. Example: offsets
        ' 32, 150, 150, 260 over 400 characters give 32–150, 150–260 and 260–400; the empty
        ' 150–150 block of a skipped device is dropped.
        For i As Integer = 0 To linesarrays.Count - 1
            Dim lineStart As Integer = linesarrays(i)
            Dim lineEnd As Integer = If(i + 1 < linesarrays.Count, linesarrays(i + 1), allText.Length)

            If lineEnd > lineStart Then
                lines.Add(allText.Substring(lineStart, lineEnd - lineStart))
            End If
        Next

        ' Word wrap the text to fit within the block
        Dim GetEntityH As Func(Of String, Double) = Function(s As String) As Double

                                                        ' Measures text by building a throwaway vdMText with
                                                        ' the same arguments used when drawing below.
                                                        ' GetEntityH gives the vertical extent of a column
                                                        ' and GetEntityW its horizontal extent.
                                                        Dim vdMText As New vdMText(CurveViewer1.ActiveDoc, s, New gPoint(0, 0), 2)
                                                        vdMText.Update()

                                                        Return vdMText.BoundingBox.Height
                                                    End Function
        Dim GetEntityW As Func(Of String, Double) = Function(s As String) As Double

                                                        Dim vdMText As New vdMText(CurveViewer1.ActiveDoc, s, New gPoint(0, 0), 2)
                                                        vdMText.Update()

                                                        Return vdMText.BoundingBox.Width
                                                    End Function

        Dim wrappedLines As List(Of String) = Nothing
        Dim scale As Double = 1
        ' Tries at most 41 scales, from 1 up to 11 in steps of 0.25; if none fits, the columns
        ' from the last try are drawn anyway.
        For i = 0 To 40
            ' maxW limits a column's height, not its width: page height less four margins, e.g.
            ' 200 mm at scale 1 and 252.5 mm at 1.25.
            Dim maxW As Double = paper_height * scale - 4 * margins_mm
            wrappedLines = New List(Of String)
            Dim currentWrappedLine As String = currentLine
            ' The first block always joins the header column, whatever its height. Each later
            ' block starts a new column only when adding it would make the current column, with
            ' trailing breaks trimmed, taller than maxW.
            Dim first As Boolean = False
            For Each line In lines
                If first AndAlso GetEntityH((currentWrappedLine & line).TrimEnd) > maxW Then
                    wrappedLines.Add(currentWrappedLine)
                    currentWrappedLine = line
                Else
                    currentWrappedLine += line
                End If
                first = True

            Next
            wrappedLines.Add(currentWrappedLine)
            ' find the wit at wichtht minimum as posible
            Dim totalH As Double = 0
            ' totalH sums the column widths plus a three-margin gap after each, matching the x
            ' step used when drawing.
            For Each wrappedLIne In wrappedLines
                totalH += GetEntityW(wrappedLIne.TrimEnd) + (3 * margins_mm)

            Next
            ' Fits when both outer margins plus all columns stay within the page width less one
            ' margin: 294.5 mm at scale 1, 368.75 mm at 1.25. Height and width grow together, so a
            ' larger page also allows taller and therefore fewer columns.
            Dim CalcMaxW As Double = (2 * margins_mm) + totalH

            ' Calculate the second value
            Dim secondValue As Double = (paper_width * scale) - margins_mm

            ' Check if CalcMaxW is less than or equal to secondValue
            If CalcMaxW <= secondValue Then
                Exit For
            Else
                scale += 0.25
            End If
        Next


        ' Draw the text in PDF format
        Dim Pw As Double = paper_width * scale
        Dim ph As Double = paper_height * scale
        ' Left offset of the next column, advanced after each one is drawn.
        Dim x As Double = 0

        For Each line As String In wrappedLines
            ' Each column is anchored at the top left of the scaled page inside two margins and
            ' drawn black; x then moves right by its measured width plus a three-margin gap.
            Dim vdMText As New vdMText(CurveViewer1.ActiveDoc, line, New gPoint(2 * margins_mm + x, ph - (2 * margins_mm)), 2)
            vdMText.PenColor.SystemColor = Color.Black
            vdMText.Update()
            vdLayout.Entities.Add(vdMText)
            x += vdMText.BoundingBox.Width + (3 * margins_mm)
        Next
        ' Zoom runs before the frame rectangle is added.
        vdLayout.ZoomExtents()


        ' Printer of the report document's layout; its printer name is set to the output path.
        Dim pdfPrint As New vdPrint(vdLayout.Printer)
        pdfPrint.PrinterName = toolPdf

        ' Frame around the scaled page, one margin in from each edge. It is drawn along with the
        ' text, so PrintExtents below takes in the page frame and not only the text.
        Dim DrawingArea As New vdRect(vdLayout.Document, New gPoint(margins_mm, margins_mm), Pw - (2 * margins_mm), ph - (2 * margins_mm), 0)
        vdLayout.Entities.Add(DrawingArea)

        vdLayout.Document.Redraw(True)

        ' Converted only here, after Pw and ph were taken from the millimetre values; the paper
        ' stays 297 by 210 mm, and PrintScaleToFit absorbs the scale.
        paper_height = CSng(paper_height * mm_per_inch)
        paper_width = CSng(paper_width * mm_per_inch)
        pdfPrint.paperSize = New Rectangle(0, 0, CInt(paper_width), CInt(paper_height))
        ' Each margin is a fortieth of its side, about 29 across and 21 down for the converted
        ' size.
        pdfPrint.margins.Left = CInt(paper_width / 40)
        pdfPrint.margins.Top = CInt(paper_height / 40)
        pdfPrint.margins.Right = CInt(paper_width / 40)
        pdfPrint.margins.Bottom = CInt(paper_height / 40)
        ' Print window from the extents, then scale to fit the paper, centre, and Update, all
        ' before PrintOut writes the file.
        pdfPrint.PrintExtents()
        pdfPrint.PrintScaleToFit()
        pdfPrint.CenterDrawingToPaper()
        pdfPrint.Update()
        pdfPrint.PrintOut()
        ' Printer and report document are both released; only the path is returned.
        pdfPrint.Dispose()
        dvcDetails.Dispose()


        Return toolPdf

    End Function
    ''' <summary>
    ''' Returns the path of a PDF of the viewer's curve drawing, printed through the active layout's
    ''' printer. A study frame, when present, sets both the paper and the print area; otherwise an
    ''' A4 landscape page with margins of a fortieth of each side prints the drawing extents.
    ''' </summary>
    Public Function getCurvePdf() As String

        Dim toolPdf As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString + Functions.getGUID(False) + ".pdf"
        Dim pdfPrint As New vdPrint(CurveViewer1.ActiveDoc.ActiveLayOut.Printer)
        pdfPrint.PrinterName = toolPdf

        Const mm_per_inch As Double = 3.93701
        Dim paper_height As Single = 210 ' mm
        Dim paper_width As Single = 297 ' mm

        Dim areaboxPaper As vdRect = Nothing


        ' Used only for the page without a frame; the frame branch overwrites both values from
        ' StudyFramePageSize.
        paper_height = CSng(paper_height * mm_per_inch)
        paper_width = CSng(paper_width * mm_per_inch)

        Dim PrintBoxStudyFrame As Box = CurveViewer1.StudyFramePaperBox
        Dim PrintBoxOverlay As Box
        ' Frame branch: the paper is the frame's page size converted the same way, with zero
        ' margins, and the print window is exactly the frame box; the frame is deselected before
        ' printing.
        If PrintBoxStudyFrame IsNot Nothing Then
            CurveViewer1.StudyFrameDeselect()
            Dim ss As SizeF = CurveViewer1.StudyFramePageSize
            paper_width = ss.Width * mm_per_inch
            paper_height = ss.Height * mm_per_inch
            pdfPrint.paperSize = New Rectangle(0, 0, CInt(paper_width), CInt(paper_height))
            pdfPrint.margins.Left = 0
            pdfPrint.margins.Top = 0
            pdfPrint.margins.Right = 0
            pdfPrint.margins.Bottom = 0

            pdfPrint.PrintWindow = PrintBoxStudyFrame
            pdfPrint.PrintScaleToFit()
            pdfPrint.CenterDrawingToPaper()
            pdfPrint.Update()
            pdfPrint.PrintOut()
            pdfPrint.Dispose()

            Return toolPdf
        Else
            pdfPrint.paperSize = New Rectangle(0, 0, CInt(paper_width), CInt(paper_height))
            pdfPrint.margins.Left = CInt(paper_width / 40)
            pdfPrint.margins.Top = CInt(paper_height / 40)
            pdfPrint.margins.Right = CInt(paper_width / 40)
            pdfPrint.margins.Bottom = CInt(paper_height / 40)
            pdfPrint.PrintExtents()

            ' When the viewer has no overlay box, the extents are printed unchanged.
            PrintBoxOverlay = CurveViewer1.OverlayBox
            If PrintBoxOverlay IsNot Nothing Then
                ' ensure the overlay check box self is inside page
                Dim bboxW As Box = New Box(pdfPrint.PrintWindow)
                bboxW.AddBox(PrintBoxOverlay)
                pdfPrint.PrintWindow = bboxW

            End If

            ' Fitting runs after the print window is final, so the overlay is scaled onto the page
            ' as well.
            pdfPrint.PrintScaleToFit()
            pdfPrint.CenterDrawingToPaper()
            pdfPrint.Update()
            pdfPrint.PrintOut()
            pdfPrint.Dispose()
            If Not areaboxPaper Is Nothing Then CurveViewer1.ActiveDoc.Model.Entities.RemoveItem(areaboxPaper)

            Return toolPdf
        End If



    End Function

    ''' <summary>
    ''' Checked hides the cable line and its withstand line and label; unchecked shows them. Returns
    ''' while isLoad is False or when there is no cable line, so the optional entities never change
    ''' without it.
    ''' </summary>
    Private Sub ToolStripButtonShowCableI2t_Click(sender As Object, e As EventArgs) Handles ToolStripButtonShowCableI2t.Click
        If Not isLoad Then Exit Sub
        If CurveViewer1.cableLine Is Nothing Then Exit Sub
        CurveViewer1.cableLine.visibility = Not ToolStripButtonShowCableI2t.Checked
        If CurveViewer1.l_ph_withstand IsNot Nothing Then CurveViewer1.l_ph_withstand.visibility = Not ToolStripButtonShowCableI2t.Checked
        If CurveViewer1.l_ph_withstand_txt IsNot Nothing Then CurveViewer1.l_ph_withstand_txt.visibility = Not ToolStripButtonShowCableI2t.Checked
        CurveViewer1.ActiveDoc.Redraw(True)

    End Sub

    ''' <summary>
    ''' Same pattern for the CPC: the CPC line is required, and the separate and armour lines and
    ''' each withstand line and label change only if they exist.
    ''' </summary>
    Private Sub ToolStripButtonShowCPCI2t_Click(sender As Object, e As EventArgs) Handles ToolStripButtonShowCPCI2t.Click
        If Not isLoad Then Exit Sub
        If CurveViewer1.cpcLine Is Nothing Then Exit Sub
        CurveViewer1.cpcLine.visibility = Not ToolStripButtonShowCPCI2t.Checked
        If CurveViewer1.cpcLine_sep IsNot Nothing Then CurveViewer1.cpcLine_sep.visibility = Not ToolStripButtonShowCPCI2t.Checked
        If CurveViewer1.cpcLine_armour IsNot Nothing Then CurveViewer1.cpcLine_armour.visibility = Not ToolStripButtonShowCPCI2t.Checked
        If CurveViewer1.l_cpc_withstand IsNot Nothing Then CurveViewer1.l_cpc_withstand.visibility = Not ToolStripButtonShowCPCI2t.Checked
        If CurveViewer1.l_cpc_withstand_txt IsNot Nothing Then CurveViewer1.l_cpc_withstand_txt.visibility = Not ToolStripButtonShowCPCI2t.Checked
        If CurveViewer1.l_cpc_withstand_sep IsNot Nothing Then CurveViewer1.l_cpc_withstand_sep.visibility = Not ToolStripButtonShowCPCI2t.Checked
        If CurveViewer1.l_cpc_withstand_txt_sep IsNot Nothing Then CurveViewer1.l_cpc_withstand_txt_sep.visibility = Not ToolStripButtonShowCPCI2t.Checked
        If CurveViewer1.l_cpc_withstand_armour IsNot Nothing Then CurveViewer1.l_cpc_withstand_armour.visibility = Not ToolStripButtonShowCPCI2t.Checked
        If CurveViewer1.l_cpc_withstand_txt_armour IsNot Nothing Then CurveViewer1.l_cpc_withstand_txt_armour.visibility = Not ToolStripButtonShowCPCI2t.Checked
        CurveViewer1.ActiveDoc.Redraw(True)

    End Sub
    ''' <summary>
    ''' Used by the arc fault toggle. Each arc current entity and arc line with its label is hidden
    ''' when the button is checked and shown when unchecked, and any that is Nothing is skipped.
    ''' This method neither checks isLoad nor redraws.
    ''' </summary>
    Public Sub SetArcVisibility()
        If CurveViewer1.Iarc IsNot Nothing Then CurveViewer1.Iarc.visibility = Not ToolStripButtonShowArcFault.Checked
        If CurveViewer1.IarcIncomer IsNot Nothing Then CurveViewer1.IarcIncomer.visibility = Not ToolStripButtonShowArcFault.Checked
        If CurveViewer1.IarcMVMax IsNot Nothing Then CurveViewer1.IarcMVMax.visibility = Not ToolStripButtonShowArcFault.Checked
        If CurveViewer1.IarcMVMin IsNot Nothing Then CurveViewer1.IarcMVMin.visibility = Not ToolStripButtonShowArcFault.Checked

        If CurveViewer1.l_arc IsNot Nothing Then CurveViewer1.l_arc.visibility = Not ToolStripButtonShowArcFault.Checked
        If CurveViewer1.l_arc_txt IsNot Nothing Then CurveViewer1.l_arc_txt.visibility = Not ToolStripButtonShowArcFault.Checked

        If CurveViewer1.l_arc_incomer IsNot Nothing Then CurveViewer1.l_arc_incomer.visibility = Not ToolStripButtonShowArcFault.Checked
        If CurveViewer1.l_arc_txt_incomer IsNot Nothing Then CurveViewer1.l_arc_txt_incomer.visibility = Not ToolStripButtonShowArcFault.Checked

        If CurveViewer1.l_arc_mv_max IsNot Nothing Then CurveViewer1.l_arc_mv_max.visibility = Not ToolStripButtonShowArcFault.Checked
        If CurveViewer1.l_arc_mv_min IsNot Nothing Then CurveViewer1.l_arc_mv_min.visibility = Not ToolStripButtonShowArcFault.Checked
        If CurveViewer1.l_arc_mv_max_txt IsNot Nothing Then CurveViewer1.l_arc_mv_max_txt.visibility = Not ToolStripButtonShowArcFault.Checked
        If CurveViewer1.l_arc_mv_min_txt IsNot Nothing Then CurveViewer1.l_arc_mv_min_txt.visibility = Not ToolStripButtonShowArcFault.Checked

    End Sub
    Private Sub ToolStripButtonShowArcFault_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonShowArcFault.CheckedChanged
        If Not isLoad Then Exit Sub
        SetArcVisibility()
        ' Runs only for study type index 0, and only when the last curve instance has a device
        ' with settings.
        If ToolStripComboBoxStudyType.SelectedIndex = 0 Then

            If CurveViewer1.CurveInstances.Count > 0 AndAlso CurveViewer1.CurveInstances(CurveViewer1.CurveInstances.Count - 1).DeviceIn IsNot Nothing AndAlso CurveViewer1.CurveInstances(CurveViewer1.CurveInstances.Count - 1).DeviceIn.HasSettings Then
                ' Finds the first IC setting of the last instance that the viewer holds in
                ' dic_setting and makes it the active setting. It then replays a left mouse-up
                ' through the viewer's handler as if that setting had been picked, and stops at
                ' the first match. ActiveDevice is set to the last instance for any IC setting,
                ' even when the key is missing.
                For Each setting In CurveViewer1.CurveInstances(CurveViewer1.CurveInstances.Count - 1).DeviceSettings
                    If setting.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.IC Then
                        CurveViewer1.ActiveDevice = CurveViewer1.CurveInstances(CurveViewer1.CurveInstances.Count - 1)
                        If CurveViewer1.ActiveDevice.dic_setting.ContainsKey(setting.Selected) Then
                            CurveViewer1.ActiveSetting = CurveViewer1.ActiveDevice.dic_setting(setting.Selected)
                            CurveViewer1.BaseControl_vdMouseUp(New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0), False)
                            Exit For
                        End If
                    End If
                Next


            End If

        End If
        ' Redraw runs in every case, after the visibility change and any replayed setting.
        CurveViewer1.ActiveDoc.Redraw(True)

    End Sub

    ''' <summary>
    ''' Shows the arc flash locations dialog modally; Using disposes it once it closes.
    ''' </summary>
    Private Sub InfoAboutLocationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InfoAboutLocationsToolStripMenuItem.Click
        Using ArcInfo As New ArcFlashLocationsInfo
            ArcInfo.ShowDialog(Me)
        End Using
    End Sub

End Class
