Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Manages the built-in overload-relay sub-picker of an installation's overload
''' combo. The relay is the LAST combo entry (index 5). A link below the combo
''' opens the <see cref="OverloadRelaySelector"/>. Picking a relay selects that
''' entry and forces the O/L setting into the relay's current range (the numeric
''' gets at least 2 decimals). A setting outside the range shows an error in the link.
''' </summary>
Public Class OverloadRelayPicker
    Public Const RelayIndex As Integer = 5
    Private ReadOnly _combo As ComboBox
    Private ReadOnly _link As LinkLabel
    Private ReadOnly _num As NumericUpDown
    Private ReadOnly _en As Boolean
    Private ReadOnly _numMin, _numMax As Decimal
    Private ReadOnly _linkColor As Color
    Private ReadOnly _numDecimals As Integer
    Private _prevIndex As Integer
    Private _loading As Boolean
    Private _loadedClass As OverloadRelayCurve.EnumOverloadClass

    Public Sub New(combo As ComboBox, linkLocation As Point, linkWidth As Integer,
                   setting As NumericUpDown, en As Boolean,
                   Optional stretchLink As Boolean = False)
        _combo = combo
        _num = setting
        ' The installation's plain range and decimals, restored whenever no relay applies.
        _numMin = setting.Minimum
        _numMax = setting.Maximum
        _numDecimals = setting.DecimalPlaces
        _en = en
        _link = New LinkLabel With {
            .AutoSize = False, .Location = linkLocation,
            .Size = New Size(Math.Max(linkWidth, 1), 16), .Visible = False,
            .AutoEllipsis = True}
        If stretchLink Then _link.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or
            AnchorStyles.Right
        _linkColor = _link.LinkColor
        combo.DropDownWidth = Math.Max(combo.DropDownWidth, 140)
        ' The combo must already have a parent.
        combo.Parent.Controls.Add(_link)
        _link.BringToFront()
        AddHandler combo.SelectionChangeCommitted, AddressOf Committed
        ' The link raises Changed on every confirmed pick, even of the same relay.
        AddHandler _link.LinkClicked, Sub() If Pick() Then RaiseEvent Changed()
        AddHandler _num.ValueChanged, AddressOf SettingChanged
    End Sub

    ''' <summary>The chosen relay device id ("" = none) — read it back after Changed.</summary>
    Public Property RelayId As String = ""

    ''' <summary>Raised when the relay actually changes — re-validate the row / refresh.</summary>
    Public Event Changed()

    Public Sub Load(cls As OverloadRelayCurve.EnumOverloadClass, relayId As String)
        ' Keeps SettingChanged from reacting to ValueChanged raised by ApplyRange while
        ' loading.
        _loading = True
        _combo.Items.Clear()
        ' The relay entry is appended last, so RelayIndex 5 relies on ClassTexts returning
        ' exactly five texts.
        _combo.Items.AddRange(OverloadRelayCurve.ClassTexts(_en))
        _combo.Items.Add(If(_en, "Manufacturer...", "Κατασκευαστή..."))
        Me.RelayId = If(relayId, "")
        _loadedClass = cls
        ' A stored relay wins over cls; cls is kept as the class fallback when the relay is
        ' missing from the library.
        _combo.SelectedIndex = If(Me.RelayId <> "", RelayIndex, CInt(cls))
        _prevIndex = _combo.SelectedIndex
        ApplyRange(False)
        _loading = False
        UpdateLink()
    End Sub

    'user actions (not Load) on the combo
    Private Sub Committed(sender As Object, e As EventArgs)
        If _loading Then Exit Sub
        ' Captured before Pick can change them, so Changed is raised only on a real change.
        Dim prevIndex = _prevIndex, prevRelay = OverloadRelayIdAt(_prevIndex)
        If _combo.SelectedIndex = RelayIndex Then
            ' A cancelled or empty pick reverts to the previous entry.
            If Not Pick() Then _combo.SelectedIndex = _prevIndex
        Else
            ' Leaving the relay entry drops the id; returning to it opens the selector again.
            RelayId = ""
            ApplyRange(False)
        End If
        _prevIndex = _combo.SelectedIndex
        UpdateLink()
        If _combo.SelectedIndex <> prevIndex OrElse OverloadRelayId() <> prevRelay Then _
            RaiseEvent Changed()
    End Sub

    Private Function OverloadRelayIdAt(index As Integer) As String
        Return If(index = RelayIndex, RelayId, "")
    End Function

    ''' <summary>Opens the selector (also wired to the link); True if a relay was chosen.</summary>
    Public Function Pick() As Boolean
        Using sel As New OverloadRelaySelector(RelayId, CDbl(_num.Value), _en)
            If sel.ShowDialog(_combo.FindForm()) = DialogResult.OK AndAlso sel.RelayId <> "" Then
                RelayId = sel.RelayId
                ' Set in code, so SelectionChangeCommitted does not fire and Committed is not
                ' re-entered.
                If _combo.SelectedIndex <> RelayIndex Then _combo.SelectedIndex = RelayIndex
                ' A later cancelled pick then reverts to the relay entry.
                _prevIndex = RelayIndex
                ApplyRange(True)
                UpdateLink()
                Return True
            End If
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Syncs the numeric's range to RelayId: a relay → its catalogue range (at least
    ''' 2 decimals so decimal current ratings fit; an out-of-range setting moves to
    ''' the range's maximum when moveInto, else the plain range stays); no relay →
    ''' the installation's plain range back.
    ''' </summary>
    Private Sub ApplyRange(moveInto As Boolean)
        ' OverloadRelayId is "" unless the relay entry is selected, so a leftover RelayId at
        ' another entry restores the plain range.
        Dim d = If(OverloadRelayId() <> "", OverloadRelayCurve.RelayDevice(RelayId), Nothing)
        If d Is Nothing Then
            _num.DecimalPlaces = _numDecimals
            SetLimits(_numMin, _numMax, _num.Value)
            Exit Sub
        End If
        _num.DecimalPlaces = Math.Max(_numDecimals, 2)
        Dim lo, hi As Double
        OverloadRelayCurve.RelayRange(d, lo, hi)
        Dim mn = CDec(Math.Round(lo, 4)), mx = CDec(Math.Round(hi, 4)), v = _num.Value
        If Not OverloadRelayCurve.InRange(d, CDbl(v)) Then
            If Not moveInto Then
                ' The plain range stays so the out-of-range setting is left untouched and the
                ' link reports it.
                SetLimits(_numMin, _numMax, v)
                Exit Sub
            End If
            ' Out of range with moveInto: the setting jumps to the range's maximum.
            v = mx
        End If
        ' Limits are rounded to 4 decimals, so a setting that InRange accepts can lie just
        ' outside mn..mx; widening to v keeps it from being clamped.
        SetLimits(Math.Min(mn, v), Math.Max(mx, v), v)
    End Sub

    ''' <summary>
    ''' Loads a stored O/L setting programmatically (restoring a saved project)
    ''' without raising Changed: the value is clamped to the installation's plain
    ''' range and the relay's range is then applied.
    ''' </summary>
    Public Sub SetSetting(v As Decimal)
        ' An equal value does nothing, so the range is not re-applied.
        If _num.Value <> v Then
            SetLimits(_numMin, _numMax, Math.Max(_numMin, Math.Min(_numMax, v)))
            ApplyRange(False)
            UpdateLink()
        End If
    End Sub

    'widen internal limits around the target value, set it, then settle the final range
    Private Sub SetLimits(lo As Decimal, hi As Decimal, v As Decimal)
        ' NumericUpDown clamps Value into Minimum..Maximum, so the limits are first widened to
        ' cover both the new range and v; otherwise the old range could clamp v.
        _num.Minimum = Math.Min(lo, Math.Min(_num.Minimum, v))
        _num.Maximum = Math.Max(hi, Math.Max(_num.Maximum, v))
        If _num.Value <> v Then _num.Value = v
        ' Narrowing after v is set clamps v into lo..hi when it lies outside them.
        _num.Minimum = lo
        _num.Maximum = hi
    End Sub

    'the user edited the O/L setting: the range is only re-applied while the plain
    'range is still in place and the setting fits the relay; otherwise only the link changes.
    Private Sub SettingChanged(sender As Object, e As EventArgs)
        If _loading OrElse OverloadRelayId() = "" Then Exit Sub
        ' Plain limits still in place mean the setting was outside the relay range when last
        ' applied; once it fits, the relay range is applied.
        If _num.Minimum = _numMin AndAlso _num.Maximum = _numMax _
                AndAlso RangeErrorText(_num.Value) = "" Then _
            ApplyRange(False)
        UpdateLink()
    End Sub

    Private Sub UpdateLink()
        If OverloadRelayId() = "" Then _link.Visible = False : Exit Sub
        Dim d = OverloadRelayCurve.RelayDevice(RelayId)
        Dim msg = RangeErrorText(_num.Value)
        _link.Text = (If(d IsNot Nothing, OverloadRelayCurve.RelayText(d),
            If(_en, "Relay not in the device library", "Το θερμικό δεν υπάρχει στη βιβλιοθήκη συσκευών")) &
            If(msg <> "", If(_en, "  - O/L setting outside the range", "  - ρύθμιση εκτός περιοχής"), ""))
        ' Red for an out-of-range setting or unknown relay; otherwise the link's original
        ' colour.
        _link.LinkColor = If(msg <> "" OrElse d Is Nothing, Color.Red, _linkColor)
        _link.Visible = True
    End Sub

    ''' <summary>The overload class: the relay's class if one is picked, else the combo's.</summary>
    Public Function OverloadClass() As OverloadRelayCurve.EnumOverloadClass
        If _combo.SelectedIndex = RelayIndex Then
            Dim d = OverloadRelayCurve.RelayDevice(RelayId)
            Return If(d IsNot Nothing, OverloadRelayCurve.RelayClass(d), _loadedClass)
        End If
        ' No selection (-1) maps to class 0.
        Return CType(Math.Max(0, _combo.SelectedIndex), OverloadRelayCurve.EnumOverloadClass)
    End Function

    Public Function OverloadRelayId() As String
        Return If(_combo.SelectedIndex = RelayIndex, RelayId, "")
    End Function

    ''' <summary>An overload is (at least partially) implemented.</summary>
    Public Function Active() As Boolean
        ' Index 0 counts as inactive; the relay entry counts only with an id.
        Return _combo.SelectedIndex > 0 AndAlso (_combo.SelectedIndex <> RelayIndex OrElse RelayId <> "")
    End Function

    ''' <summary>The error text when the O/L setting is outside the relay's range ("" if fine/none).</summary>
    Public Function RangeErrorText(setting As Double) As String
        If OverloadRelayId() = "" Then Return ""
        Dim d = OverloadRelayCurve.RelayDevice(RelayId)
        If d Is Nothing OrElse OverloadRelayCurve.InRange(d, setting) Then Return ""
        Dim lo, hi As Double
        OverloadRelayCurve.RelayRange(d, lo, hi)
        Return If(_en, "The O/L setting " & setting & " A is outside the relay's range " & Math.Round(lo, 3) & " - " & Math.Round(hi, 3) & " A",
            "Η ρύθμιση " & setting & " A είναι εκτός της περιοχής του θερμικού " & Math.Round(lo, 3) & " - " & Math.Round(hi, 3) & " A")
    End Function
End Class
