' Drives the protective-device picker: four list boxes (manufacturer, type, family, rating) are
' filled from the device index, which Init reads once into XElement lists. Each list box has a
' matching index list (typeIndex, famelyIndex, deviceIndex), where position i holds the element
' behind item i. Picking an item clears and refills every list below it, and the chain ends in
' SelectDevice, which loads the DeviceIn and its settings panel. The hv and dc flags choose the
' manufacturer list, and the filter boxes and the kA filter choose which types and ratings appear.
' Each showing runs SetTypeFilter, FillManufacturers and PreselectDevice in that order, and OK
' collects warnings before it sets SelectedKey and DialogResult.
Partial Public Class pdselector2

    ' The selector reads the published device index: Ms > M (N, V, DC, HV) > T (I, T, N) >
    ' F (I, N, T, C) > D (R, KA_415, KA_240, S, I, KA_DC, KA_MV), written by PublishDevs.jv into
    ' the files "_g" (generic devices) and "_m" (manufacturers' devices).

    ''' <summary>
    ''' Loads the device index once. Later calls keep the lists already read.
    ''' </summary>
    Public Sub Init()
        ' The guard makes every later call, from FindFamely or Load, a no-op, so the lists are
        ' read from disk at most once per instance.
        If _isInit Then Return
        ' The lists are cleared first so that a retry after a failed load does not add
        ' manufacturers twice.
        manufactureIndex.Clear()
        manufactureIndex_dc.Clear()
        manufactureIndex_hv.Clear()
        ' LoadIndex returns Nothing for a missing file, and the loop below skips such a document,
        ' so one missing index leaves only the other's manufacturers.
        gdoc = LoadIndex("_g")
        mdoc = LoadIndex("_m")
        For Each d In {gdoc, mdoc}
            If d Is Nothing OrElse d.Root Is Nothing Then Continue For
            For Each m In d.Root.Elements
                ' Manufacturers without an N attribute are left out of every list, which lets
                ' FindFamely read m.Attribute("N").Value without a null check.
                If m.Attribute("N") Is Nothing Then Continue For
                manufactureIndex.Add(m)
                ' Each device of the index is found later by its id through its family's file.
                For Each f In m.Elements.SelectMany(Function(t) t.Elements)
                    For Each dv In f.Elements
                        ' The indexer assignment overwrites, so when both documents hold the same
                        ' device id, the entry from the second document read ("_m") wins.
                        GlobalData.DeviceFamilyDic(AttrOf(dv, "I")) = AttrOf(f, "I")
                    Next
                Next
                ' One manufacturer may go into both the DC and the HV lists, and it is always in
                ' manufactureIndex as well.
                If IsTrue(m, "DC") Then manufactureIndex_dc.Add(m)
                If IsTrue(m, "HV") Then manufactureIndex_hv.Add(m)
            Next
        Next
        ' The flag is set only after both files are read, so if XDocument.Load throws, the next
        ' call starts again from cleared lists.
        _isInit = True
    End Sub

    Private Shared Function LoadIndex(name As String) As XDocument
        ' The name is appended directly to the directory string with no separator added, so the
        ' directory value must already end in a way that forms a file path.
        Dim f = Directories.Dir.ProtectiveDevices.ToString() & name
        If Not IO.File.Exists(f) Then Return Nothing
        Return XDocument.Load(f)
    End Function

    Private Shared Function IsTrue(x As XElement, attr As String) As Boolean
        Dim a = x.Attribute(attr)
        ' The match ignores case, so "true" and "TRUE" count; a missing attribute or any other
        ' text counts as false.
        Return a IsNot Nothing AndAlso String.Equals(a.Value, "True", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The manufacturers offered for the current mode: high-voltage, DC or all.
    ''' </summary>
    Private Function ManufacturerList() As List(Of XElement)
        ' HV is checked first, so when both _hv and _dc are set, the HV list is offered.
        If _hv Then Return manufactureIndex_hv
        If _dc Then Return manufactureIndex_dc
        Return manufactureIndex
    End Function

    Public Property hv As Boolean
        Get
            Return _hv
        End Get
        Set(value As Boolean)
            ' Setting the same value does nothing, so no refill happens and the UNDER_ flag is not
            ' raised.
            If _hv = value Then Return
            UNDER_HV_LV_CHANGE = True
            _hv = value
            ' The lists are refilled only while the form is showing; before that, the next
            ' showing's FillManufacturers uses the new mode.
            If isLoad Then FillManufacturers()
            UNDER_HV_LV_CHANGE = False
        End Set
    End Property

    Public Property dc As Boolean
        Get
            Return _dc
        End Get
        Set(value As Boolean)
            If _dc = value Then Return
            ' The flag is raised only around the refill, so code running inside FillManufacturers
            ' can tell that the change came from switching between DC and AC.
            UNDER_DC_AC_CHANGE = True
            _dc = value
            If isLoad Then FillManufacturers()
            UNDER_DC_AC_CHANGE = False
        End Set
    End Property

    ''' <summary>
    ''' The device picked. Setting it before ShowDialog preselects it when the form is shown.
    ''' </summary>
    Public Property DeviceIn As DeviceIn
        Get
            Return _DeviceIn
        End Get
        Set(value As DeviceIn)
            _DeviceIn = value
        End Set
    End Property

    ''' <summary>
    ''' The settings of the picked device (Nothing for a device without settings).
    ''' </summary>
    Public Function getSettings() As List(Of DeviceIn.DeviceSettingContainer)
        ' Nothing is returned whenever the held device has no settings, even if DeviceSettings
        ' still holds a list from earlier.
        If _DeviceIn Is Nothing OrElse Not _DeviceIn.HasSettings Then Return Nothing
        Return DeviceSettings
    End Function

    Public Sub setSettings(s As List(Of DeviceIn.DeviceSettingContainer))
        ' SelectDevice keeps this list when the same device is picked again, because it only
        ' replaces DeviceSettings for a different device or when the list is Nothing.
        DeviceSettings = s
    End Sub

    ''' <summary>
    ''' Reads the project's preferred manufacturers, so that OK warns on another one.
    ''' </summary>
    Public Sub CheckDef(pd As ProjectData, manuf As DefaultPDManufacture, manufDB As String)
        ' Warnings are checked only when a project is given and it enables its default
        ' manufacturers.
        _CheckDefault = pd IsNot Nothing AndAlso pd.UseDefaultPDManufacture
        ' An explicit manuf argument takes precedence, and the project's default is used only when
        ' manuf is Nothing.
        _DefaultManuf = If(manuf, If(pd IsNot Nothing, pd.DefaultPDManufacture, Nothing))
        _DefaultManufDB = manufDB
    End Sub

    Private Function FindFamely(manufacturer As String, typeId As String, famelyId As String) As XElement()
        ' Init is called here so that the lookups work before the form has ever been shown.
        Init()
        ' The search covers manufactureIndex, not ManufacturerList, so the current HV or DC mode
        ' does not limit it.
        For Each m In manufactureIndex
            If m.Attribute("N").Value <> manufacturer Then Continue For
            For Each t In m.Elements
                If AttrOf(t, "I") <> typeId Then Continue For
                For Each f In t.Elements
                    ' The first matching family ends the search and is returned as {manufacturer,
                    ' type, family}, which getFamelyDesciption and getDeviceId index as 0, 1 and
                    ' 2.
                    If AttrOf(f, "I") = famelyId Then Return {m, t, f}
                Next
            Next
        Next
        Return Nothing
    End Function

    Private Shared Function AttrOf(x As XElement, name As String) As String
        Dim a = x.Attribute(name)
        ' Missing attributes read as an empty string, so callers compare or print without null
        ' checks.
        Return If(a Is Nothing, "", a.Value)
    End Function

    ''' <summary>
    ''' "Manufacturer Type Family" for a family key; "Select..." when the family is not in the index.
    ''' </summary>
    Public Function getFamelyDesciption(manufacturer As String, typeId As String, famelyId As String) As String
        Dim mtf = FindFamely(manufacturer, typeId, famelyId)
        If mtf Is Nothing Then Return "Select..."
        ' For example, elements named "M1", "MCB" and "B-curve" give "M1 MCB B-curve".
        Return AttrOf(mtf(0), "N") & " " & AttrOf(mtf(1), "N") & " " & AttrOf(mtf(2), "N")
    End Function

    ''' <summary>
    ''' The id of the family's device of the given rating, or of the lowest rating above it;
    ''' Nothing when the family or such a rating is missing.
    ''' </summary>
    Public Function getDeviceId(manufacturer As String, typeId As String, famelyId As String, rating As String) As String
        Dim mtf = FindFamely(manufacturer, typeId, famelyId)
        If mtf Is Nothing Then Return Nothing
        Dim r As Double
        ' The rating is parsed with the invariant culture, so "6.5" works whatever the user's
        ' locale; text that does not parse returns Nothing.
        If Not Double.TryParse(rating, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, r) Then Return Nothing
        ' bestR starts at Double.MaxValue so that the first device whose rating is at or above r
        ' is taken.
        Dim best As XElement = Nothing, bestR = Double.MaxValue
        For Each d In mtf(2).Elements
            Dim dr As Double
            ' Devices whose R does not parse are skipped. For ratings 16, 20 and 25 with a request
            ' of 18, 16 fails dr >= r, 20 becomes best, and 25 fails dr < 20, so 20 is chosen.
            If Double.TryParse(AttrOf(d, "R"), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dr) AndAlso dr >= r AndAlso dr < bestR Then
                best = d : bestR = dr
            End If
        Next
        ' If every rating is below the request, best stays Nothing and so does the result.
        Return If(best Is Nothing, Nothing, AttrOf(best, "I"))
    End Function

    ' The device types each filter box stands for.
    Private Function TypeFilter() As List(Of Integer)
        Dim l As New List(Of Integer)
        ' Some boxes stand for two types: MCB adds HPMCB, MCCB adds MPCB, and Relay adds
        ' OverloadRelay.
        If CheckBoxMCB.Checked Then l.AddRange({DeviceType.EnumDeviceInType.MCB, DeviceType.EnumDeviceInType.HPMCB})
        If CheckBoxMCCB.Checked Then l.AddRange({DeviceType.EnumDeviceInType.MCCB, DeviceType.EnumDeviceInType.MPCB})
        If CheckBoxACB.Checked Then l.Add(DeviceType.EnumDeviceInType.ACB)
        If CheckBoxFuse.Checked Then l.Add(DeviceType.EnumDeviceInType.Fuse)
        If CheckBoxRCBO.Checked Then l.Add(DeviceType.EnumDeviceInType.RCBO)
        If CheckBoxRCCB.Checked Then l.Add(DeviceType.EnumDeviceInType.RCCB)
        If CheckBoxRCD.Checked Then l.Add(DeviceType.EnumDeviceInType.RCD)
        If CheckBoxRelay.Checked Then l.AddRange({DeviceType.EnumDeviceInType.Relay, DeviceType.EnumDeviceInType.OverloadRelay})
        Return l
    End Function

    Private Function TypeAllowed(t As XElement, filter As List(Of Integer)) As Boolean
        Dim v As Integer
        ' A type whose T attribute is missing or not an integer is never shown.
        If Not Integer.TryParse(AttrOf(t, "T"), v) Then Return False
        ' Generic and NoneSpecific types are always shown, even when every filter box is cleared.
        If v = DeviceType.EnumDeviceInType.Generic OrElse v = DeviceType.EnumDeviceInType.NoneSpecific Then Return True
        Return filter.Contains(v)
    End Function

    ' A device shown for the current mode and breaking-capacity filter; its kA goes to kaText.
    Private Function DeviceAllowed(d As XElement, ByRef kaText As String) As Boolean
        ' The kA attribute follows the mode, with HV before DC: KA_MV, then KA_DC, then KA_415
        ' when Phase is 3, else KA_240.
        Dim kaAttr = If(_hv, "KA_MV", If(_dc, "KA_DC", If(Phase = 3, "KA_415", "KA_240")))
        kaText = AttrOf(d, kaAttr)
        ' In HV or DC mode a device with no kA value for that mode is hidden; in low-voltage AC it
        ' stays listed unless the kA filter is on.
        If (_hv OrElse _dc) AndAlso kaText = "" Then Return False
        If CheckBoxKA.Checked Then
            Dim ka As Double
            ' With the filter on, an empty or unparsable kA hides the device. For example, with a
            ' 10 kA minimum, a 6 kA device is hidden and a 10 kA device stays.
            If Not Double.TryParse(kaText, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, ka) Then Return False
            If ka < NumericUpDownKA.Value Then Return False
        End If
        Return True
    End Function

    Private Sub FillManufacturers()
        ' flag_load stops ListBox1's handler from running for each change while the items are
        ' cleared and re-added.
        flag_load = True
        ListBox1.BeginUpdate()
        ListBox1.Items.Clear()
        For Each m In ManufacturerList()
            ListBox1.Items.Add(AttrOf(m, "N"))
        Next
        ListBox1.EndUpdate()
        flag_load = False
        ' The lower index lists are emptied together with their list boxes, so no list box keeps
        ' items whose index entries are gone.
        typeIndex.Clear() : famelyIndex.Clear() : deviceIndex.Clear()
        ListBox2.Items.Clear() : ListBox3.Items.Clear() : ListBox4.Items.Clear()
        ' Selecting the first manufacturer fires the handler, which fills the types and cascades
        ' down to a device.
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Changes made while FillManufacturers rebuilds the list are ignored, because
        ' FillManufacturers does the refill itself.
        If flag_load Then Return
        typeIndex.Clear()
        ListBox2.BeginUpdate()
        ListBox2.Items.Clear()
        Dim mans = ManufacturerList()
        ' The bounds check guards against a list box that is out of step with the current
        ' manufacturer list, for example during a mode switch.
        If ListBox1.SelectedIndex >= 0 AndAlso ListBox1.SelectedIndex < mans.Count Then
            Dim filter = TypeFilter()
            For Each t In mans(ListBox1.SelectedIndex).Elements
                If TypeAllowed(t, filter) Then
                    typeIndex.Add(t)
                    ListBox2.Items.Add(AttrOf(t, "N"))
                End If
            Next
        End If
        ListBox2.EndUpdate()
        ListBox3.Items.Clear() : famelyIndex.Clear()
        ListBox4.Items.Clear() : deviceIndex.Clear()
        ' Selecting the first type cascades into the family and rating lists; with no allowed
        ' type, those lists stay empty.
        If ListBox2.Items.Count > 0 Then ListBox2.SelectedIndex = 0
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox2.SelectedIndexChanged
        famelyIndex.Clear()
        ListBox3.BeginUpdate()
        ListBox3.Items.Clear()
        If ListBox2.SelectedIndex >= 0 AndAlso ListBox2.SelectedIndex < typeIndex.Count Then
            Dim v As Integer
            ' If T does not parse, activeType keeps its value from the previous type.
            If Integer.TryParse(AttrOf(typeIndex(ListBox2.SelectedIndex), "T"), v) Then activeType = CType(v, DeviceType.EnumDeviceInType)
            For Each f In typeIndex(ListBox2.SelectedIndex).Elements
                famelyIndex.Add(f)
                ListBox3.Items.Add(AttrOf(f, "N"))
            Next
        End If
        ListBox3.EndUpdate()
        isRelay = (activeType = DeviceType.EnumDeviceInType.Relay OrElse activeType = DeviceType.EnumDeviceInType.OverloadRelay)
        ' The parallel-protection panel appears only outside HV mode and only for MCCB, ACB and
        ' MPCB types.
        PanelParallelProtection.Visible = Not _hv AndAlso (activeType = DeviceType.EnumDeviceInType.MCCB OrElse activeType = DeviceType.EnumDeviceInType.ACB OrElse activeType = DeviceType.EnumDeviceInType.MPCB)
        ListBox4.Items.Clear() : deviceIndex.Clear()
        ' Selecting the first family fills the rating list, which in turn selects a device.
        If ListBox3.Items.Count > 0 Then ListBox3.SelectedIndex = 0
    End Sub

    Private Sub ListBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox3.SelectedIndexChanged
        deviceIndex.Clear()
        ' Device_Ka is keyed by list position, and it is rebuilt with deviceIndex so that the keys
        ' stay in step with ListBox4.
        Device_Ka.Clear()
        ListBox4.BeginUpdate()
        ListBox4.Items.Clear()
        If ListBox3.SelectedIndex >= 0 AndAlso ListBox3.SelectedIndex < famelyIndex.Count Then
            Dim f = famelyIndex(ListBox3.SelectedIndex)
            prev_Famely = AttrOf(f, "I")
            ' A family counts as an adjustable RCD when its R attribute contains a comma.
            isAdjustableRCD = f.Attribute("R") IsNot Nothing AndAlso AttrOf(f, "R").Contains(",")
            For Each d In f.Elements
                Dim ka As String = ""
                If Not DeviceAllowed(d, ka) Then Continue For
                ' The key is deviceIndex.Count before the Add, which equals this device's position
                ' in ListBox4; OK_Button_Click looks up the kA by ListBox4.SelectedIndex.
                Device_Ka.Add(deviceIndex.Count, ka)
                deviceIndex.Add(d)
                ' A rating with a kA value shows as, for example, "16  (6 kA)"; without one, only
                ' "16" appears.
                ListBox4.Items.Add(AttrOf(d, "R") & If(ka = "", "", "  (" & ka & " kA)"))
            Next
        End If
        ListBox4.EndUpdate()
        ListBox4.Visible = Not HideRatings
        Label4.Visible = Not HideRatings
        ' With an empty family, SelectDevice(Nothing) clears the label and the settings panel, and
        ' the device held before stays in _DeviceIn.
        If ListBox4.Items.Count > 0 Then
            ' The rating of the previous pick is kept when the new family has it.
            Dim i = 0
            For k = 0 To deviceIndex.Count - 1
                ' Val reads the leading number of R, so a 20 A pick followed by a family with 16,
                ' 20 and 32 selects 20; if no rating matches, position 0 is used.
                If Val(AttrOf(deviceIndex(k), "R")) = prev_Inn Then i = k : Exit For
            Next
            ListBox4.SelectedIndex = i
        Else
            SelectDevice(Nothing)
        End If
    End Sub

    Private Sub ListBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox4.SelectedIndexChanged
        ' Out-of-range positions, including -1 after Items.Clear, are ignored.
        If ListBox4.SelectedIndex < 0 OrElse ListBox4.SelectedIndex >= deviceIndex.Count Then Return
        SelectDevice(deviceIndex(ListBox4.SelectedIndex))
    End Sub

    ' Takes the device of an index element and shows its settings.
    Private Sub SelectDevice(d As XElement)
        If d Is Nothing Then
            Label6.Text = ""
            ShowSettings(Nothing)
            Return
        End If
        Dim dev As DeviceIn
        Try
            ' If the device cannot be loaded, its message goes in Label6 and the previous
            ' _DeviceIn and settings stay unchanged.
            dev = ProjectData.getDeviceIn(AttrOf(d, "I"))
        Catch ex As Exception
            Label6.Text = ex.Message
            Return
        End Try
        ' same is computed before _DeviceIn is replaced, because it compares the old device with
        ' the new one.
        Dim same = _DeviceIn IsNot Nothing AndAlso _DeviceIn.Id = dev.Id
        _DeviceIn = dev
        ' prev_Inn records this rating so that the next family opened tries to select the same
        ' rating.
        prev_Inn = dev.Rating
        Dim gm = AttrOf(d, "gM")
        ' A device without a gM attribute sets MotorR to 0.
        MotorR = If(gm = "", 0, Val(gm))
        ' The label reads, for example, "<manufacturer key> <family name> 16A".
        Label6.Text = dev.DeviceFamelyParent.DeviceType.ManufactureKey & " " & dev.DeviceFamelyParent.Name & " " & dev.Rating & "A"
        If dev.HasSettings Then
            ' Settings already held for this device stay; another device starts from its own.
            If Not same OrElse DeviceSettings Is Nothing Then DeviceSettings = DeviceIn.CopySettings(dev, dev.Settings, True)
        Else
            DeviceSettings = Nothing
        End If
        ShowSettings(DeviceSettings)
    End Sub

    Private Sub ShowSettings(s As List(Of DeviceIn.DeviceSettingContainer))
        ' One PDSettings control is reused: it is taken out of the panel and cleared on every
        ' call, so empty settings leave the panel without it.
        If SettingsControl IsNot Nothing Then
            PanelSettings.Controls.Remove(SettingsControl)
            SettingsControl.Clear()
        End If
        TextBoxIr.Text = ""
        ' TextBoxIr is cleared before this return, so a device without settings shows an empty
        ' box.
        If s Is Nothing OrElse s.Count = 0 Then Return
        If SettingsControl Is Nothing Then SettingsControl = New PDSettings()
        ' The control is placed 6 pixels below TextBoxIr and sized to the panel's client width
        ' minus 4.
        SettingsControl.Location = New Point(0, TextBoxIr.Bottom + 6)
        SettingsControl.Width = PanelSettings.ClientSize.Width - 4
        PanelSettings.Controls.Add(SettingsControl)
        SettingsControl.init(s, Nothing, Me)
        ' SetIr runs after init, because init hands the settings list to the control.
        SettingsControl.SetIr()
    End Sub

    ' Preselects the held device in the lists.
    Private Sub PreselectDevice()
        If _DeviceIn Is Nothing Then Return
        Dim fam = _DeviceIn.DeviceFamelyParent
        ' The lookup searches the list for the current mode, so a device whose manufacturer is not
        ' offered in this mode is not preselected.
        Dim mi = ManufacturerList().FindIndex(Function(m) AttrOf(m, "N") = fam.DeviceType.ManufactureKey)
        If mi < 0 Then Return
        ' The held settings are saved first, because the cascade below selects other devices and
        ' SelectDevice replaces DeviceSettings for each of them.
        Dim keep = DeviceSettings
        ' Each SelectedIndex assignment fires a handler that refills the next index list, so each
        ' FindIndex below searches lists just rebuilt for this device; the order of these steps is
        ' required.
        ListBox1.SelectedIndex = mi
        Dim ti = typeIndex.FindIndex(Function(t) AttrOf(t, "I") = fam.DeviceType.Id)
        If ti < 0 Then Return
        ListBox2.SelectedIndex = ti
        Dim fi = famelyIndex.FindIndex(Function(f) AttrOf(f, "I") = fam.Id)
        If fi < 0 Then Return
        ListBox3.SelectedIndex = fi
        Dim di = deviceIndex.FindIndex(Function(d) AttrOf(d, "I") = _DeviceIn.Id)
        If di >= 0 Then
            DeviceSettings = keep
            ' If the cascade has already selected position di, setting SelectedIndex again fires
            ' no event, so SelectDevice is called directly; with the restored list and the same
            ' device, it keeps the settings.
            If ListBox4.SelectedIndex = di Then SelectDevice(deviceIndex(di)) Else ListBox4.SelectedIndex = di
        End If
    End Sub

    ' Lists the families (and their manufacturer and type) that carry every search word.
    Private Sub ShowSearchResults()
        ' While SearchLockedOn is set, the results are not rebuilt.
        If SearchLockedOn IsNot Nothing Then Return
        ' Runs of spaces give no empty words, so text made only of spaces hides the results list.
        SearchWords = TextBoxSearch.Text.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        ListBoxSearch.BeginUpdate()
        ListBoxSearch.Items.Clear()
        If SearchWords.Length > 0 Then
            Dim filter = TypeFilter()
            For Each m In ManufacturerList()
                For Each t In m.Elements
                    ' CheckSearchAll searches every type and bypasses the filter boxes.
                    If Not CheckBoxSearchAll.Checked AndAlso Not TypeAllowed(t, filter) Then Continue For
                    For Each f In t.Elements
                        Dim hit As New SearchHit With {.Manufacturer = m, .DeviceType = t, .Famely = f}
                        If HasAllWords(hit.ToString(), SearchWords) Then ListBoxSearch.Items.Add(hit)
                        ' The check ends the current type's family loop once the list holds 200
                        ' entries.
                        If ListBoxSearch.Items.Count >= 200 Then Exit For
                    Next
                Next
            Next
            ' The placeholder is a plain string, not a SearchHit, so code handling a click on a
            ' result sees a different item type.
            If ListBoxSearch.Items.Count = 0 Then ListBoxSearch.Items.Add("No device found")
        End If
        ListBoxSearch.EndUpdate()
        ListBoxSearch.Visible = SearchWords.Length > 0
        If ListBoxSearch.Visible Then ListBoxSearch.BringToFront()
    End Sub

    ' Default filters for what the caller asks to select.
    Private Sub SetTypeFilter()
        ' For EarthRCCB the breaker, fuse and relay boxes are cleared, RCBO is cleared, RCCB is
        ' checked and RCD is cleared; for RCBO only the RCBO box ends up checked.
        Dim earth = SelectionType = EnumSelectionType.EarthRCCB OrElse SelectionType = EnumSelectionType.EarthALL OrElse
            SelectionType = EnumSelectionType.RCD
        For Each cb In {CheckBoxMCB, CheckBoxMCCB, CheckBoxACB, CheckBoxFuse, CheckBoxRelay}
            cb.Checked = Not earth AndAlso SelectionType <> EnumSelectionType.RCBO
        Next
        CheckBoxRCBO.Checked = SelectionType <> EnumSelectionType.EarthRCCB AndAlso SelectionType <> EnumSelectionType.RCD
        CheckBoxRCCB.Checked = earth OrElse SelectionType = EnumSelectionType.All OrElse SelectionType = EnumSelectionType.FREE
        CheckBoxRCD.Checked = SelectionType = EnumSelectionType.EarthALL OrElse SelectionType = EnumSelectionType.RCD OrElse
            SelectionType = EnumSelectionType.All OrElse SelectionType = EnumSelectionType.FREE
    End Sub

    Private Sub TypeFilter_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxMCB.CheckedChanged, CheckBoxMCCB.CheckedChanged,
        CheckBoxACB.CheckedChanged, CheckBoxFuse.CheckedChanged, CheckBoxRCBO.CheckedChanged, CheckBoxRCCB.CheckedChanged,
        CheckBoxRCD.CheckedChanged, CheckBoxRelay.CheckedChanged, CheckBoxKA.CheckedChanged, NumericUpDownKA.ValueChanged
        ' looping lets callers change several boxes at once without a refresh for each; before the
        ' form is loaded, there is nothing to refresh.
        If looping OrElse Not isLoad Then Return
        Dim keep = ListBox1.SelectedIndex
        ' The handler is called directly because the manufacturer selection has not changed, so no
        ' event would refill the types under the new filter.
        ListBox1_SelectedIndexChanged(ListBox1, EventArgs.Empty)
        ' The previous manufacturer position is restored only if it moved and still exists in the
        ' list.
        If keep >= 0 AndAlso ListBox1.SelectedIndex <> keep AndAlso keep < ListBox1.Items.Count Then ListBox1.SelectedIndex = keep
    End Sub

    Private Sub ButtonCheckAll_Click(sender As Object, e As EventArgs) Handles ButtonCheckAll.Click, Button2.Click
        looping = True
        For Each cb In {CheckBoxMCB, CheckBoxMCCB, CheckBoxACB, CheckBoxFuse, CheckBoxRCBO, CheckBoxRCCB, CheckBoxRCD, CheckBoxRelay}
            ' ButtonCheckAll checks every type box and Button2 clears them; the kA filter is left
            ' as it is.
            cb.Checked = (sender Is ButtonCheckAll)
        Next
        looping = False
        ' One refresh follows the batch of changes, which looping kept from refreshing eight
        ' times.
        TypeFilter_CheckedChanged(sender, e)
    End Sub

    ' A manufacturer's logo selects that manufacturer when the current list holds it.
    Private Sub Logo_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click, PictureBox2.Click, PictureBox3.Click,
        PictureBox4.Click, PictureBox5.Click, PictureBox6.Click, PictureBox7.Click, PictureBox8.Click, PictureBox9.Click,
        PictureBox10.Click, PictureBox11.Click, PictureBox12.Click, PictureBox13.Click, PictureBox14.Click, PictureBox15.Click,
        PictureBox16.Click, PictureBox17.Click, PictureBox18.Click, PictureBoxWylex.Click, PictureBoxHavells.Click, PictureBoxMK.Click
        ' Each logo's Tag holds the manufacturer name, which is matched without regard to case.
        Dim name = CStr(CType(sender, Control).Tag)
        Dim i = ManufacturerList().FindIndex(Function(m) String.Equals(AttrOf(m, "N"), name, StringComparison.OrdinalIgnoreCase))
        ' A logo does nothing when its manufacturer is not in the current mode's list or the list
        ' box is disabled.
        If i >= 0 AndAlso ListBox1.Enabled Then ListBox1.SelectedIndex = i
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' A selected rating is also required, so a device held from before is not accepted while
        ' the rating list is empty.
        If _DeviceIn Is Nothing OrElse ListBox4.SelectedIndex < 0 Then
            MessageBox.Show(Me, "Select a device first.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim warn As New List(Of String)
        ' The preferred-manufacturer warning needs CheckDef to have enabled it, a default
        ' manufacturer with Warning on, and checkWarning to report the key in the current AC/DC
        ' mode.
        If _CheckDefault AndAlso _DefaultManuf IsNot Nothing AndAlso _DefaultManuf.Warning AndAlso
            _DefaultManuf.checkWarning(_DeviceIn.DeviceFamelyParent.DeviceType.ManufactureKey, _dc) Then
            warn.Add("The manufacturer is not one of the project's preferred manufacturers.")
        End If
        ' No check is made when Ib is zero or less.
        If Ib > 0 AndAlso _DeviceIn.Rating < Ib Then warn.Add("The rating is below the design current (" & Ib & " A).")
        If RatingNotSuitable IsNot Nothing AndAlso RatingNotSuitable(_DeviceIn.Rating) Then warn.Add("The rating is not suitable for this circuit.")
        ' Val of an empty kA gives 0, so a device without a known kA never triggers this warning.
        ' For example, with IcuLimit 10, a 6 kA device warns.
        If IcuLimit > 0 AndAlso ListBox4.SelectedIndex < Device_Ka.Count AndAlso Val(Device_Ka(ListBox4.SelectedIndex)) > 0 AndAlso
            Val(Device_Ka(ListBox4.SelectedIndex)) < IcuLimit Then warn.Add("The breaking capacity is below " & IcuLimit & " kA.")
        ' All warnings share one Yes/No box; any answer but Yes returns, and the dialog stays
        ' open.
        If warn.Count > 0 AndAlso MessageBox.Show(Me, String.Join(vbCrLf, warn) & vbCrLf & vbCrLf & "Use this device?", Text,
                                                  MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then Return
        ' The DC value is kept only in DC mode, and the next DC showing puts it back into the
        ' control.
        If _dc Then dc_ikm = NumericUpDownDC_Ikm.Value
        SelectedKey = _DeviceIn.Id
        DialogResult = DialogResult.OK
    End Sub

    Private Sub pdselector2_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Init returns at once after the first load, so showing the form again does not reread the
        ' index.
        Init()
        If SearchToolTip Is Nothing Then
            SearchToolTip = New ToolTip()
            SearchToolTip.SetToolTip(TextBoxSearch, "Words of the manufacturer, type or family")
        End If
        ' Zero means not yet recorded, so only the first load records the width and the panel
        ' width.
        If initWidth = 0 Then initWidth = Width
        If PanelSettingsBaseWidth = 0 Then PanelSettingsBaseWidth = PanelSettings.Width
    End Sub

    ' The shared selector is shown again and again (ShowDialog after ShowDialog): every showing
    ' fills the lists for the mode the caller set and preselects the caller's device.
    Private Sub pdselector2_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' The isLoad guard runs the setup once per showing, when the form first becomes visible;
        ' FormClosed resets it.
        If Not Visible OrElse isLoad Then Return
        ' looping stops the filter handlers from refreshing while SetTypeFilter sets up to eight
        ' boxes.
        looping = True
        SetTypeFilter()
        looping = False
        Label11.Visible = _dc : NumericUpDownDC_Ikm.Visible = _dc : PictureBox29.Visible = _dc
        ' dc_ikm is clamped into 0 to Maximum before it is assigned, because a NumericUpDown
        ' rejects values above its Maximum.
        If _dc Then NumericUpDownDC_Ikm.Value = CDec(Math.Min(Math.Max(dc_ikm, 0), NumericUpDownDC_Ikm.Maximum))
        ' isLoad is set before the lists are filled, so that filter and mode changes made while
        ' the form is showing refresh the lists.
        isLoad = True
        FillManufacturers()
        ' Preselection must follow FillManufacturers, because it searches the lists that the fill
        ' has just built.
        PreselectDevice()
    End Sub

    Private Sub pdselector2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TextBoxSearch.Select()
    End Sub

    Private Sub pdselector2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing without OK leaves the device the caller had.
        If DialogResult <> DialogResult.OK Then DialogResult = DialogResult.Cancel
        UnlockSearch()
        ListBoxSearch.Visible = False
    End Sub

    Private Sub pdselector2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The next ShowDialog loads the lists again for the mode the caller sets then.
        isLoad = False
        If SettingsControl IsNot Nothing Then SettingsControl.ClearPDselector()
    End Sub

    Private Sub pdselector2_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' The search tooltip is hidden when the form closes.
        If SearchToolTip IsNot Nothing Then SearchToolTip.Hide(TextBoxSearch)
    End Sub

End Class
