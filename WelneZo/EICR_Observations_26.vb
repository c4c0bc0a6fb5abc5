' Builds an observations tab in code: a toolbar for sorting, printing, Excel export and an exclude
' flag sits above a two-page tab pane, with the Observations grid on one page and the declaration
' labels and picture on the other. init must run first, because the toolbar handlers exit while _c
' is Nothing. init copies the certificate's exclude flag and sort index into the toolbar while
' UnderInit is set, so the change events neither write back nor reload. Sort changes reload the
' grid, FillCertificate writes both settings back to the certificate, and Close drops the
' references. Printing turns the grid's data source into a report dataset one row at a time.
Imports System.ComponentModel
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI

''' <summary>
''' The observations tab of a condition report: the sort choice and the observation grid
''' (Observations1), with the declaration (overall assessment) on a second page that
''' Observations.RefreshStatus captions SATISFACTORY or UNSATISFACTORY.
''' </summary>
Public Class EICR_Observations_26
    Inherits UserControl

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripLabelSort As ToolStripLabel
    Friend WithEvents ToolStripComboBoxSort As ToolStripComboBox
    Friend WithEvents ToolStripButtonPrintObservations As ToolStripButton
    Friend WithEvents ToolStripButtonExportExcel As ToolStripButton
    Friend WithEvents ToolStripButtonExcludeFromReport As ToolStripButton
    Friend WithEvents TabPane1 As TabPane
    Friend WithEvents TabNavigationPage1 As TabNavigationPage
    Friend WithEvents TabNavigationPage2 As TabNavigationPage
    Public WithEvents Observations1 As Observations
    Friend WithEvents LabelControlStatus As LabelControl
    Friend WithEvents LabelStatusNote As LabelControl
    Friend WithEvents Inspector_2_Sing As DevExpress.XtraEditors.PictureEdit

    Protected _c As ElectricalOMCommon.ElectricalInstallationConditionReport
    Protected _form As Object
    ''' <summary>
    ''' True only while init runs, so the sort and exclude handlers ignore the values init itself
    ''' assigns.
    ''' </summary>
    Private UnderInit As Boolean

    Public Sub New()
        ToolStrip1 = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        ToolStripLabelSort = New ToolStripLabel("Sort:")
        ToolStripComboBoxSort = New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 220}
        ' The items follow DBObservation.EnumSortingStyle, so the index is the sorting style.
        ToolStripComboBoxSort.Items.AddRange({"None", "Code", "Inspection item", "DB reference and code", "DB reference and inspection item", "Reference and code", "Reference and inspection item"})
        ToolStripButtonPrintObservations = New ToolStripButton("Print observations")
        ToolStripButtonExportExcel = New ToolStripButton("Export to Excel")
        ' CheckOnClick makes each click toggle Checked and raise CheckedChanged, and the handler
        ' for that event writes the flag straight into _c.
        ToolStripButtonExcludeFromReport = New ToolStripButton("Exclude from report") With {.CheckOnClick = True}
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripLabelSort, ToolStripComboBoxSort, New ToolStripSeparator(), ToolStripButtonPrintObservations, ToolStripButtonExportExcel, ToolStripButtonExcludeFromReport})

        Observations1 = New Observations With {.Dock = DockStyle.Fill}
        LabelControlStatus = New LabelControl With {.Dock = DockStyle.Top, .AutoSizeMode = LabelAutoSizeMode.None, .Height = 40, .Text = ""}
        LabelControlStatus.Appearance.Font = New Font("Microsoft Sans Serif", 14.0!, FontStyle.Bold)
        LabelStatusNote = New LabelControl With {.Dock = DockStyle.Top, .AutoSizeMode = LabelAutoSizeMode.None, .Height = 40, .Visible = False,
            .Text = "* An unsatisfactory assessment indicates that dangerous (code C1) and/or potentially dangerous (code C2) conditions have been identified."}
        Inspector_2_Sing = New DevExpress.XtraEditors.PictureEdit With {.Dock = DockStyle.Top, .Height = 80}

        TabPane1 = New TabPane With {.Dock = DockStyle.Fill}
        TabNavigationPage1 = New TabNavigationPage With {.Caption = "Observations"}
        TabNavigationPage2 = New TabNavigationPage With {.Caption = "Declaration"}
        ' Top-docked controls added later are laid out nearer the top. The status label, added
        ' last, therefore sits above the note, and the picture sits below both.
        TabNavigationPage1.Controls.Add(Observations1)
        TabNavigationPage2.Controls.Add(Inspector_2_Sing)
        TabNavigationPage2.Controls.Add(LabelStatusNote)
        TabNavigationPage2.Controls.Add(LabelControlStatus)
        TabPane1.Pages.Add(TabNavigationPage1)
        TabPane1.Pages.Add(TabNavigationPage2)
        TabPane1.SelectedPage = TabNavigationPage1

        ' The toolbar is added after the fill-docked pane, so it is docked first and takes the top
        ' strip, and the pane fills the space left.
        Controls.Add(TabPane1)
        Controls.Add(ToolStrip1)
    End Sub

    Public Sub init(c As ElectricalOMCommon.ElectricalInstallationConditionReport, m As Object, form As Object)
        UnderInit = True
        _c = c
        _form = form
        ToolStripButtonExcludeFromReport.Checked = c.ExcludeObservationsFromReport
        ' A stored value outside the item range, such as 7 with seven items, is skipped and leaves
        ' the combo's selection unchanged.
        If c.ObservationsSorting >= 0 AndAlso c.ObservationsSorting < ToolStripComboBoxSort.Items.Count Then
            ToolStripComboBoxSort.SelectedIndex = c.ObservationsSorting
        End If
        ' The grid is initialised while UnderInit is still True.
        Observations1.init(c, form, Me, m)
        UnderInit = False
    End Sub

    ''' <summary>
    ''' The sort handler passes SelectedIndex, an Integer, which converts implicitly to the enum.
    ''' This works because the combo items follow the enum's order.
    ''' </summary>
    Public Sub reload(sort As ElectricalOMCommon.DBObservation.EnumSortingStyle)
        If _c Is Nothing Then Exit Sub
        Observations1.reload(_c, sort)
    End Sub

    Public Sub FillCertificate()
        If _c Is Nothing Then Exit Sub
        ' CloseEditor commits any cell still being edited, so the value typed there reaches the
        ' data before the certificate is filled.
        Observations1.GridView1.CloseEditor()
        _c.ExcludeObservationsFromReport = ToolStripButtonExcludeFromReport.Checked
        ' SelectedIndex is -1 when nothing is selected, and in that case the stored sort is kept.
        If ToolStripComboBoxSort.SelectedIndex >= 0 Then _c.ObservationsSorting = ToolStripComboBoxSort.SelectedIndex
    End Sub

    ''' <summary>
    ''' After Close, reload and both handlers exit because _c is Nothing.
    ''' </summary>
    Public Sub Close()
        Observations1.Close()
        _c = Nothing
        _form = Nothing
    End Sub

    ''' <summary>
    ''' The observations with their photographs, printed after the certificate pages.
    ''' </summary>
    Public Function getObservationsReport() As XtraReport
        ' The grid's IncludeRectified setting decides whether rectified observations appear in the
        ' printout.
        Return BuildObservationsWithImagesReport(Observations1.GridControl1.DataSource, Observations1.IncludeRectified)
    End Function

    ''' <summary>
    ''' Being Shared, this can build a report from any observation list without an instance of the
    ''' control.
    ''' </summary>
    Friend Shared Function BuildObservationsWithImagesReport(observations As IEnumerable, includeRectified As Boolean) As XtraReport
        Dim ds As New ObservationsWithAttachments
        If observations IsNot Nothing Then
            ' The typed loop variable casts each item, so an item of another type throws. A
            ' Nothing source gives an empty report.
            For Each o As ElectricalOMCommon.DBObservation In observations
                ' For example, with includeRectified False, an observation with Rectified True
                ' gets no row, while Nothing items are always skipped.
                If o Is Nothing OrElse (o.Rectified AndAlso Not includeRectified) Then Continue For
                Dim r = ds.Observation.NewObservationRow()
                r.ItemNo = o.ItemNo
                r.Reference = o.Reference
                r.Observation = o.Observation
                r.InspectionItem = o.InsepctionReferenceText
                r.Outcome = o.ClassificationCode
                r.ObservationColor = ElectricalOMCommon.DBObservation.getCodeColor(o.ClassificationCode).ToArgb
                ' Only the first two attachments reach the report; a third or later one is
                ' ignored.
                If o.Attachments IsNot Nothing AndAlso o.Attachments.Count > 0 Then
                    r.ImageAttachment = ElectricalOMCommon.Functions.ImageToByte(ElectricalOMCommon.Functions.StringToImage(o.Attachments(0).asq), Nothing)
                    r.AttachmentNote = o.Attachments(0).Description
                    If o.Attachments.Count > 1 Then
                        r.ImageAttachment2 = ElectricalOMCommon.Functions.ImageToByte(ElectricalOMCommon.Functions.StringToImage(o.Attachments(1).asq), Nothing)
                        r.AttachmentNote2 = o.Attachments(1).Description
                    End If
                End If
                r.Rectified = o.Rectified
                r.RectifiedNotes = o.FixNotes
                r.RectifiedBy = o.RectifiedBy
                r.RectifiedDate = o.RectifiedDate
                r.RectifiedTxt = o.RectifiedResult
                ds.Observation.AddObservationRow(r)
            Next
        End If
        Dim rep As New ObservationsWithImageReport
        rep.Parameters("Color").Value = Color.White.ToArgb
        ' The Rectified parameter carries the same flag that filtered the rows above.
        rep.Parameters("Rectified").Value = includeRectified
        rep.DataSource = ds
        ' CreateDocument builds the pages before returning, so the preview can show them at once.
        rep.CreateDocument()
        Return rep
    End Function

    Private Sub ToolStripComboBoxSort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxSort.SelectedIndexChanged
        ' Without the UnderInit check, init's own selection would reload the grid before
        ' Observations1.init had run.
        If UnderInit OrElse _c Is Nothing Then Exit Sub
        reload(ToolStripComboBoxSort.SelectedIndex)
    End Sub

    Private Sub ToolStripButtonPrintObservations_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrintObservations.Click
        Dim r = getObservationsReport()
        If r IsNot Nothing Then r.ShowPreview()
    End Sub

    Private Sub ToolStripButtonExportExcel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExportExcel.Click
        Using d As New SaveFileDialog With {.Filter = "Excel (*.xlsx)|*.xlsx", .FileName = "Observations.xlsx"}
            ' A cancelled dialog writes no file.
            If d.ShowDialog(Me) = DialogResult.OK Then Observations1.GridControl1.ExportToXlsx(d.FileName)
        End Using
    End Sub

    Private Sub ToolStripButtonExcludeFromReport_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonExcludeFromReport.CheckedChanged
        If UnderInit OrElse _c Is Nothing Then Exit Sub
        ' The flag is written at once, so it reaches the certificate even if FillCertificate never
        ' runs.
        _c.ExcludeObservationsFromReport = ToolStripButtonExcludeFromReport.Checked
    End Sub
End Class

''' <summary>
''' The observations tab of the earlier condition report; it has the same parts.
''' </summary>
Public Class EICR_Observations
    Inherits EICR_Observations_26
End Class
