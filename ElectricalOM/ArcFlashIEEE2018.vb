Imports ElectricalOMCommon

''' <summary>
''' The IEEE 1584-2018 inputs and results of an arc in the arc-flash form: electrode
''' configuration, enclosure kind and size, gap, working distance, boundary energy, maximum
''' reaction time and the clearing time with and without the minimum-time correction; results
''' are the arcing current (and its reduced value), the arc-flash boundary, the incident energy
''' with its PPE level, and the approach boundaries. Inputs go to the arc as they change, as in the
''' IEEE 1584-2002 panel.
''' </summary>
Public Class ArcFlashIEEE2018
    Inherits UserControl

    Friend Arc As ArcCalc
    Public ArcFlashControl As ArchFlashControl
    Private under_init As Boolean

    Public ComboBoxElectrodes As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public ComboBoxEnclosure As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public TextBoxWidth As New TextBox, TextBoxHeight As New TextBox, TextBoxG As New TextBox
    Public TextBoxD As New TextBox, TextBoxE As New TextBox, TextBoxMaxReactionTime As New TextBox
    Public TextBoxTCorrection As New TextBox With {.ReadOnly = True}
    Public TextBoxTNonCorrected As New TextBox With {.ReadOnly = True}
    Public TextBoxIa As New TextBox With {.ReadOnly = True}, TextBoxMinIa As New TextBox With {.ReadOnly = True}
    Public TextBoxCB As New TextBox With {.ReadOnly = True}, TextBoxCal As New TextBox With {.ReadOnly = True}
    Public TextBoxLevel As New TextBox With {.ReadOnly = True}
    Public TextBoxLimitedBoundary As New TextBox With {.ReadOnly = True}, TextBoxRestrictedBoundary As New TextBox With {.ReadOnly = True}

    Public Sub New()
        ComboBoxElectrodes.Items.AddRange([Enum].GetNames(GetType(ArcCalc.EnumElectrodeConfigurationIEEE2018)))
        ComboBoxEnclosure.Items.AddRange([Enum].GetNames(GetType(ArcCalc.EnumBoxSizeIEEE2018)))
        Dim t As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 4, .AutoScroll = True}
        Dim rows As New List(Of Object()) From {
            New Object() {"Electrode configuration", ComboBoxElectrodes, "Arcing current (kA)", TextBoxIa},
            New Object() {"Enclosure", ComboBoxEnclosure, "Reduced arcing current (kA)", TextBoxMinIa},
            New Object() {"Enclosure width (mm)", TextBoxWidth, "Arc-flash boundary (mm)", TextBoxCB},
            New Object() {"Enclosure height (mm)", TextBoxHeight, "Incident energy (cal/cm²)", TextBoxCal},
            New Object() {"Gap (mm)", TextBoxG, "PPE level", TextBoxLevel},
            New Object() {"Working distance (mm)", TextBoxD, "Limited approach (mm)", TextBoxLimitedBoundary},
            New Object() {"Boundary energy (J/cm²)", TextBoxE, "Restricted approach (mm)", TextBoxRestrictedBoundary},
            New Object() {"Max. reaction time (s)", TextBoxMaxReactionTime, "Clearing time (s)", TextBoxTNonCorrected},
            New Object() {"", Nothing, "Corrected minimum time (s)", TextBoxTCorrection}}
        For r As Integer = 0 To rows.Count - 1
            For c As Integer = 0 To 3
                Dim item As Object = rows(r)(c)
                If item Is Nothing Then Continue For
                t.Controls.Add(If(TypeOf item Is String, New Label With {.Text = CStr(item), .AutoSize = True}, CType(item, Control)), c, r)
            Next
        Next
        Me.Controls.Add(t)
        Me.Size = New Size(640, 260)
        AddHandler ComboBoxElectrodes.SelectedIndexChanged, AddressOf ComboChanged
        AddHandler ComboBoxEnclosure.SelectedIndexChanged, AddressOf ComboChanged
        For Each tb As TextBox In {TextBoxWidth, TextBoxHeight, TextBoxG, TextBoxD, TextBoxE, TextBoxMaxReactionTime}
            AddHandler tb.Leave, Sub(s, e) ValidateText(CType(s, TextBox))
            AddHandler tb.KeyDown, Sub(s, e)
                                       If e.KeyCode = Keys.Enter Then e.Handled = True : ValidateText(CType(s, TextBox))
                                   End Sub
        Next
    End Sub

    Public Sub init(a As ArchFlashControl)
        under_init = True
        ArcFlashControl = a
        Arc = a.Arc
        ComboBoxElectrodes.SelectedIndex = Arc.ElectrodeConfigurationIEEE2018
        ComboBoxEnclosure.SelectedIndex = Arc.BoxSizeIEEE2018
        TextBoxWidth.Text = Arc.BoxWidth
        TextBoxHeight.Text = Arc.BoxHeight
        TextBoxG.Text = Arc.G
        TextBoxD.Text = Arc.DistancePerson
        TextBoxE.Text = Arc.Eb
        TextBoxMaxReactionTime.Text = Arc.MaxReactionTime
        TextBoxTCorrection.Text = Arc.t_Min
        TextBoxTNonCorrected.Text = Arc.t
        under_init = False
    End Sub

    Private Sub ComboChanged(sender As Object, e As EventArgs)
        If under_init OrElse Arc Is Nothing OrElse CType(sender, ComboBox).SelectedIndex < 0 Then Exit Sub
        Arc.ElectrodeConfigurationIEEE2018 = ComboBoxElectrodes.SelectedIndex
        Arc.BoxSizeIEEE2018 = ComboBoxEnclosure.SelectedIndex
        ArcFlashControl.Calc()
    End Sub

    ''' <summary>
    ''' A positive number is taken (a reaction time below 2 s becomes 2, with a warning); anything
    ''' else puts back the arc's value. The results are recalculated either way.
    ''' </summary>
    Private Sub ValidateText(sender As TextBox)
        If Arc Is Nothing Then Exit Sub
        If sender.Text.Length > 0 AndAlso IsNumeric(sender.Text) AndAlso CDbl(sender.Text) > 0 Then
            If sender Is TextBoxMaxReactionTime AndAlso CDbl(sender.Text) < 2 Then
                MessageBox.Show("Minimum value 2 sec", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                sender.Text = 2
            End If
            Save()
        Else
            init(ArcFlashControl)
        End If
        ArcFlashControl.Calc()
    End Sub

    ''' <summary>Copies the inputs into the arc, then shows its IEEE 1584-2018 results.</summary>
    Sub Calc()
        Save()
        Arc.ElectrodeConfigurationIEEE2018 = Math.Max(0, ComboBoxElectrodes.SelectedIndex)
        Arc.BoxSizeIEEE2018 = Math.Max(0, ComboBoxEnclosure.SelectedIndex)
        TextBoxIa.Text = Math.Round(Arc.Ia_arcing_current(False), 2)
        TextBoxMinIa.Text = Math.Round(Arc.Min_Ia_arcing_current(), 2)
        TextBoxCB.Text = Math.Round(Arc.Flash_Protection_Boundary())
        Dim level As String = ""
        Dim col As Color
        Dim isRed As Boolean
        TextBoxCal.Text = Math.Round(Arc.cal(level, col, Arc.Incident_Energy, isRed), 2)
        TextBoxLevel.Text = level
        TextBoxLevel.BackColor = col
        TextBoxLimitedBoundary.Text = Arc.getLimitedApproachBoundaryMeters() * 1000
        ' A boundary given as text (no contact) replaces the number, as on the labels.
        Dim noContact As String = Nothing
        TextBoxRestrictedBoundary.Text = Arc.getRestrictedApproachBoundaryMeters(noContact) * 1000
        If noContact IsNot Nothing Then TextBoxRestrictedBoundary.Text = noContact
        TextBoxTCorrection.Text = Arc.t_Min
        TextBoxTNonCorrected.Text = Arc.t
    End Sub

    ''' <summary>Copies the typed inputs into the arc (the combo boxes write on change).</summary>
    Sub Save()
        If Arc Is Nothing Then Exit Sub
        If IsNumeric(TextBoxWidth.Text) Then Arc.BoxWidth = TextBoxWidth.Text
        If IsNumeric(TextBoxHeight.Text) Then Arc.BoxHeight = TextBoxHeight.Text
        If IsNumeric(TextBoxG.Text) Then Arc.G = TextBoxG.Text
        If IsNumeric(TextBoxD.Text) Then Arc.DistancePerson = TextBoxD.Text
        If IsNumeric(TextBoxE.Text) Then Arc.Eb = TextBoxE.Text
        If IsNumeric(TextBoxMaxReactionTime.Text) Then Arc.MaxReactionTime = TextBoxMaxReactionTime.Text
    End Sub
End Class
