Imports DevExpress.XtraReports.UI

Partial Public Class FireAlarm10_Dwelling_Report

    ''' <summary>
    ''' Gives the section headings the certificate's colour (the Color parameter, an ARGB integer),
    ''' as the other certificates' reports shade theirs.
    ''' </summary>
    Private Sub XrLabel_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles XrLabel10.BeforePrint, XrLabel3.BeforePrint, XrLabel51.BeforePrint, XrLabel53.BeforePrint, XrLabel76.BeforePrint
        CType(sender, XRLabel).BackColor = System.Drawing.Color.FromArgb(CInt(Parameters("Color").Value))
    End Sub

End Class
