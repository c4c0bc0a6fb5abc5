''' <summary>
''' Lets a caller pick a report period, either as a start and end date range or as a single date
''' with from and to times, and read the choices back through properties wrapping each control. The
''' caller sets ReportName before showing the form, because the OK check depends on it. The by-day
''' radio button drives SetReportType, which is called on load and on every change of that button so
''' that only one group of inputs is enabled. OK closes the form with DialogResult.OK only after the
''' FastLog parameter count passes.
''' </summary>
Public Class DateSelectionForm

    Private _ReportName As String  ''' Holds the report name to send to the receiving form

    Public Property StartDate() As DateTime
        Get
            Return dtpStartDate.Value
        End Get
        Set(ByVal value As DateTime)
            dtpStartDate.Value = value
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            Return dtpEndDate.Value
        End Get
        Set(ByVal value As DateTime)
            dtpEndDate.Value = value
        End Set
    End Property

    Public Property SingleDate() As DateTime
        Get
            Return dtpDate.Value
        End Get
        Set(ByVal value As DateTime)
            dtpDate.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the combo box text as typed or selected, unparsed, so callers must validate the time
    ''' format themselves.
    ''' </summary>
    Public Property FromTime() As String
        Get
            Return cbxFrom.Text
        End Get
        Set(ByVal value As String)
            cbxFrom.Text = value
        End Set
    End Property

    Public Property ToTime() As String
        Get
            Return cbxTo.Text
        End Get
        Set(ByVal value As String)
            cbxTo.Text = value
        End Set
    End Property

    Public Property ByDay As Boolean
        Get
            Return rbnByDay.Checked
        End Get
        Set(ByVal value As Boolean)
            rbnByDay.Checked = value
        End Set
    End Property

    Public Property ReportName() As String
        Get
            Return _ReportName
        End Get
        Set(ByVal value As String)
            _ReportName = value
        End Set
    End Property

    Private Sub DateSelectionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Syncs the enabled controls with the radio button's initial state, since CheckedChanged
        ' may not fire before the form is shown.
        SetReportType(rbnByDay.Checked)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Comprobar que se ha seleccionado al menos un parámetro para el FastLog
        If (ReportName = "FastLog" AndAlso clbFastLog.CheckedItems.Count < 1) OrElse clbFastLog.CheckedItems.Count > 6 Then
            MessageBox.Show("Please select at least 1 and up to 6 parameters do be shown on the report.", "Select parameters", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Setting DialogResult lets the ShowDialog caller tell OK from a plain close.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub rbnByDay_CheckedChanged(sender As Object, e As EventArgs) Handles rbnByDay.CheckedChanged
        SetReportType(rbnByDay.Checked)
    End Sub
    ''' <summary>
    ''' True enables the date range inputs and disables the single-date and time inputs; False does
    ''' the opposite.
    ''' </summary>
    Private Sub SetReportType(showByDay As Boolean)
        lblStartDate.Enabled = showByDay
        lblEndDate.Enabled = showByDay
        dtpStartDate.Enabled = showByDay
        dtpEndDate.Enabled = showByDay
        lblDate.Enabled = Not showByDay
        lblFrom.Enabled = Not showByDay
        lblTo.Enabled = Not showByDay
        dtpDate.Enabled = Not showByDay
        cbxFrom.Enabled = Not showByDay
        cbxTo.Enabled = Not showByDay
    End Sub

End Class
