''' <summary>
''' The certificates register: every certificate that a saved project has registered in the
''' database (UKForms.RegisterCertificates), with its project file, listed for look-up.
''' </summary>
Public Class CertificatesRegistry
    Inherits System.Windows.Forms.Form

    Private ReadOnly Grid As New DataGridView
    ''' <summary>
    ''' A typed table, filled on each Load and bound to the grid.
    ''' </summary>
    Private ReadOnly Certificates As New DataSetUKForms.CertificatesDataTable

    Public Sub New()
        Text = "Certificates registry"
        Size = New Size(1000, 600)
        StartPosition = FormStartPosition.CenterParent
        Grid.Dock = DockStyle.Fill
        Grid.ReadOnly = True
        Grid.AllowUserToAddRows = False
        Grid.AllowUserToDeleteRows = False
        Grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Controls.Add(Grid)
    End Sub

    Private Sub CertificatesRegistry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Any failure in reading or binding is shown as a message, and the grid then stays
            ' empty.
            Dim ta As New DataSetUKFormsTableAdapters.CertificatesTableAdapter
            ta.Fill(Certificates)
            Grid.DataSource = Certificates
            ' Hides the id and association columns. A name that the table lacks is skipped, so no
            ' exception is raised.
            For Each name As String In {"ID", "ProjectFilePathCopy", "OtherStatus", "AssociatedEngeenerID", "AssociatedAddressID", "AssociatedCompanyID"}
                If Grid.Columns.Contains(name) Then Grid.Columns(name).Visible = False
            Next
        Catch ex As Exception
            MessageBox.Show("Cannot read the certificates registry:" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
