' Builds the observations page in code: a toolbar with a sort list and a print button, a bold
' status label with a hidden note below it, and the observations grid filling the rest. init puts
' the saved sort index into the list while UnderInit is raised, so the change handler does not
' reload, then hands the certificate to the grid. Later sort changes reload the grid in the chosen
' order. FillCertificate commits any open grid edit and stores the chosen index back. Close
' releases the grid and drops the certificate, after which reload and FillCertificate do nothing.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI

''' <summary>
''' The observations page of the fire alarm inspection: the sort choice, the observation grid
''' (FireAlarm_Inspection_Observations1) and the overall status that its RefreshStatus writes.
''' </summary>
Public Class FireAlarmControl_5_Inspection_Page2_Observations
    Inherits UserControl

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripLabelSort As ToolStripLabel
    Friend WithEvents ToolStripComboBoxSort As ToolStripComboBox
    Friend WithEvents ToolStripButtonPrintObservations As ToolStripButton
    Public WithEvents FireAlarm_Inspection_Observations1 As FireAlarm_Inspection_Observations
    Friend WithEvents LabelControlStatus As LabelControl
    Friend WithEvents LabelControlStatus2 As LabelControl

    ''' <summary>
    ''' Set by init and cleared by Close; reload, FillCertificate and the sort handler all exit
    ''' while it is Nothing.
    ''' </summary>
    Private _c As ElectricalOMCommon.FireAlarm5_Inspection
    ''' <summary>
    ''' True only while init runs, because _c is already set when SelectedIndex is assigned there
    ''' and only this flag stops that assignment from triggering a reload.
    ''' </summary>
    Private UnderInit As Boolean

    Public Sub New()
        ToolStrip1 = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        ToolStripLabelSort = New ToolStripLabel("Sort:")
        ToolStripComboBoxSort = New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 220}
        ' The items follow DBObservation.EnumSortingStyle, so the index is the sorting style.
        ToolStripComboBoxSort.Items.AddRange({"None", "Code", "Inspection item", "DB reference and code", "DB reference and inspection item", "Reference and code", "Reference and inspection item"})
        ToolStripButtonPrintObservations = New ToolStripButton("Print observations")
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripLabelSort, ToolStripComboBoxSort, New ToolStripSeparator(), ToolStripButtonPrintObservations})
        FireAlarm_Inspection_Observations1 = New FireAlarm_Inspection_Observations With {.Dock = DockStyle.Fill}
        LabelControlStatus = New LabelControl With {.Dock = DockStyle.Top, .AutoSizeMode = LabelAutoSizeMode.None, .Height = 30, .Text = ""}
        LabelControlStatus.Appearance.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold)
        LabelControlStatus2 = New LabelControl With {.Dock = DockStyle.Top, .AutoSizeMode = LabelAutoSizeMode.None, .Height = 30, .Visible = False,
            .Text = "* An unsatisfactory status means that defects needing attention have been found."}
        ' Docking is laid out from the last added control back, so the toolbar sits at the very
        ' top, then the status label, then the note, and the Fill grid takes what is left.
        Controls.Add(FireAlarm_Inspection_Observations1)
        Controls.Add(LabelControlStatus2)
        Controls.Add(LabelControlStatus)
        Controls.Add(ToolStrip1)
    End Sub

    Public Sub init(c As ElectricalOMCommon.FireAlarm5_Inspection, m As Object, form As FireAlarm_5_Inspection_TabPage)
        UnderInit = True
        _c = c
        ' A stored index outside 0 to 6, for example -1 or 7, leaves the list as it is. If nothing
        ' was selected, FillCertificate then keeps the stored value, because SelectedIndex stays
        ' -1.
        If c.ObservationsSorting >= 0 AndAlso c.ObservationsSorting < ToolStripComboBoxSort.Items.Count Then
            ToolStripComboBoxSort.SelectedIndex = c.ObservationsSorting
        End If
        FireAlarm_Inspection_Observations1.init(c, form, Me)
        UnderInit = False
    End Sub

    Public Sub reload(sort As ElectricalOMCommon.DBObservation.EnumSortingStyle)
        If _c Is Nothing Then Exit Sub
        FireAlarm_Inspection_Observations1.reload(_c, sort)
    End Sub

    Public Sub FillCertificate()
        If _c Is Nothing Then Exit Sub
        ' Commits a cell still being edited so its value reaches the data before the sort choice
        ' is written back.
        FireAlarm_Inspection_Observations1.GridView1.CloseEditor()
        If ToolStripComboBoxSort.SelectedIndex >= 0 Then _c.ObservationsSorting = ToolStripComboBoxSort.SelectedIndex
    End Sub

    Public Sub Close()
        FireAlarm_Inspection_Observations1.Close()
        _c = Nothing
    End Sub

    ''' <summary>
    ''' The observations with their photographs, printed after the certificate pages.
    ''' </summary>
    Public Function getObservationsReport() As XtraReport
        Return EICR_Observations_26.BuildObservationsWithImagesReport(FireAlarm_Inspection_Observations1.GridControl1.DataSource, FireAlarm_Inspection_Observations1.IncludeRectified)
    End Function

    Private Sub ToolStripComboBoxSort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxSort.SelectedIndexChanged
        If UnderInit OrElse _c Is Nothing Then Exit Sub
        reload(ToolStripComboBoxSort.SelectedIndex)
    End Sub

    Private Sub ToolStripButtonPrintObservations_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrintObservations.Click
        FireAlarm_Inspection_Observations1.getReportFireAlarm().ShowPreview()
    End Sub
End Class
