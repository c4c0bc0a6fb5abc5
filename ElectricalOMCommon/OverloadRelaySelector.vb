' A modal dialog for picking an overload relay by narrowing three linked lists: manufacturer,
' relay family, then setting range. The constructor loads an index from up to two XML files into
' _manufacturers and ListManufacturers. Selecting a manufacturer fills the relay list. Selecting a
' relay rebuilds _devices and the range list, and selecting a range updates RelayId, the OK button
' and the summary label. _families and _devices track the current selection, and their order must
' match the items of ListRelays and ListRanges.
Imports System.ComponentModel

''' <summary>Select an overload relay device from one of the loaded device libraries.</summary>
Public Class OverloadRelaySelector
    Inherits Form

    ''' <summary>
    ''' Holds the key of the chosen device, or empty when no valid device is selected;
    ''' UpdateSelected rewrites it on every selection change, so callers read it after the dialog
    ''' returns OK.
    ''' </summary>
    Private _RelayId As String = ""

    Public Property RelayId As String
        Get
            Return _RelayId
        End Get
        Set(value As String)
            _RelayId = value
        End Set
    End Property

    ''' <summary>
    ''' _en picks English over Greek text; a _setting of zero or less turns off the range check, the
    ''' ✓ marks and the out-of-range warning.
    ''' </summary>
    Private ReadOnly _en As Boolean
    Private ReadOnly _setting As Double
    Private ReadOnly ListManufacturers As New ListBox
    Private ReadOnly ListRelays As New ListBox
    Private ReadOnly ListRanges As New ListBox
    Private ReadOnly LabelSelected As New Label
    Private ReadOnly ButtonOK As New Button
    Private ReadOnly ButtonCancel As New Button

    ''' <summary>
    ''' Entries are appended together with ListManufacturers items in LoadIndex, so list index and
    ''' tuple index always match; ManufacturerChanged, Preselect and the logo handlers depend on
    ''' this.
    ''' </summary>
    Private ReadOnly _manufacturers As New List(Of (Name As String, Families As List(Of XElement)))
    ''' <summary>
    ''' Families of the selected manufacturer in ListRelays order, or Nothing when no manufacturer
    ''' is selected.
    ''' </summary>
    Private _families As List(Of XElement)
    ''' <summary>
    ''' Parallel to ListRanges items; RelayChanged skips elements in both at once, so an index from
    ''' ListRanges can index this list directly.
    ''' </summary>
    Private _devices As New List(Of DeviceIn)

    Private Const LogoWidth As Integer = 84
    Private Const LogoHeight As Integer = 26

    Public Sub New(relayId As String, setting As Double, en As Boolean)
        _en = en
        _setting = setting

        Text = If(en, "Overload relay", "Θερμικό υπερφόρτωσης")
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ' Lists, selection label and buttons are placed by hand, so the positions below are all
        ' relative to this 760 x 380 client area.
        ClientSize = New Size(760, 380)
        Font = New Font("Segoe UI", 9.0F)

        Dim labels = If(en, New String() {"Manufacturer", "Relay", "Setting range"},
            New String() {"Κατασκευαστής", "Θερμικό", "Περιοχή ρύθμισης"})
        Dim lists = New ListBox() {ListManufacturers, ListRelays, ListRanges}
        Dim widths = New Integer() {200, 340, 180}
        ' Running left edge: the lists start at 12, 222 and 572, and the last one ends at 752,
        ' inside the 760 width.
        Dim x = 12
        For i = 0 To 2
            Dim l = New Label With {.Text = labels(i), .AutoSize = True, .Location = New Point(x, 10)}
            Controls.Add(l)
            lists(i).Location = New Point(x, 30)
            lists(i).Size = New Size(widths(i), 270)
            lists(i).IntegralHeight = False
            Controls.Add(lists(i))
            x += widths(i) + 10
        Next

        LabelSelected.Location = New Point(12, 308)
        LabelSelected.Size = New Size(736, 20)
        Controls.Add(LabelSelected)

        ButtonOK.Text = "OK"
        ButtonOK.Size = New Size(88, 28)
        ' OK sits at x 564 and Cancel at x 660, both at y 340, leaving 8 pixels between them.
        ButtonOK.Location = New Point(ClientSize.Width - 176 - 20, ClientSize.Height - 40)
        ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        ButtonCancel.Text = If(en, "Cancel", "Άκυρο")
        ButtonCancel.Size = New Size(88, 28)
        ButtonCancel.Location = New Point(ClientSize.Width - 88 - 12, ClientSize.Height - 40)
        ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Controls.Add(ButtonOK)
        Controls.Add(ButtonCancel)
        AcceptButton = ButtonOK
        CancelButton = ButtonCancel

        AddHandler ListManufacturers.SelectedIndexChanged, AddressOf ManufacturerChanged
        AddHandler ListRelays.SelectedIndexChanged, AddressOf RelayChanged
        AddHandler ListRanges.SelectedIndexChanged, AddressOf RangeChanged
        ' Double-clicking a range accepts the dialog only while a device is selected, which is
        ' exactly when OK is enabled.
        AddHandler ListRanges.DoubleClick, Sub()
                                               If ButtonOK.Enabled Then DialogResult = System.Windows.Forms.DialogResult.OK
                                           End Sub

        ' LoadIndex must run first because AddLogos and Preselect read _manufacturers; AddLogos
        ' also needs the buttons already placed, since it aligns to ButtonOK.
        LoadIndex()
        AddLogos()
        Preselect(relayId)
        UpdateSelected()
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        If Owner IsNot Nothing Then Icon = Owner.Icon
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Reads two files named by appending a suffix to the device directory path; a missing or
    ''' unparsable file is skipped without any message.
    ''' </summary>
    Private Sub LoadIndex()
        For Each p In {"_g", "_m"}
            Dim doc As String = Directories.Dir.ProtectiveDevices.ToString() & p
            If Not IO.File.Exists(doc) Then Continue For
            Dim xdoc As XDocument
            Try
                xdoc = XDocument.Load(doc)
            Catch ex As Exception
                Continue For
            End Try
            For Each m As XElement In xdoc.Root.Elements
                Dim fams As New List(Of XElement)
                For Each f As XElement In m.Elements
                    Dim t As Integer
                    ' Only child elements whose "T" attribute parses to 10 contribute, and of
                    ' their children only those with an "N" attribute become families, since
                    ' ManufacturerChanged reads "N" without a null check.
                    If f.Attribute("T") IsNot Nothing AndAlso Integer.TryParse(f.Attribute("T").Value, t) AndAlso t = 10 Then
                        fams.AddRange(f.Elements.Where(Function(v) v.Attribute("N") IsNot Nothing))
                    End If
                Next
                ' A manufacturer is listed only with a name and at least one family; one present
                ' in both files is listed twice.
                If fams.Count > 0 AndAlso m.Attribute("N") IsNot Nothing Then
                    _manufacturers.Add((m.Attribute("N").Value, fams))
                    ListManufacturers.Items.Add(m.Attribute("N").Value)
                End If
            Next
        Next
        If ListManufacturers.Items.Count = 0 Then LabelSelected.Text = If(_en, "The device library has no overload relays.", "Η βιβλιοθήκη συσκευών δεν έχει θερμικά υπερφόρτωσης.")
    End Sub

    '''<summary>Place clickable manufacturer logos in a row below the lists - click selects that manufacturer.</summary>
    Private Sub AddLogos()
        ' Logos step 92 pixels and stop before passing ButtonOK.Left - 12 (552): x runs 12, 104,
        ' 196, 288, 380, and the next at 472 would end at 556, so at most five fit. Manufacturers
        ' without a logo take no space.
        Dim x = 12
        For i As Integer = 0 To _manufacturers.Count - 1
            Dim img = ManufacturerLogo(_manufacturers(i).Name)
            If img Is Nothing Then Continue For
            If x + LogoWidth > ButtonOK.Left - 12 Then Exit For
            ' Copies the loop variable so each click handler keeps its own index; setting
            ' SelectedIndex then raises ManufacturerChanged like a list click.
            Dim index = i
            Dim pb As New PictureBox With {.Image = img, .BorderStyle = BorderStyle.FixedSingle, .Cursor = Cursors.Hand,
                                         .SizeMode = PictureBoxSizeMode.StretchImage, .Bounds = New Rectangle(x, ButtonOK.Top + (ButtonOK.Height - LogoHeight) \ 2, LogoWidth, LogoHeight),
                                         .AccessibleName = _manufacturers(i).Name}
            AddHandler pb.Click, Sub() ListManufacturers.SelectedIndex = index
            Controls.Add(pb)
            x += LogoWidth + 8
        Next
    End Sub

    '''<summary>Resolves a manufacturer name (the text before " (") to its logo image.
    '''Manufacturers without a known logo get Nothing.</summary>
    Private Shared Function ManufacturerLogo(name As String) As Image
        ' The key is the text before the first " ("; for example "Siemens (3RU)" becomes
        ' "Siemens". A name starting with " (" is not cut, since p must be above zero.
        Dim key As String = name
        Dim p = key.IndexOf(" (", StringComparison.Ordinal)
        If p > 0 Then key = key.Substring(0, p)
        ' Static locals in a Shared function are built once and shared by all calls; lookups
        ' ignore case.
        Static m1 As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"Alsthom T + D", "PictureBox1.Image"}, {"Bill Switchgear", "PictureBox2.Image"}, {"Crabtree", "PictureBox3.Image"},
            {"Doepke", "PictureBox4.Image"}, {"Dorman Smith", "PictureBox5.Image"}, {"Hager", "PictureBox6.Image"},
            {"Westinghouse", "PictureBox7.Image"}, {"ABB", "PictureBox8.Image"}, {"Terasaki", "PictureBox9.Image"},
            {"Scolmore", "PictureBox10.Image"}, {"Siemens", "PictureBox11.Image"}, {"Proteus", "PictureBox12.Image"},
            {"Eaton", "PictureBox13.Image"}, {"Schneider Electric", "PictureBox14.Image"}, {"Legrand", "PictureBox15.Image"},
            {"Generic", "PictureBox16.Image"}, {"Chint", "PictureBox17.Image"}, {"Contactum", "PictureBox18.Image"},
            {"Wylex", "PictureBoxWylex.Image"}, {"Havells", "PictureBoxHavells.Image"}, {"MK", "PictureBoxMK.Image"}
        }
        'logos embedded as resources of this assembly
        Static m2 As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"Allen-Bradley", "ElectricalOMCommon.Logos.AllenBradley.png"},
            {"Sprecher + Schuh", "ElectricalOMCommon.Logos.SprecherSchuh.png"}
        }
        ' Names in m1 are read through the resources of pdselector2, and names in m2 from this
        ' assembly's manifest; any exception gives Nothing.
        Try
            Dim res As String = Nothing
            If m1.TryGetValue(key, res) Then Return TryCast(New ComponentResourceManager(GetType(pdselector2)).GetObject(res), Image)
            If m2.TryGetValue(key, res) Then
                Using s = GetType(OverloadRelaySelector).Assembly.GetManifestResourceStream(res)
                    If s Is Nothing Then Return Nothing
                    ' The outer bitmap is copied because a GDI+ bitmap created from a stream needs
                    ' that stream open, and the stream is disposed on return.
                    Using b As New Bitmap(s)
                        Return New Bitmap(b)
                    End Using
                End Using
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Searches every family for an element whose "I" attribute equals relayId. Setting the
    ''' manufacturer raises ManufacturerChanged, setting the family rebuilds _devices, and only then
    ''' can the range be matched by Key.
    ''' </summary>
    Private Sub Preselect(relayId As String)
        If String.IsNullOrEmpty(relayId) Then
            If ListManufacturers.Items.Count > 0 Then ListManufacturers.SelectedIndex = 0
            Return
        End If
        For mi = 0 To _manufacturers.Count - 1
            For fi = 0 To _manufacturers(mi).Families.Count - 1
                For Each x In _manufacturers(mi).Families(fi).Elements
                    If x.Attribute("I") IsNot Nothing AndAlso x.Attribute("I").Value = relayId Then
                        ListManufacturers.SelectedIndex = mi
                        ListRelays.SelectedIndex = fi
                        ' The loop does not stop at a match, so the last match wins; with no
                        ' match, the range that RelayChanged chose stays selected.
                        For i = 0 To _devices.Count - 1
                            If _devices(i).Key = relayId Then ListRanges.SelectedIndex = i
                        Next
                        Return
                    End If
                Next
            Next
        Next
        ' An unknown or empty relayId falls back to the first manufacturer, if there is one.
        If ListManufacturers.Items.Count > 0 Then ListManufacturers.SelectedIndex = 0
    End Sub

    Private Sub ManufacturerChanged(sender As Object, e As EventArgs)
        ListRelays.BeginUpdate()
        ListRelays.Items.Clear()
        ' Clearing the items first leaves SelectedIndex at -1, so the later assignment of 0 always
        ' raises RelayChanged.
        _families = If(ListManufacturers.SelectedIndex >= 0, _manufacturers(ListManufacturers.SelectedIndex).Families, Nothing)
        If _families IsNot Nothing Then
            For Each f In _families
                ListRelays.Items.Add(f.Attribute("N").Value)
            Next
        End If
        ListRelays.EndUpdate()
        ' With no families no selection event fires, so RelayChanged is called directly to clear
        ' the ranges and the selected device.
        If ListRelays.Items.Count > 0 Then ListRelays.SelectedIndex = 0 Else RelayChanged(Nothing, Nothing)
    End Sub

    Private Sub RelayChanged(sender As Object, e As EventArgs)
        ListRanges.BeginUpdate()
        ListRanges.Items.Clear()
        ' A new list replaces the old one, while UpdateSelected's bounds check covers any range
        ' event raised in between.
        _devices = New List(Of DeviceIn)
        Dim preselect = -1
        If _families IsNot Nothing AndAlso ListRelays.SelectedIndex >= 0 Then
            For Each x In _families(ListRelays.SelectedIndex).Elements
                If x.Attribute("I") Is Nothing Then Continue For
                Dim dv = OverloadRelayCurve.RelayDevice(x.Attribute("I").Value)
                If dv Is Nothing Then Continue For
                Dim l As Double
                Dim u As Double
                OverloadRelayCurve.RelayRange(dv, l, u)
                ' The first device whose range contains a positive setting is remembered for
                ' preselection.
                Dim inside As Boolean = _setting > 0 AndAlso OverloadRelayCurve.InRange(dv, _setting)
                If inside AndAlso preselect < 0 Then preselect = _devices.Count
                _devices.Add(dv)
                ' For l = 0.4 and u = 0.63 the item reads "0.4 - 0.63 A"; when l is not below u,
                ' only "0.63 A" is shown.
                ListRanges.Items.Add(If(l < u, Math.Round(l, 3) & " - ", "") & Math.Round(u, 3) & " A" & If(inside, "   ✓", ""))
            Next
        End If
        ListRanges.EndUpdate()
        ' Selecting an item raises RangeChanged, but UpdateSelected is also called directly so an
        ' empty list still clears the selection.
        If ListRanges.Items.Count > 0 Then ListRanges.SelectedIndex = Math.Max(0, preselect)
        UpdateSelected()
    End Sub

    Private Sub RangeChanged(sender As Object, e As EventArgs)
        UpdateSelected()
    End Sub

    Private Sub UpdateSelected()
        ' The bounds check yields Nothing when no range is selected or the index is not covered by
        ' _devices.
        Dim dv = If(ListRanges.SelectedIndex >= 0 AndAlso ListRanges.SelectedIndex < _devices.Count, _devices(ListRanges.SelectedIndex), Nothing)
        RelayId = If(dv IsNot Nothing, dv.Key, "")
        ButtonOK.Enabled = (dv IsNot Nothing)
        If dv IsNot Nothing Then
            Dim c As OverloadRelayCurve.EnumOverloadClass = OverloadRelayCurve.RelayClass(dv)
            ' The summary adds the class text unless the relay has no class, plus a warning when a
            ' positive setting lies outside the chosen range.
            LabelSelected.Text = OverloadRelayCurve.RelayText(dv) & If(c = OverloadRelayCurve.EnumOverloadClass.NoClass, "", "   (" & OverloadRelayCurve.ClassText(c, _en) & ")") &
                                 If(_setting > 0 AndAlso Not OverloadRelayCurve.InRange(dv, _setting),
                                    If(_en, "   - the O/L setting " & _setting & " A is outside this range", "   - η ρύθμιση " & _setting & " A είναι εκτός της περιοχής"), "")
        ElseIf ListManufacturers.Items.Count > 0 Then
            LabelSelected.Text = ""
        End If
    End Sub

End Class
