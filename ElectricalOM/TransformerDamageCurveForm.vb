' Lets the user pick how a transformer damage curve is calculated and previews the resulting
' curve. The caller sets the public fields and Preview before showing the form. Load fills four
' drop-down lists and selects entries from those fields. Each later change of selection recomputes
' the curve through Preview and shows its details. Only OK writes the selections back into the
' public fields, so Cancel leaves them as the caller set them.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon

''' <summary>
''' Dialog that selects the calculation standard of a transformer damage curve. The selected option is
''' displayed with the curve it produces and the limits of that curve.
''' </summary>
Public Class TransformerDamageCurveForm
    Inherits System.Windows.Forms.Form

    'The selections of the dialog
    Public Standard As Integer
    ''' <summary>
    ''' Coded as 0 to keep the calculated insulation, 1 for liquid-immersed and 2 for dry-type, as
    ''' produced by _dryChosen.
    ''' </summary>
    Public Dry As Integer
    Public PrimaryStar As Boolean
    ''' <summary>
    ''' Standard (0 to 3) and Frequency (0 to 2) are item indexes of their lists, and Load clamps
    ''' them into those ranges.
    ''' </summary>
    Public Frequency As Integer

    ''' <summary>
    ''' Set when the insulation of the transformer is not set and it is taken as dry-type.
    ''' </summary>
    Public DryAsNotSet As Boolean
    ''' <summary>
    ''' Appended to the info text only while Dry is 0 and this text is not empty.
    ''' </summary>
    Public DryAsNotSetReason As String

    ''' <summary>
    ''' Computes the damage curve of a selection.
    ''' </summary>
    Public Preview As Func(Of Integer, Integer, Boolean, Integer, TransformerDamageCurve)

    ''' <summary>
    ''' WithEvents lets _changed handle the selection changes of all four lists. Their positions and
    ''' sizes are set in the constructor.
    ''' </summary>
    Private WithEvents _standard As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .FlatStyle = FlatStyle.Popup}
    Private WithEvents _dry As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .FlatStyle = FlatStyle.Popup}
    Private WithEvents _primary As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .FlatStyle = FlatStyle.Popup}
    Private WithEvents _frequency As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .FlatStyle = FlatStyle.Popup}
    Private _info As New Label With {.AutoSize = False, .BorderStyle = BorderStyle.FixedSingle,
                                     .Padding = New Padding(6), .BackColor = SystemColors.Window}
    Private WithEvents OK_Button As New Button With {.Text = "OK", .FlatStyle = FlatStyle.Popup, .UseVisualStyleBackColor = True}
    ''' <summary>
    ''' Because its DialogResult is Cancel, clicking it closes the form with no handler. OK has its
    ''' own handler, which saves the selections first.
    ''' </summary>
    Private Cancel_Button As New Button With {.FlatStyle = FlatStyle.Popup, .UseVisualStyleBackColor = True, .DialogResult = DialogResult.Cancel}

    'Set when the boxes are filled
    Private _filling As Boolean

    ''' <summary>
    ''' Builds the whole layout in code, with no designer.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(520, 400)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        '
        Dim et As Boolean = (Electrical2OMeditionFunctions.lang = "_en")
        Text = If(et, "Transformer damage curve", "Καμπύλη βλάβης μετασχηματιστή")

        'The four options
        Dim titles As String() = If(et,
            New String() {"Standard", "Insulation", "Primary winding", "Fault frequency"},
            New String() {"Πρότυπο", "Μόνωση", "Τύλιγμα πρωτεύοντος", "Συχνότητα βλαβών"})
        Dim combos As ComboBox() = {_standard, _dry, _primary, _frequency}
        ' Rows are 32 pixels apart, and each label sits 4 pixels lower than its list. For example,
        ' i = 2 puts the label at y 81 and the list at y 77.
        For i As Integer = 0 To 3
            Controls.Add(New Label With {.Text = titles(i), .AutoSize = True,
                                         .Location = New Point(12, 17 + i * 32)})
            combos(i).Location = New Point(150, 13 + i * 32)
            combos(i).Size = New Size(358, 23)
            Controls.Add(combos(i))
        Next
        '
        _info.Location = New Point(12, 147)
        _info.Size = New Size(496, 206)
        Controls.Add(_info)

        OK_Button.Size = New Size(75, 25)
        OK_Button.Location = New Point(352, 364)

        Cancel_Button.Size = New Size(75, 25)
        Cancel_Button.Location = New Point(433, 364)
        Cancel_Button.Text = If(et, "Cancel", "Άκυρο")

        Controls.Add(OK_Button)
        Controls.Add(Cancel_Button)

        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        '
        'The icon of the main form is shown, if the main form exists
        '
        If Functions._MainForm IsNot Nothing Then
            Icon = Functions._MainForm.Icon
            ShowIcon = True
        End If

    End Sub

    Private Sub TransformerDamageCurveForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim et As Boolean = (Electrical2OMeditionFunctions.lang = "_en")
        '
        'Options filled in, selected according to the current selections
        '
        _filling = True
        ' The first option follows the project regulation. Its text names the IEC point only when
        ' that regulation is not IEEE.
        Dim regulated As String = If(GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.IEEE,
            If(et, "By the project's regulation (IEEE curve)", "Κατά τον κανονισμό του έργου (καμπύλη IEEE)"),
            If(et, "By the project's regulation (IEEE curve and IEC point)", "Κατά τον κανονισμό του έργου (καμπύλη IEEE και σημείο IEC)"))

        _standard.Items.AddRange(New Object() {
            regulated, If(et, "IEEE C57.109 / C57.12.59 curve", "Καμπύλη IEEE C57.109 / C57.12.59"),
            If(et, "IEC 60076-5 point (2 s)", "Σημείο IEC 60076-5 (2 s)"),
            If(et, "IEEE curve and IEC point", "Καμπύλη IEEE και σημείο IEC")})
        ' Out-of-range values are clamped, so Standard = 5 selects item 3 and -1 selects item 0.
        _standard.SelectedIndex = Math.Max(0, Math.Min(3, Standard))
        '
        _dry.Items.AddRange(New Object() {If(et, "Liquid-immersed", "Ελαίου (υγρού)"), If(et, "Dry-type", "Ξηρού τύπου")})
        ' Dry-type is shown for Dry = 2, or for Dry = 0 when the unset insulation is taken as dry.
        ' Otherwise liquid-immersed is shown.
        _dry.SelectedIndex = If(Dry = 2 OrElse (Dry = 0 AndAlso DryAsNotSet), 1, 0)
        '
        _primary.Items.AddRange(New Object() {If(et, "Delta", "Τρίγωνο"), If(et, "Star", "Αστέρας")})
        _primary.SelectedIndex = If(PrimaryStar, 1, 0)
        '
        _frequency.Items.AddRange(New Object() {
            If(et, "Infrequent faults (thermal)", "Σπάνιες βλάβες (θερμική)"),
            If(et, "Frequent faults (thermal and mechanical)", "Συχνές βλάβες (θερμική και μηχανική)"),
            If(et, "Both curves", "Και οι δύο καμπύλες")})
        _frequency.SelectedIndex = Math.Max(0, Math.Min(2, Frequency))
        ' Cleared only after every list is filled, so the info is computed once, below, from a
        ' complete selection.
        _filling = False

        _refreshInfo()

    End Sub

    ''' <summary>
    ''' 0 if keep calculated insulation, 2 if the option is dry-type and 1 if it is liquid-immersed.
    ''' </summary>
    Private Function _dryChosen() As Integer

        ' Maps the shown insulation back to the 0/1/2 code.
        Dim isdry As Boolean = (_dry.SelectedIndex = 1)
        ' The code stays 0 when the insulation was unset and the user leaves the assumed type
        ' shown. For example, with Dry = 0 and DryAsNotSet True, keeping Dry-type returns 0, while
        ' choosing Liquid-immersed returns 1.
        Return If(Dry = 0 AndAlso isdry = DryAsNotSet, 0, If(isdry, 2, 1))

    End Function

    Private Sub _changed(sender As Object, e As EventArgs) Handles _standard.SelectedIndexChanged,
        _dry.SelectedIndexChanged, _primary.SelectedIndexChanged, _frequency.SelectedIndexChanged

        ' Setting SelectedIndex during Load raises SelectedIndexChanged. Skipping those events
        ' avoids calling Preview while other lists are still empty, where SelectedIndex would be
        ' -1.
        If _filling Then
            Return
        End If
        _refreshInfo()

    End Sub

    Private Sub _refreshInfo()

        Dim et As Boolean = (Electrical2OMeditionFunctions.lang = "_en")
        '
        'The curve of the selection
        '
        Dim curve As TransformerDamageCurve = If(Preview Is Nothing, Nothing,
            Preview(_standard.SelectedIndex, _dryChosen(), _primary.SelectedIndex = 1, _frequency.SelectedIndex))
        '
        'Only category II and III transformers have options of the fault frequency.
        '
        If curve Is Nothing Then
            ' With no Preview, or when Preview returns Nothing, the frequency list stays usable
            ' and a note asks for rating and impedance.
            _frequency.Enabled = True
            _info.Text = If(et, "The transformer's rating and impedance are needed for its damage curve.",
                            "Για την καμπύλη βλάβης απαιτούνται η ισχύς και η σύνθετη αντίσταση του μετασχηματιστή.")
            Return
        End If

        ' Disabled for every other category, yet its selection is still passed to Preview and
        ' saved on OK.
        _frequency.Enabled = (curve.Category = 2 OrElse
                              curve.Category = 3)

        Dim info As String = curve.DetailsText()
        '
        'The frequency is not configurable. So a comment is displayed about the curves of the category.
        '
        If Not _frequency.Enabled AndAlso curve.Thermal IsNot Nothing Then
            ' Any category other than 1 reaching this point gets the Category IV note.
            info &= vbCrLf & vbCrLf & If(curve.Category = 1,
                If(et, "Category I: thermal curve only (IEEE C57.109).", "Κατηγορία I: μόνο θερμική καμπύλη (IEEE C57.109)."),
                If(et, "Category IV: thermal and mechanical always (IEEE C57.109).", "Κατηγορία IV: πάντα θερμική και μηχανική (IEEE C57.109)."))
        End If

        ' Uses the Dry value passed in, not the current selection.
        If Dry = 0 AndAlso Not String.IsNullOrEmpty(DryAsNotSetReason) Then
            info &= vbCrLf & If(et, "Insulation as not set: from the cooling class ", "Μόνωση χωρίς επιλογή: από την κλάση ψύξης ") & DryAsNotSetReason
        End If
        _info.Text = info

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The lists are read only here, so Cancel or closing the window leaves all public fields
        ' unchanged.
        Standard = _standard.SelectedIndex
        Dry = _dryChosen()
        PrimaryStar = _primary.SelectedIndex = 1
        Frequency = _frequency.SelectedIndex
        DialogResult = DialogResult.OK
        Close()

    End Sub

End Class
