''' <summary>
''' The progress of a report build: GenReports sets the bar's maximum to the number of checked
''' report nodes and steps it as each report is made.
''' </summary>
Public Class ReportBuilderProgress
    Inherits Form

    Public ProgressBar1 As New ProgressBar

    Public Sub New()
        Me.Text = "Creating reports..."
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(360, 40)
        ProgressBar1.Dock = DockStyle.Fill
        Me.Controls.Add(ProgressBar1)
    End Sub
End Class
