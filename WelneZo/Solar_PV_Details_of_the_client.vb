''' <summary>
''' The client's details on the solar PV verification certificate.
''' </summary>
Public Class Solar_PV_Details_of_the_client
    Inherits CertificateFieldsPage

    Public Sub New()
        ' Each row of the two-column array pairs a field key with its caption. The array and the
        ' heading go to CertificateFieldsPage, and the rows are listed in display order.
        MyBase.New("DETAILS OF THE CLIENT", New String(,) {
            {"Client_name_Detail", "Client name"},
            {"Address_Detail", "Address"},
            {"Town_Detail", "Town"},
            {"Country_Detail", "County"},
            {"Postcode_Detail", "Postcode"},
            {"Telephone_Detail", "Telephone"},
            {"Mobile_Detail", "Mobile"},
            {"Email_Detail", "Email"}})
    End Sub
End Class
