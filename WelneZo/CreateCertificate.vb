' Runs a dialog that either sets up a new certificate or edits the properties of an existing one
' held in FromCertificate. Load builds a two-level tree of standards and certificate kinds. In new
' mode it then restores the last choice from the registry; in properties mode it selects the node
' that matches the certificate and locks the tree. Selecting a child node shows the options panel
' and fills the number box from the numbering table through getTypeOfCert and getCertNumber. On
' OK, a new certificate advances that table's next number, while an existing one gets its category
' and schedule options written back. The client, address, company and engineer pickers open list
' dialogs and refill the lookup tables afterwards.
Imports Microsoft.Win32
Imports DevExpress.XtraEditors

Public Class CreateCertificate

    ''' <summary>
    ''' When this is set before the dialog is shown, the dialog works in properties mode on this
    ''' object: Load copies its values into the controls, the tree is locked, and OK writes the
    ''' category and schedule options back onto the same object. When it is Nothing, a new
    ''' certificate is being set up and OK advances the numbering table instead.
    ''' </summary>
    Friend FromCertificate As ElectricalOMCommon.CertificateBase

    ''' <summary>
    ''' Values are implicit and 0-based in declaration order, so BS7671_2018 = 0, BS7671_2026 = 7
    ''' and BS5266_1_2025 = 10. They are stored as tree root tags and saved to the registry as
    ''' integers by RegSaveCertificateSelection, so inserting or reordering members changes what
    ''' saved selections point to. SolarPV and BS7909_2026 get no tree node in InitCertTree.
    ''' </summary>
    Public Enum EnumStandard
        BS7671_2018
        BS5839_6_2019 'defaults to dwelling type
        BS5839_1_2017
        BS_5256_1_2017  'emergency lighting
        BS7671_2022
        BS7671_2024
        BS5839_1_2025
        BS7671_2026
        SolarPV
        BS7909_2026
        BS5266_1_2025 'emergency lighting
    End Enum
    ''' <summary>
    ''' Builds nine root nodes, one per standard, in this order: the 2026, 2024, 2022 and 2018
    ''' wiring standards, then BS 5839-6, BS 5839-1:2025, BS 5839-1:2017 and the two emergency
    ''' lighting standards. Each root's Tag is an EnumStandard value. Children of the four wiring
    ''' roots carry EnumCertificateType tags, while fire alarm and emergency lighting children carry
    ''' EnumCertificateCategory tags, and getTypeOfCert, SelectTreeNode and AfterSelect all read
    ''' tags with that split in mind.
    ''' </summary>
    Sub InitCertTree()
        'tree view initialising
        TreeView1.BeginUpdate()
        Dim nd As New TreeNode("BS 7671:2018 + A4:2026")
        ' Image indices are 4 for the 2026 root, 3 for 2024 and 2022, 0 for 2018, 1 for fire alarm
        ' and 2 for emergency lighting. The loop after each root copies the root's images to its
        ' children, so the icon always shows the standard.
        nd.Tag = EnumStandard.BS7671_2026
        nd.SelectedImageIndex = 4
        nd.ImageIndex = 4
        Dim subnd As TreeNode = New TreeNode("Electrical Installation Certificate")
        nd.Nodes.Add(subnd)
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation
        subnd = New TreeNode("Electrical Installation Condition Report")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Minor Electrical Installation Works")
        nd.Nodes.Add(subnd)
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.MinorWork
        ' Of the wiring roots only this one stays expanded; the 2022 root is expanded and then
        ' collapsed again at the end of its block.
        nd.ExpandAll()
        TreeView1.Nodes.Add(nd)
        For Each t As TreeNode In nd.Nodes
            t.ImageIndex = nd.ImageIndex
            t.SelectedImageIndex = nd.SelectedImageIndex
        Next

        nd = New TreeNode("BS 7671:2018 + A3:2024")
        nd.Tag = EnumStandard.BS7671_2024
        nd.SelectedImageIndex = 3
        nd.ImageIndex = 3
        subnd = New TreeNode("Electrical Installation Certificate")
        nd.Nodes.Add(subnd)
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation
        subnd = New TreeNode("Electrical Installation Condition Report")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Minor Electrical Installation Works")
        nd.Nodes.Add(subnd)
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.MinorWork
        TreeView1.Nodes.Add(nd)
        For Each t As TreeNode In nd.Nodes
            t.ImageIndex = nd.ImageIndex
            t.SelectedImageIndex = nd.SelectedImageIndex
        Next
        nd = New TreeNode("BS 7671:2018 + A2:2022")
        nd.Tag = EnumStandard.BS7671_2022
        nd.SelectedImageIndex = 3
        nd.ImageIndex = 3
        subnd = New TreeNode("Electrical Installation Certificate")
        nd.Nodes.Add(subnd)
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation
        subnd = New TreeNode("Electrical Installation Condition Report")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Minor Electrical Installation Works")
        nd.Nodes.Add(subnd)
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.MinorWork
        nd.ExpandAll()
        TreeView1.Nodes.Add(nd)
        For Each t As TreeNode In nd.Nodes
            t.ImageIndex = nd.ImageIndex
            t.SelectedImageIndex = nd.SelectedImageIndex
        Next
        nd.Collapse()
        nd = New TreeNode("BS 7671:2018")
        nd.Tag = EnumStandard.BS7671_2018
        nd.SelectedImageIndex = 0
        nd.ImageIndex = 0
        subnd = New TreeNode("Electrical Installation Certificate")
        nd.Nodes.Add(subnd)
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation
        subnd = New TreeNode("Electrical Installation Condition Report")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Minor Electrical Installation Works")
        nd.Nodes.Add(subnd)
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateType.MinorWork
        TreeView1.Nodes.Add(nd)
        For Each t As TreeNode In nd.Nodes
            t.ImageIndex = nd.ImageIndex
            t.SelectedImageIndex = nd.SelectedImageIndex
        Next
        nd.Collapse()

        ' BS 5839-6 has a single child tagged FireAlarm_Dwelling. getTypeOfCert treats all three
        ' fire standards alike and returns 3 for them.
        nd = New TreeNode("BS 5839-6")
        nd.Tag = EnumStandard.BS5839_6_2019
        nd.ImageIndex = 1
        nd.SelectedImageIndex = 1
        subnd = New TreeNode("Fire Alarm Dwelling") 'shares the same report with 5839-1-2017
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Dwelling
        nd.Nodes.Add(subnd)
        For Each t As TreeNode In nd.Nodes
            t.ImageIndex = nd.ImageIndex
            t.SelectedImageIndex = nd.SelectedImageIndex
        Next
        nd.ExpandAll()
        TreeView1.Nodes.Add(nd)
        ' The BS 5839-1:2025 and 2017 roots get the same nine children with the same category
        ' tags, so a category alone cannot tell them apart. SelectTreeNode's last pass takes the
        ' first match in tree order, which is under this 2025 root.
        nd = New TreeNode("BS 5839-1:2025")
        nd.Tag = EnumStandard.BS5839_1_2025
        nd.ImageIndex = 1
        nd.SelectedImageIndex = 1
        subnd = New TreeNode("Fire Alarm Design")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Design
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Installation")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Installation
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Commissioning")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_COMMISSIONING
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Acceptance")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_ACCEPTANCE
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Verification")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Verification
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Inspection and Servicing")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Inspection
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Modification")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Modification
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Device List")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_DeviceList
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Portable Fire Extinguishers Service Report")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Extinguishers
        nd.Nodes.Add(subnd)
        nd.ExpandAll()
        TreeView1.Nodes.Add(nd)
        For Each t As TreeNode In nd.Nodes
            t.ImageIndex = nd.ImageIndex
            t.SelectedImageIndex = nd.SelectedImageIndex
        Next
        nd = New TreeNode("BS 5839-1:2017")
        nd.Tag = EnumStandard.BS5839_1_2017
        nd.ImageIndex = 1
        nd.SelectedImageIndex = 1
        subnd = New TreeNode("Fire Alarm Design")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Design
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Installation")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Installation
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Commissioning")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_COMMISSIONING
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Acceptance")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_ACCEPTANCE
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Verification")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Verification
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Inspection and Servicing")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Inspection
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Modification")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Modification
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Fire Alarm Device List")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_DeviceList
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Portable Fire Extinguishers Service Report")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_Extinguishers
        nd.Nodes.Add(subnd)
        TreeView1.Nodes.Add(nd)
        For Each t As TreeNode In nd.Nodes
            t.ImageIndex = nd.ImageIndex
            t.SelectedImageIndex = nd.SelectedImageIndex
        Next
        ' The 2025 emergency lighting root has four children, including EmergencyLightingExisting;
        ' the older root below has three. SelectTreeNode picks this root when the certificate
        ' reports IsEmergencyLighting2025.
        nd = New TreeNode("Emergency Lighting BS 5266-1:2025")
        nd.Tag = EnumStandard.BS5266_1_2025
        nd.ImageIndex = 2
        nd.SelectedImageIndex = 2
        subnd = New TreeNode("Emergency Lighting Small Installation")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EmergencyLightingSmall
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Emergency Lighting Large Installation")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EmergencyLightingLarge
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Emergency Lighting Existing Installation")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EmergencyLightingExisting
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Emergency Lighting Inspection")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EmergencyLightingInspection
        nd.Nodes.Add(subnd)
        nd.ExpandAll()
        TreeView1.Nodes.Add(nd)
        For Each t As TreeNode In nd.Nodes
            t.ImageIndex = nd.ImageIndex
            t.SelectedImageIndex = nd.SelectedImageIndex
        Next

        ' Its tag is BS_5256_1_2017, and lookups and saved selections go by the tag, not by the
        ' node text.
        nd = New TreeNode("Emergency Lighting BS 5266-1:2016")
        nd.Tag = EnumStandard.BS_5256_1_2017
        nd.ImageIndex = 2
        nd.SelectedImageIndex = 2
        subnd = New TreeNode("Emergency Lighting Small Installation")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EmergencyLightingSmall
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Emergency Lighting Large Installation")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EmergencyLightingLarge
        nd.Nodes.Add(subnd)
        subnd = New TreeNode("Emergency Lighting Inspection")
        subnd.Tag = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EmergencyLightingInspection
        nd.Nodes.Add(subnd)

        TreeView1.Nodes.Add(nd)
        For Each t As TreeNode In nd.Nodes
            t.ImageIndex = nd.ImageIndex
            t.SelectedImageIndex = nd.SelectedImageIndex
        Next
        nd.Collapse()

        ' The default selection is the first child of the first root, the 2026 Electrical
        ' Installation Certificate. Setting SelectedNode raises AfterSelect, which shows the
        ' options panel and fills the number box, so a usable default exists before any saved
        ' selection is restored.
        TreeView1.SelectedNode = TreeView1.Nodes.Item(0).Nodes.Item(0)
        TreeView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Saves the combo index as a DWORD and the selected child as "standard:type", both integers
    ''' taken from node tags; for example, a child under the 2026 root saves "7:" followed by its
    ''' type value. Only child nodes are saved, so a root selection leaves the previous tree value
    ''' in place. All failures, including a Nothing registry key, are swallowed.
    ''' </summary>
    Friend Sub RegSaveCertificateSelection()
        Try
            Dim rKey As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            rKey.SetValue("UKForms_ComboBoxCategory", ComboBoxCategory.SelectedIndex, RegistryValueKind.DWord)
            ' This inner Try keeps the combo index written even if reading or converting the node
            ' tags fails.
            Try
                If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Parent IsNot Nothing Then
                    rKey.SetValue("UKForms_TreeSelection", CInt(TreeView1.SelectedNode.Parent.Tag) & ":" & CInt(TreeView1.SelectedNode.Tag), RegistryValueKind.String)
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reverses RegSaveCertificateSelection. It restores the combo index, clamped to 0 when
    ''' negative, then scans the roots for a tag equal to the saved standard and that root's
    ''' children for the saved type. An index beyond the item count throws, and the catch then skips
    ''' the tree restore as well. A missing value, a value without a colon or a non-numeric part
    ''' leaves the default selection from InitCertTree in place.
    ''' </summary>
    Friend Sub RegLoadCertificateSelection()
        Try
            Dim rKey As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            If rKey.GetValue("UKForms_ComboBoxCategory") IsNot Nothing Then
                ComboBoxCategory.SelectedIndex = CInt(rKey.GetValue("UKForms_ComboBoxCategory"))
                If ComboBoxCategory.SelectedIndex < 0 Then ComboBoxCategory.SelectedIndex = 0
            End If
            If rKey.GetValue("UKForms_TreeSelection") IsNot Nothing AndAlso rKey.GetValue("UKForms_TreeSelection").ToString.Contains(":") Then
                ' Index 0 of the split is the standard and index 1 the certificate tag; for
                ' example, "7:..." restores a node under the 2026 root.
                Dim standardTag As Integer = CInt(rKey.GetValue("UKForms_TreeSelection").ToString.Split(":")(0))
                Dim certificateTag As Integer = CInt(rKey.GetValue("UKForms_TreeSelection").ToString.Split(":")(1))
                For Each t As TreeNode In TreeView1.Nodes
                    ' The Object tag is compared late-bound with the integer, so a boxed enum tag
                    ' matches its underlying value. Exit For only leaves the inner loop, so the
                    ' outer loop keeps scanning the remaining roots.
                    If t.Tag = standardTag Then
                        For Each certificateNode As TreeNode In t.Nodes
                            If certificateNode.Tag = certificateTag Then
                                TreeView1.SelectedNode = certificateNode
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns the integer key of the numbering row for the selected node. If the registry flag
    ''' UKFormsCerNumbering is true, every certificate uses key 0 and so shares one sequence.
    ''' Otherwise the four BS 7671 standards return the child's certificate type value, so the 2018
    ''' and 2026 Electrical Installation Certificates share a sequence. Any emergency lighting node
    ''' returns 4 and any fire alarm node returns 3.
    ''' </summary>
    Function getTypeOfCert() As Integer
        Try
            Dim rKey As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            If rKey IsNot Nothing AndAlso rKey.GetValue("UKFormsCerNumbering") IsNot Nothing AndAlso CBool(rKey.GetValue("UKFormsCerNumbering")) Then
                Return 0
            End If
        Catch ex As Exception

        End Try
        ' This is reached when the flag is absent, false or unreadable. The result stays 0 when
        ' nothing is selected or a root node is selected.
        getTypeOfCert = 0
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Parent IsNot Nothing Then
            ' Only child nodes get here, because roots have no parent; the parent's tag is the
            ' standard.
            Dim est As EnumStandard = CType(TreeView1.SelectedNode.Parent.Tag, EnumStandard)
            If est = EnumStandard.BS7671_2026 Then
                getTypeOfCert = CInt(TreeView1.SelectedNode.Tag)
            ElseIf est = EnumStandard.BS7671_2024 Then
                getTypeOfCert = CInt(TreeView1.SelectedNode.Tag)
            ElseIf est = EnumStandard.BS7671_2022 Then
                getTypeOfCert = CInt(TreeView1.SelectedNode.Tag)
            ElseIf est = EnumStandard.BS7671_2018 Then
                getTypeOfCert = CInt(TreeView1.SelectedNode.Tag)
            ElseIf est = EnumStandard.BS_5256_1_2017 OrElse est = EnumStandard.BS5266_1_2025 Then
                ' Whole families share one key whatever child is selected; for example, Fire Alarm
                ' Design and Fire Alarm Device List both number from row 3.
                getTypeOfCert = 4 'emergency lighting
            ElseIf est = EnumStandard.BS5839_1_2017 OrElse est = EnumStandard.BS5839_6_2019 OrElse est = EnumStandard.BS5839_1_2025 Then
                getTypeOfCert = 3 'fire alarm
            End If
        End If
    End Function
    ''' <summary>
    ''' For a new certificate, OK advances NextNumber by one on the numbering row for the current
    ''' key. The number in TextBoxNo was already read from that row by SetCertificateNumbering, so
    ''' OK moves the row past the number shown. It then saves the tree and combo choice for next
    ''' time. In properties mode only installation certificates and condition reports are changed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If FromCertificate Is Nothing Then
            Dim DataSetNumber As New DataSetUKForms.CertificateNumberingDataTable
            Dim AdapterNumber As New DataSetUKFormsTableAdapters.CertificateNumberingTableAdapter
            AdapterNumber.FillByType(DataSetNumber, getTypeOfCert())
            If DataSetNumber.Rows.Count > 0 Then
                Dim nr As DataSetUKForms.CertificateNumberingRow = CType(DataSetNumber.Rows(0), DataSetUKForms.CertificateNumberingRow)
                ' The new value is the row as read here plus one; for example, a row at 42 becomes
                ' 43, after getCertNumber put 42 in the box when the node was selected. With no
                ' row for the key, nothing is updated.
                AdapterNumber.UpdateNextNumber(nr.NextNumber + 1, getTypeOfCert())
            End If
            RegSaveCertificateSelection()
        Else
            ' Combo index 0 maps each family to its EICR or Domestic category and index 1 to its
            ' EIC category. For example, EIC_Domestic with index 1 becomes EIC, and EIC_2024_Minor
            ' with index 0 becomes EICR_2024_Minor. The four If blocks cover the 2018, 2022, 2024
            ' and 2026 families, and each block only produces categories of its own family, so a
            ' change in one block cannot match a later block.
            If TypeOf FromCertificate Is ElectricalOMCommon.ElectricalInstallationCertificate OrElse TypeOf FromCertificate Is ElectricalOMCommon.ElectricalInstallationConditionReport Then
                Dim bDropChanged As Boolean = False
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_Domestic AndAlso ComboBoxCategory.SelectedIndex = 1 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC AndAlso ComboBoxCategory.SelectedIndex = 0 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_Domestic
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_Minor AndAlso ComboBoxCategory.SelectedIndex = 1 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_Minor
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_Minor AndAlso ComboBoxCategory.SelectedIndex = 0 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_Minor
                    bDropChanged = True
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2022 AndAlso ComboBoxCategory.SelectedIndex = 1 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2022
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2022 AndAlso ComboBoxCategory.SelectedIndex = 0 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2022
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2022_Minor AndAlso ComboBoxCategory.SelectedIndex = 1 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2022_Minor
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2022_Minor AndAlso ComboBoxCategory.SelectedIndex = 0 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2022_Minor
                    bDropChanged = True
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2024 AndAlso ComboBoxCategory.SelectedIndex = 1 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2024
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2024 AndAlso ComboBoxCategory.SelectedIndex = 0 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2024
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2024_Minor AndAlso ComboBoxCategory.SelectedIndex = 1 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2024_Minor
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2024_Minor AndAlso ComboBoxCategory.SelectedIndex = 0 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2024_Minor
                    bDropChanged = True
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2026 AndAlso ComboBoxCategory.SelectedIndex = 1 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2026
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2026 AndAlso ComboBoxCategory.SelectedIndex = 0 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2026
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2026_Minor AndAlso ComboBoxCategory.SelectedIndex = 1 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2026_Minor
                    bDropChanged = True
                ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2026_Minor AndAlso ComboBoxCategory.SelectedIndex = 0 Then
                    FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2026_Minor
                    bDropChanged = True
                End If
                ' Portrait is stored only together with two-page schedules, the same rule the two
                ' checkbox handlers keep on screen.
                FromCertificate.TwoPagesDBSchedule = CheckBox2pages.Checked
                FromCertificate.PortaidDBSchedule = CheckBox2pages.Checked AndAlso CheckBoxPortraid.Checked
                FromCertificate.ReducedEICInspectionItems = CheckBoxReducedEICInspection.Checked

                ' The warning appears only when the category actually switched between its EIC and
                ' EICR forms.
                If bDropChanged Then
                    MessageBox.Show("Category changed. Please reset the inspection schedules", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
        ' Setting DialogResult before Close makes ShowDialog return OK in both modes.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' This path leaves the numbering table and the saved registry selection untouched.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Selects the tree node that matches an existing certificate. Emergency lighting certificates
    ''' are matched first, by category, within the 2025 or older root chosen from
    ''' IsEmergencyLighting2025. Other certificates go through an explicit map from category to a
    ''' standard and a node type. If neither finds a node, a last pass compares the category with
    ''' every child tag directly and takes the first one in tree order.
    ''' </summary>
    Public Sub SelectTreeNode(ByVal FromCertificate As ElectricalOMCommon.CertificateBase)
        ' The selection is cleared first so that the final test sees Nothing when no earlier pass
        ' matched.
        TreeView1.SelectedNode = Nothing
        If FromCertificate.Type = ElectricalOMCommon.CertificateBase.EnumCertificateType.EmergencyLighting Then
            'em lighting cert
            Dim est As EnumStandard = If(FromCertificate.IsEmergencyLighting2025, EnumStandard.BS5266_1_2025, EnumStandard.BS_5256_1_2017)
            ' If the category is not among that root's children, the search falls through to the
            ' general passes below.
            For Each n As TreeNode In TreeView1.Nodes
                If CInt(n.Tag) = est Then
                    For Each certificateNode As TreeNode In n.Nodes
                        If CInt(certificateNode.Tag) = FromCertificate.Category Then
                            TreeView1.SelectedNode = certificateNode
                            certificateNode.EnsureVisible()
                            Exit Sub
                        End If
                    Next
                End If
            Next
        End If
        ' Each check pairs a category family with one standard and one node type. For example,
        ' EIC_2024 or EICR_2024 selects the 2024 Electrical Installation Certificate node, while
        ' the Minor variants select that standard's Condition Report node, and MINOR_2024 selects
        ' its Minor Works node. The child tag is cast to EnumCertificateType even under fire and
        ' emergency lighting roots, where it holds a category value. Every match leaves through
        ' Exit Sub, so the first hit in tree order wins.
        For Each n As TreeNode In TreeView1.Nodes
            For Each certificateNode As TreeNode In n.Nodes
                Dim est As EnumStandard = CType(n.Tag, EnumStandard)
                Dim ect As ElectricalOMCommon.CertificateBase.EnumCertificateType = CType(certificateNode.Tag, ElectricalOMCommon.CertificateBase.EnumCertificateType)

                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2026 OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2026 Then
                    If est = EnumStandard.BS7671_2026 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2026_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2026_Minor Then
                    If est = EnumStandard.BS7671_2026 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.MinorWorks_26 Then
                    If est = EnumStandard.BS7671_2026 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.MinorWork Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2024 OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2024 Then
                    If est = EnumStandard.BS7671_2024 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2024_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2024_Minor Then
                    If est = EnumStandard.BS7671_2024 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.MINOR_2024 Then
                    If est = EnumStandard.BS7671_2024 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.MinorWork Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2022 OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2022 Then
                    If est = EnumStandard.BS7671_2022 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2022_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2022_Minor Then
                    If est = EnumStandard.BS7671_2022 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.MINOR_2022 Then
                    If est = EnumStandard.BS7671_2022 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.MinorWork Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_Domestic OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC Then
                    If est = EnumStandard.BS7671_2018 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_Minor Then
                    If est = EnumStandard.BS7671_2018 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.MINOR Then
                    If est = EnumStandard.BS7671_2018 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.MinorWork Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                ' Commissioning is checked against both BS 5839-1 roots with the FireDetection
                ' type value, and the 2025 root is reached first because it is earlier in the
                ' tree.
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_COMMISSIONING Then
                    If est = EnumStandard.BS5839_1_2017 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.FireDetection Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
                If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.FireAlarm_COMMISSIONING Then
                    If est = EnumStandard.BS5839_1_2025 AndAlso ect = ElectricalOMCommon.CertificateBase.EnumCertificateType.FireDetection Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                End If
            Next
        Next
        ' In this last pass the category is compared late-bound with each child tag, so a fire
        ' alarm or emergency lighting category selects the child tagged with the same value. For
        ' categories present under both BS 5839-1 roots, the 2025 root wins.
        If TreeView1.SelectedNode Is Nothing Then
            For Each n As TreeNode In TreeView1.Nodes
                For Each certificateNode As TreeNode In n.Nodes
                    Dim iStandard As Integer = CInt(n.Tag)
                    Dim iReportType As Integer = CInt(certificateNode.Tag)
                    If FromCertificate.Category = certificateNode.Tag Then
                        TreeView1.SelectedNode = certificateNode
                        Exit Sub
                    End If
                Next
            Next
        End If
        If TreeView1.SelectedNode IsNot Nothing Then TreeView1.SelectedNode.EnsureVisible()
    End Sub


    ''' <summary>
    ''' The order of steps matters. The tree is built first, and its default selection fills the
    ''' number box through AfterSelect. In properties mode SelectTreeNode runs before TextBoxNo is
    ''' set, so the certificate's stored number overwrites the one AfterSelect generated. In new
    ''' mode the default company is set before the engineer, so the engineer list is already
    ''' filtered by that company.
    ''' </summary>
    Private Sub CreateCertificate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' IsLoad is False while InitCertTree raises AfterSelect for the default node.
        IsLoad = False
        Me.InitCertTree()
        IsLoad = True
        ' The default is 0; properties mode may change it from the certificate's category, and new
        ' mode from the registry.
        ComboBoxCategory.SelectedIndex = 0

        CompanyTableAdapter.Fill(Me.DataSetUKForms.Company)
        ClientTableAdapter.Fill(Me.DataSetUKForms.Client)
        If FromCertificate IsNot Nothing Then
            ' The tree is disabled so the standard and certificate kind of an existing certificate
            ' cannot change; OK writes back only the combo category and the schedule options.
            TreeView1.Enabled = False
            If FromCertificate.AssociatedClientID IsNot Nothing Then SearchLookUpEdit1.EditValue = FromCertificate.AssociatedClientID
            If FromCertificate.AssociatedAddressID IsNot Nothing Then SearchLookUpEdit2.EditValue = FromCertificate.AssociatedAddressID
            If FromCertificate.AssociatedCompanyID IsNot Nothing Then SearchLookUpEdit4.EditValue = FromCertificate.AssociatedCompanyID
            If FromCertificate.AssociatedEngineerID IsNot Nothing Then SearchLookUpEdit3.EditValue = FromCertificate.AssociatedEngineerID
            ' Index 0 is for the EICR and Domestic categories of each family and 1 for the EIC
            ' ones; any other category keeps the default 0.
            If FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_Domestic OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2022 OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2022_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2024 OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2024_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2026 OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_2026_Minor Then
                ComboBoxCategory.SelectedIndex = 0
            ElseIf FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2022 OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2022_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2024 OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2024_Minor OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2026 OrElse FromCertificate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EIC_2026_Minor Then
                ComboBoxCategory.SelectedIndex = 1
            End If
            SelectTreeNode(FromCertificate)
            TextBoxName.Text = FromCertificate.CertificateDescription
            TextBoxNo.Text = FromCertificate.CertificateNumber
            ' If the picker cannot show the stored date, the certificate's own date is replaced
            ' with today before it is displayed.
            Try
                DateTimePicker1.Value = FromCertificate.CertificateDate
            Catch ex As Exception
                FromCertificate.CertificateDate = Today
                DateTimePicker1.Value = FromCertificate.CertificateDate
            End Try
            TextBoxProjectID.Text = FromCertificate.ProjectID
            CheckBox2pages.Checked = FromCertificate.TwoPagesDBSchedule
            CheckBoxPortraid.Checked = FromCertificate.PortaidDBSchedule
            CheckBoxReducedEICInspection.Checked = FromCertificate.ReducedEICInspectionItems
            ' This overrides the visibility that AfterSelect set: in properties mode the
            ' reduced-inspection option shows for every Electrical Installation certificate,
            ' whatever the standard.
            CheckBoxReducedEICInspection.Visible = FromCertificate.Type = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation
            Me.Text = "Certificate properties"
        Else
            TextBoxName.Text = "Certificate"
            ' The saved selection is restored after the tree default, so a valid saved pair
            ' replaces the 2026 default and triggers AfterSelect again.
            RegLoadCertificateSelection()
            CheckBox2pages.Checked = True
            CheckBoxPortraid.Checked = True
            CheckBoxReducedEICInspection.Checked = True
            'get default settings
            Dim settingsRow As DataSetUKForms.SettingsRow = UKFormsSettings.GetSettings
            ' The default engineer is applied only when a default company exists.
            If settingsRow.DefaultCompanyID IsNot Nothing Then
                SearchLookUpEdit4.EditValue = settingsRow.DefaultCompanyID
                If settingsRow.DefaultEngineerID IsNot Nothing Then
                    SearchLookUpEdit3.EditValue = settingsRow.DefaultEngineerID
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the client list in selection mode. The tables are refilled after the dialog closes
    ''' whatever the result, so clients added or edited there appear. On OK, setting the client
    ''' raises EditValueChanged, which reloads that client's addresses once more.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim form As New ClientsList
        form.ActSelection = True
        form.ShowDialog()
        ClientTableAdapter.Fill(Me.DataSetUKForms.Client)
        AddressesTableAdapter.FillByClientID(Me.DataSetUKForms.Addresses, CStr(SearchLookUpEdit1.EditValue))
        If form.DialogResult = System.Windows.Forms.DialogResult.OK Then
            SearchLookUpEdit1.EditValue = form.GetSelection.ID
        Else
        End If
    End Sub

    ''' <summary>
    ''' Keeps the address list limited to the selected client and enables the address picker only
    ''' when a client is chosen.
    ''' </summary>
    Private Sub SearchLookUpEdit1_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchLookUpEdit1.EditValueChanged
        AddressesTableAdapter.FillByClientID(Me.DataSetUKForms.Addresses, CStr(SearchLookUpEdit1.EditValue))
        Button3.Enabled = SearchLookUpEdit1.EditValue IsNot Nothing
    End Sub

    ''' <summary>
    ''' The engineer picker is limited to the chosen company. On OK both values come from the
    ''' selected engineer row, company first, so the engineer list is refilled for that company
    ''' before the engineer is set.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If SearchLookUpEdit4.EditValue IsNot Nothing Then
            Dim form As New EngineersList
            form.ActSelection = True
            form.SelectedCompanyID = CStr(SearchLookUpEdit4.EditValue)
            form.ShowDialog()
            EngineersTableAdapter.FillByCompanyID(Me.DataSetUKForms.Engineers, CStr(SearchLookUpEdit4.EditValue))
            If form.DialogResult = System.Windows.Forms.DialogResult.OK Then
                SearchLookUpEdit4.EditValue = form.GetSelection.CompanyID
                SearchLookUpEdit3.EditValue = form.GetSelection.ID
            Else
            End If
        Else
            MessageBox.Show("Please select a company first...", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Addresses follow the same pattern: a client is required, the list is filtered by it, and on
    ''' OK the client is set before the address so the address list is reloaded first.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If SearchLookUpEdit1.EditValue IsNot Nothing Then
            Dim form As New AddressList
            form.SelectedClientID = CStr(SearchLookUpEdit1.EditValue)
            form.ActSelection = True
            form.ShowDialog()
            AddressesTableAdapter.FillByClientID(Me.DataSetUKForms.Addresses, CStr(SearchLookUpEdit1.EditValue))
            If form.DialogResult = System.Windows.Forms.DialogResult.OK Then
                SearchLookUpEdit1.EditValue = form.GetSelection.ClientID
                SearchLookUpEdit2.EditValue = form.GetSelection.ID
            Else
            End If
        Else
            MessageBox.Show("Please select a client first...", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' After the companies list closes, the company table and the current company's engineers are
    ''' reloaded. On OK the new company triggers another engineer reload through EditValueChanged.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim form As New CompaniesList
        form.ActSelection = True
        form.ShowDialog()
        CompanyTableAdapter.Fill(Me.DataSetUKForms.Company)
        EngineersTableAdapter.FillByCompanyID(Me.DataSetUKForms.Engineers, CStr(SearchLookUpEdit4.EditValue))
        If form.DialogResult = System.Windows.Forms.DialogResult.OK Then
            SearchLookUpEdit4.EditValue = form.GetSelection.ID
        Else
        End If
    End Sub

    ''' <summary>
    ''' Enables the engineer picker only when a company is chosen.
    ''' </summary>
    Private Sub SearchLookUpEdit4_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchLookUpEdit4.EditValueChanged
        EngineersTableAdapter.FillByCompanyID(Me.DataSetUKForms.Engineers, CStr(SearchLookUpEdit4.EditValue))
        Button2.Enabled = SearchLookUpEdit4.EditValue IsNot Nothing
    End Sub

    ''' <summary>
    ''' Opens the numbering settings; the number box is not recomputed here, and ButtonRefreshNum
    ''' does that.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim form As New CertificateNumbering
        form.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Builds a certificate number from the numbering row for Type: the prefix, then an optional
    ''' year, month and day, then NextNumber. A registry flag decides whether "-" also separates
    ''' month and day from earlier date parts; without it they run together, and month and day are
    ''' not zero-padded. For example, prefix EIC with year and month on, day off, the flag off,
    ''' month 3 and NextNumber 42 gives "EIC-" + year + "3-42". With update_next the row is advanced
    ''' by one, and with no row for Type the result is empty.
    ''' </summary>
    Public Shared Function getCertNumber(ByVal Type As Integer, Optional ByVal update_next As Boolean = False) As String
        Dim hyphen As String = ""
        Try
            Dim rKey As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry
            ' A missing or unreadable flag leaves the separator empty.
            If rKey IsNot Nothing AndAlso rKey.GetValue("CheckBoxIncludeHyphenInDate") IsNot Nothing Then
                hyphen = If(CBool(rKey.GetValue("CheckBoxIncludeHyphenInDate")), "-", "")
            End If
        Catch ex As Exception
        End Try
        Dim DataSetNumber As New DataSetUKForms.CertificateNumberingDataTable
        Dim AdapterNumber As New DataSetUKFormsTableAdapters.CertificateNumberingTableAdapter
        Dim v As String = ""
        AdapterNumber.FillByType(DataSetNumber, Type)
        If DataSetNumber.Rows.Count > 0 Then
            Dim nr As DataSetUKForms.CertificateNumberingRow = CType(DataSetNumber.Rows(0), DataSetUKForms.CertificateNumberingRow)
            v = nr.Prefix
            ' The first date part present always gets a "-" after the prefix; only later parts use
            ' the registry separator.
            If nr.IncludeYear Then v = v & "-" & Now.Year.ToString
            If nr.IncludeMonth Then
                If nr.IncludeYear = False Then
                    v = v & "-" & Now.Month.ToString
                Else
                    v = v & hyphen & Now.Month.ToString
                End If
            End If
            If nr.IncludeDay Then
                If nr.IncludeMonth = False AndAlso nr.IncludeYear = False Then
                    v = v & "-" & Now.Day.ToString
                Else
                    v = v & hyphen & Now.Day.ToString
                End If
            End If
            ' An empty prefix with no date parts leaves just the number, for example "42"; an
            ' empty prefix followed by a date part still starts with "-".
            If v Is Nothing OrElse v.Length = 0 Then
                v = CStr(nr.NextNumber)
            Else
                v = v & "-" & CStr(nr.NextNumber)
            End If

            If update_next Then AdapterNumber.UpdateNextNumber(nr.NextNumber + 1, Type)
        End If
        getCertNumber = v
    End Function
    ''' <summary>
    ''' Called on every child selection and by the refresh button. It only reads the numbering row,
    ''' so the number shown is not reserved until OK advances the row.
    ''' </summary>
    Public Sub SetCertificateNumbering()
        TextBoxNo.Text = getCertNumber(getTypeOfCert)
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' No selection or a root node hides the options panel and disables OK, so OK can only be
    ''' pressed with a certificate kind chosen. For a child node, the category combo shows for
    ''' installation certificates and condition reports. The schedule group and the
    ''' reduced-inspection option show only under the 2022, 2024 or 2026 wiring standards.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        If TreeView1.SelectedNode Is Nothing Then
            Panel1.Visible = False
            OK_Button.Enabled = False
        ElseIf TreeView1.SelectedNode.Parent Is Nothing Then
            Panel1.Visible = False
            OK_Button.Enabled = False
        Else
            Dim et As ElectricalOMCommon.CertificateBase.EnumCertificateType = CType(TreeView1.SelectedNode.Tag, ElectricalOMCommon.CertificateBase.EnumCertificateType)
            ComboBoxCategory.Visible = et = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation OrElse et = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport
            ' Parent.Tag is an Object compared late-bound with EnumStandard values.
            GroupBoxDBSchedules.Visible = TreeView1.SelectedNode.Parent IsNot Nothing AndAlso (TreeView1.SelectedNode.Parent.Tag = EnumStandard.BS7671_2022 OrElse TreeView1.SelectedNode.Parent.Tag = EnumStandard.BS7671_2024 OrElse TreeView1.SelectedNode.Parent.Tag = EnumStandard.BS7671_2026) AndAlso (et = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation OrElse et = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport)
            CheckBoxReducedEICInspection.Visible = TreeView1.SelectedNode.Parent IsNot Nothing AndAlso (TreeView1.SelectedNode.Parent.Tag = EnumStandard.BS7671_2022 OrElse TreeView1.SelectedNode.Parent.Tag = EnumStandard.BS7671_2024 OrElse TreeView1.SelectedNode.Parent.Tag = EnumStandard.BS7671_2026) AndAlso et = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation
            ' Recomputes the number for the newly chosen kind; in properties mode Load sets
            ' TextBoxNo afterwards to keep the stored number.
            SetCertificateNumbering()
            ' Shows the chosen type as "standard | certificate", for example "BS 5839-6 | Fire
            ' Alarm Dwelling".
            TextBoxType.Text = (TreeView1.SelectedNode.Parent.Text + " | " + TreeView1.SelectedNode.Text)
            Panel1.Visible = True
            OK_Button.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Set to False while InitCertTree runs in Load and to True afterwards.
    ''' </summary>
    Dim IsLoad As Boolean

    Private Sub ButtonRefreshNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefreshNum.Click
        SetCertificateNumbering()
    End Sub

    ''' <summary>
    ''' With the handler below, this keeps portrait only alongside two pages: ticking portrait ticks
    ''' two pages, and unticking two pages unticks portrait. Each change raises the other handler
    ''' once, and that second call changes nothing, so the two do not loop.
    ''' </summary>
    Private Sub CheckBoxPortraid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPortraid.CheckedChanged
        If CheckBoxPortraid.Checked Then
            CheckBox2pages.Checked = True
        End If
    End Sub

    Private Sub CheckBox2pages_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2pages.CheckedChanged
        If Not CheckBox2pages.Checked Then
            CheckBoxPortraid.Checked = False
        End If
    End Sub
End Class
