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

    ''' <summary>
    ''' The certificate that CreateCertificate's choice names: the tree child is a certificate type under
    ''' a BS 7671 edition (the combo picks domestic or commercial) or a category under a fire alarm or
    ''' emergency lighting standard. Nothing where the program has no certificate of that kind.
    ''' </summary>
    Public Shared Function NewCertificate(standard As CreateCertificate.EnumStandard, tag As Integer, domestic As Boolean) As CertificateBase
        Dim c As CertificateBase = Nothing
        Select Case standard
            Case CreateCertificate.EnumStandard.BS7671_2018, CreateCertificate.EnumStandard.BS7671_2022, CreateCertificate.EnumStandard.BS7671_2024, CreateCertificate.EnumStandard.BS7671_2026
                Dim ed As Integer = Array.IndexOf({CreateCertificate.EnumStandard.BS7671_2018, CreateCertificate.EnumStandard.BS7671_2022, CreateCertificate.EnumStandard.BS7671_2024, CreateCertificate.EnumStandard.BS7671_2026}, standard)
                Select Case CType(tag, CertificateBase.EnumCertificateType)
                    Case CertificateBase.EnumCertificateType.ElectricalInstallation
                        c = New ElectricalInstallationCertificate
                        c.Category = If(domestic, {CertificateBase.EnumCertificateCategory.EIC_Domestic, CertificateBase.EnumCertificateCategory.EIC_Domestic_22, CertificateBase.EnumCertificateCategory.EIC_Domestic_24, CertificateBase.EnumCertificateCategory.EIC_Domestic_26}, {CertificateBase.EnumCertificateCategory.EIC, CertificateBase.EnumCertificateCategory.EIC_22, CertificateBase.EnumCertificateCategory.EIC_24, CertificateBase.EnumCertificateCategory.EIC_26})(ed)
                    Case CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport
                        c = New ElectricalInstallationConditionReport
                        c.Category = If(domestic, {CertificateBase.EnumCertificateCategory.EICR_Domestic, CertificateBase.EnumCertificateCategory.EICR_Domestic_22, CertificateBase.EnumCertificateCategory.EICR_Domestic_24, CertificateBase.EnumCertificateCategory.EICR_Domestic_26}, {CertificateBase.EnumCertificateCategory.EICR, CertificateBase.EnumCertificateCategory.EICR_22, CertificateBase.EnumCertificateCategory.EICR_24, CertificateBase.EnumCertificateCategory.EICR_26})(ed)
                    Case CertificateBase.EnumCertificateType.MinorWork
                        c = If(ed = 0, New MinorWorksCertificate, New MinorWorksCertificate_22)
                        c.Category = {CertificateBase.EnumCertificateCategory.MinorWorks, CertificateBase.EnumCertificateCategory.MinorWorks_22, CertificateBase.EnumCertificateCategory.MinorWorks_24, CertificateBase.EnumCertificateCategory.MinorWorks_26}(ed)
                End Select
                If c IsNot Nothing Then c.Type = CType(tag, CertificateBase.EnumCertificateType)
            Case CreateCertificate.EnumStandard.BS5839_1_2017, CreateCertificate.EnumStandard.BS5839_6_2019, CreateCertificate.EnumStandard.BS5839_1_2025
                Select Case CType(tag, CertificateBase.EnumCertificateCategory)
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_ACCEPTANCE : c = New FireAlarm1_Acceptance
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_COMMISSIONING : c = New FireAlarm2_Commissioning
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_Design : c = New FireAlarm3_Design
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_DeviceList : c = New FireAlarm4_DeviceList
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_Inspection : c = New FireAlarm5_Inspection
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_Installation : c = New FireAlarm6_Installation
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_Modification : c = New FireAlarm7_Modification
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_Verification : c = New FireAlarm8_Verification
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_Extinguishers : c = New FireAlarm9_Extinguishers
                    Case CertificateBase.EnumCertificateCategory.FireAlarm_Dwelling : c = New FireAlarm10_Dwelling
                End Select
                If c IsNot Nothing Then
                    c.Type = CertificateBase.EnumCertificateType.FireDetection
                    c.Category = CType(tag, CertificateBase.EnumCertificateCategory)
                    If standard = CreateCertificate.EnumStandard.BS5839_1_2025 Then c.FireAlarmStandard = CertificateBase.EnumFireAlarmStandard.BS5839_1_2025
                End If
            Case CreateCertificate.EnumStandard.BS_5256_1_2017, CreateCertificate.EnumStandard.BS5266_1_2025
                Select Case CType(tag, CertificateBase.EnumCertificateCategory)
                    Case CertificateBase.EnumCertificateCategory.EmergencyLightingSmall : c = New EmergencyLighting1_Small
                    Case CertificateBase.EnumCertificateCategory.EmergencyLightingInspection : c = New EmergencyLighting3_Inspection
                    Case CertificateBase.EnumCertificateCategory.EmergencyLightingLarge : c = New EmergencyLighting4_Large
                End Select
                If c IsNot Nothing Then
                    c.Type = CertificateBase.EnumCertificateType.EmergencyLighting
                    c.Category = CType(tag, CertificateBase.EnumCertificateCategory)
                    If standard = CreateCertificate.EnumStandard.BS5266_1_2025 Then c.EmergencyLightingStandard = CertificateBase.EnumEmergencyLightingStandard.BS5266_1_2025
                End If
        End Select
        Return c
    End Function

    ''' <summary>Creates a certificate in the project from CreateCertificate and opens it.</summary>
    Private Sub ToolStripButtonCreate_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCreate.Click
        Dim f As New CreateCertificate
        ' The chosen form is kept as it is chosen: under Mono the tree forgets its selection with its handle when the dialog closes.
        Dim chosen As TreeNode = Nothing
        AddHandler f.TreeView1.AfterSelect, Sub(s, ev) chosen = ev.Node
        If f.ShowDialog(Me) <> DialogResult.OK OrElse chosen Is Nothing OrElse chosen.Parent Is Nothing Then Return
        Dim c As CertificateBase = NewCertificate(CType(chosen.Parent.Tag, CreateCertificate.EnumStandard), CInt(chosen.Tag), f.ComboBoxCategory.SelectedIndex = 0)
        If c Is Nothing Then
            MessageBox.Show("This certificate is not available", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        c.ID = Functions.getGUID(False)
        c.CertificateNumber = f.TextBoxNo.Text
        c.CertificateDescription = f.TextBoxName.Text
        c.CertificateDate = f.DateTimePicker1.Value
        c.ProjectID = f.TextBoxProjectID.Text
        c.TwoPagesDBSchedule = f.CheckBox2pages.Checked
        c.PortaidDBSchedule = f.CheckBoxPortraid.Checked
        c.ReducedEICInspectionItems = f.CheckBoxReducedEICInspection.Checked
        c.AssociatedClientID = TryCast(f.SearchLookUpEdit1.EditValue, String)
        c.AssociatedAddressID = TryCast(f.SearchLookUpEdit2.EditValue, String)
        c.AssociatedEngineerID = TryCast(f.SearchLookUpEdit3.EditValue, String)
        c.AssociatedCompanyID = TryCast(f.SearchLookUpEdit4.EditValue, String)
        c.Status = CertificateBase.CertificateStatus.Draft
        c.Init()
        SetDataFromDatabase(c, Nothing, Nothing, Nothing, Nothing)
        Functions._ProjectData(False).Certificates.Add(c)
        RefreshCerts()
        _main.is_save()
        For i As Integer = 0 To GridView1.RowCount - 1
            If GridView1.GetRow(i) Is c Then
                LoadCertificate(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Adds a copy of the focused certificate on the newest edition its type has.</summary>
    Private Sub ConvertToLatestRegToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConvertToLatestRegToolStripMenuItem.Click, ToolStripButtonConvertToLatestRegulation.Click
        If GridView1.FocusedRowHandle < 0 Then Return
        Dim c As CertificateBase = TryCast(GridView1.GetRow(GridView1.FocusedRowHandle), CertificateBase)
        Dim cr As CertificateBase = Nothing
        If TypeOf c Is MinorWorksCertificate AndAlso c.Category <> CertificateBase.EnumCertificateCategory.MinorWorks_26 Then
            cr = CType(c, MinorWorksCertificate).ConvertTo2026
        ElseIf Not c Is Nothing AndAlso Not c.IsEmergencyLighting2025 Then
            If TypeOf c Is EmergencyLighting1_Small Then cr = CType(c, EmergencyLighting1_Small).ConvertTo2025
            If TypeOf c Is EmergencyLighting3_Inspection Then cr = CType(c, EmergencyLighting3_Inspection).ConvertTo2025
            If TypeOf c Is EmergencyLighting4_Large Then cr = CType(c, EmergencyLighting4_Large).ConvertTo2025
        End If
        If cr Is Nothing Then
            MessageBox.Show("This certificate is already on the latest regulation", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        cr.UnlockDBTests()
        Functions._ProjectData(False).Certificates.Add(cr)
        RefreshCerts()
        _main.is_save()
    End Sub

    ''' <summary>
    ''' Hands the focused certificate's circuit test results to the design: each row tied to a design
    ''' circuit goes first in that circuit's submitted tests, where length estimates read them.
    ''' </summary>
    Private Sub SubmitTestResultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubmitTestResultsToolStripMenuItem.Click
        If GridView1.FocusedRowHandle < 0 Then Return
        Dim c As CertificateBase = TryCast(GridView1.GetRow(GridView1.FocusedRowHandle), CertificateBase)
        If c Is Nothing OrElse c.DBTests Is Nothing Then Return
        FillAll()
        Dim n As Integer = 0
        For Each t As DBTest In c.DBTests
            For Each r As DBRow In t.DBRows
                Dim el As element = r.element
                If el Is Nothing Then Continue For
                If el.MobileEOM_Test Is Nothing Then el.MobileEOM_Test = New List(Of DBRow)
                el.MobileEOM_Test.Insert(0, r.Clone(el, t))
                n += 1
            Next
        Next
        If n > 0 Then _main.is_save()
        MessageBox.Show("Test results submitted: " & n, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub EstimateLengthsFromSumbitedTestResultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstimateLengthsFromSumbitedTestResultsToolStripMenuItem.Click
        _main.GlobalEstimateLengthFromTestResults()
    End Sub

    Private Sub GridView1_ShowingEditor(sender As Object, e As CancelEventArgs) Handles GridView1.ShowingEditor
        ' A locked certificate (under review or completed) is not edited from the list either.
        Dim c As CertificateBase = TryCast(GridView1.GetRow(GridView1.FocusedRowHandle), CertificateBase)
        e.Cancel = c Is Nothing OrElse c.IsLocked
    End Sub

End Class
