' Builds the header data for two reports: the GEMC readers report and the calculation symbols
' report. Each function creates a typed data set and fills it from the project settings held by
' main. The readers function adds one top-frame row and one labels row; the symbols function adds
' one empty contents row and one labels row. Each returns the typed set as a plain DataSet.
Imports Microsoft.Office.Interop.Excel
Imports MiviTro.Geometry
Imports MiviTro.Professional.ComponentOthers
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Constants
Imports PelmeRa.RootContainer
Imports System.ComponentModel
Imports ElectricalOMCommon
Partial Module ReportDataSetFunctions
    Public Function GetGEMCReadersReportDataSet(main As main, dbs As List(Of BoardInfo), Optional FIRE As Boolean = False) As DataSet
        ' Constraint checking is switched off for the whole set, so unique, key and relation rules
        ' are not checked as rows are added.
        Dim ds As GEMCReadersDataSet = New GEMCReadersDataSet With {
            .EnforceConstraints = False
        }
        Dim topFrameRow As GEMCReadersDataSet.TopFrameRow = ds.TopFrame.NewTopFrameRow()
        topFrameRow.Label_Date = "Date"
        topFrameRow.Label_Office = "Company"
        topFrameRow.Label_Engineer = "Designer"
        topFrameRow.Label_Scenario = "Scenario"
        topFrameRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.GEMCReaders) + " report"
        topFrameRow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        topFrameRow.Office = main.Options.ProjectInfoControl1.getFirmOffice
        topFrameRow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        topFrameRow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        topFrameRow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        ' The project date is stored as text in the short date format of the current culture.
        topFrameRow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        topFrameRow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        ds.TopFrame.Rows.Add(topFrameRow)
        Dim LabelsRow As GEMCReadersDataSet.LabelsRow = ds.Labels.NewRow
        With LabelsRow
            .Makeup = "Make-up"
            .Voltage = "Voltage"
            .From = "From"
            ._To = "To"
            .Type = "Type"
            .Remark = "Remarks"
            .CableID = "Cable ID"
            ' The column caption carries the report unit, so a ReportLengthUnit of "m" gives
            ' "Length(m)".
            .Length = "Length(" + element.ReportLengthUnit + ")"
            .method = "Μethod"
            .File_label = main.FILENAME_PATH
            .License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)
            Dim place As String = "Client: "
            ' The project label has two lines: the project title, then the English "Client: "
            ' prefix with the client details. The caption is fixed here, while the symbols report
            ' picks its caption by language.
            .Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title + vbCrLf + place + ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
            .Report_label = reportview.ReportDescription(reportview.EnumReportType.GEMCReaders)
        End With
        ds.Labels.Rows.Add(LabelsRow)
        Return ds
    End Function
    Friend Function GetCalcSymbolsDataSet(main As main, d As DocumentForReport) As DataSet
        Dim ds As ContentReportDataSet = New ContentReportDataSet
        Dim genericRow As ContentReportDataSet.ContentsRow = ds.Contents.NewRow
        ' The contents row gets no values, so the Contents table holds exactly one blank row.
        ds.Contents.Rows.Add(genericRow)
        Dim LabelsRow As ContentReportDataSet.LabelsRow = ds.Labels.NewRow
        With LabelsRow
            .File_label = main.FILENAME_PATH
            .License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)
            ' The Greek caption is the default. The Polish report language is checked first, so it
            ' wins even when lang is "_en". English applies only when the report language is not
            ' Polish.
            Dim place As String = "Πελάτης: "
            If main.getLangReport = ElectricalOM.main.EnumLangReport.Polish Then
                place = "Klient: "
            ElseIf Electrical2OMeditionFunctions.lang = "_en" Then
                place = "Client: "
            End If
            .Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title + vbCrLf + place + ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
            ' The report label comes from the given document's description, not from a fixed
            ' report type.
            .Report_label = d.Description
        End With
        ds.Labels.Rows.Add(LabelsRow)
        Return ds
    End Function
End Module
