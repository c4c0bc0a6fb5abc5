Imports DevExpress.XtraReports.UI

Partial Public Class EIC_Report_Page1_OnePerson_26

    ''' <summary>
    ''' Gives the section headings the certificate's colour (the Color parameter, an ARGB integer),
    ''' as the other page-1 reports of the EIC do.
    ''' </summary>
    Private Sub XrLabel_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles XrLabel178.BeforePrint, XrLabel215.BeforePrint, XrLabel259.BeforePrint, XrLabel282.BeforePrint
        Dim col As Integer = Parameters("Color").Value
        Dim l As XRLabel = sender
        l.BackColor = System.Drawing.Color.FromArgb(col)
    End Sub

End Class
