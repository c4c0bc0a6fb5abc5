Imports ElectricalOM.GeneralFunctions
Imports ElectricalOMCommon.PanelSchedule
Imports System.Drawing.Printing
Imports ElectricalOM.frmPSPanelsScheduleV2

Public Class ShortCircuitReport
    

    ''' <summary>
    ''' The report Tag carries the on-screen TableLayoutPanel; BeforePrint hides it and AfterPrint
    ''' shows it again, so both handlers must read the same Tag.
    ''' </summary>
    Private Sub ShortCircuitReport_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles MyBase.BeforePrint

        'August 2017 to fix issue after moving report to use ExpandableGridView Architecture
        'same as close up schematics
        Dim tblLayout As TableLayoutPanel = CType(sender, DevExpress.XtraReports.UI.XtraReport).Tag
        If Not tblLayout Is Nothing Then
            tblLayout.Visible = False
            Dim _Form As frmPSPanelsScheduleV2 = tblLayout.FindForm

            Dim titlepanel As ExpandableGridView.ChartsLegendsScenariosPanel = _Form.GetTitlePanel()
            ' Add the title panel only when it is absent, so repeated prints do not add it twice.
            If Not _Form.TitlesContainer.Controls.Contains(titlepanel) Then _Form.TitlesContainer.Controls.Add(titlepanel)
            titlepanel.Visible = True

            Dim _chartsctrls = _Form.GetChartsControlsCollection()
            For Each ctrl In _chartsctrls
                'MAR2015 do all the charts cos some seem to lose thier controlbox 
                ctrl.legend.Visible = True
            Next

            Dim _chartgrid = _Form.GetChartsGridCollection()
            For Each trgrid In _chartgrid
                trgrid.Visible = True
            Next

            Dim _chartshapes = _Form.GetChartsShapesCollection()
            ' Shapes from every chart are gathered so the ID labels are coloured once, after all
            ' charts are coloured.
            Dim _shapes As New List(Of AxvFlowShape) 'MAR2016
            For Each cs In _chartshapes
                If cs.shapes IsNot Nothing Then
                    _Form.PlanDesign.AddShapesToVDrawObject(cs.shapes)
                End If
                ' Colouring uses the current text of each chart's peak value boxes.
                cs.ColourShapes(cs.semilogMainPeakValue.Text, cs.halfCycleMainPeak.Text)
                If cs.shapes IsNot Nothing Then _shapes.AddRange(cs.shapes)
            Next
            _Form.PlanDesign.ShapeIDForm.ColourIDLabels(_shapes)


        End If

    End Sub
    Private Sub ShortCircuitReport_AfterPrint(sender As Object, e As System.EventArgs) Handles MyBase.AfterPrint

        'Fix Image Visibility BetweenSchematics and Report
        'Need to do this after each print in order to not interfere with other image positioning 
        Dim tblLayout As TableLayoutPanel = CType(sender, DevExpress.XtraReports.UI.XtraReport).Tag
        If Not tblLayout Is Nothing Then
            ' Runs after every print so the panel is visible on screen again.
            tblLayout.Visible = True

        End If

    End Sub

End Class
