''' <summary>
''' Before each of three header labels prints, sets its background color from the report's "Color"
''' parameter.
''' </summary>
Public Class BS7909_6kVA_Report

    Private Sub Header_BeforePrint(sender As Object, e As ComponentModel.CancelEventArgs) Handles XrLabel27.BeforePrint, XrLabel10.BeforePrint, XrLabel3.BeforePrint
        Dim intColor As Integer = CType(Parameters("Color").Value, Integer)
        ' FromArgb also reads the alpha byte from the integer, so a value whose top byte is zero
        ' gives a transparent background.
        CType(sender, DevExpress.XtraReports.UI.XRLabel).BackColor = System.Drawing.Color.FromArgb(intColor)
    End Sub
End Class
