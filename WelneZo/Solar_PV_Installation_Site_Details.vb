''' <summary>
''' The installation site's details on the solar PV verification certificate.
''' </summary>
Public Class Solar_PV_Installation_Site_Details
    Inherits CertificateFieldsPage

    Public Sub New()
        ' This uses the same key-and-caption layout as the client page. It adds a ninth row for
        ' the customer supply number, so nine rows are passed here against the client page's
        ' eight.
        MyBase.New("INSTALLATION SITE DETAILS", New String(,) {
            {"Occupier_name_Installation", "Occupier name"},
            {"Address_Installation", "Address"},
            {"Town_Installation", "Town"},
            {"Country_Installation", "County"},
            {"Postcode_Installation", "Postcode"},
            {"Telephone_Installation", "Telephone"},
            {"Mobile_Installation", "Mobile"},
            {"Email_Installation", "Email"},
            {"Customer_Supply_Number_Installation", "Customer supply number (MPAN)"}})
    End Sub
End Class
