''' <summary>
''' A form page for the first page of a fire alarm inspection certificate. It edits the installation
''' address and postcode, the system details, the extent and the agreed limitations, and hosts
''' client, acceptance and contractor sub-controls. init stores the certificate and tab page once,
''' loads the fields through LoadData, and builds two drop-down menus from fixed preset phrases. Two
''' buttons pop those menus below themselves, and picking an item replaces the matching memo text.
''' FillCertificate writes edits back: the sub-controls save first, then the memo texts are copied
''' onto the certificate.
''' </summary>
Public Class FireAlarmControl_5_Inspection_Page1

    ''' <summary>
    ''' Guards init so the menu items and their handlers are added only once; a second init would
    ''' otherwise duplicate every preset entry.
    ''' </summary>
    Private _isInit As Boolean = False
    Private _cert As ElectricalOMCommon.FireAlarm5_Inspection
    Private _ukctrl As FireAlarm_5_Inspection_TabPage

    ''' <summary>
    ''' Preset phrases for the extent memo; each becomes one item in ContextMenuStrip1, and its text
    ''' is copied verbatim when clicked.
    ''' </summary>
    Private ExtItems As String() = {"100% of the installation.", "50% of the installation in accordance with item 3.8.4 of Guidance Note 3.", "25% of the installation in accordance with item 3.8.4 of Guidance Note 3.", "Sub mains only as agreed.", "Sub mains and all associated circuits.", "Visual inspection only.", "None."}
    ''' <summary>
    ''' Preset phrases for the limitations memo, loaded into ContextMenuStrip2 the same way.
    ''' </summary>
    Private LimItems As String() = {"Characteristics of primary supply overcurrent device. No testing of HVAC control cables. No testing of unverified circuits", "Characteristics of primary supply overcurrent device. No testing of HVAC control cables. Routing of cables in prescribed zones or within mechanical protection.", "No lifting of floor boards or inspection of loft space.", "As this is a Visual Condition Report, no testing has been carried out."}

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Drops both references and closes the sub-controls; _isInit stays True, so a later init call
    ''' does nothing.
    ''' </summary>
    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing
        ClientInfoGeneral1.Close()
        CerficateAcceptanceGeneral1.Close()
        ElectricalContractorDetailsGeneral1.Close()
    End Sub

    Public Sub init(cert As ElectricalOMCommon.CertificateBase, ukctrl As FireAlarm_5_Inspection_TabPage)
        If Not _isInit Then
            _ukctrl = ukctrl
            _cert = CType(cert, ElectricalOMCommon.FireAlarm5_Inspection)
            ' Fields are filled before the menus are built; CType throws if cert is not a
            ' FireAlarm5_Inspection.
            LoadData(CType(cert, ElectricalOMCommon.FireAlarm5_Inspection), ukctrl)

            For Each item As String In ExtItems
                Dim menuItem As New ToolStripMenuItem()
                menuItem.Text = item
                AddHandler menuItem.Click, AddressOf ItemToolStripMenuItem_Click
                ContextMenuStrip1.Items.Add(menuItem)
            Next

            For Each item As String In LimItems
                Dim menuItem As New ToolStripMenuItem()
                menuItem.Text = item
                AddHandler menuItem.Click, AddressOf ItemToolStripMenu2Item_Click
                ContextMenuStrip2.Items.Add(menuItem)
            Next
            _isInit = True
        End If
    End Sub

    Public Sub LoadData(c As ElectricalOMCommon.FireAlarm5_Inspection, ukctrl As FireAlarm_5_Inspection_TabPage)
        _cert = c
        _ukctrl = ukctrl
        ClientInfoGeneral1.Init(c)
        CerficateAcceptanceGeneral1.Init(c)
        ' Appends a heading to whatever acceptance text the sub-control just loaded, so each
        ' LoadData call adds it once more.
        CerficateAcceptanceGeneral1.AcceptanceDetails &= Environment.NewLine & Environment.NewLine & "Variatons from the recommendations of Clause 45 of BS 5839-1:2017 for periodic or annual inspection and test (as applicable):"
        MemoEdit_InstallationAddress.Text = CStr(c.InstallationAddress)
        TextEdit_InstallationPostCode.Text = CStr(c.InstallationPostCode)
        MemoEdit_SystemDetails.Text = c.SystemDetails
        MemoEdit_Extent.Text = c.Extent
        MemoEdit_Limitations.Text = c.AgreedLimitations
        ElectricalContractorDetailsGeneral1.Init(c)
    End Sub

    Public Sub FillCertificate(c As ElectricalOMCommon.FireAlarm5_Inspection)
        ' The sub-controls save through their own Save calls, while the lines below copy the memo
        ' texts onto c.
        ClientInfoGeneral1.Save()
        CerficateAcceptanceGeneral1.Save()
        ElectricalContractorDetailsGeneral1.Save()
        c.Extent = MemoEdit_Extent.Text
        c.InstallationAddress = MemoEdit_InstallationAddress.Text
        c.InstallationPostCode = TextEdit_InstallationPostCode.Text
        c.SystemDetails = MemoEdit_SystemDetails.Text
        c.AgreedLimitations = MemoEdit_Limitations.Text
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        _ukctrl._parent.ToolStripButtonAddComment.PerformClick()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim addressDialog As New AddressList()
        addressDialog.ActSelection = True
        ' Nothing changes unless the dialog returns OK with a non-null selection. The address ID
        ' is written to _cert at once, while the address and postcode wait for FillCertificate.
        If addressDialog.ShowDialog() = DialogResult.OK Then
            Dim address As DataSetUKForms.AddressesRow = addressDialog.GetSelection()
            If address IsNot Nothing Then
                _cert.AssociatedAddressID = address.ID
                ' The installation name goes on the first line, followed by the formatted address.
                MemoEdit_InstallationAddress.Text = address.Installation & vbCrLf & UKForms.GetAddress(address)
                TextEdit_InstallationPostCode.Text = address.PostCode
            End If
        End If
        addressDialog.Dispose()
    End Sub

    Private Sub Objectives_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        MemoEdit_Extent.Text = e.Item.Caption
    End Sub

    Private Sub Limitations_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        MemoEdit_Limitations.Text = e.Item.Caption
    End Sub

    Private Sub ItemToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' sender is read late-bound; its Text is the preset phrase of the clicked menu item.
        MemoEdit_Extent.Text = CStr(sender.Text)
    End Sub

    Private Sub ItemToolStripMenu2Item_Click(sender As Object, e As EventArgs)
        MemoEdit_Limitations.Text = CStr(sender.Text)
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Dim pt As Point
        pt.X = 0
        ' An offset of zero across and the button height down, in the button's own coordinates,
        ' opens the menu just under its left edge; a 23-pixel-high button gives (0, 23).
        pt.Y = SimpleButton3.Height
        ContextMenuStrip2.Show(CType(sender, Control), pt)
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim pt As Point
        pt.X = 0
        ' Same placement as above, here for the extent menu.
        pt.Y = SimpleButton2.Height
        ContextMenuStrip1.Show(CType(sender, Control), pt)
    End Sub

End Class
