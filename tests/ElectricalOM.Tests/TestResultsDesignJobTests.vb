' Runs a new installation certificate inside a certificate form joined to a project's UK
' certificates tab, and works its schedule of test results for the design board that is not the
' main one. The test unlocks the design, types a description through the grid's editor, and adds a
' circuit by hand. It then refreshes from the design and cleans the manual entries, checking row
' counts, row identity and the confirmation text after each step.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports ElectricalOMCommon
Imports Xunit

''' <summary>A certificate's schedule of test results for a board of the project's design network.</summary>
Public Class TestResultsDesignJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' With the board's design unlocked, a description typed over the design's stays when the board
    ''' is refreshed from the design, and so does a circuit inserted by hand; Clean then removes that
    ''' circuit and keeps the design's.
    ''' </summary>
    <Fact>
    Public Sub CleanRemovesTheCircuitsAddedByHandAndRefreshKeepsTypedValues()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                texts.AddRange(Answering(Of Form)(Sub() project.SetUKFormAddin(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() project.UKFormsEnter(project.TabUKForms, EventArgs.Empty), Nothing))
                Dim uk = CType(Member(project, "UKForms"), WelneZo.UKForms)
                Dim c = WelneZo.UKForms.NewCertificate(WelneZo.CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallation, False)
                ' Using disposes the certificate form when the test ends, even if an assertion
                ' fails.
                Using frm As New WelneZo.CertificateForm
                    Dim ctrl = WelneZo.UKForms.GetCertificateControl(c)
                    texts.AddRange(Answering(Of Form)(Sub() frm.Init(ctrl, c, uk), Nothing))
                    Dim results = Ctl(Of WelneZo.DB_TestResults)(ctrl, "DB_TestResults1")
                    Dim board = CType(net.Supply.Nodes(0), db)
                    ' Single throws unless the certificate holds exactly one non-main board test
                    ' for this board.
                    Dim test = c.getDBTests.Single(Function(t) t.db Is board AndAlso Not t.IsMain)
                    Ctl(Of ToolStripComboBox)(results, "ComboboxDBs").SelectedItem = test
                    Dim view = Ctl(Of BandedGridView)(results, "BandedGridView1")
                    Dim designRows = test.DBRows.Count
                    Dim circuit = test.DBRows.Single(Function(r) r.element Is net.SinglePhase)

                    ' The lock button toggles, and a new certificate starts locked, so one click
                    ' leaves the design unlocked.
                    Ctl(Of ToolStripButton)(results, "ButtonLockDesign").PerformClick()
                    Assert.False(test.LockedDesign)
                    view.FocusedRowHandle = test.DBRows.IndexOf(circuit)
                    ' The edit goes through the grid's active editor, the same path as typing,
                    ' instead of setting the row field directly.
                    view.FocusedColumn = Ctl(Of GridColumn)(results, "Description")
                    view.ShowEditor()
                    view.ActiveEditor.EditValue = "Cooker"
                    view.CloseEditor()
                    ' The menu item inserts a single-phase circuit by hand, so the count grows by
                    ' one over the design's rows.
                    Ctl(Of ToolStripMenuItem)(results, "SinglePhaseToolStripMenuItem").PerformClick()
                    Assert.Equal(designRows + 1, test.DBRows.Count)

                    ' The refresh and the clean each ask for confirmation; Confirming returns the
                    ' texts of those boxes, which are checked below.
                    texts.AddRange(CableListJobTests.Confirming(Sub() Ctl(Of ToolStripButton)(results, "ButtonRefresh").PerformClick()))
                    Assert.Equal(designRows + 1, test.DBRows.Count)
                    ' Assert.Same shows that the refresh kept the same row object for the design
                    ' circuit, so the typed "Cooker" is the row's own value.
                    Assert.Same(circuit, test.DBRows.Single(Function(r) r.element Is net.SinglePhase))
                    Assert.Equal("Cooker", circuit.Description)

                    texts.AddRange(CableListJobTests.Confirming(Sub() Ctl(Of ToolStripButton)(results, "ToolStripButtonCleanManualEntries").PerformClick()))
                    Assert.Equal(designRows, test.DBRows.Count)
                    ' The Custom flag marks rows entered by hand; after Clean, only the design's
                    ' rows remain.
                    Assert.DoesNotContain(test.DBRows, Function(r) r.Custom)
                    Assert.Contains("Remove manually added circuits: Please confirm", texts)
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                End Using
            End Sub)
    End Sub

End Class
