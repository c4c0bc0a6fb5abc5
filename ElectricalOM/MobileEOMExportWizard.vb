' Gathers the user's choices for an export into a MobileEOMExportOptions. Init must run first: it
' fetches the certificate, walks the tree to count dated and undated test results, and presets the
' controls. WithResults, FromCertificate and BetweenDates turn the radio groups into choices.
' RefreshEnabled, the page skipping, Summary and FinishWizard all read those three properties, so
' their answers stay consistent. On the last page, Next or Finish builds a fresh Options and
' returns OK, and Cancel returns Cancel.
Imports System.ComponentModel
Imports DevExpress.XtraWizard
Imports ElectricalOM.MobileEOMFunctions
Imports ElectricalOMCommon

Public Class MobileEOMExportWizard

    ''' <summary>
    ''' Holds a default instance until FinishWizard replaces it, so after a cancel the caller sees
    ''' the defaults or the last finished choices.
    ''' </summary>
    Friend Options As New MobileEOMExportOptions

    Private _certificate As CertificateBase ' the active/opened certificate, see MobileEOM_CertificateForExport
    Private _dated, _undated As Integer ' counts of the submitted test results that have a date and that have not
    ''' <summary>
    ''' Only meaningful when _dated &gt; 0, since NoteDates overwrites both on the first dated
    ''' result.
    ''' </summary>
    Private _earliest, _latest As Date ' the dates covered by all the submitted test results that have a date

    ''' <summary>
    ''' The counts are not reset here, so a second call adds to those of the first.
    ''' </summary>
    Friend Sub Init(ByVal _main As main, ByVal top_node As Tree.TreeNode)

        _certificate = MobileEOM_CertificateForExport(_main)

        ' without a given node, the first node of the active supply -> to take their dates
        If top_node Is Nothing AndAlso _main.ActiveSupply IsNot Nothing AndAlso _main.ActiveSupply.Nodes.Count > 0 Then
            top_node = _main.ActiveSupply.Nodes(0)
        End If
        ' With no node at all, both counts stay zero and the date editors fall back to Today
        ' below.
        If top_node IsNot Nothing Then NoteDates(top_node)

        ' everything selected by default: the most complete export possible
        RadioGroupWhat.SelectedIndex = 1
        If _certificate IsNot Nothing Then
            RadioGroupSource.SelectedIndex = 1 ' the active/opened certificate
            ' Observations start ticked only for an EICR; for other certificates RefreshEnabled
            ' also disables the box.
            CheckEditObservations.Checked = _certificate.IsEICR()
        Else
            RadioGroupSource.SelectedIndex = 0 ' the submitted test results
        End If
        RadioGroupDates.SelectedIndex = 0 ' all dates
        If _dated > 0 Then
            DateEditFrom.DateTime = _earliest
            DateEditTo.DateTime = _latest
            LabelFound.Text = "The submitted test results of this export were tested from " & _earliest.ToShortDateString() & " to " & _latest.ToShortDateString() & "."
        Else
            DateEditFrom.DateTime = Today
            DateEditTo.DateTime = Today
            LabelFound.Text = "This export has no submitted test results with a date."
        End If
        ' For example, 4 dated and 1 undated result show the date range, then a note that 1 record
        ' is left out of a date range.
        If _undated > 0 Then LabelFound.Text &= ControlChars.NewLine & ControlChars.NewLine & _undated & " submitted test record(s) have no date: between two dates, they are left out."

        RefreshEnabled()

    End Sub

    ''' <summary>
    ''' Recursively runs across the node and all its sub-nodes, counting the tests of each board and circuit it has -> we update the dates they cover
    ''' </summary>
    Private Sub NoteDates(ByVal node As Tree.TreeNode)

        ' Nodes that are not elements add no counts themselves, but their sub-nodes are still
        ' walked below.
        Dim this_element = TryCast(node, element)
        If this_element IsNot Nothing AndAlso this_element.MobileEOM_Test IsNot Nothing Then
            For Each the_test_result In this_element.MobileEOM_Test
                Dim d As Date
                ' A False return means the result has no usable date, so it counts as undated and
                ' does not move the bounds.
                If MobileEOM_TestDate(the_test_result, d) Then
                    ' the early and late dates of all these tests
                    If _dated = 0 OrElse d < _earliest Then _earliest = d
                    If _dated = 0 OrElse d > _latest Then _latest = d
                    _dated += 1
                Else
                    _undated += 1
                End If
            Next
        End If

        For Each sub_node As Tree.TreeNode In node.Nodes ' the sub-nodes, in turn, on to their own sub-nodes and so on
            NoteDates(sub_node)
        Next

    End Sub

    Private ReadOnly Property WithResults() As Boolean
        Get
            Return RadioGroupWhat.SelectedIndex = 1
        End Get
    End Property

    Private ReadOnly Property FromCertificate() As Boolean
        Get
            ' False whenever there is no certificate, so code guarded by it may call _certificate
            ' safely.
            Return WithResults AndAlso _certificate IsNot Nothing AndAlso RadioGroupSource.SelectedIndex = 1
        End Get
    End Property

    Private ReadOnly Property BetweenDates() As Boolean
        Get
            Return WithResults AndAlso RadioGroupDates.SelectedIndex = 1
        End Get
    End Property

    Private Sub RefreshEnabled()

        ' AndAlso short-circuits, so IsEICR is never called on a missing certificate.
        CheckEditObservations.Enabled = FromCertificate AndAlso _certificate.IsEICR() ' the observations of an IR are not an option
        LabelSourceNote.Visible = FromCertificate
        DateEditFrom.Enabled = BetweenDates
        DateEditTo.Enabled = BetweenDates
        LabelFrom.Enabled = BetweenDates
        LabelTo.Enabled = BetweenDates

    End Sub

    Private Sub RadioGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioGroupWhat.SelectedIndexChanged, RadioGroupSource.SelectedIndexChanged, RadioGroupDates.SelectedIndexChanged
        RefreshEnabled()
    End Sub

    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging

        ' The checks run in order, so a jump into PageDates is re-tested by the next line and can
        ' go on to PageDone; going back mirrors this from PageDates to PageSource to PageWhat.
        If e.Direction = Direction.Forward Then
            ' without the test results, the source and the dates are of no use
            If e.Page Is PageSource AndAlso (Not WithResults OrElse _certificate Is Nothing) Then e.Page = PageDates
            If e.Page Is PageDates AndAlso Not WithResults Then e.Page = PageDone
        Else
            If e.Page Is PageDates AndAlso Not WithResults Then e.Page = PageSource
            If e.Page Is PageSource AndAlso (Not WithResults OrElse _certificate Is Nothing) Then e.Page = PageWhat
        End If

        ' The description is set on arrival because it depends on the source chosen on the
        ' previous page.
        If e.Page Is PageDates Then
            If FromCertificate Then
                PageDates.DescriptionText = "The test results of the certificate are exported as they are. Choose the submitted test results of the boards and circuits it does not have, by the date they were tested"
            Else
                PageDates.DescriptionText = "Choose the submitted test results to export by the date they were tested"
            End If
        ElseIf e.Page Is PageDone Then
            LabelSummary.Text = Summary()
        End If

    End Sub

    Private Sub WizardControl1_NextClick(ByVal sender As Object, ByVal e As WizardCommandButtonClickEventArgs) Handles WizardControl1.NextClick

        ' On the last page Next acts as Finish, and Handled stops the control's own navigation.
        If e.Page Is PageDone Then
            e.Handled = True
            FinishWizard()
            Return
        End If

        If e.Page Is PageDates Then
            If BetweenDates Then
                If DateEditFrom.EditValue Is Nothing OrElse DateEditTo.EditValue Is Nothing Then
                    MessageBox.Show("Please give both dates.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Handled = True
                ElseIf DateEditFrom.DateTime.Date > DateEditTo.DateTime.Date Then
                    MessageBox.Show("The first date is after the second one.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Handled = True
                End If
            End If
        End If

    End Sub

    Private Function Summary() As String

        If Not WithResults Then Return "The boards and circuits will be exported, with no certificate information or test results."

        Dim s = "The boards and circuits will be exported with the certificate information and the test results."
        s &= ControlChars.NewLine & ControlChars.NewLine
        ' The same phrase serves both branches, so the date range appears whichever source is
        ' chosen.
        Dim latests = If(BetweenDates, "the latest submitted test results tested from " & DateEditFrom.DateTime.ToShortDateString() & " to " & DateEditTo.DateTime.ToShortDateString(), "the latest submitted test results")
        If FromCertificate Then
            s &= "Test results: those of the active/opened certificate"
            ' Enabled is checked as well, so a ticked box left over for a non-EICR certificate is
            ' not reported.
            If CheckEditObservations.Enabled AndAlso CheckEditObservations.Checked Then s &= ", with its observations and limitations"
            s &= "; for the boards and circuits it does not have, " & latests & "."
        Else
            s &= "Test results: " & latests & "."
        End If

        Return s

    End Function

    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles WizardControl1.FinishClick
        FinishWizard()
    End Sub

    ''' <summary>
    ''' Reached from both Next on PageDone and Finish; a new Options each time leaves nothing from
    ''' an earlier run, and DateFrom/DateTo keep their defaults when no range is used.
    ''' </summary>
    Private Sub FinishWizard()

        Options = New MobileEOMExportOptions
        Options.ExportResults = WithResults
        Options.FromOpenedCertificate = FromCertificate
        ' Requires both FromCertificate and an enabled box, matching what Summary told the user.
        Options.ObservationsFromOpenedCertificate = FromCertificate AndAlso CheckEditObservations.Enabled AndAlso CheckEditObservations.Checked
        Options.UseDateRange = BetweenDates
        If Options.UseDateRange Then
            Options.DateFrom = DateEditFrom.DateTime.Date
            Options.DateTo = DateEditTo.DateTime.Date
        End If

        ' Setting DialogResult closes the form when it is shown modally.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub WizardControl1_CancelClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles WizardControl1.CancelClick
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
