''' <summary>
''' The limitations of a certificate (LimitationsDataSet), printed after its pages.
''' </summary>
Public Class LimitationsXtraReport
    Inherits ListReport

    Public Sub New()
        MyBase.New("LIMITATIONS", "Limitation", New String(,) {
            {"Reference", "Reference", "150", ""},
            {"Type", "Type", "120", ""},
            {"Limitation", "Limitation", "430", ""}}, "Color")
    End Sub
End Class
