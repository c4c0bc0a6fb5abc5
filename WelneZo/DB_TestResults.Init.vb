' Sets up and drives a DevExpress banded grid that shows one distribution board's circuit test
' results, and prints a blank results sheet. Init must run first: it fixes column appearance,
' captions, dropdown editors and the DBRow property each column binds to, and it records the
' columns that start out read-only. SetCertificate then adjusts columns, bands and toolbar items
' to the certificate type and loads that certificate's DB tests into ComboboxDBs. FillDb binds one
' DBTest's rows to the grid and syncs the toolbar with that test's flags. The UnderDBFill and
' UnderRefreshDbs flags bracket these loads so other code in the class can tell a load from a user
' action.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraSpellChecker.Parser
Imports ElectricalOMCommon
Imports ElectricalOMCommon.AllocateTests
Imports ElectricalOMCommon.DB_18_Orig

Partial Public Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Stores the owning form and objects for use elsewhere in the class, then configures the grid
    ''' once; the field bindings set here are what FillDb's data source relies on.
    ''' </summary>
    Public Sub Init(cert_form As CertificateForm, main As Object, EICR_TabPages As Object)
        _main = main
        _certificate_form = cert_form
        _EICR_TabPages = EICR_TabPages
        BandedGridView1.OptionsDetail.EnableMasterViewMode = False
        BandedGridView1.OptionsSelection.EnableAppearanceFocusedRow = True
        BandedGridView1.OptionsSelection.EnableAppearanceFocusedCell = True
        BandedGridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        ' Every column gets centred, single-line cells and loses filtering, sorting, moving and
        ' resizing, so the band layout from the designer and SetCertificate is the only layout the
        ' user sees.
        For Each column As GridColumn In BandedGridView1.Columns
            column.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
            column.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
            column.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.Default
            column.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
            column.AllowSummaryMenu = False
            column.OptionsFilter.AllowFilter = False
            column.OptionsColumn.AllowIncrementalSearch = False
            column.OptionsColumn.AllowMove = False
            column.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
            column.OptionsColumn.AllowFocus = True
            column.OptionsColumn.AllowSize = False
        Next
        'sort of hack for the time being
        RCD_IDn.Visible = GlobalData.RCD2Values
        ' Both RCD time columns end up with the same caption; with a single RCD value only
        ' RCD_5IDn is visible and carries it. The captions below are built from the current text,
        ' so calling Init a second time would add the prefix and suffix again.
        RCD_IDn.Caption = "RCD disconn. time (ms)"
        If Not GlobalData.RCD2Values Then
            RCD_5IDn.Caption = "RCD disconn. time (ms)"
        End If
        'change confusing name "RCD test" for the column header which is actually "RCD time" test
        RCD_Test.Caption = "RCD " & RCD_Test.Caption
        'change the caption of Zs
        Zs.Caption &= " Zs"
        RefreshMapElements()
        Dim combobox As RepositoryItemComboBox

        ' Each dropdown gets its own RepositoryItemComboBox, registered with GridControl1 before
        ' it becomes a column editor. Items are copied from the Data lists through ToArray when
        ' this runs, so later changes to those lists do not reach the editors.
        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.typesOfWiring.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        TypeOfWiring.ColumnEdit = combobox
        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.circuitNos.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        No.ColumnEdit = combobox
        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.RCDIDns.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        RCD_mA.ColumnEdit = combobox

        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.RCDBSENs.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        RCD_BSEN.ColumnEdit = combobox
        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.RCDBTypes.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        RCD_Type.ColumnEdit = combobox
        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.refMethods.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        ReferenceMethod.ColumnEdit = combobox
        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.maxTimes.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        MaxTime.ColumnEdit = combobox
        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.lives.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        Live.ColumnEdit = combobox

        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.bsens.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        OPD_BSEN.ColumnEdit = combobox
        combobox = New RepositoryItemComboBox
        combobox.Items.AddRange(Data.InsulationVoltages.ToArray())
        GridControl1.RepositoryItems.Add(combobox)
        TestVoltage.ColumnEdit = combobox

        ' These column editors are button repository items from the designer, not combo boxes.
        Polarity.ColumnEdit = BUTTONPollarity
        RCD_Test.ColumnEdit = BUTTONRCD_Test
        AFDD.ColumnEdit = BUTTONAFDD_Test
        Fixed.ColumnEdit = BUTTONFixed
        Final_Circuit.ColumnEdit = BUTTONFinalCircuit

        ' FieldName ties each column to a DBRow property of that name; if the name does not match,
        ' the column shows no data once FillDb binds the rows.
        CircuitNotTested.FieldName = "NotTested"
        Observations.FieldName = "ObservationsCount"
        Limitations.FieldName = "LimitationsCount"
        No.FieldName = "CircuitNo"
        Description.FieldName = "Description"
        TypeOfWiring.FieldName = "TypeOfWiring"
        PointsServed.FieldName = "NoOfPointsServed"
        ReferenceMethod.FieldName = "ReferenceMethod"
        Live.FieldName = "Live"
        cpc.FieldName = "cpc"
        MaxTime.FieldName = "maxTime"
        OPD_BSEN.FieldName = "OPD_BSEN"
        OPD_Type.FieldName = "OPD_Type"
        OPD_RATING.FieldName = "OPD_Rating"
        OPD_Capacity.FieldName = "OPD_Capacity"
        RCD_mA.FieldName = "RCD_mA"
        RCD_BSEN.FieldName = "RCD_BSEN"
        RCD_Type.FieldName = "RCD_Type"
        RCD_Rating.FieldName = "RCD_A"
        MaxZs.FieldName = "MaxZs"
        RingR1.FieldName = "RingR1"
        RingRN.FieldName = "RingRN"
        RingR2.FieldName = "RingR2"
        ALL_R1R2.FieldName = "ALL_R1R2"
        ALL_R2.FieldName = "ALL_R2"
        MOhms_LL.FieldName = "MOhms_LL"
        MOhms_LE.FieldName = "MOhms_LE"
        Polarity.FieldName = "Polarity"
        Zs.FieldName = "Zs"
        RCD_IDn.FieldName = "RCD_t_IDn"
        RCD_5IDn.FieldName = "RCD_t_5IDn"
        RCD_Test.FieldName = "RCD_test"
        AFDD.FieldName = "AFDD"
        TestVoltage.FieldName = "InsulationVoltage"

        ' vbCrLf splits these headers over two lines.
        RingR1.Caption = "r1" & vbCrLf & "(Live)"
        RingRN.Caption = "rn" & vbCrLf & "(Neutral)"
        RingR2.Caption = "r2" & vbCrLf & "(cpc)"
        Fixed.Caption = "Fixed/Adjust. F/A"
        EFLI.Caption = "EFLI Zs Ω"
        PSCC.Caption = "PSCC_kA"
        MinP.Caption = "TN) Min PSCC @0.4s kA"
        ' Columns for other certificate types start hidden; SetCertificate shows them again only
        ' for BS7909_G1.
        Final_Circuit.Visible = False
        Fixed.Visible = False
        Adjust.Visible = False
        Phase.Visible = False
        EFLI.Visible = False
        PSCC.Visible = False
        MinP.Visible = False
        ConductedT.Visible = False
        Other.Visible = False
        ' An empty typed list gives the grid the DBRow schema before any board is loaded.
        GridControl1.DataSource = New BindingList(Of DBRow)

        ' Every column in a banded view is a BandedGridColumn, so the cast holds. The list
        ' collects columns whose AllowEdit is already False, except the button and count columns,
        ' and keeps it in a class field for later use.
        For Each column As BandedGridColumn In BandedGridView1.Columns
            If Not column.OptionsColumn.AllowEdit AndAlso column IsNot Polarity AndAlso column IsNot RCD_Test AndAlso column IsNot AFDD AndAlso column IsNot Observations AndAlso column IsNot Limitations AndAlso column IsNot Fixed AndAlso column IsNot Final_Circuit Then
                alloweditColumns.Add(column)
            End If
        Next
    End Sub
    Public Sub SetCertificate(c As CertificateBase)
        ' The VisibleIndex of the ConductedT and Other bands is saved before hiding (-1), so the
        ' BS7909_G1 branch can put them back in their designer positions.
        Dim conductedIndex As Integer = ConductedT.VisibleIndex
        ConductedT.VisibleIndex = -1
        Dim otherIndex As Integer = Other.VisibleIndex
        Other.VisibleIndex = -1
        Final_Circuit.Visible = False
        Fixed.Visible = False
        Adjust.Visible = False
        Phase.Visible = False
        EFLI.Visible = False
        PSCC.Visible = False
        MinP.Visible = False
        ConductedT.Visible = False
        Other.Visible = False
        _cert = c
        ' The unsorted test list is rebuilt on each call and filled only in the Else branch
        ' further down.
        DBTestsNonSorted = New List(Of DBTest)
        ' Chooses the UI by certificate type: an EICR shows the limitation and observation tools,
        ' BS7909_G1 reshapes the grid, and any other type hides those tools and columns.
        If TypeOf c Is ElectricalInstallationConditionReport Then
            ToolStripButtonLimitations.Visible = True
            ButtonObservations.Visible = True
            GeneralLIMitationToolStripMenuItem.Visible = True
        ElseIf TypeOf c Is BS7909_G1 Then
            ConductedT.VisibleIndex = conductedIndex
            Other.VisibleIndex = otherIndex
            ConductedT.Visible = True
            Other.Visible = True
            Fixed.Visible = True
            Adjust.Visible = True
            Final_Circuit.Visible = True
            RCDCircuitScheduleToolStripMenuItem.Visible = False
            OnlyDesignDetailsToolStripMenuItem.Visible = False
            DesignScheduleSelectedToolStripMenuItem.Visible = False
            ToolStripButtonLimitations.Visible = False
            ToolStripButtonInspectionSchedule.Visible = False
            ButtonObservations.Visible = False
            CircuitEditor.Visible = False
            CircuitNotTested.Visible = False
            Observations.Visible = False
            Limitations.Visible = False
            TypeOfWiring.Visible = False
            PointsServed.Visible = False
            OPD_BSEN.Visible = False
            OPD_Capacity.Visible = False
            RCD_BSEN.Visible = False
            RCD_Type.Visible = False
            RCD_Rating.Visible = False
            RCD_IDn.Visible = True

            GridBand1.Visible = False
            gridBand2.Visible = False
            gridBand3.Visible = False
            gridBand6.Visible = False
            gridBand7.Visible = False
            gridBand10.Visible = False
            gridBand11.Visible = False
            gridBand12.Visible = False
            gridBand15.Visible = False
            gridBand16.Visible = False

            ' Reparents columns into other bands. A column placed in the Other or ConductedT band
            ' only shows because those bands were made visible above.
            Fixed.OwnerBand = gridBand5
            Adjust.OwnerBand = gridBand5
            Remarks.OwnerBand = Other
            Final_Circuit.OwnerBand = gridBand14
            Polarity.OwnerBand = ConductedT

            ' MoveTo sets the column's position within the band's own column collection; for
            ' example, RCD_mA becomes the ninth column of gridBand5.
            gridBand5.Columns.MoveTo(8, RCD_mA)
            gridBand13.Columns.MoveTo(0, RCD_Test)
            ConductedT.Columns.MoveTo(0, Polarity)

            RCD_Test.Caption = "Test Button PASS/FAIL"


            Description.MinWidth = 200
            Description.Width = 200
            Fixed.MinWidth = 150
            Fixed.Width = 150
            OPD_Type.Width = 180
            OPD_Type.MinWidth = 180

            Remarks.Caption = "Comments"
            ' Makes the view recalculate after the band and column changes above.
            BandedGridView1.LayoutChanged()
        Else
            ToolStripButtonLimitations.Visible = False
            ButtonObservations.Visible = False
            Limitations.Visible = False
            Observations.Visible = False
            GeneralLIMitationToolStripMenuItem.Visible = False
            AddObservationToolStripMenuItem.Visible = False
            AddLimitationToolStripMenuItem.Visible = False
        End If
        ' With no stored DB tests the list is built by RefreshDBs. Otherwise the stored tests are
        ' loaded while UnderRefreshDbs is True.
        If _cert.getDBTests.Count = 0 Then
            RefreshDBs()
        Else
            UnderRefreshDbs = True
            DicDB_DBTest = New Dictionary(Of db, DBTest)
            For Each test As DBTest In _cert.getDBTests()
                DBTestsNonSorted.Add(test)
                ' Only tests that have rows are offered in the combo box, but every test goes into
                ' DBTestsNonSorted.
                If test.DBRows.Count > 0 Then
                    ComboboxDBs.Items.Add(test)
                End If
                ' The dictionary maps each board to its first non-main test; a later test for the
                ' same board is skipped by ContainsKey. For example, with tests A and B on the
                ' same board, only A is stored.
                If test.db IsNot Nothing AndAlso Not DicDB_DBTest.ContainsKey(test.db) AndAlso Not test.IsMain Then
                    DicDB_DBTest.Add(test.db, test)
                End If
            Next
            UnderRefreshDbs = False
            If ComboboxDBs.Items.Count > 0 Then
                ' The first board is selected after the flag is cleared, so this selection is not
                ' treated as part of the refresh.
                ComboboxDBs.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes dbtest the current board and binds its rows. If forceRefresh is True, the rows are
    ''' rebuilt by SetDBRows(False) first.
    ''' </summary>
    Public Sub FillDb(dbtest As DBTest, forceRefresh As Boolean)
        _dbtest = dbtest

        UnderDBFill = True

        BandedGridView1.BeginUpdate()
        If forceRefresh Then
            dbtest.SetDBRows(False)
        End If
        ' The BindingList constructor wraps the passed list rather than copying it, so grid edits
        ' change dbtest.DBRows directly.
        GridControl1.DataSource = New BindingList(Of DBRow)(dbtest.DBRows)
        ' The empty BeginDataUpdate/EndDataUpdate pair makes the view reload from the new source
        ' while the outer BeginUpdate holds off repainting.
        BandedGridView1.BeginDataUpdate()
        BandedGridView1.EndDataUpdate()
        BandedGridView1.EndUpdate()
        BandedGridView1.LayoutChanged()
        SetTooltipsAndAllowEdit()

        ButtonExclude1.Checked = dbtest.Exclude
        ButtonLockDesign.Checked = dbtest.LockedDesign
        ' Design locking is offered only for tests that are not custom.
        ButtonLockDesign.Enabled = Not dbtest.Custom

        ButtonLockEditing.Checked = dbtest.Islocked

        ' Status is used directly as the item index, so it must be within the combo's item range
        ' or the assignment throws.
        ToolStripComboBoxStatus.SelectedIndex = dbtest.Status
        ' The link button offers the opposite of the current state: a custom test can be
        ' associated with the design network, and a non-custom test can have that association
        ' removed.
        If dbtest.Custom Then
            ButtonLink1.Image = My.Resources.link
            ButtonLink1.Text = "Associate with the design network selection"
        Else
            ButtonLink1.Image = My.Resources.break_link
            ButtonLink1.Text = "Remove association with the design network"
        End If

        ' Called again after the toolbar controls reflect this test's flags, so the tooltips and
        ' edit state match the new button states.
        SetTooltipsAndAllowEdit()

        UnderDBFill = False
    End Sub

    ''' <summary>
    ''' Builds a dataset of one board with key "0" and 25 empty result rows, keyed "0" to "24", and
    ''' shows it as a PDF report.
    ''' </summary>
    Public Sub PrintBlank(allowprint As Boolean)
        Dim results As DBCircuitResultsDataSet = New DBCircuitResultsDataSet
        Dim blankDb As DBCircuitResultsDataSet.DBRow = results.DB.NewDBRow
        blankDb.key = "0"
        For cnt As Integer = 0 To 24
            Dim resultRow As DBCircuitResultsDataSet.ResultRow = CType(results.Result.NewRow, DBCircuitResultsDataSet.ResultRow)
            resultRow.dbkey = blankDb.key
            resultRow.key = CStr(cnt)
            results.Result.AddResultRow(resultRow)
        Next
        results.DB.AddDBRow(blankDb)

        Dim report As DevExpress.XtraReports.UI.XtraReport
        ' RCD2Values takes priority over the certificate type, so a BS7909_G1 certificate still
        ' gets the two-RCD report when that setting is on. The BS7909 report is the only one not
        ' given HasCalc.
        If GlobalData.RCD2Values Then
            report = New DBCircuitResultsReport_18_2RCD
            report.Parameters("HasCalc").Value = False
        ElseIf TypeOf _cert Is BS7909_G1 Then
            report = New BS7909_G2_Report
        Else
            report = New DBCircuitResultsReport_18
            report.Parameters("HasCalc").Value = False
        End If
        report.DataSource = results
        ' Before SetCertificate has run, _cert is Nothing and the report falls back to blue.
        If _cert IsNot Nothing Then
            report.Parameters("Color").Value = _cert.Color.ToArgb
        Else
            report.Parameters("Color").Value = Drawing.Color.Blue.ToArgb
        End If
        Cursor = Cursors.WaitCursor
        ' A GUID name gives each export its own file in the reporting directory. The viewer is
        ' given the path returned by EncryptPDF, with printing allowed or blocked by allowprint.
        Dim filename As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"
        report.ExportToPdf(filename)
        Dim frm As New ReportViewerPdf
        frm._allowprint = allowprint
        frm.reportFile = pdfFunctions.EncryptPDF(filename, frm._allowprint, True)
        Cursor = Cursors.Default
        ' The viewer is modal, so it is disposed only after the user closes it.
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

End Class
