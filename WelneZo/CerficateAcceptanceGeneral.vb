' Edits the acceptance section of a CertificateGeneral through on-screen controls. Init copies the
' certificate's acceptance fields into the controls and keeps the object; Save writes the controls
' back into that same object. Init must run before Save, because Save reads _cert without a null
' check. The engineer button fills the name, position and signature fields from an EngineersList
' selection dialog.
Imports System.IO
Imports ElectricalOMCommon

Public Class CerficateAcceptanceGeneral
    Public _cert As CertificateGeneral

    Public Property Title As String
        Get
            Return GroupControlClient.Text
        End Get
        Set(value As String)
            GroupControlClient.Text = value
        End Set
    End Property
    Public Property AcceptanceDetails As String
        Get
            Return LabelControl8.Text
        End Get
        Set(value As String)
            LabelControl8.Text = value
        End Set
    End Property
    Public Property AcceptanceNote As String
        Get
            Return LabelControl11.Text
        End Get
        Set(value As String)
            LabelControl11.Text = value
        End Set
    End Property

    ''' <summary>
    ''' After Close, Save would fail on the cleared reference until Init runs again.
    ''' </summary>
    Public Sub Close()
        Me._cert = Nothing
    End Sub

    Public Sub Init(_c As CertificateGeneral)
        _cert = _c
        MemoEditAcceptanceOnBehalf.Text = _cert.Accept_on_behalf
        Designer_1.Text = _cert.Accept_name
        Position_1.Text = _cert.Accept_possition
        Design_1_Sign_Use.Checked = _cert.Accept1_Sign_use
        ' The Tag holds the signature file path, which is not shown on screen; Save reads it back
        ' from here.
        Designer_1.Tag = _cert.Accept_Sign_File
        Designer_1_Date.DateTime = _cert.Accept_Date
    End Sub

    Public Sub Save()
        _cert.Accept_on_behalf = MemoEditAcceptanceOnBehalf.Text
        _cert.Accept_name = Designer_1.Text
        _cert.Accept_possition = Position_1.Text
        _cert.Accept1_Sign_use = Design_1_Sign_Use.Checked
        _cert.Accept_Sign_File = CStr(Designer_1.Tag)
        ' Converting to a short date string and back drops the time of day, so 14:30 on a date is
        ' saved as midnight; both steps use the current culture.
        _cert.Accept_Date = CDate(Designer_1_Date.DateTime.ToShortDateString)
    End Sub

    Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click
        Dim UserSelectView As New EngineersList
        UserSelectView.ActSelection = True
        If UserSelectView.ShowDialog() = DialogResult.OK Then
            If UserSelectView.GetSelection IsNot Nothing Then
                Designer_1.Text = UserSelectView.GetSelectionFullName
                Position_1.Text = UserSelectView.GetSelection.Qualification
                ' Without SelectionEngineer, the Tag and checkbox keep their earlier values.
                If UserSelectView.SelectionEngineer IsNot Nothing Then
                    Designer_1.Tag = UserSelectView.SelectionEngineer._row.SignatureFile
                    Try
                        ' This only ever ticks the box and never clears it; any error while
                        ' checking the path is ignored.
                        If System.IO.File.Exists(UserSelectView.SelectionEngineer._row.SignatureFile) Then
                            Design_1_Sign_Use.Checked = True
                        End If
                    Catch ex As Exception

                    End Try

                End If

            End If
        End If

    End Sub
End Class
