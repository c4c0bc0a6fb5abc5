''' <summary>
''' A dialog for choosing an engineer and one test instrument of each of six kinds: multifunction,
''' Zs, continuity, insulation, earthing electrode and RCD. On load it fills the engineers table and
''' binds each instrument lookup to its own query. Choosing an engineer copies that engineer's
''' default instruments into the six lookups, while Button2 copies the application-wide defaults
''' instead. The field r holds the current engineer row, and a caller that sets it before the form
''' loads gets the engineer lookup fixed to that row and disabled.
''' </summary>
Public Class EngineerInstumets

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Either set by the caller before showing the form, or re-read from the database when the
    ''' engineer selection changes.
    ''' </summary>
    Friend r As DataSetUKForms.EngineersRow

    ''' <summary>
    ''' Rebinds every instrument lookup to fresh query results, so it is called on load and again
    ''' after the instrument list dialog closes.
    ''' </summary>
    Public Sub SettInstruments()
        Dim dtMultifunction = Me.InstrumentTableAdapter.GetDataMultifunction
        Me.SearchLookUpEditMultifunction.Properties.DataSource = dtMultifunction
        Dim dtZs = Me.InstrumentTableAdapter.GetDataZs
        Me.SearchLookUpEditZs.Properties.DataSource = dtZs
        Dim dtContinuity = Me.InstrumentTableAdapter.GetDataContinuity
        Me.SearchLookUpEditContinuity.Properties.DataSource = dtContinuity
        Dim dtInsulation = Me.InstrumentTableAdapter.GetDataInsulation
        Me.SearchLookUpEditInsulation.Properties.DataSource = dtInsulation
        Dim dtEarthingElectrode = Me.InstrumentTableAdapter.GetDataEarthingElectrode
        Me.SearchLookUpEditElectrode.Properties.DataSource = dtEarthingElectrode
        Dim dtRCD = Me.InstrumentTableAdapter.GetDataRCD
        Me.SearchLookUpEditRCD.Properties.DataSource = dtRCD

        ' A preset engineer is selected and locked, so the user cannot switch to another engineer.
        If r IsNot Nothing Then
            SearchLookUpEditEngineers.EditValue = r.ID
            SearchLookUpEditEngineers.Enabled = False
        End If
    End Sub


    Private Sub EngineerInstumets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Filled before SettInstruments runs, so the engineer lookup can show the ID it is given.
        Me.EngineersTableAdapter.Fill(Me.DataSetUKForms.Engineers)
        SettInstruments()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim frm As New TestInstrumentDevicesList
        frm.ShowDialog()
        ' Reloads the lookups so that instruments edited in the list dialog appear, then disposes
        ' the dialog because ShowDialog leaves it open.
        SettInstruments()
        frm.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Overwrites all six selections, whichever engineer is chosen.
        Dim s = UKFormsSettings.GetSettings
        SearchLookUpEditMultifunction.EditValue = s.DefaultInstrumentMultiFunction
        SearchLookUpEditZs.EditValue = s.DefaultInstrumentZs
        SearchLookUpEditContinuity.EditValue = s.DefaultInstrumentContinuity
        SearchLookUpEditInsulation.EditValue = s.DefaultInstrumentInsulationResistance
        SearchLookUpEditElectrode.EditValue = s.DefaultInstrumentEarthingElectrode
        SearchLookUpEditRCD.EditValue = s.DefaultInstrumentRCD
    End Sub

    Private Sub SearchLookUpEditEngineers_EditValueChanged(sender As Object, e As EventArgs) Handles SearchLookUpEditEngineers.EditValueChanged
        ' r is looked up again whenever the selected engineer differs from it.
        ' No match leaves the editors unchanged.
        If r Is Nothing OrElse CStr(r.ID) <> CStr(SearchLookUpEditEngineers.EditValue) Then
            r = Nothing
            ' The ID is passed as a string, and only the first matching row is used.
            Dim eng = UKForms.EngineersTA.GetDataByID(CStr(SearchLookUpEditEngineers.EditValue))
            If eng.Rows.Count > 0 Then
                r = eng.Rows(0)
            End If
        End If

        ' Replaces all six selections, including any the user changed by hand.
        If r IsNot Nothing Then
            SearchLookUpEditMultifunction.EditValue = r.DefaultInstrumentMultiFunction
            SearchLookUpEditZs.EditValue = r.DefaultInstrumentZs
            SearchLookUpEditContinuity.EditValue = r.DefaultInstrumentContinuity
            SearchLookUpEditInsulation.EditValue = r.DefaultInstrumentInsulationResistance
            SearchLookUpEditElectrode.EditValue = r.DefaultInstrumentEarthingElectrode
            SearchLookUpEditRCD.EditValue = r.DefaultInstrumentRCD
        End If
    End Sub
End Class
