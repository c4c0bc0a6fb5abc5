' Collects one value for a circuit-details cell in a modal WinForms dialog. The constructor uses a
' ValueTypeEnum to choose the label, the list items, the default selection and which input control
' is shown. getValue parses and range-checks the input, and validValue wraps it with an error box.
' ShowDialog is shadowed so a caller can put a CellAnswer in the shared PendingCellAnswer field
' first; the next ShowDialog call on any instance then fills the controls from it and validates
' without showing the form. In normal use, the Load handler turns off autosave and runs
' InitControls, and FormClosed turns autosave back on.
Imports ElectricalOMCommon

''' <summary>
''' Value Selector dialog for Circuit Details table cell fields
''' </summary>
Public Class ValueSelectorForCircuitDetails

    ''' <summary>
    ''' Answer used by ShowDialog instead of showing the dialog
    ''' </summary>
    Friend Class CellAnswer
        ''' <summary>
        ''' Copied into TextBoxValue only when it is not Nothing, so an empty string clears the box
        ''' but Nothing leaves the constructor's text in place.
        ''' </summary>
        Friend Text As String
        ''' <summary>
        ''' Index into ComboBoxValue; -1 or any index outside the item list leaves the constructor's
        ''' default selection.
        ''' </summary>
        Friend ItemIndex As Integer = -1
        ''' <summary>
        ''' Index into ComboBoxCPCSelection, applied after InitControls has set up its items;
        ''' out-of-range values are ignored.
        ''' </summary>
        Friend CPCSelection As Integer = -1
        ''' <summary>
        ''' Parallel conductor count; it is applied only when it is above 1 and found in
        ''' ComboBoxParallel, so the default 0 changes nothing.
        ''' </summary>
        Friend Parallel As Integer
        ''' <summary>
        ''' When True, NEC_Feet becomes False, so a Length typed under NEC is returned without the
        ''' feet conversion.
        ''' </summary>
        Friend Metres As Boolean
        ''' <summary>
        ''' Asks ShowDialog to return the set-up dialog instance through Probed instead of applying
        ''' and validating values.
        ''' </summary>
        Friend Probe As Boolean
        ''' <summary>
        ''' Assigned only in probe mode, after InitControls has run, so the caller can read the
        ''' dialog's items (for example with ItemText).
        ''' </summary>
        Friend Probed As ValueSelectorForCircuitDetails ' Points to the dialog
        ''' <summary>
        ''' Set to True as soon as ShowDialog consumes this answer, whether it is a probe, invalid,
        ''' or valid, so the caller can tell the dialog was reached.
        ''' </summary>
        Friend Answered As Boolean
    End Class

    ''' <summary>
    ''' Value provided to ShowDialog method to fill in the controls
    ''' without showing the dialog
    ''' </summary>
    Friend Shared PendingCellAnswer As CellAnswer

    ''' <summary>
    ''' Emulation of ShowDialog() returns the dialog result, with parameterless call
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        ' Passes Nothing as owner so both overloads share the pending-answer logic. Because these
        ' are Shadows and not Overrides, a call through a variable typed as Form reaches
        ' Form.ShowDialog and ignores PendingCellAnswer.
        Return ShowDialog(Nothing)
    End Function

    ''' <summary>
    ''' Emulation of ShowDialog(owner) returns the dialog result, with owner parameter
    ''' </summary>
    ''' <param name="owner">Form type owner (usually Me)</param>
    Public Shadows Function ShowDialog(owner As IWin32Window) As DialogResult
        Dim answer = PendingCellAnswer
        ' With no pending answer the form is shown modally; a Nothing owner uses the parameterless
        ' base overload.
        If answer Is Nothing Then Return If(owner Is Nothing, MyBase.ShowDialog, MyBase.ShowDialog(owner))
        ' The shared field is cleared before it is used, so each pending answer is consumed by
        ' exactly one ShowDialog call, on whichever instance makes it.
        PendingCellAnswer = Nothing
        answer.Answered = True ' There is an Answer, even invalid one
        ' The form is never shown on this path, so the Load handler does not run; InitControls is
        ' called here so the CPC and fire-length combos have their items and defaults before
        ' values are applied. Autosave is not disabled on this path.
        InitControls() 'Shown 
        ' A probe applies no values and returns Cancel. The caller gets the instance through
        ' Probed.
        If answer.Probe Then
            answer.Probed = Me
            Return DialogResult.Cancel
        End If

        If answer.ItemIndex >= 0 AndAlso answer.ItemIndex < ComboBoxValue.Items.Count Then ComboBoxValue.SelectedIndex = answer.ItemIndex
        If answer.Text IsNot Nothing Then Me.TextBoxValue.Text = answer.Text
        If answer.CPCSelection >= 0 AndAlso answer.CPCSelection < Me.ComboBoxCPCSelection.Items.Count Then Me.ComboBoxCPCSelection.SelectedIndex = answer.CPCSelection
        ' ComboBoxParallel is filled with boxed Integers 2 to 30 only for CSA types, so Contains
        ' matches an Integer count. For example, Parallel = 3 checks the Parallel box and selects
        ' 3; for other types the list is empty and the value is ignored.
        If (answer.Parallel > 1) AndAlso ComboBoxParallel.Items.Contains(answer.Parallel) Then
            Me.CheckBoxSameAmps.Checked = True
            Me.ComboBoxParallel.SelectedItem = answer.Parallel
        End If
        ' NEC_Feet defaults to True, so only an explicit Metres answer switches getValue to treat
        ' a Length as metres.
        NEC_Feet = Not answer.Metres

        ' Runs the same check as the OK button; an invalid answer still shows the error MessageBox
        ' and returns Cancel.
        Return validValue() ' Tells the caller if it's OK
    End Function

    ''' <summary>
    ''' Builds the text a user would see for ComboBoxValue item index. For the owner-drawn CSA_NEC
    ''' list it matches ComboBoxValue_DrawItem; otherwise it uses the combo's normal item text. An
    ''' index outside the list throws from the Items indexer.
    ''' </summary>
    Friend Function ItemText(index As Integer) As String
        Dim value = ComboBoxValue.Items(index)
        Dim mm2 As Double
        ' OwnerDrawFixed is set only in the CSA_NEC branch of the constructor. For example, item
        ' 2.5 becomes the mm2toAWG text followed by " (2.5mm²)".
        If ComboBoxValue.DrawMode = DrawMode.OwnerDrawFixed AndAlso
                Double.TryParse(Convert.ToString(value), mm2) Then
            Return USA_Functions.mm2toAWG(mm2, True, False, True) & " (" & mm2 & "mm²)"
        Else
            Return ComboBoxValue.GetItemText(value)
        End If
    End Function

    ''' <summary>
    ''' Type of the value requested
    ''' </summary>
    Friend ReadOnly Property ValueType As ValueTypeEnum
        Get
            ' Fixed by the constructor; every handler and getValue branches on it.
            Return _type
        End Get
    End Property
    Dim _type As ValueTypeEnum

    ''' <summary>
    ''' Value type of value selected
    ''' </summary>
    Public Enum ValueTypeEnum
        Text
        Watts
        Amps
        Points
        Cosφ
        Harmonic
        Diversity
        Length
        CSA
        CorrectionFactorCa
        CorrectionFactorCi
        CorrectionFactorCg
        CorrectionFactorCcd
        CorrectionFactorCcs
        MotorType1ph
        MotorType3ph
        MotorUseType
        MotorEfficiency
        MotorStartingCurrent
        MotorStartingDuration
        MotorStartingVD
        ArcWorkingDist
        ArcStandard
        PolesSPN
        PolesTPN
        RCDType
        Temp
        CableDisplayScheme
        LoadingDensity
        AreaUnit
        BoardLoadType
        LengthInFire
        CPCConfig
        Hours
        IscScenarios
        RDF
        ExtraCores
        BoardFaultType
        CSA_NEC
        ArcDisconnectionDevice
    End Enum

    ''' <summary>
    ''' Upper bound for Points; the valid range is 1 to 999.
    ''' </summary>
    Private Const MaxPoints = 999
    ''' <summary>
    ''' Used as the lower bound not only for LoadingDensity and AreaUnit but also for Cosφ, RDF and
    ''' MotorEfficiency, which is why their messages read 0.01.
    ''' </summary>
    Private Const MinDensity As Double = 0.01
    Private Const MaxDensity As Double = 1000000

    ''' <summary>
    ''' Returns the value entered or selected, or Nothing if it is not valid
    ''' </summary>
    ''' <param name="msg">Receives the valid range when the value is not valid</param>
    ''' <returns></returns>
    Public Function getValue(Optional ByRef msg As String = Nothing) As Object
        ' Returns a boxed value whose runtime type depends on _type: Integer for Points and the
        ' index-based options, Double for typed numbers, and the selected list object for list
        ' types. Any parse failure or out-of-range input falls through to the message block and
        ' returns Nothing. Double.TryParse and Integer.TryParse use the current culture, so the
        ' decimal separator follows the user's locale.
        Select Case _type
            Case ValueTypeEnum.Text
                ' An empty text box falls through to Nothing, so Text never accepts a blank value.
                If (TextBoxValue.Text.Length > 0) Then
                    Return TextBoxValue.Text
                End If
            Case ValueTypeEnum.ExtraCores
                ' ExtraCores never fails: items are 0 to 20 in order, so the index equals the
                ' count, and no selection gives 0.
                If ComboBoxValue.SelectedIndex >= 0 Then
                    Return ComboBoxValue.SelectedIndex
                Else
                    Return 0
                End If
            Case ValueTypeEnum.Points
                Dim points As Integer
                ' Integer parsing rejects decimals, so "2.5" is invalid; "0" fails the range and
                ' produces "Valid values: 1 - 999".
                If Integer.TryParse(Convert.ToString(TextBoxValue.Text), points) AndAlso
                         (points > 0 AndAlso points <= MaxPoints) Then
                    Return points
                End If
            Case ValueTypeEnum.Watts, ValueTypeEnum.Amps
                Dim Amps As Double
                ' Watts and Amps share one rule: any non-negative number, including 0.
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), Amps) AndAlso Amps >= 0 Then
                    Return Amps
                End If
            Case ValueTypeEnum.Length
                Dim length As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), length) AndAlso length > 0 Then
                    ' Under NEC with NEC_Feet on, the typed number is converted with
                    ' USA_Functions.feet2m and rounded to four decimals. Under other regulations,
                    ' or after switching to m, the number is returned unchanged.
                    If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC AndAlso
                            NEC_Feet Then
                        Return Math.Round(USA_Functions.feet2m(length), 4)
                    Else
                        Return length
                    End If
                End If
            Case ValueTypeEnum.Cosφ
                Dim Cos As Double
                ' Accepts 0.01 to 1 inclusive, so 0 and 1.05 are both rejected.
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), Cos) AndAlso (Cos >= MinDensity AndAlso Cos <= 1) Then
                    Return Cos
                End If
            Case ValueTypeEnum.RDF
                Dim RDF As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), RDF) AndAlso (RDF >= MinDensity AndAlso RDF <= 1) Then
                    Return RDF
                End If
            Case ValueTypeEnum.Harmonic
                Dim harmonic As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), harmonic) AndAlso harmonic >= 0 AndAlso harmonic <= 100 Then
                    Return harmonic
                End If
            Case ValueTypeEnum.Diversity
                Dim diversity As Double
                ' The lower bound is the public DiversityMinimum field, which a caller may raise
                ' before validating. The error message reads the same field, so the two stay in
                ' step.
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), diversity) _
                    AndAlso diversity >= DiversityMinimum AndAlso diversity <= 1 Then
                    Return diversity
                End If
            ' List types return SelectedItem as it was added: a Double for CSA, or an Integer or
            ' String for others (for example "≥500" for Ci or "No grouping" for Cg). No selection
            ' returns Nothing, which validValue treats as invalid, and these types add no range
            ' text.
            Case ValueTypeEnum.CSA, ValueTypeEnum.CSA_NEC ' Text or value
                Return ComboBoxValue.SelectedItem
            Case ValueTypeEnum.CorrectionFactorCa, ValueTypeEnum.CorrectionFactorCi,
                    ValueTypeEnum.CorrectionFactorCg, ValueTypeEnum.CorrectionFactorCcs, ValueTypeEnum.CorrectionFactorCcd
                Return ComboBoxValue.SelectedItem
            Case ValueTypeEnum.MotorType1ph, ValueTypeEnum.MotorType3ph
                Return ComboBoxValue.SelectedItem
            Case ValueTypeEnum.MotorUseType ' Text or value
                Return ComboBoxValue.SelectedItem
            Case ValueTypeEnum.IscScenarios
                ' Returns "N/A", a ShortCircuitScenario object, or "Worst case", depending on the
                ' row chosen.
                Return ComboBoxValue.SelectedItem
            Case ValueTypeEnum.MotorEfficiency
                Dim eff As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), eff) AndAlso eff >= MinDensity AndAlso eff <= 1 Then
                    Return eff
                End If
            Case ValueTypeEnum.MotorStartingCurrent
                Dim StartCurrent As Double
                ' The starting-current multiplier must be 1 to 20 inclusive.
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), StartCurrent) AndAlso StartCurrent >= 1 AndAlso StartCurrent <= 20 Then
                    Return StartCurrent
                End If
            Case ValueTypeEnum.MotorStartingDuration
                Dim StartDuration As Double
                ' Duration, voltage drop and working distance share the range 0.001 to 9999.
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), StartDuration) AndAlso StartDuration >= 0.001 AndAlso StartDuration <= 9999 Then
                    Return StartDuration
                End If
            Case ValueTypeEnum.MotorStartingVD
                Dim StartVD As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), StartVD) AndAlso StartVD >= 0.001 AndAlso StartVD <= 9999 Then
                    Return StartVD
                End If
            Case ValueTypeEnum.ArcWorkingDist
                Dim WorkingDist As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), WorkingDist) AndAlso WorkingDist >= 0.001 AndAlso WorkingDist <= 9999 Then
                    Return WorkingDist
                End If
            Case ValueTypeEnum.ArcStandard
                ' Returns the index, not the text: 0 for the 2002 edition row and 1 for the 2018
                ' row. Even -1 is a non-Nothing Integer, so it passes validation.
                Return ComboBoxValue.SelectedIndex
            Case ValueTypeEnum.ArcDisconnectionDevice
                Return ComboBoxValue.SelectedIndex
            Case ValueTypeEnum.PolesSPN, ValueTypeEnum.PolesTPN
                Return ComboBoxValue.SelectedItem
            Case ValueTypeEnum.RCDType
                Return ComboBoxValue.SelectedItem
            Case ValueTypeEnum.Temp
                Dim temperature As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), temperature) _
                    AndAlso temperature >= 20 AndAlso temperature <= 250 Then
                    Return temperature
                ElseIf TextBoxValue.Text = "" Then
                    Return ""
                End If
            Case ValueTypeEnum.Hours ' [h]
                Dim h As Double
                ' Hours must be within one day, 0 to 24 inclusive.
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), h) AndAlso (h >= 0 AndAlso h <= 24) Then
                    Return h
                End If
            Case ValueTypeEnum.LoadingDensity
                Dim density As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), density) AndAlso (density >= MinDensity AndAlso density <= MaxDensity) Then
                    Return density
                End If
            Case ValueTypeEnum.AreaUnit
                Dim AreaUnit As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), AreaUnit) AndAlso (AreaUnit >= MinDensity AndAlso AreaUnit <= MaxDensity) Then
                    Return AreaUnit
                End If
            Case ValueTypeEnum.CableDisplayScheme ' Option
                ' Returns the option's position in the list, so reordering the constructor's items
                ' changes the meaning of stored values.
                Return ComboBoxValue.SelectedIndex
            Case ValueTypeEnum.BoardLoadType ' Option
                Return ComboBoxValue.SelectedIndex
            Case ValueTypeEnum.CPCConfig ' Text or value
                Return ComboBoxValue.SelectedItem
            Case ValueTypeEnum.BoardFaultType ' Option
                Return ComboBoxValue.SelectedIndex
            Case ValueTypeEnum.LengthInFire
                ' Any shortcut entry other than the first forces 0 whatever was typed. With the
                ' first entry selected, which InitControls sets, the typed length must be 0 or
                ' more.
                If ComboBoxLengthFireShortCuts.SelectedIndex > 0 Then
                    Return 0
                End If
                Dim length As Double
                If Double.TryParse(Convert.ToString(TextBoxValue.Text), length) AndAlso length >= 0 Then
                    Return length
                End If
        End Select
        ' The message is written only when the caller passes a non-Nothing string. Types with no
        ' branch here, such as Text and the list types, leave msg unchanged.
        If msg IsNot Nothing Then
            If _type = ValueTypeEnum.Cosφ Then
                msg = "Valid values: 0.01 - 1"
            ElseIf _type = ValueTypeEnum.RDF Then
                msg = "Valid values: 0.01 - 1"
            ElseIf _type = ValueTypeEnum.Diversity Then
                msg = "Valid values: " & DiversityMinimum & " - 1"
            ElseIf _type = ValueTypeEnum.Harmonic Then
                msg = "Valid values: 0 - 100"
            ElseIf _type = ValueTypeEnum.Amps OrElse _type = ValueTypeEnum.Watts Then
                msg = "Valid values: >= 0"
            ElseIf _type = ValueTypeEnum.Length Then
                msg = "Valid values: > 0"
            ElseIf _type = ValueTypeEnum.Points Then
                msg = "Valid values: 1 - " & MaxPoints
            ElseIf _type = ValueTypeEnum.MotorEfficiency Then
                msg = "Valid values: 0.01 - 1"
            ElseIf _type = ValueTypeEnum.MotorStartingCurrent Then
                msg = "Valid values: 1 - 20"
            ElseIf _type = ValueTypeEnum.MotorStartingDuration Then
                msg = "Valid values: 0.001 - 9999"
            ElseIf _type = ValueTypeEnum.MotorStartingVD Then
                msg = "Valid values: 0.001 - 9999"
            ElseIf _type = ValueTypeEnum.ArcWorkingDist Then
                msg = "Valid values: 0.001 - 9999"
            ElseIf _type = ValueTypeEnum.Temp Then
                msg = "Valid values: 20 - 250"
            ElseIf _type = ValueTypeEnum.Hours Then
                msg = "Valid values: 0 - 24"
            ElseIf _type = ValueTypeEnum.LoadingDensity Then
                msg = "Valid values: " & MinDensity & " - " & MaxDensity
            ElseIf _type = ValueTypeEnum.AreaUnit Then
                msg = "Valid values: " & MinDensity & " - " & MaxDensity
            ElseIf _type = ValueTypeEnum.LengthInFire Then
                msg = "Valid values: ≥ 0"
            End If
        End If
        ' Reached only when the selected branch found no acceptable value; Nothing is the single
        ' signal of an invalid input.
        Return Nothing
    End Function

    ''' <summary>
    ''' Validates the value inserted and shows a MessageBox with error message if the value invalid
    ''' </summary>
    ''' <returns>Dialog result ok if value returned valid, else Dialog Result Cancel</returns>
    Public Function validValue() As DialogResult
        ' Starts as an empty string rather than Nothing so getValue fills in the range. For
        ' example, Temp with "300" shows "Value is not correct. Valid values: 20 - 250".
        Dim msg As String = ""
        If getValue(msg) IsNot Nothing Then Return DialogResult.OK
        MessageBox.Show("Value is not correct. " & msg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return DialogResult.Cancel
    End Function

    ''' <summary>
    ''' Called when OK button was clicked
    ''' </summary>
    ''' <param name="sender">OK button</param>
    ''' <param name="e">Event</param>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult on a modal form ends the dialog, so an invalid value closes it with
        ' Cancel after the error box instead of leaving it open for correction.
        DialogResult = validValue()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Called when Cancel button was clicked
    ''' </summary>
    ''' <param name="sender">Cancel button</param>
    ''' <param name="e">Event</param>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lower bound for Diversity, read by getValue and its message; set it before ShowDialog or
    ''' validValue runs.
    ''' </summary>
    Public DiversityMinimum As Double = 0

    ''' <summary>
    ''' Default constructor, sets up the type of value requested
    ''' </summary>
    ''' <param name="type">Value Type Requested</param>
    Public Sub New(ByVal type As ValueTypeEnum, Optional ByVal _main As main = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _type = type    ' Add any initialization after the InitializeComponent() call.

        ' PictureBoxInfo stays hidden except for CPCConfig. Each branch below sets the label; list
        ' types also fill ComboBoxValue, show it instead of TextBoxValue, and preselect a default.
        ' Types with no branch keep the text box and use the enum name as their label.
        PictureBoxInfo.Visible = False
        If _type = ValueTypeEnum.Harmonic Then
            Me.Label1.Text = "3rd Harmonic %"
        ElseIf _type = ValueTypeEnum.Diversity Then
            Me.Label1.Text = "Diversity factor"
        ElseIf _type = ValueTypeEnum.Watts Then
            Me.Label1.Text = "Watts per point or total"
        ElseIf _type = ValueTypeEnum.Amps Then
            Me.Label1.Text = "Amps/phase per point or total"
        ElseIf _type = ValueTypeEnum.BoardFaultType Then
            Me.Label1.Text = "Fault type"
            ComboBoxValue.Items.Add("Peak")
            ComboBoxValue.Items.Add("RMS/sec")
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
            ComboBoxValue.SelectedIndex = 0
        ElseIf _type = ValueTypeEnum.CSA OrElse _type = ValueTypeEnum.CSA_NEC Then
            If _type = ValueTypeEnum.CSA_NEC Then
                Label1.Text = "CSA"
                ' Owner drawing makes ComboBoxValue_DrawItem display each stored mm² number in AWG
                ' form.
                ComboBoxValue.DrawMode = DrawMode.OwnerDrawFixed
                For Each mm2 As Double In Functions.getCPCSeparateRX2(True).Item("PVC").Keys
                    ' Each key of the PVC table is passed through mm2toAWG and back through
                    ' AWGtomm2, so the stored item is the mm² value AWGtomm2 returns for that AWG
                    ' size.
                    ComboBoxValue.Items.Add(USA_Functions.AWGtomm2(USA_Functions.mm2toAWG(mm2, False, False, True)))
                Next
            Else
                Label1.Text = "CSA (mm²)"
                ' Items are Doubles in ascending order, so a CellAnswer ItemIndex of 2 selects 2.5
                ' and getValue returns a Double.
                ComboBoxValue.Items.Add(1.0)
                ComboBoxValue.Items.Add(1.5)
                ComboBoxValue.Items.Add(2.5)
                ComboBoxValue.Items.Add(4.0)
                ComboBoxValue.Items.Add(6.0)
                ComboBoxValue.Items.Add(10.0)
                ComboBoxValue.Items.Add(16.0)
                ComboBoxValue.Items.Add(25.0)
                ComboBoxValue.Items.Add(35.0)
                ComboBoxValue.Items.Add(50.0)
                ComboBoxValue.Items.Add(70.0)
                ComboBoxValue.Items.Add(95.0)
                ComboBoxValue.Items.Add(120.0)
                ComboBoxValue.Items.Add(150.0)
                ComboBoxValue.Items.Add(185.0)
                ComboBoxValue.Items.Add(240.0)
                ComboBoxValue.Items.Add(300.0)
                ComboBoxValue.Items.Add(500.0)
                ComboBoxValue.Items.Add(630.0)
                ComboBoxValue.Items.Add(1000.0)
            End If
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
            ' For CSA types the same check box acts as the Parallel switch, and ComboBoxParallel
            ' holds Integer counts 2 to 30 that CellAnswer.Parallel must match.
            CheckBoxSameAmps.Text = "Parallel"
            For i As Integer = 2 To 30
                ComboBoxParallel.Items.Add(i)
            Next
        ElseIf _type = ValueTypeEnum.CorrectionFactorCa Then
            Label1.Text = "Ambient temperature (°C)"
            ' Builds 36 temperatures (10, 15, ... 185); index 4 preselects 30.
            For i As Integer = 10 To 185 Step 5
                ComboBoxValue.Items.Add(i)
            Next
            ComboBoxValue.SelectedIndex = 4
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.ExtraCores Then
            Label1.Text = "Extra cores"
            For i As Integer = 0 To 20
                ComboBoxValue.Items.Add(i)
            Next
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.CorrectionFactorCi Then
            Label1.Text = "Cable length in surrounded insulation (mm)"
            ComboBoxValue.Items.Add(0)
            ComboBoxValue.Items.Add(50)
            ComboBoxValue.Items.Add(100)
            ComboBoxValue.Items.Add(200)
            ComboBoxValue.Items.Add(400)
            ' The last item is a String, so the returned value may be an Integer or "≥500".
            ComboBoxValue.Items.Add("≥500")
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.CorrectionFactorCg Then
            Label1.Text = "Grouped circuits"
            ComboBoxValue.Items.Add("No grouping")
            ComboBoxValue.Items.Add(2)
            ComboBoxValue.Items.Add(3)
            ComboBoxValue.Items.Add(4)
            ComboBoxValue.Items.Add(5)
            ComboBoxValue.Items.Add(6)
            ComboBoxValue.Items.Add(7)
            ComboBoxValue.Items.Add(8)
            ComboBoxValue.Items.Add(9)
            ComboBoxValue.Items.Add(10)
            ComboBoxValue.Items.Add(12)
            ComboBoxValue.Items.Add(14)
            ComboBoxValue.Items.Add(16)
            ComboBoxValue.Items.Add(18)
            ComboBoxValue.Items.Add(20)
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.CorrectionFactorCcd Then
            Label1.Text = "Depth (m)"
            ' Math.Round to one decimal removes the drift from repeatedly adding 0.1 as a Double,
            ' so items read 0.7 rather than a long binary fraction.
            For dd As Double = 0.5 To 3.1 Step 0.1
                ComboBoxValue.Items.Add(Math.Round(dd, 1))
            Next
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.CorrectionFactorCcs Then
            Label1.Text = "Soil th. resistivity (K.m/W)"
            For t As Double = 0.5 To 3.1 Step 0.1
                ComboBoxValue.Items.Add(Math.Round(t, 1))
            Next
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.MotorType1ph OrElse _type = ValueTypeEnum.MotorType3ph Then
            Label1.Text = "Motor Type"
            ComboBoxValue.Items.Add("Direct On Line")
            ComboBoxValue.Items.Add("Soft Start")
            ' Single-phase motors get the first two types; three-phase motors also get three more.
            If _type = ValueTypeEnum.MotorType3ph Then
                ComboBoxValue.Items.Add("Auto Transformer")
                ComboBoxValue.Items.Add("Star Delta")
                ComboBoxValue.Items.Add("VSD")
            End If
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.MotorUseType Then
            Label1.Text = "Motor Use"
            ComboBoxValue.Items.Add("General")
            ComboBoxValue.Items.Add("Lift")
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.IscScenarios Then
            Label1.Text = "Isc Scenario"
            ComboBoxValue.Items.Add("N/A")
            ' _main must be supplied for this type, because its ProjectData is read here and a
            ' Nothing _main throws. "Worst case" is added only when at least one scenario follows
            ' "N/A".
            If _main.ProjectData.ShortCircuitSchenarios IsNot Nothing Then
                For Each scen As ShortCircuitScenario In _main.ProjectData.ShortCircuitSchenarios.Values
                    ComboBoxValue.Items.Add(scen)
                Next
                If ComboBoxValue.Items.Count > 1 Then
                    ComboBoxValue.Items.Add("Worst case")
                End If
            End If
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.MotorEfficiency Then
            Label1.Text = "Motor Efficiency"
        ElseIf _type = ValueTypeEnum.MotorStartingCurrent Then
            Label1.Text = "Starting Current Multiplier"
        ElseIf _type = ValueTypeEnum.MotorStartingDuration Then
            Label1.Text = "Starting Duration (s)"
        ElseIf _type = ValueTypeEnum.MotorStartingVD Then
            Label1.Text = "Starting Voltage Drop (%)"
        ElseIf _type = ValueTypeEnum.ArcWorkingDist Then
            Label1.Text = "Working Distance (mm)"
        ElseIf _type = ValueTypeEnum.Temp Then
            Label1.Text = "Max temp (°C)"
        ElseIf _type = ValueTypeEnum.LoadingDensity Then
            Label1.Text = "Loading Density"
        ElseIf _type = ValueTypeEnum.AreaUnit Then
            Label1.Text = "Area(m²) / Units"
        ElseIf _type = ValueTypeEnum.ArcStandard Then
            Label1.Text = "Standard"
            ComboBoxValue.Items.Add("IEEE 1584 2002")
            ComboBoxValue.Items.Add("IEEE 1584 2018")
            ' Defaults to index 1, the 2018 row.
            ComboBoxValue.SelectedIndex = 1
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.ArcDisconnectionDevice Then
            Label1.Text = "Disconnection device"
            ComboBoxValue.Items.Add("Load side")
            ComboBoxValue.Items.Add("Line side")
            ComboBoxValue.Items.Add("Worst case")
            ' The preselection comes from global settings; a value outside 0 to 2 makes the
            ' SelectedIndex assignment throw.
            ComboBoxValue.SelectedIndex = GlobalData.ArcFlashDisconnectionDevice
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.PolesSPN Then
            Label1.Text = "Poles"
            ComboBoxValue.Items.Add(1)
            ComboBoxValue.Items.Add(2)
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.PolesTPN Then
            Label1.Text = "Poles"
            ComboBoxValue.Items.Add(3)
            ComboBoxValue.Items.Add(4)
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.RCDType Then
            ' Only the label depends on the regulation; the class list and the default "A" (index
            ' 1) are the same.
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                Label1.Text = "GF Device Class Type"
            Else
                Label1.Text = "RCD Class Type"
            End If
            ComboBoxValue.Items.Add("AC")
            ComboBoxValue.Items.Add("A")
            ComboBoxValue.Items.Add("B")
            ComboBoxValue.Items.Add("F")
            ComboBoxValue.Items.Add("B+")
            ComboBoxValue.Items.Add("Bfq")
            ComboBoxValue.Items.Add("EV")
            ComboBoxValue.Items.Add("HP")
            ComboBoxValue.SelectedIndex = 1
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.CableDisplayScheme Then
            Label1.Text = "Cable display scheme"
            ComboBoxValue.Items.Add("Make-up")
            ComboBoxValue.Items.Add("Cable ID")
            ComboBoxValue.Items.Add("Make-up and Cable ID")
            ComboBoxValue.Items.Add("Cable ID and Make-up")
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.BoardLoadType Then
            Label1.Text = "Board load type"
            ComboBoxValue.Items.Add("Sub-Circuits")
            ComboBoxValue.Items.Add("Predefined")
            ComboBoxValue.Items.Add("Load density")
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        ElseIf _type = ValueTypeEnum.CPCConfig Then
            PictureBoxInfo.Visible = True
            Label1.Text = "CPC installation"
            ' Widened drop-down so the long configuration texts fit.
            ComboBoxValue.DropDownWidth = 300
            ' ComboBoxValue_SelectedIndexChanged finds the separate-conductor rows by the
            ' substrings "separa" and "χωρισ", so edited texts in either language must keep them.
            If Electrical2OMeditionFunctions.lang = "_en" Then
                ComboBoxValue.Items.Add("Separate conductor")
                ComboBoxValue.Items.Add("Integral conductor")
                ComboBoxValue.Items.Add("Integral and separate conductor")
                ComboBoxValue.Items.Add("Cable armour")
                ComboBoxValue.Items.Add("Cable armour and separate conductor")
                ComboBoxValue.Items.Add("Cable armour and integral conductor")
                ComboBoxValue.Items.Add("Cable armour, core and separate conductor")
            Else
                ComboBoxValue.Items.Add("Χωριστά από το καλώδιο")
                ComboBoxValue.Items.Add("Μέσα στο καλώδιο")
                ComboBoxValue.Items.Add("Μέσα στο καλώδιο και χωριστά από το καλώδιο")
                ComboBoxValue.Items.Add("Θωράκιση καλωδίου")
                ComboBoxValue.Items.Add("Χωριστά από το καλώδιο και Θωράκιση καλωδίου")
                ComboBoxValue.Items.Add("Μέσα στο καλώδιο και Θωράκιση καλωδίου")
                ComboBoxValue.Items.Add("Χωριστά από το καλώδιο, μέσα στο καλώδιο και θωράκιση καλωδίου")
            End If
            ComboBoxValue.SelectedIndex = 0
            ComboBoxValue.Visible = True
            TextBoxValue.Visible = False
        Else
            ' Types without their own branch show the enum member name as the label.
            Label1.Text = type.ToString
        End If
        Me.Text = Label1.Text
        ' The check box is offered only for Cosφ and the CSA types; for CSA it is relabelled
        ' Parallel above.
        If type = ValueTypeEnum.Cosφ OrElse type = ValueTypeEnum.CSA OrElse type = ValueTypeEnum.CSA_NEC Then
            CheckBoxSameAmps.Visible = True
        Else
            CheckBoxSameAmps.Visible = False
        End If
    End Sub

    Private Sub ComboBoxValue_DrawItem(sender As Object, ByVal e As DrawItemEventArgs) Handles ComboBoxValue.DrawItem
        ' Index is -1 when there is no item to draw, such as an empty edit portion.
        If e.Index < 0 Then Return
        e.DrawBackground()
        Dim Text_Left As Integer = e.Bounds.Location.X
        Dim Text_Top As Integer = e.Bounds.Location.Y

        Dim colText As Color

        ' Raised only when DrawMode is owner-draw, which happens only for CSA_NEC, so each item is
        ' a Double in mm².
        Dim AWG As Double = CDbl(ComboBoxValue.Items(e.Index))
        colText = e.ForeColor
        ' AWG size followed by the metric cross section
        TextRenderer.DrawText(e.Graphics, USA_Functions.mm2toAWG(AWG, True, False, True) & " (" & AWG & "mm²)", e.Font,
                              New Point(Text_Left, Text_Top), colText)
    End Sub

    Private Sub ValueSelectorForCircuitDetails_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Focus goes to whichever input the constructor left visible.
        If ComboBoxValue.Visible Then ComboBoxValue.Focus() Else TextBoxValue.Focus()
    End Sub
    Private Sub ValueSelectorForCircuitDetails_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Re-enables autosave turned off in the Load handler.
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub

    Private Sub ValueSelectorForCircuitDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Autosave stays off while the dialog is open and comes back on when it closes.
        ElectricalOMCommon.Functions.DisableAutoSave = True
        InitControls()
    End Sub

    ''' <summary>
    ''' Must be set before the form loads, because InitControls reads it only once.
    ''' </summary>
    Public isCPCCSA As Boolean ' Shows the CPC selection when the dialog is initialised

    ''' <summary>
    ''' Runs once per dialog, from Load or from the emulated ShowDialog. It needs at least two
    ''' designer items in ComboBoxCPCSelection for the non-CPCConfig types, since item 1 is
    ''' relabelled below.
    ''' </summary>
    Private Sub InitControls()
        ComboBoxCPCSelection.SelectedIndex = 0
        ComboBoxCPCSelection.Visible = isCPCCSA OrElse
            _type = ValueTypeEnum.CPCConfig
        ButtonFt_m.Visible = GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC AndAlso
                            _type = ValueTypeEnum.Length
        If _type = ValueTypeEnum.CPCConfig Then
            ' CPCConfig replaces the designer items with two choices; clearing drops the
            ' selection, so index 0 is chosen again.
            ComboBoxCPCSelection.Items.Clear()
            ComboBoxCPCSelection.Items.Add("Separate cpc touching")
            ComboBoxCPCSelection.Items.Add("Separate cpc spaced")
            ComboBoxCPCSelection.SelectedIndex = 0
        End If
        ' Resets the fire shortcut to its first entry, which makes getValue read the typed length.
        ComboBoxLengthFireShortCuts.SelectedIndex = 0
        ComboBoxLengthFireShortCuts.Visible = _type = ValueTypeEnum.LengthInFire

        ' CPCConfig is skipped because its list was replaced above. Otherwise item 1 is renamed
        ' for the first match among AS/NZS, IEC family and NEC, in that order; with no match the
        ' designer text stays.
        If _type = ValueTypeEnum.CPCConfig Then
        ElseIf GlobalData.IsASNZS3000() Then
            ComboBoxCPCSelection.Items(1) = ("AS/NZS 3000 T5.1")
        ElseIf GlobalData.IsIECFamily() Then
            ComboBoxCPCSelection.Items(1) = ("IEC 60364-5-54 T52.4")
        ElseIf GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
            ComboBoxCPCSelection.Items(1) = ("NEC 250.122")
        End If
    End Sub
    Private Sub ComboBoxValue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxValue.SelectedIndexChanged
        If _type = ValueTypeEnum.CPCConfig Then
            ' For example, "Cable armour" hides the CPC choice and "Cable armour and separate
            ' conductor" shows it, because only the latter contains "separa".
            ComboBoxCPCSelection.Visible = Not (ComboBoxValue.SelectedItem Is Nothing) AndAlso
            (ComboBoxValue.SelectedItem.ToString.ToLower.Contains("separa") OrElse
             ComboBoxValue.SelectedItem.ToString.ToLower.Contains("χωρισ"))
        End If
    End Sub

    Private Sub PictureBoxInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxInfo.Click
        If _type = ValueTypeEnum.CPCConfig Then
            MessageBox.Show("The selected configuration will be applied only when the selected conductor can support it.", "Message",
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CheckBoxSameAmps_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSameAmps.CheckedChanged
        If _type = ValueTypeEnum.CSA OrElse _type = ValueTypeEnum.CSA_NEC Then
            ' Only the CSA types use the parallel list; for other types the check box changes
            ' nothing here.
            ComboBoxParallel.Visible = CheckBoxSameAmps.Checked
        End If
    End Sub

    Private Sub ComboBoxCPCSelection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCPCSelection.SelectedIndexChanged
        If _type = ValueTypeEnum.CSA OrElse
                _type = ValueTypeEnum.CSA_NEC Then
            ' Only CPC selection index 0 keeps the size list visible; any other choice hides
            ' ComboBoxValue while leaving the Parallel controls available.
            ComboBoxValue.Visible = ComboBoxCPCSelection.SelectedIndex = 0
            CheckBoxSameAmps.Visible = True
            ComboBoxParallel.Visible = CheckBoxSameAmps.Checked
        End If
    End Sub

    Public IsNEC_Cable As Boolean
    ''' <summary>
    ''' Starts as feet; getValue reads it only for Length under NEC, and it is flipped by ButtonFt_m
    ''' or cleared by CellAnswer.Metres.
    ''' </summary>
    Public NEC_Feet As Boolean = True
    Private Sub ButtonFt_m_Click(sender As Object, e As EventArgs) Handles ButtonFt_m.Click
        NEC_Feet = Not NEC_Feet
        ' The button caption shows the unit now in force, not the one the next click selects.
        ButtonFt_m.Text = If(NEC_Feet, "ft", "m")
    End Sub

End Class
