' A modal dialog that edits one CT data record and shows live results from a check function
' supplied by the caller. On Load the combos are filled from Data, or from a default record with
' ALF 20, while _filling holds back change events, and then _refresh runs once. After that, each
' class or text change does three things: it builds a clamped record through _chosen, enables the
' fields that suit the chosen class, and passes the record to Preview. The results are written
' into the read-only info box with coloured status tags. OK replaces Data with the clamped record,
' and Cancel closes through the button's DialogResult without touching Data.
Imports ElectricalOMCommon

''' <summary>
''' Data entry for a current transformer used by the HV protection: the CT class
''' (5P/10P with its accuracy limit factor ALF, or PX/X with its knee point e.m.f. Ek),
''' the rated burden VA (5P/10P only), the secondary winding resistance Rct and the
''' connected burden Rb.
''' Below, the checks of the entered data are shown live; a check that cannot be done
''' shows as not checked.
''' </summary>
Public Class CTDataForm
    Inherits Form

    ''' <summary>
    ''' Read on Load for the starting values, where Nothing gives a default record, and replaced by
    ''' a new record from _chosen on OK.
    ''' </summary>
    Friend Data As editsupply.CTData

    ''' <summary>The checks of the chosen CT data; set by the caller.</summary>
    Friend Preview As Func(Of editsupply.CTData, List(Of editsupply.CTCheckResult))

    'the values offered in the combos
    Private Shared ReadOnly ALFValues() As Double = {5, 10, 15, 20, 30}
    ''' <summary>
    ''' The VA, Ek, Rct and Rb lists start at 0 so that a value that is not given can be picked; the
    ''' ALF list has no 0 because _chosen clamps ALF to at least 1.
    ''' </summary>
    Private Shared ReadOnly VAValues() As Double = {0, 2.5, 5, 10, 15, 30}
    Private Shared ReadOnly EkValues() As Double = {0, 20, 50, 100, 150, 200, 300, 400}
    Private Shared ReadOnly RctValues() As Double = {0, 0.05, 0.1, 0.2, 0.3, 0.5, 1, 2, 5}
    Private Shared ReadOnly RbValues() As Double = {0, 0.05, 0.1, 0.2, 0.3, 0.5, 1, 2}

    ''' <summary>
    ''' DropDownList allows only the two listed classes: index 0 is 5P/10P and index 1 is PX/X, and
    ''' this index is stored as CTClass. The other combos are DropDown, so any number can be typed
    ''' besides the offered ones.
    ''' </summary>
    Private WithEvents _class As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .FlatStyle = FlatStyle.Popup}
    Private WithEvents _alf As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown, .FlatStyle = FlatStyle.Popup}
    Private WithEvents _va As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown, .FlatStyle = FlatStyle.Popup}
    Private WithEvents _ek As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown, .FlatStyle = FlatStyle.Popup}
    Private WithEvents _rct As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown, .FlatStyle = FlatStyle.Popup}
    Private WithEvents _rb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown, .FlatStyle = FlatStyle.Popup}
    ''' <summary>
    ''' Both lists are filled in the same order as the combos array, and _refresh relies on indices
    ''' 1 to 3 being the ALF, VA and Ek rows.
    ''' </summary>
    Private _labels As New List(Of Label)
    Private _hints As New List(Of Label)

    Private _info As New RichTextBox With {.ReadOnly = True, .ScrollBars = RichTextBoxScrollBars.Vertical, .BackColor = SystemColors.Window, .BorderStyle = BorderStyle.FixedSingle, .DetectUrls = False}
    Private WithEvents OK_Button As New Button With {.Text = "OK", .FlatStyle = FlatStyle.Popup, .UseVisualStyleBackColor = True}
    Private Cancel_Button As New Button With {.FlatStyle = FlatStyle.Popup, .UseVisualStyleBackColor = True, .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' True while Load fills the combos, so adding items and setting Text do not each trigger a
    ''' _refresh.
    ''' </summary>
    Private _filling As Boolean
    ''' <summary>
    ''' Created on first use in _refresh from the info box font, then reused.
    ''' </summary>
    Private _bold As Font

    Public Sub New()

        ' The layout uses fixed pixel positions designed at 96 DPI; Dpi autoscaling resizes them
        ' on other screens.
        AutoScaleDimensions = New SizeF(96.0F, 96.0F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(720, 560)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ' isEnglish is True when lang is "_en", and then the first text of each If is used.
        Dim isEnglish = Electrical2OMeditionFunctions.lang = "_en"
        Text = If(isEnglish, "CT data", "Στοιχεία CT")

        'the data entry fields
        Dim names() As String = If(isEnglish, {"CT class", "Accuracy limit factor (ALF)", "Rated burden (VA)", "Knee point e.m.f. Ek (V)",
                                           "Secondary winding Rct (Ω)", "Connected burden Rb (Ω)"},
                                          {"Κλάση CT", "Συντελεστής ορίου ακρίβειας (ALF)", "Ονομαστικό φορτίο (VA)", "Τάση γονάτου Ek (V)",
                                           "Αντίσταση δευτερεύοντος Rct (Ω)", "Συνδεδεμένο φορτίο Rb (Ω)"})
        Dim hints() As String = If(isEnglish, {"", "IEC 61869-2 standard values: 5, 10, 15, 20, 30 (5P20 → 20)",
                                           "IEC 61869-2 standard values: 2.5, 5, 10, 15, 30 VA; 0 = not given",
                                           "Class PX / X: from the CT maker's data; 0 = not given",
                                           "From the CT maker (at 75 °C); 5 A CTs about 0.05-0.5 Ω, 1 A CTs about 1-10 Ω",
                                           "Cu loop at 75 °C: 2.5 mm² 0.0087 Ω/m, 4 mm² 0.0054 Ω/m, 6 mm² 0.0036 Ω/m; plus the fuse or relay and the trip coil"},
                                          {"", "Τυποποιημένες τιμές IEC 61869-2: 5, 10, 15, 20, 30 (5P20 → 20)",
                                           "Τυποποιημένες τιμές IEC 61869-2: 2,5, 5, 10, 15, 30 VA· 0 = δεν δίνεται",
                                           "Κλάση PX / X: από τα στοιχεία του κατασκευαστή· 0 = δεν δίνεται",
                                           "Από τον κατασκευαστή (στους 75 °C)· CT 5 A περίπου 0,05-0,5 Ω, CT 1 A περίπου 1-10 Ω",
                                           "Βρόχος Cu στους 75 °C: 2,5 mm² 0,0087 Ω/m, 4 mm² 0,0054 Ω/m, 6 mm² 0,0036 Ω/m· συν η ασφάλεια ή ο ηλεκτρονόμος και το πηνίο απόζευξης"})
        ' This order must match names, hints, and the indices _refresh uses in _labels and _hints.
        Dim combos() As ComboBox = {_class, _alf, _va, _ek, _rct, _rb}
        Dim y = 13
        For i = 0 To combos.Length - 1
            Dim nameLabel As New Label With {.Text = names(i), .AutoSize = True, .Location = New Point(12, y + 4)}
            _labels.Add(nameLabel)
            Controls.Add(nameLabel)
            combos(i).Location = New Point(230, y)
            ' The class combo is wide enough for its long texts; the value combos are 100 wide,
            ' which leaves room for the hint at x 338.
            combos(i).Size = If(i = 0, New Size(478, 23), New Size(100, 23))
            Controls.Add(combos(i))
            ' The Rb hint is longer, so it gets two lines (height 32) and a row step of 46 instead
            ' of 32.
            Dim hint As New Label With {.Text = hints(i), .AutoSize = False, .ForeColor = SystemColors.GrayText, .Location = New Point(338, y + 4), .Size = New Size(370, If(i = 5, 32, 17))}
            _hints.Add(hint)
            ' The class row has an empty hint; it is still added to _hints so the indices stay
            ' aligned, but it is not shown.
            If i > 0 Then
                Controls.Add(hint)
            End If
            ' Rows start at y 13, 45, 77, 109, 141 and 173, ending at y 219, so the info box is
            ' 513 − 219 = 294 high and stops just above the buttons at 523.
            y += If(i = 5, 46, 32)
        Next
        _info.Location = New Point(12, y)
        _info.Size = New Size(696, 513 - y)
        Controls.Add(_info)

        OK_Button.Size = New Size(75, 25)
        OK_Button.Location = New Point(552, 523)
        Cancel_Button.Size = New Size(75, 25)
        Cancel_Button.Location = New Point(633, 523)
        Cancel_Button.Text = If(isEnglish, "Cancel", "Άκυρο")
        Controls.Add(OK_Button)
        Controls.Add(Cancel_Button)

        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        ' The icon is taken from the main form only when one exists.
        If Functions._MainForm IsNot Nothing Then
            Icon = Functions._MainForm.Icon
            ShowIcon = True
        End If

    End Sub

    ' fill a combo with the offered values and show the current value
    Private Shared Sub _fill(c As ComboBox, values() As Double, current As Double)

        ' Values are turned into text in the current culture; current is set as Text, so a value
        ' not in the list, such as 0.07, still shows.
        For Each v As Double In values
            c.Items.Add(v.ToString)
        Next
        c.Text = current.ToString

    End Sub

    ' the value the combo shows, limited to the given range
    Private Shared Function _value(c As ComboBox, min As Double, max As Double) As Double

        Dim value As Double
        ' Empty or unparsable text counts as 0 before clamping. For example, "abc" for ALF gives 0
        ' and then 1, and "250" for Rct gives 100. Parsing uses the same culture as _fill, so
        ' shown values read back unchanged.
        If Double.TryParse(c.Text.Trim, value) = False Then value = 0
        Return Math.Max(min, Math.Min(max, value))

    End Function

    Private Sub CTDataForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim isEnglish = Electrical2OMeditionFunctions.lang = "_en"
        If Data Is Nothing Then Data = New editsupply.CTData With {.ALF = 20}

        _filling = True
        _class.Items.AddRange({If(isEnglish, "5P / 10P (accuracy limit factor)", "5P / 10P (συντελεστής ορίου ακρίβειας)"),
                               If(isEnglish, "Class PX / class X (knee point e.m.f.)", "Κλάση PX / κλάση X (τάση γονάτου)")})
        ' Any CTClass other than 1 selects 5P/10P.
        _class.SelectedIndex = If(Data.CTClass = 1, 1, 0)
        ' ALF is shown as at least 1, which matches the lower bound in _chosen; the other values
        ' are shown as at least 0.
        _fill(_alf, ALFValues, Math.Max(1, Data.ALF))
        _fill(_va, VAValues, Math.Max(0, Data.VA))
        _fill(_ek, EkValues, Math.Max(0, Data.Ek))
        _fill(_rct, RctValues, Math.Max(0, Data.Rct))
        _fill(_rb, RbValues, Math.Max(0, Data.Rb))
        ' Setting SelectedIndex and Text above raised events that were skipped, so one refresh is
        ' done here.
        _filling = False
        _refresh()

    End Sub

    ' the current entry, validated to the allowed ranges
    Private Function _chosen() As editsupply.CTData

        ' ALF is rounded with CInt, which rounds halves to even (2.5 gives 2). The fields of both
        ' classes are always taken, so values in disabled combos are kept and passed on.
        Return New editsupply.CTData With {.CTClass = _class.SelectedIndex, .ALF = CInt(_value(_alf, 1, 100)),
                                           .VA = _value(_va, 0, 500), .Rct = _value(_rct, 0, 100),
                                           .Rb = _value(_rb, 0, 100), .Ek = _value(_ek, 0, 10000)}

    End Function

    Private Sub _changed(sender As Object, e As EventArgs) Handles _class.SelectedIndexChanged,
        _alf.TextChanged, _va.TextChanged, _ek.TextChanged, _rct.TextChanged, _rb.TextChanged
        If _filling Then Return
        _refresh()
    End Sub

    Private Sub _refresh()

        Dim isEnglish = Electrical2OMeditionFunctions.lang = "_en"
        ' The PX/X class disables the ALF and VA rows and enables Ek; 5P/10P does the reverse.
        ' Disabling does not clear the values.
        Dim pxClass As Boolean = _class.SelectedIndex = 1
        For Each i In {1, 2}
            _labels(i).Enabled = Not pxClass
            _hints(i).Enabled = Not pxClass
        Next
        _alf.Enabled = Not pxClass
        _va.Enabled = Not pxClass
        _labels(3).Enabled = pxClass
        _hints(3).Enabled = pxClass
        _ek.Enabled = pxClass

        ' Preview is optional; when it is Nothing, results is Nothing and the same message as for
        ' an empty list is shown.
        Dim results As List(Of editsupply.CTCheckResult) = Preview?.Invoke(_chosen)
        _info.Clear()
        If results Is Nothing OrElse results.Count = 0 Then
            _info.Text = If(isEnglish, "No checks: the HV protection with the CT is not used.", "Χωρίς ελέγχους: η προστασία ΥΤ με CT δεν χρησιμοποιείται.")
            Return
        End If
        If _bold Is Nothing Then _bold = New Font(_info.Font, FontStyle.Bold)
        For i = 0 To results.Count - 1
            Dim r As editsupply.CTCheckResult = results(i)
            ' A blank line separates each result from the one before.
            If i > 0 Then _append(vbLf & vbLf, _info.Font, _info.ForeColor)
            Dim status As String
            Dim statusColor As Color
            ' Not checked takes priority, so Fails is read only for results that were checked.
            If r.Checked = False Then
                status = If(isEnglish, "[not checked] ", "[χωρίς έλεγχο] ")
                statusColor = SystemColors.GrayText
            ElseIf r.Fails Then
                status = If(isEnglish, "[FAILS] ", "[ΑΠΟΤΥΓΧΑΝΕΙ] ")
                statusColor = Color.FromArgb(200, 0, 0)
            Else
                status = "[OK] "
                statusColor = Color.FromArgb(0, 140, 0)
            End If
            _append(status, _bold, statusColor)
            _append(r.Title, _bold, _info.ForeColor)
            If String.IsNullOrEmpty(r.Details) = False Then
                ' CRLF in the details is reduced to LF so its line breaks match the LF used
                ' between results.
                _append(vbLf & r.Details.Replace(vbCrLf, vbLf), _info.Font, _info.ForeColor)
            End If
        Next
        ' Puts the caret at the start, leaving no selection from the last append.
        _info.Select(0, 0)

    End Sub

    ' append formatted text at the end of the info box
    Private Sub _append(newText As String, textFont As Font, textColor As Color)

        ' The empty selection must be at the end before the font and colour are set, so that they
        ' apply to the text appended next.
        _info.SelectionStart = _info.TextLength
        _info.SelectionLength = 0
        _info.SelectionFont = textFont
        _info.SelectionColor = textColor
        _info.AppendText(newText)

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' Data gets a new record; the object passed in is not modified.
        Data = _chosen
        DialogResult = DialogResult.OK
        Close()

    End Sub

End Class
