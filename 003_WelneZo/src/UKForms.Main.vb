Imports System.ComponentModel
Imports System.Xml.Linq
Imports ElectricalOMCommon
Imports Microsoft.Win32

' The main screen's own start-up and the members the main program and the certificate forms call
' on it: database connection, first run, certificate list, open certificates, imports.
Partial Public Class UKForms
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents AddToRegistryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonConvertToLatestRegulation As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>Adapters shared by every form of the module.</summary>
    Public Shared ClientTA As New DataSetUKFormsTableAdapters.ClientTableAdapter
    Public Shared AddressTA As New DataSetUKFormsTableAdapters.AddressesTableAdapter
    Public Shared CompanyTA As New DataSetUKFormsTableAdapters.CompanyTableAdapter
    Public Shared EngineersTA As New DataSetUKFormsTableAdapters.EngineersTableAdapter
    Public Shared InstrumentTA As New DataSetUKFormsTableAdapters.InstrumentTableAdapter

    ''' <summary>Result of the last database test; the main program keeps the tab closed while False.</summary>
    Public Shared DBConnctionSuccessfull As Boolean

    ''' <summary>Set to leave the spelling check out of the text editors.</summary>
    Public Shared DisableSpellCheck As Boolean

    ''' <summary>The certificate open in this control, Nothing while the list shows.</summary>
    Public ActiveCertificateForm As CertificateForm

    ''' <summary>Certificates open in their own windows (CertificateFormContainer).</summary>
    Public ActiveCertificates As New List(Of System.Windows.Forms.Form)

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub UKForms_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DesignMode Then Return
        LoadCertificates()
    End Sub

    ''' <summary>
    ''' Reads the database folder chosen in DatabaseSettings (registry) into GlobalData, so the
    ''' adapters open the shared file when one is set.
    ''' </summary>
    Public Shared Sub ReadDatabaseFolder()
        Try
            Dim RegCU As RegistryKey = Functions.ValitadeRegistry()
            If RegCU Is Nothing Then Return
            If RegCU.GetValue("UK_Forms_UseFolder") IsNot Nothing Then
                GlobalData.UK_Forms_Folder_Use = CBool(RegCU.GetValue("UK_Forms_UseFolder"))
            End If
            If GlobalData.UK_Forms_Folder_Use AndAlso RegCU.GetValue("UK_Forms_Folder") IsNot Nothing Then
                GlobalData.UK_Forms_Folder = CStr(RegCU.GetValue("UK_Forms_Folder"))
            End If
            If RegCU.GetValue("UK_Forms_Folder_Use_Relative") IsNot Nothing Then
                GlobalData.UK_Forms_Folder_Use_Relative = CBool(RegCU.GetValue("UK_Forms_Folder_Use_Relative"))
            End If
            RegCU.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Tests the database quietly (messages only on failure).</summary>
    Public Sub TestDBConnection()
        ReadDatabaseFolder()
        testConnection(True)
    End Sub

    ''' <summary>
    ''' Opens the database (creating it on first use) and records the result in
    ''' DBConnctionSuccessfull. A failure is always reported; success only when not silent.
    ''' </summary>
    Public Shared Sub testConnection(silent As Boolean)
        Try
            Using conn = UKFormsDatabase.Open()
            End Using
            DBConnctionSuccessfull = True
            If Not silent Then
                MessageBox.Show("Connection to the database was successful." & vbCrLf & UKFormsDatabase.FilePath, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            DBConnctionSuccessfull = False
            MessageBox.Show("Cannot open the UK Forms database:" & vbCrLf & UKFormsDatabase.FilePath & vbCrLf & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Called when the module is first shown: keeps the main window for late-bound calls, reads
    ''' the database folder, creates the database file and its tables when they are missing, and
    ''' puts the saved settings in force.
    ''' </summary>
    Public Sub CheckFirstTime(main As Object)
        _main = main
        ReadDatabaseFolder()
        testConnection(True)
        If DBConnctionSuccessfull Then UKFormsSettings.ApplySavedSettings()
    End Sub

    ''' <summary>Shows the certificates of the active project.</summary>
    Public Sub LoadCertificates()
        Try
            RefreshCerts()
        Catch ex As Exception
            ' No project is open (the project data lookup throws): the list stays empty.
            GridControl1.DataSource = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes the project's certificates to the certificates register of the database, replacing
    ''' what it held for this project.
    ''' </summary>
    Public Sub RegisterCertificates(projectID As String)
        If projectID Is Nothing Then Return
        Dim path As String = Nothing
        Try
            path = _main.FILENAME_PATH
        Catch ex As Exception
        End Try
        Try
            Dim pd As ProjectData = Functions._ProjectData(False)
            Dim ta As New DataSetUKFormsTableAdapters.CertificatesTableAdapter
            ta.DeleteByProjectID(projectID)
            For Each c As CertificateBase In pd.Certificates
                ta.Insert(c.ID, projectID, c.CertificateNumber, CInt(c.Type), c.CertificateDate, Nothing, CInt(c.Status), Nothing, path, Nothing, c.AssociatedEngineerID, c.AssociatedAddressID, c.AssociatedCompanyID, Nothing, Nothing, Nothing, Nothing, c.NextInsepctionDate, c.SetNextInsepctionDate)
            Next
        Catch ex As Exception
            MessageBox.Show("Error registering the certificates:" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Copies what is entered in every open certificate into its certificate object.</summary>
    Public Sub FillAll()
        If ActiveCertificateForm IsNot Nothing Then ActiveCertificateForm.FillAll()
        For Each f As CertificateFormContainer In ActiveCertificates.OfType(Of CertificateFormContainer)()
            If f.CertificateForm IsNot Nothing Then f.CertificateForm.FillAll()
        Next
    End Sub

    ''' <summary>The page set that edits a certificate of this type and edition.</summary>
    Public Shared Function GetCertificateControl(c As CertificateBase) As Control
        Select Case True
            Case TypeOf c Is ElectricalInstallationCertificate
                Select Case c.Category
                    Case CertificateBase.EnumCertificateCategory.EIC_26, CertificateBase.EnumCertificateCategory.EIC_Domestic_26
                        Return New EIC_TabPages_26
                    Case CertificateBase.EnumCertificateCategory.EIC_22, CertificateBase.EnumCertificateCategory.EIC_Domestic_22, CertificateBase.EnumCertificateCategory.EIC_24, CertificateBase.EnumCertificateCategory.EIC_Domestic_24
                        Return New EIC_TabPages_22
                End Select
                Return New EIC_TabPages
            Case TypeOf c Is ElectricalInstallationConditionReport
                If c.Category = CertificateBase.EnumCertificateCategory.EICR_26 OrElse c.Category = CertificateBase.EnumCertificateCategory.EICR_Domestic_26 Then Return New EICR_TabPages_26
                Return New EICR_TabPages
            Case TypeOf c Is MinorWorksCertificate_22
                If c.Category = CertificateBase.EnumCertificateCategory.MinorWorks_26 Then Return New MW_TabPages_26
                Return New MW_TabPages_22
            Case TypeOf c Is MinorWorksCertificate
                Return New MW_TabPages
            Case TypeOf c Is FireAlarm1_Acceptance
                Return New FireAlarm_1_Acceptance_TabPage
            Case TypeOf c Is FireAlarm2_Commissioning
                Return New FireAlarm_2_Commissioning_TabPage
            Case TypeOf c Is FireAlarm3_Design
                Return New FireAlarm_3_Design_TabPage
            Case TypeOf c Is FireAlarm4_DeviceList
                Return New FireAlarm_4_DeviceList_TabPage
            Case TypeOf c Is FireAlarm5_Inspection
                Return New FireAlarm_5_Inspection_TabPage
            Case TypeOf c Is FireAlarm6_Installation
                Return New FireAlarm_6_Installation_TabPage
            Case TypeOf c Is FireAlarm7_Modification
                Return New FireAlarm_7_Modification_TabPage
            Case TypeOf c Is FireAlarm8_Verification
                Return New FireAlarm_8_Verification_TabPage
            Case TypeOf c Is FireAlarm9_Extinguishers
                Return New FireAlarm_9_Extinguishers_TabPage
            Case TypeOf c Is FireAlarm10_Dwelling
                Return New FireAlarm_10_Dwelling_TabPage
            Case TypeOf c Is EmergencyLighting1_Small
                Return New EmergencyLighting_1_Small_TabPage
            Case TypeOf c Is EmergencyLighting3_Inspection
                Return New EmergencyLighting_3_Inspection_TabPage
            Case TypeOf c Is EmergencyLighting4_Large
                Return New EmergencyLighting_4_Large_TabPage
            Case TypeOf c Is Solar_PV_System_Verification_Certificate
                Return New Solar_PV_TabPage
            Case TypeOf c Is BS7909_G3
                Return New BS7909_G3_TabPage
            Case TypeOf c Is BS7909_6kVA
                Return New BS7909_6kVA_Tabpage
            Case TypeOf c Is BS7909_G1
                Return New BS_7909_Tab_Page
        End Select
        Return Nothing
    End Function

    ''' <summary>Opens the certificate of a grid row in place of the list.</summary>
    Public Sub LoadCertificate(rowHandle As Integer)
        Dim c As CertificateBase = TryCast(GridView1.GetRow(rowHandle), CertificateBase)
        If c Is Nothing Then Return
        If ActiveCertificateForm IsNot Nothing Then ActiveCertificateForm.CloseCertificate(False)
        Dim ctrl As Control = GetCertificateControl(c)
        If ctrl Is Nothing Then Return
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim frm As New CertificateForm
            frm.Dock = DockStyle.Fill
            ToolStrip1.Visible = False
            GridControl1.Visible = False
            ToolStripContainer1.ContentPanel.Controls.Add(frm)
            ActiveCertificateForm = frm
            frm.Init(ctrl, c, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' A double click on a certificate row opens it, as Load does.
        If e.Clicks = 2 AndAlso e.RowHandle >= 0 Then LoadCertificate(e.RowHandle)
    End Sub

    ''' <summary>Prints the focused certificate without opening it, as its editor's Print does.</summary>
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        If GridView1.FocusedRowHandle < 0 Then Return
        Dim c As CertificateBase = TryCast(GridView1.GetRow(GridView1.FocusedRowHandle), CertificateBase)
        If c Is Nothing Then Return
        Dim ctrl As Control = GetCertificateControl(c)
        If ctrl Is Nothing Then Return
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim frm As New CertificateForm
            frm.Init(ctrl, c, Me)
            CObj(ctrl).print(False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ToolStripButtonEngineers_Click(sender As Object, e As EventArgs) Handles ToolStripButtonEngineers.Click
        Dim ls As New EngineersList
        ls.ShowDialog()
    End Sub

    Private Sub ToolStripButtonTestInstrumentDevices_Click(sender As Object, e As EventArgs) Handles ToolStripButtonTestInstrumentDevices.Click
        Dim ls As New TestInstrumentDevicesList
        ls.ShowDialog()
    End Sub

    Private Sub ToolStripButtonSubmissions_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSubmissions.Click
        Dim f As New SumbissionStatus
        f.ShowDialog()
    End Sub

    ''' <summary>Text from a MobileEOM file as the editors show it: no Nothing, Windows line breaks.</summary>
    Public Shared Function getFixedMobileEOMText(text As String) As String
        If text Is Nothing Then Return ""
        Return text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
    End Function

    ''' <summary>
    ''' Asks for a MobileEOM export file and returns it as a document; Nothing when none is chosen
    ''' or it cannot be read (reported unless silent).
    ''' </summary>
    Public Shared Function GetMobileEOMXdoc(main As Object, silent As Boolean) As XDocument
        Using dlg As New OpenFileDialog
            dlg.Filter = "MobileEOM Export (*.MobileEOM)|*.MobileEOM;*.bin|All files (*.*)|*.*"
            If dlg.ShowDialog() <> DialogResult.OK Then Return Nothing
            Try
                Return XDocument.Load(dlg.FileName)
            Catch ex As Exception
                If Not silent Then MessageBox.Show("Error opening file:" & vbCrLf & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End Try
        End Using
    End Function

    Private Shared Function XValue(x As XElement, name As String) As String
        If x Is Nothing OrElse x.Element(name) Is Nothing Then Return ""
        Return x.Element(name).Value
    End Function

    Private Shared Function FindAddress(addresses As List(Of XElement), id As String) As XElement
        If addresses Is Nothing OrElse String.IsNullOrEmpty(id) Then Return Nothing
        Return addresses.FirstOrDefault(Function(a) XValue(a, "AddressID") = id)
    End Function

    ''' <summary>
    ''' Adds the clients of an imported job file and their installations to the database; a client
    ''' or installation whose ID is there already is left as it is.
    ''' </summary>
    Public Sub AddClients(xClients As List(Of XElement), xAddresses As List(Of XElement), xInstallations As List(Of XElement), xCounties As List(Of XElement), xTowns As List(Of XElement))
        Dim added As Integer = 0
        For Each cx As XElement In xClients
            Dim id As String = XValue(cx, "ClientID")
            If id.Length = 0 OrElse ClientTA.GetDataByID(id).Count > 0 Then Continue For
            Dim a As XElement = FindAddress(xAddresses, XValue(cx, "MainInstallationID"))
            ClientTA.Insert(id, XValue(cx, "CompanyName"), "", XValue(a, "Telephone"), "", "", "", "", "", "", "", "", "", XValue(a, "PostalCode"), "")
            added += 1
            If xInstallations Is Nothing Then Continue For
            For Each ix As XElement In xInstallations.Where(Function(i) XValue(i, "ClientID") = id)
                Dim iid As String = XValue(ix, "ClientInstallationID")
                If iid.Length = 0 OrElse AddressTA.GetDataByID(iid).Count > 0 Then Continue For
                Dim ia As XElement = FindAddress(xAddresses, XValue(ix, "AddressID"))
                AddressTA.Insert(iid, id, XValue(ix, "InstallationName"), "", "", XValue(ia, "Telephone"), "", "", "", "", "", "", "", "", "", XValue(ia, "PostalCode"), "")
            Next
        Next
        MessageBox.Show("Clients added: " & added, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Adds the contractors of an imported job file as companies, and their engineers; a company or
    ''' engineer whose ID is there already is left as it is.
    ''' </summary>
    Public Sub AddCompanies(xCompanies As List(Of XElement), xEngineers As List(Of XElement), xAddresses As List(Of XElement), xCounties As List(Of XElement), xTowns As List(Of XElement))
        Dim added As Integer = 0
        For Each cx As XElement In xCompanies
            Dim id As String = XValue(cx, "ContractorID")
            If id.Length = 0 OrElse CompanyTA.GetDataByID(id).Count > 0 Then Continue For
            Dim a As XElement = FindAddress(xAddresses, XValue(cx, "AddressID"))
            CompanyTA.Insert(id, XValue(cx, "CompanyName"), "", XValue(a, "Telephone"), "", "", "", "", "", "", "", "", "", XValue(a, "PostalCode"), "", False, False, False, False, "")
            added += 1
            If xEngineers Is Nothing Then Continue For
            For Each ex As XElement In xEngineers.Where(Function(i) XValue(i, "ContractorID") = id)
                Dim eid As String = XValue(ex, "ContractorEngineerID")
                If eid.Length = 0 OrElse EngineersTA.GetDataByID(eid).Count > 0 Then Continue For
                EngineersTA.Insert(eid, id, XValue(ex, "Name"), "", "", "", "", "", "", "", "", "", "", "", "", False, False, False, False, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Next
        Next
        MessageBox.Show("Companies added: " & added, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
