' Lets the user edit a test instrument device's details and warns before unsaved changes are lost.
' On load, the calibration companies are filled and every text, check and spin editor gets a
' change handler that marks the window title with a trailing "*". That star is the only dirty
' flag, and FormClosing reads it to decide whether to prompt. The flag FromCancel chooses between
' a "Save changes?" and a "Cancel changes?" prompt. The expiry date is recomputed from the
' calibrated date plus a number of months and coloured by whether it has passed.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon

Public Class TestInstrumentDeviceEdit
    ''' <summary>
    ''' Set only by the Cancel button and reset in FormClosing, so the next close without Cancel
    ''' asks the save question instead.
    ''' </summary>
    Dim FromCancel As Boolean = False


    Private Sub TestInstrumentDeviceEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        CompanyTableAdapter.FillCalibrationComapnies(DataSetUKForms.Company)
        Functions.SetCulture(True)

        ' Only top-level controls and direct children of GroupBox1 are scanned, so editors in
        ' other containers never mark the form dirty. IsSave takes no arguments; VB's relaxed
        ' delegate conversion lets it handle these events.
        For Each control As Control In Controls
            If TypeOf control Is DevExpress.XtraEditors.TextEdit Then
                AddHandler CType(control, TextEdit).TextChanged, AddressOf IsSave
            ElseIf TypeOf control Is DevExpress.XtraEditors.CheckEdit Then
                AddHandler CType(control, CheckEdit).CheckedChanged, AddressOf IsSave
            End If
        Next


        For Each control As Control In GroupBox1.Controls
            If TypeOf control Is DevExpress.XtraEditors.TextEdit Then
                AddHandler CType(control, TextEdit).TextChanged, AddressOf IsSave
            ElseIf TypeOf control Is DevExpress.XtraEditors.CheckEdit Then
                AddHandler CType(control, CheckEdit).CheckedChanged, AddressOf IsSave
            ElseIf TypeOf control Is DevExpress.XtraEditors.SpinEdit Then
                AddHandler CType(control, SpinEdit).ValueChanged, AddressOf IsSave
            End If
        Next


    End Sub
    ''' <summary>
    ''' The star is appended at most once, so repeated edits do not stack stars.
    ''' </summary>
    Sub IsSave()
        If Me.Text.EndsWith("*") = False Then Me.Text = Me.Text & "*"
    End Sub

    Private Sub TestInstrumentDeviceEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ''''''''''''''''''''''''''''''' Check is Saved
        If Text.EndsWith("*") Then
            If FromCancel = False Then
                Dim res = MessageBox.Show("Save changes?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                ' Cancel keeps the form open. No lets it close with whatever DialogResult is
                ' already set.
                If res = DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                ElseIf res = DialogResult.Yes Then
                    DialogResult = DialogResult.OK
                End If
            Else
                ' Cleared before asking, so if the user stays, a later close by another route gets
                ' the save prompt.
                FromCancel = False
                Dim result As DialogResult = MessageBox.Show("Cancel changes?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If result = DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Text = Text.Replace("*", "")
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        FromCancel = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MonthsForCalibrationSpinEdit_EditValueChanged(sender As Object, e As EventArgs) Handles MonthsForCalibrationSpinEdit.EditValueChanged
        Try
            ' The expiry is the calibrated date plus the chosen months, for example 15 Jan plus 12
            ' months gives 15 Jan of the next year. DateAdd clamps to the month's end, so 31 Jan
            ' plus 1 gives the last day of February. Any exception leaves the old text in place.
            CalibrationExpirationDateTextEdit.Text = DateAdd(DateInterval.Month, Convert.ToDouble(MonthsForCalibrationSpinEdit.Value), CalibratedDateDateEdit.DateTime).ToShortDateString()
            CalibrationExpirationDateTextEdit.Update()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub CalibratedDateDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles CalibratedDateDateEdit.EditValueChanged
        Try
            ' The same sum is repeated here so that changing either input keeps the expiry date in
            ' step.
            CalibrationExpirationDateTextEdit.Text = DateAdd(DateInterval.Month, Convert.ToDouble(MonthsForCalibrationSpinEdit.Value), CalibratedDateDateEdit.DateTime).ToShortDateString()
            CalibrationExpirationDateTextEdit.Update()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CalibrationExpirationDateTextEdit_EditValueChanged(sender As Object, e As EventArgs) Handles CalibrationExpirationDateTextEdit.EditValueChanged
        Try
            ' The text is written in the current culture's short date form; other text throws, and
            ' the colours are then left as they were.
            Dim Dt As Date = DateTime.ParseExact(CalibrationExpirationDateTextEdit.Text, Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, Globalization.CultureInfo.CurrentCulture)
            ' The parsed date has no time part and Today is midnight, so an expiry of today counts
            ' as expired and turns red.
            If Dt <= Today Then
                CalibrationExpirationDateTextEdit.ForeColor = Color.White
                CalibrationExpirationDateTextEdit.BackColor = Color.Red
            Else
                CalibrationExpirationDateTextEdit.ForeColor = Color.White
                CalibrationExpirationDateTextEdit.BackColor = Color.Lime
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SearchLookUpEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles SearchLookUpEdit1.EditValueChanged
        ' The selected company's EditValue is passed as a string, which reloads the engineers list
        ' for that company.
        EngineersTableAdapter.FillByCompanyID(Me.DataSetUKForms.Engineers, CStr(SearchLookUpEdit1.EditValue))
    End Sub

End Class
