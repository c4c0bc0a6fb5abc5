' Builds three WinForms editors for a selectivity view: a dialog for a fault line, a dialog for a
' text annotation, and a panel that edits an adjustable earth-leakage device. The two dialogs keep
' their chosen colours only in the BackColor of small swatch panels. The caller fills their
' controls and colour properties, shows the dialog modally, and reads the values back after an OK
' result. Checkbox handlers enable and disable the controls that depend on them. The panel writes
' each edit straight to its CurveInstance, then asks the nearest enclosing PDSettings to refresh
' its heading.
#Region "Annotations and preferences forms"

Friend Class SelectivityFaultLineForm

  ''' <summary>
  ''' The colour has no field of its own: reading and writing go through the swatch's BackColor, so
  ''' the swatch always shows the current value.
  ''' </summary>
  Friend Property Colour As Drawing.Color
    Get
      Return _swatch.BackColor
    End Get
    Set(value As Drawing.Color)
      _swatch.BackColor = value
    End Set
  End Property

  ''' <summary>
  ''' The en flag picks English or Greek captions. globalText is used as the IsGlobal checkbox
  ''' caption exactly as passed.
  ''' </summary>
  Public Sub New(en As Boolean, globalText As String)
    Text = If(en, "Fault line", "Γραμμή σφάλματος")
    FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
    MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
    StartPosition = FormStartPosition.CenterParent
    Font = New Drawing.Font("Microsoft Sans Serif", 8.25!)
    ClientSize = New Drawing.Size(330, 360)

    Dim l As New Windows.Forms.Label With {.Text = If(en, "Title", "Τίτλος"), .AutoSize = True, .Location = New Drawing.Point(12, 15)}
    Title = New Windows.Forms.TextBox With {.Width = 206}
    Title.Location = New Drawing.Point(112, 12)

    Dim lf As New Windows.Forms.Label With {.Text = If(en, "Fault current (kA)", "Ρεύμα σφάλματος (kA)"), .AutoSize = True, .Location = New Drawing.Point(12, 45)}
    ' A minimum of 0.001 means the dialog can never return a zero or negative fault current.
    FaultKA = New Windows.Forms.NumericUpDown With {.DecimalPlaces = 3, .Minimum = 0.001D, .Maximum = 1000, .Increment = 0.1D, .Width = 100, .TextAlign = Windows.Forms.HorizontalAlignment.Right}
    FaultKA.Location = New Drawing.Point(218, 42)

    Dim lc As New Windows.Forms.Label With {.Text = If(en, "Colour", "Χρώμα"), .AutoSize = True, .Location = New Drawing.Point(12, 75)}
    _swatch = New Windows.Forms.Panel With {.BorderStyle = Windows.Forms.BorderStyle.FixedSingle, .Size = New Drawing.Size(22, 22)}
    _swatch.Location = New Drawing.Point(112, 71)
    Dim bc As New Windows.Forms.Button With {.Text = If(en, "Colour...", "Χρώμα..."), .Location = New Drawing.Point(140, 70), .Width = 75}
    AddHandler bc.Click, Sub(s, e)
                           Using d As New ColorDialog()
                             d.Color = Colour : d.FullOpen = True
                             If d.ShowDialog(Me) = DialogResult.OK Then Colour = d.Color
                           End Using
                         End Sub

    ShowTimes = New Windows.Forms.CheckBox With {.Text = If(en, "Show disconnection times", "Εμφάνιση χρόνων απόζευξης"), .AutoSize = True, .Location = New Drawing.Point(12, 105)}
    ShowMin = New Windows.Forms.CheckBox With {.Text = If(en, "Min time", "Ελάχιστος χρόνος"), .AutoSize = True, .Location = New Drawing.Point(32, 128)}
    ShowMax = New Windows.Forms.CheckBox With {.Text = If(en, "Max time", "Μέγιστος χρόνος"), .AutoSize = True, .Location = New Drawing.Point(32, 151)}
    ShowDiff = New Windows.Forms.CheckBox With {.Text = If(en, "Difference with the downstream device", "Διαφορά με την κατάντη διάταξη"), .AutoSize = True, .Location = New Drawing.Point(32, 174)}
    Dim lMin As New Windows.Forms.Label With {.Text = If(en, "Min interval (s)", "Ελάχιστο διάστημα (s)"), .AutoSize = True, .Location = New Drawing.Point(50, 200)}
    Dim lMinHint As New Windows.Forms.Label With {.Text = If(en, "0 = the grading margin's minimum", "0 = το ελάχιστο περιθώριο διαβάθμισης"), .AutoSize = True, .ForeColor = Drawing.SystemColors.GrayText, .Location = New Drawing.Point(50, 220)}
    ' The Minimum of 0 lets the user enter the special value 0, which the hint label below
    ' describes as using the grading margin's minimum.
    MinInterval = New Windows.Forms.NumericUpDown With {.DecimalPlaces = 3, .Minimum = 0, .Maximum = 100, .Increment = 0.05D, .Width = 100, .TextAlign = Windows.Forms.HorizontalAlignment.Right}
    MinInterval.Location = New Drawing.Point(218, 197)
    ' The minimum interval only matters when times are shown together with the downstream
    ' difference, so it is enabled only when both boxes are checked.
    Dim syncInterval As Action =
    Sub()
      Dim td = ShowTimes.Checked AndAlso ShowDiff.Checked
      lMin.Enabled = td : MinInterval.Enabled = td : lMinHint.Enabled = td
    End Sub
    ' The three time options depend on ShowTimes. syncInterval runs afterwards because unchecking
    ' ShowTimes must also disable the interval controls.
    Dim syncTimes As Action =
    Sub()
      ShowMin.Enabled = ShowTimes.Checked : ShowMax.Enabled = ShowTimes.Checked : ShowDiff.Enabled = ShowTimes.Checked
      syncInterval()
    End Sub
    AddHandler ShowTimes.CheckedChanged, Sub(s, e) syncTimes()
    AddHandler ShowDiff.CheckedChanged, Sub(s, e) syncInterval()
    ' Setting Checked to the value it already has raises no CheckedChanged event. Running
    ' syncTimes on Load therefore fixes the enabled states for whatever values the caller set
    ' before showing the dialog.
    AddHandler Load, Sub(s, e) syncTimes()

    IsGlobal = New Windows.Forms.CheckBox With {.Text = globalText, .AutoSize = True, .Location = New Drawing.Point(12, 243)}

    Dim lf2 As New Windows.Forms.Label With {.Text = If(en, "Footer", "Υποσέλιδο"), .AutoSize = True, .Location = New Drawing.Point(12, 276)}
    Footer = New Windows.Forms.TextBox With {.Multiline = True, .AcceptsReturn = True, .ScrollBars = Windows.Forms.ScrollBars.Vertical, .Size = New Drawing.Size(206, 48)}
    Footer.Location = New Drawing.Point(112, 273)

    ' Both buttons carry a DialogResult, so clicking either one closes the modal dialog with that
    ' result without any handler.
    Dim ok As New Windows.Forms.Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Drawing.Point(160, 330), .Width = 75}
    Dim cnl As New Windows.Forms.Button With {.Text = If(en, "Cancel", "Ακύρωση"), .DialogResult = DialogResult.Cancel, .Location = New Drawing.Point(243, 330), .Width = 75}
    AcceptButton = ok : CancelButton = cnl

    Controls.AddRange(New Windows.Forms.Control() {l, Title, lf, FaultKA, lc, _swatch, bc, ShowTimes, ShowMin, ShowMax, ShowDiff, lMin, MinInterval, lMinHint, IsGlobal, lf2, Footer, ok, cnl})
  End Sub

  ''' <summary>
  ''' The dialog takes its owner's icon only when it is shown with an owner, for example
  ''' ShowDialog(owner). Otherwise it keeps the default icon.
  ''' </summary>
  Protected Overrides Sub OnLoad(e As EventArgs)
    If Owner IsNot Nothing Then Icon = Owner.Icon
    MyBase.OnLoad(e)
  End Sub
End Class

Friend Class SelectivityTextForm

  ''' <summary>
  ''' This flag becomes True only after the user confirms a colour in the border colour dialog. Once
  ''' it is set, later text colour choices no longer overwrite the border colour.
  ''' </summary>
  Private _border_colour_chosen As Boolean
  ''' <summary>
  ''' The caller sets this before showing the dialog. When it is True, picking a text colour also
  ''' sets the border colour, but only until the user picks a border colour explicitly.
  ''' </summary>
  Friend BorderFollowsText As Boolean
  Friend Property TextColour As Drawing.Color
    Get
      Return _text_swatch.BackColor
    End Get
    Set(value As Drawing.Color)
      _text_swatch.BackColor = value
    End Set
  End Property
  ''' <summary>
  ''' Lets the caller tell an explicitly picked border colour apart from one that was copied from
  ''' the text colour or set in code.
  ''' </summary>
  Friend ReadOnly Property BorderColourChosen As Boolean
    Get
      Return _border_colour_chosen
    End Get
  End Property
  Friend Property BorderColour As Drawing.Color
    Get
      Return _swatch.BackColor
    End Get
    Set(value As Drawing.Color)
      _swatch.BackColor = value
    End Set
  End Property

  Public Sub New(en As Boolean)
    Text = If(en, "Text", "Κείμενο")
    FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
    MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
    StartPosition = FormStartPosition.CenterParent
    Font = New Drawing.Font("Microsoft Sans Serif", 8.25!)
    ClientSize = New Drawing.Size(340, 298)

    Words = New Windows.Forms.TextBox With {.Multiline = True, .AcceptsReturn = True, .ScrollBars = Windows.Forms.ScrollBars.Vertical}
    Words.Location = New Drawing.Point(12, 12)
    Words.Size = New Drawing.Size(316, 90)
    Dim lh As New Windows.Forms.Label With {.Text = If(en, "Height", "Ύψος"), .AutoSize = True, .Location = New Drawing.Point(12, 115)}
    TextHeight = New Windows.Forms.NumericUpDown With {.DecimalPlaces = 1, .Minimum = 0.5D, .Maximum = 20, .Increment = 0.1D, .Width = 70, .TextAlign = Windows.Forms.HorizontalAlignment.Right}
    TextHeight.Location = New Drawing.Point(112, 112)

    Dim lc As New Windows.Forms.Label With {.Text = If(en, "Text colour", "Χρώμα κειμένου"), .AutoSize = True, .Location = New Drawing.Point(12, 146)}
    _text_swatch = New Windows.Forms.Panel With {.BorderStyle = Windows.Forms.BorderStyle.FixedSingle, .Size = New Drawing.Size(22, 22)}
    _text_swatch.Location = New Drawing.Point(112, 143)
    Dim btc As New Windows.Forms.Button With {.Text = If(en, "Colour...", "Χρώμα..."), .Location = New Drawing.Point(140, 142), .Width = 75}
    AddHandler btc.Click, Sub(s, e)
                            Using d As New ColorDialog()
                              d.Color = TextColour : d.FullOpen = True
                              If d.ShowDialog(Me) = DialogResult.OK Then
                                TextColour = d.Color
                                ' For example, with BorderFollowsText True and no border pick yet,
                                ' choosing red text makes the border red as well. After a border
                                ' pick, choosing red text leaves the border unchanged.
                                If BorderFollowsText AndAlso Not _border_colour_chosen Then BorderColour = d.Color
                              End If
                            End Using
                          End Sub

    Border = New Windows.Forms.CheckBox With {.Text = If(en, "Border", "Περίγραμμα"), .AutoSize = True, .Location = New Drawing.Point(12, 176)}
    _swatch = New Windows.Forms.Panel With {.BorderStyle = Windows.Forms.BorderStyle.FixedSingle, .Size = New Drawing.Size(22, 22)}
    _swatch.Location = New Drawing.Point(112, 173)
    Dim bc As New Windows.Forms.Button With {.Text = If(en, "Colour...", "Χρώμα..."), .Location = New Drawing.Point(140, 172), .Width = 75}
    AddHandler bc.Click, Sub(s, e)
                           Using d As New ColorDialog()
                             d.Color = BorderColour : d.FullOpen = True
                             ' In a single-line If, both statements after Then run only on OK. A
                             ' cancelled colour dialog therefore leaves the flag unchanged.
                             If d.ShowDialog(Me) = DialogResult.OK Then BorderColour = d.Color : _border_colour_chosen = True
                           End Using
                         End Sub

    TextFromBorder = New Windows.Forms.CheckBox With {.Text = If(en, "Text in the border's colour", "Κείμενο στο χρώμα του περιγράμματος"), .AutoSize = True, .Location = New Drawing.Point(32, 204)}
    WhiteBackground = New Windows.Forms.CheckBox With {.Text = If(en, "White background", "Λευκό φόντο"), .AutoSize = True, .Location = New Drawing.Point(12, 233)}

    ' The border colour button and the text-from-border option only make sense when a border is
    ' drawn. The text colour button is disabled only when the border is on and the text takes the
    ' border's colour.
    Dim syncColours As Action =
    Sub()
      bc.Enabled = Border.Checked : TextFromBorder.Enabled = Border.Checked : btc.Enabled = Not Border.Checked OrElse Not TextFromBorder.Checked
    End Sub
    AddHandler Border.CheckedChanged, Sub(s, e) syncColours()
    AddHandler TextFromBorder.CheckedChanged, Sub(s, e) syncColours()
    ' Runs once now so the enabled states match the checkboxes' initial values. Later changes made
    ' by the caller raise CheckedChanged, which re-syncs the states.
    syncColours()

    Dim ok As New Windows.Forms.Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Drawing.Point(172, 265), .Width = 75}
    Dim cnl As New Windows.Forms.Button With {.Text = If(en, "Cancel", "Ακύρωση"), .DialogResult = DialogResult.Cancel, .Location = New Drawing.Point(253, 265), .Width = 75}
    ' No AcceptButton is assigned, so only clicking OK returns DialogResult.OK.
    CancelButton = cnl

    Controls.AddRange(New Windows.Forms.Control() {Words, lh, TextHeight, lc, _text_swatch, btc, Border, _swatch, bc, TextFromBorder, WhiteBackground, ok, cnl})
  End Sub

  Protected Overrides Sub OnLoad(e As EventArgs)
    If Owner IsNot Nothing Then Icon = Owner.Icon
    MyBase.OnLoad(e)
  End Sub
End Class

Public Class PDSettingRCDAdjustable
  Dim _ci As CurveViewer.CurveInstance
  ''' <summary>
  ''' This is True while the constructor fills the boxes. Setting each box's Value raises
  ''' ValueChanged, and the flag stops those events from writing back to the curve instance.
  ''' </summary>
  Dim _loading As Boolean

  Public Sub New(ci As CurveViewer.CurveInstance)
    _ci = ci
    _loading = True
    ' The width is set before AddRow, because each box's left edge is computed from it: 285 - 4 -
    ' 100 = 181.
    Height = 108 : Width = 285
    LabelSetting.BackColor = System.Drawing.Color.Gray
    LabelSetting.ForeColor = System.Drawing.Color.White
    LabelSetting.Font = New Drawing.Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(161, Byte))
    LabelSetting.TextAlign = Drawing.ContentAlignment.MiddleCenter
    LabelSetting.Text = "Earth leakage (adjustable)"
    LabelSetting.SetBounds(4, 2, Width - 8, 21)
    LabelSetting.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
    Controls.Add(LabelSetting)
    ' Each row takes its starting value from the curve instance. The rows are stacked 26 pixels
    ' apart below the 21-pixel heading.
    AddRow("In (A)", BoxIn, 1.0D, 10000.0D, 0, 1.0D, ci.RCDIn, 28)
    AddRow("IΔn (mA)", BoxIDn, 10.0D, 9000000.0D, 0, 1.0D, ci.RCDIDn, 54)
    AddRow("Time delay (s)", BoxSec, 0.01D, 10.0D, 2, 0.01D, ci.RCDSec, 80)
    _loading = False
  End Sub
  ''' <summary>
  ''' Adds one captioned NumericUpDown and wires it to the shared handler. The box object itself
  ''' must already exist, because the row only configures and places it.
  ''' </summary>
  Private Sub AddRow(text As String, box As NumericUpDown, min As Decimal, max As Decimal, decimals As Integer, increment As Decimal, value As Double, top As Integer)
    Dim lbl As New Label With {.Text = text, .AutoSize = False, .TextAlign = Drawing.ContentAlignment.MiddleLeft, .Font = New Drawing.Font("Segoe UI", 8.25!)}
    lbl.SetBounds(8, top, 130, 22)
    Controls.Add(lbl)
    box.Font = New Drawing.Font("Segoe UI", 8.25!)
    box.Minimum = min : box.Maximum = max : box.DecimalPlaces = decimals : box.Increment = increment
    ' The value is rounded to the box's decimals, then clamped into range. For example, RCDSec
    ' 0.004 rounds to 0.00 and is raised to 0.01, and RCDIn 0.4 rounds to 0 and is raised to 1. A
    ' NaN value, or one beyond the Decimal range, makes CDec throw before clamping.
    box.Value = Math.Min(max, Math.Max(min, CDec(Math.Round(value, decimals))))
    box.SetBounds(Width - 4 - 100, top, 100, 22)
    box.Anchor = AnchorStyles.Top Or AnchorStyles.Right
    box.TextAlign = HorizontalAlignment.Right
    AddHandler box.ValueChanged, AddressOf Box_ValueChanged
    Controls.Add(box)
  End Sub
  ''' <summary>
  ''' Any single box change resends all three values together, so the curve instance always receives
  ''' a consistent In, IΔn and delay set.
  ''' </summary>
  Private Sub Box_ValueChanged(sender As Object, e As EventArgs)
    If Not _loading AndAlso _ci IsNot Nothing Then
      _ci.SetRCDAdjustable(Convert.ToDouble(BoxIn.Value), Convert.ToDouble(BoxIDn.Value), Convert.ToDouble(BoxSec.Value))
      Dim ps As PDSettings = Nothing
      Dim p = Me.Parent
      ' Walks up the parent chain to the first PDSettings ancestor. If the panel is not hosted
      ' inside one, only the curve instance is updated.
      Do While p IsNot Nothing AndAlso ps Is Nothing
        ps = TryCast(p, PDSettings)
        p = p.Parent
      Loop
      If ps IsNot Nothing AndAlso _ci IsNot Nothing Then
        ps.SetHeading(_ci, _ci.DeviceSettings)
      End If
    End If
  End Sub
End Class

#End Region ' Annotations and preferences forms
