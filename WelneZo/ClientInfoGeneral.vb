' Edits the client name, address and post code of the CertificateGeneral held in _cert. Init binds
' the certificate and fills the text boxes, the picker button or the user changes them, and Save
' copies the text back to the certificate. Close clears the reference.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon

Public Class ClientInfoGeneral
    Public _cert As CertificateGeneral

    Public Property Title() As String
        Get
            Return GroupControlClient.Text
        End Get
        Set(ByVal value As String)
            GroupControlClient.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Only this picker sets AssociatedClientID; Save writes back the text alone, so a picked ID
    ''' stays even if the text is edited later.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton2.Click
        Using _c As New ClientsList
        _c.ActSelection = True
        If _c.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim row As DataSetUKForms.ClientRow = _c.GetSelection()
            ' Cancelling, or getting no selected row, leaves the certificate and the fields
            ' unchanged.
            If row IsNot Nothing Then
                Me._cert.AssociatedClientID = row.ID
                TextEditClient.Text = row.Description
                ' For example, "1 High St" and "Leeds" give "1 High St, Leeds".
                TextEditClientAddress.Text = row.Address1 & ", " & row.City
                TextEditPostCode.Text = row.PostCode

            End If

        End If
        End Using
    End Sub

    Public Sub Close()
        Me._cert = Nothing
    End Sub

    Public Sub Init(ByVal _c As CertificateGeneral)
        _cert = _c

        Me.TextEditClient.Text = _cert.P1_Client
        Me.TextEditClientAddress.Text = _cert.P1_ClientAddress
        Me.TextEditPostCode.Text = _cert.P1_ClientPostCode
    End Sub

    Public Sub Save()
        _cert.P1_Client = Me.TextEditClient.Text
        _cert.P1_ClientAddress = Me.TextEditClientAddress.Text
        _cert.P1_ClientPostCode = Me.TextEditPostCode.Text


    End Sub

End Class
