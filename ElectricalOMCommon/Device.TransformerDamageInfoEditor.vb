' Provides a property-grid editor that opens a modal, read-only help dialog about transformer
' damage curves and paints an info icon in the grid cell. The editor never changes the property:
' EditValue shows the form and hands back the value it received. The form builds four tabs, each a
' RichTextBox filled by one content method through a few shared helpers that append styled text at
' the end of the box. Every helper first resets paragraph formatting with _para, so bullet, indent
' and tab settings do not spill from one paragraph into the next. Text is English or Greek
' depending on a language flag read once per form.
Imports System.ComponentModel
Imports System.Drawing.Design

Public Class TransformerDamageInfoEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' Shared by every editor instance. It stays Nothing when the resource lookup fails.
    ''' </summary>
    Private Shared _image As Image

    ''' <summary>
    ''' Loads the icon lazily from the PDViewer resources. TryCast yields Nothing if the resource is
    ''' not an Image, and any exception is swallowed. Because the guard tests for Nothing, a missing
    ''' resource is looked up again on every later call instead of being remembered as absent.
    ''' </summary>
    Private Shared Function InfoImage() As Image
        If _image Is Nothing Then
            Try
                _image = TryCast(New System.ComponentModel.ComponentResourceManager(GetType(PDViewer)).GetObject("InfoAboutLocationsToolStripMenuItem.Image"), Image)
            Catch
                _image = Nothing
            End Try
        End If
        Return _image
    End Function

    Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' Modal makes the grid show an ellipsis button, and clicking it calls EditValue.
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        ' Using disposes the form once ShowDialog returns, so each click builds a fresh form with
        ' all four pages.
        Using f As New TransformerDamageInfoForm()
            f.ShowDialog(Form.ActiveForm)
        End Using
        ' The dialog only informs, so the original value is returned untouched and the property is
        ' never modified through this editor.
        Return value
    End Function

    Public Overrides Function GetPaintValueSupported(context As ITypeDescriptorContext) As Boolean
        ' Painting is offered only when the icon loaded, so without the resource the cell shows no
        ' swatch.
        Return InfoImage() IsNot Nothing
    End Function

    Public Overrides Sub PaintValue(e As PaintValueEventArgs)
        Dim img = InfoImage()
        If img Is Nothing Then Return
        ' The background is filled first so transparent parts of the icon sit on the window colour
        ' rather than on whatever the grid painted there.
        e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)
        e.Graphics.DrawImage(img, e.Bounds)
    End Sub

End Class

Public Class TransformerDamageInfoForm
    Inherits Form

    ''' <summary>
    ''' Used for the legend symbols on the Lines page.
    ''' </summary>
    Private Shared ReadOnly CurveColour As Color = Color.Maroon
    Private Shared ReadOnly UnbalancedColour As Color = Color.MediumVioletRed
    Private Shared ReadOnly MechanicalColour As Color = Color.DarkOrange

    ''' <summary>
    ''' Read once at construction. Any language value other than "_en" gives Greek text.
    ''' </summary>
    Private ReadOnly _en As Boolean = Electrical2OMeditionFunctions.lang = "_en"

    ''' <summary>
    ''' Every visible string goes through this, passing both translations side by side.
    ''' </summary>
    Private Function T(en As String, gr As String) As String
        Return If(_en, en, gr)
    End Function

    Public Sub New()
        ' The sizes below are in 96-DPI units; AutoScaleMode.Dpi scales them to the screen's
        ' actual DPI.
        AutoScaleDimensions = New SizeF(96, 96)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(780, 560)
        MinimumSize = New Size(560, 400)
        FormBorderStyle = FormBorderStyle.Sizable
        MaximizeBox = True
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = T("Transformer damage curve", "Καμπύλη βλάβης μετασχηματιστή")

        Dim bar As New Panel() With {.Dock = DockStyle.Bottom, .Height = 44}
        _ok.Size = New Size(80, 26)
        _ok.Location = New Point(bar.Width - _ok.Width - 12, 9)
        bar.Controls.Add(_ok)

        Controls.Add(_tabs)
        Controls.Add(bar)
        ' Both the accept and cancel roles go to the single OK button, so Enter and Escape each
        ' close the dialog.
        AcceptButton = _ok
        CancelButton = _ok

        ' Each page is created and filled immediately, during construction, and the call order
        ' here fixes the order of the tabs.
        _addPage(T("Lines", "Γραμμές"), AddressOf _lines)
        _addPage(T("Curves", "Καμπύλες"), AddressOf _curves)
        _addPage(T("Checks", "Έλεγχοι"), AddressOf _checks)
        _addPage(T("References", "Αναφορές"), AddressOf _references)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        ' The owner's icon is borrowed only when the dialog has an owner; otherwise the form keeps
        ' its default icon settings.
        If Owner IsNot Nothing Then
            Icon = Owner.Icon
            ShowIcon = True
        End If
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Creates a read-only box in a new tab and lets the fill method append its content. It then
    ''' removes one trailing line feed, clears formatting at the end and moves the caret to the
    ''' start so the page opens at the top. For example, content "A\nB\n" ends up as "A\nB".
    ''' </summary>
    Private Sub _addPage(title As String, fill As Action(Of RichTextBox))
        Dim rtb As New RichTextBox() With {.Dock = DockStyle.Fill, .ReadOnly = True, .BorderStyle = BorderStyle.None, .BackColor = SystemColors.Window, .Font = New Font("Segoe UI", 9.75F), .DetectUrls = False, .ScrollBars = RichTextBoxScrollBars.Vertical}
        Dim pane As New TabPage(title) With {.Padding = New Padding(12, 10, 8, 6), .BackColor = SystemColors.Window}
        pane.Controls.Add(rtb)
        _tabs.TabPages.Add(pane)
        fill(rtb)
        ' Every helper ends its paragraph with vbLf, so without this the last paragraph would
        ' leave an empty line at the bottom.
        If rtb.TextLength > 0 AndAlso rtb.Text.EndsWith(vbLf) Then
            rtb.Select(rtb.TextLength - 1, 1)
            rtb.SelectedText = ""
        End If
        _para(rtb)
        rtb.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' Converts a 96-DPI design length to the box's current DPI. For example, 8 at 144 DPI gives 8
    ''' * 144 / 96 = 12.
    ''' </summary>
    Private Shared Function _px(r As RichTextBox, v As Integer) As Integer
        Return CInt(v * r.DeviceDpi / 96.0)
    End Function

    ''' <summary>
    ''' Appends a styled run at the end of the box. Collapsing the selection to the end and setting
    ''' SelectionFont and SelectionColor before assigning SelectedText makes the inserted text take
    ''' that style. An omitted colour is Color.Empty and becomes WindowText; a Nothing family or a
    ''' size of 0 falls back to the box's own font.
    ''' </summary>
    Private Shared Sub _run(r As RichTextBox, s As String, style As FontStyle, Optional colour As Color = Nothing, Optional family As String = Nothing, Optional size As Single = 0)
        r.SelectionStart = r.TextLength
        r.SelectionLength = 0
        r.SelectionFont = New Font(If(family, r.Font.FontFamily.Name), If(size > 0, size, r.Font.Size), style)
        r.SelectionColor = If(colour.IsEmpty, SystemColors.WindowText, colour)
        r.SelectedText = s
    End Sub

    ''' <summary>
    ''' The RichTextBox carries paragraph formatting forward from the previous paragraph, so this
    ''' clears bullet, indents and tab stops at the insertion point. Every paragraph helper calls it
    ''' first.
    ''' </summary>
    Private Shared Sub _para(r As RichTextBox)
        r.SelectionStart = r.TextLength
        r.SelectionBullet = False
        r.SelectionIndent = 0
        r.SelectionHangingIndent = 0
        r.SelectionTabs = New Integer() {}
    End Sub

    ''' <summary>
    ''' Inserts a blank line before the heading unless the box is still empty, so the first heading
    ''' sits at the very top. The second _para resets formatting again for the heading's own
    ''' paragraph. The heading is 11-point bold in the HotTrack colour.
    ''' </summary>
    Private Shared Sub _heading(r As RichTextBox, s As String)
        _para(r)
        If r.TextLength > 0 Then _run(r, vbLf, FontStyle.Regular)
        _para(r)
        _run(r, s & vbLf, FontStyle.Bold, SystemColors.HotTrack, Nothing, 11)
    End Sub

    Private Shared Sub _text(r As RichTextBox, s As String)
        _para(r)
        _run(r, s & vbLf, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' An optional lead is written in bold, followed by a space, before the regular text. Passing
    ''' Nothing gives a plain bullet.
    ''' </summary>
    Private Shared Sub _bullet(r As RichTextBox, s As String, Optional lead As String = Nothing)
        _para(r)
        r.SelectionBullet = True
        r.SelectionIndent = _px(r, 8)
        r.SelectionHangingIndent = _px(r, 14)
        If lead IsNot Nothing Then _run(r, lead & " ", FontStyle.Bold)
        _run(r, s & vbLf, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Cells are joined with tabs, so a row of n cells needs n - 1 stops, given in design pixels
    ''' and scaled by _px. With cols {230, 470}, the second and third cells start 230 and 470 px in
    ''' at 96 DPI. A header row is bold throughout.
    ''' </summary>
    Private Shared Sub _row(r As RichTextBox, tabs() As Integer, cells() As String, Optional header As Boolean = False)
        _para(r)
        r.SelectionIndent = _px(r, 8)
        r.SelectionTabs = tabs.Select(Function(x) _px(r, x)).ToArray()
        _run(r, String.Join(vbTab, cells) & vbLf, If(header, FontStyle.Bold, FontStyle.Regular))
    End Sub

    ''' <summary>
    ''' Writes a two-line legend entry: the symbol in 12-point Consolas, then a tab to 62 px and the
    ''' bold name. The next line starts with a tab, so the description lines up under the name. The
    ''' 62 px hanging indent keeps wrapped description lines aligned there too.
    ''' </summary>
    Private Shared Sub _sample(r As RichTextBox, symbol As String, colour As Color, name As String, what As String)
        _para(r)
        r.SelectionIndent = _px(r, 8)
        r.SelectionHangingIndent = _px(r, 62)
        r.SelectionTabs = New Integer() {_px(r, 62)}
        _run(r, symbol, FontStyle.Bold, colour, "Consolas", 12)
        _run(r, vbTab & name & vbLf, FontStyle.Bold)
        _run(r, vbTab & what & vbLf, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Fills the Lines page: a legend for each chart line and a table of the primary-device factor
    ''' by connection.
    ''' </summary>
    Private Sub _lines(r As RichTextBox)
        _heading(r, T("What the chart shows", "Τι δείχνει το διάγραμμα"))
        _sample(r, "━━━━", CurveColour, T("Damage curve (balanced fault)", "Καμπύλη βλάβης (συμμετρική βλάβη)"), T("The transformer's through-fault withstand, in winding current. For the devices that carry the winding current: the main device on the secondary, and the primary device for a three-phase fault.", "Η αντοχή του μετασχηματιστή σε βραχυκυκλώματα διέλευσης, σε ρεύμα τυλίγματος. Για τις συσκευές που διαρρέονται από το ρεύμα τυλίγματος: η κύρια συσκευή του δευτερεύοντος, και η συσκευή του πρωτεύοντος για τριφασική βλάβη."))
        _sample(r, "╍╍╍╍", UnbalancedColour, T("Damage curve, line-to-earth / line-to-line fault", "Καμπύλη βλάβης, βλάβη φάσης-γης / φάσης-φάσης"), T("The same withstand in the current the primary device sees for an unbalanced fault on the secondary. The primary device must clear before it.", "Η ίδια αντοχή στο ρεύμα που βλέπει η συσκευή του πρωτεύοντος για ασύμμετρη βλάβη στο δευτερεύον. Η συσκευή του πρωτεύοντος πρέπει να διακόπτει πριν από αυτήν."))
        _sample(r, "━━━━", MechanicalColour, T("Mechanical part (frequent faults)", "Μηχανικό τμήμα (συχνές βλάβες)"), T("Drawn in its own colour when both the infrequent and the frequent fault curves are chosen.", "Με δικό του χρώμα όταν επιλέγονται και οι δύο καμπύλες (σπάνιες και συχνές βλάβες)."))
        _sample(r, " ●  ○", CurveColour, T("IEC 60076-5 point", "Σημείο IEC 60076-5"), T("The current the transformer withstands for 2 s: filled for a balanced fault, hollow with the factor.", "Το ρεύμα που αντέχει ο μετασχηματιστής για 2 s: γεμάτο για συμμετρική βλάβη, κενό με τον συντελεστή."))

        _heading(r, T("The factor for the primary device", "Ο συντελεστής για τη συσκευή του πρωτεύοντος"))
        ' Two stops for the three columns of the factor table.
        Dim cols = New Integer() {230, 470}
        _row(r, cols, {T("Connection", "Σύνδεση"), T("Fault on the secondary", "Βλάβη στο δευτερεύον"), T("Factor", "Συντελεστής")}, True)
        _row(r, cols, {T("Delta - star (earthed)", "Τρίγωνο - αστέρας (γειωμένος)"), T("line-to-earth", "φάσης-γης"), "0.58  (1/√3)"})
        _row(r, cols, {T("Delta - delta", "Τρίγωνο - τρίγωνο"), T("line-to-line", "φάσης-φάσης"), "0.87  (√3/2)"})
        _row(r, cols, {T("Star primary, single-phase", "Αστέρας στο πρωτεύον, μονοφασικός"), "-", T("1  (one curve)", "1  (μία καμπύλη)")})
        ' An empty _text call yields an empty line, used as a spacer before the paragraph that
        ' follows.
        _text(r, "")
        _text(r, T("The standards give the curves in winding current; the line currents the devices see depend on the connection and the type of fault (IEEE C57.12.59-2015, 4.1). On a delta-star transformer a line-to-line fault puts more current through the primary device, so the line-to-earth fault is the one that limits it.", "Τα πρότυπα δίνουν τις καμπύλες σε ρεύμα τυλίγματος· τα ρεύματα γραμμής που βλέπουν οι συσκευές εξαρτώνται από τη σύνδεση και το είδος της βλάβης (IEEE C57.12.59-2015, 4.1). Σε μετασχηματιστή τριγώνου-αστέρα η βλάβη φάσης-φάσης δίνει μεγαλύτερο ρεύμα στη συσκευή του πρωτεύοντος, οπότε περιοριστική είναι η βλάβη φάσης-γης."))
    End Sub

    Private Sub _curves(r As RichTextBox)
        ' Shared by the first two tables and the Imax table. Rows pass an empty third cell where
        ' there is no note.
        Dim cols = New Integer() {150, 320}
        _heading(r, T("Liquid-immersed - IEEE C57.109-2018", "Ελαίου - IEEE C57.109-2018"))
        _row(r, cols, {T("Current", "Ρεύμα"), T("Time", "Χρόνος"), ""}, True)
        _row(r, cols, {"2 x Ir", "1800 s", ""})
        _row(r, cols, {"3 x Ir", "300 s", ""})
        _row(r, cols, {"4.5 x Ir", "60 s", ""})
        _row(r, cols, {"5 - 25 x Ir", "I²t = 1250", T("(to 40 x Ir for Category I)", "(έως 40 x Ir για την Κατηγορία I)")})

        _heading(r, T("Dry-type - IEEE C57.12.59-2015", "Ξηρού τύπου - IEEE C57.12.59-2015"))
        _row(r, cols, {"3.54 - 25 x Ir", "I²t = 1250", T("(100 s to 2 s; nothing above 100 s)", "(100 s έως 2 s· τίποτα πάνω από 100 s)")})

        _heading(r, T("Categories and the mechanical part", "Κατηγορίες και μηχανικό τμήμα"))
        ' Three stops for the four columns of the category table.
        Dim u = New Integer() {90, 200, 320}
        _row(r, u, {T("Category", "Κατηγορία"), T("1-phase kVA", "Μονοφ. kVA"), T("3-phase kVA", "Τριφ. kVA"), T("Mechanical part", "Μηχανικό τμήμα")}, True)
        _row(r, u, {"I", "1 - 500", "15 - 500", T("never", "ποτέ")})
        _row(r, u, {"II", "501 - 1667", "501 - 5000", T("frequent faults, from 70 % of Imax", "συχνές βλάβες, από 70 % του Imax")})
        _row(r, u, {"III", "1668 - 10000", "5001 - 30000", T("frequent faults, from 50 % of Imax", "συχνές βλάβες, από 50 % του Imax")})
        _row(r, u, {"IV", "> 10000", "> 30000", T("always, from 50 % (liquid only)", "πάντα, από 50 % (μόνο ελαίου)")})
        ' The bold lead text is the second argument, so it is the shorter phrase that follows the
        ' sentence.
        _bullet(r, T("Category II: more than 10 faults above 70 % of Imax in the transformer's life; Category III: more than 5 above 50 %.", "Κατηγορία II: πάνω από 10 βλάβες πάνω από 70 % του Imax στη ζωή του μετασχηματιστή· Κατηγορία III: πάνω από 5 πάνω από 50 %."), T("Frequent faults:", "Συχνές βλάβες:"))
        _bullet(r, T("from the thermal curve down to I²t = 2 x Imax², ending at Imax for 2 s.", "από τη θερμική καμπύλη έως I²t = 2 x Imax², με τέλος το Imax για 2 s."), T("Mechanical part:", "Μηχανικό τμήμα:"))

        _heading(r, T("Where the curves end - Imax", "Πού τελειώνουν οι καμπύλες - Imax"))
        _row(r, cols, {"1 / Zt", T("liquid Categories I, II", "ελαίου Κατηγορίες I, II"), ""})
        _row(r, cols, {"1 / (Zt + Zs)", T("liquid III, IV; dry II, III", "ελαίου III, IV· ξηρού II, III"), ""})
        ' Nothing as the lead gives a bullet with no bold prefix.
        _bullet(r, T("At most 25 x Ir (40 x Ir for liquid Category I).", "Έως 25 x Ir (40 x Ir για ελαίου Κατηγορία I)."), Nothing)

        _heading(r, T("IEC 60076-5:2006 - point at 2 s", "IEC 60076-5:2006 - σημείο στα 2 s"))
        _bullet(r, T("I = 1 / (Zt + Zs) for 2 s (4.1); Zs left out for Category I (up to 2500 kVA) when it is no more than 5 % of Zt.", "I = 1 / (Zt + Zs) για 2 s (4.1)· το Zs παραλείπεται για την Κατηγορία I (έως 2500 kVA) όταν δεν ξεπερνά το 5 % του Zt."), Nothing)
        _bullet(r, T("from the system fault level: the supply's primary MVA, a board transformer's maximum fault current; else C57.109 Table 4 / IEC 60076-5 Table 2.", "από τη στάθμη βραχυκύκλωσης: τα MVA πρωτεύοντος της παροχής, το μέγιστο ρεύμα βραχυκύκλωσης του μετασχηματιστή πίνακα· αλλιώς ο Πίνακας 4 του C57.109 / ο Πίνακας 2 του IEC 60076-5."), T("Zs:", "Zs:"))
    End Sub

    ''' <summary>
    ''' Fills the Checks page: when the checks run, which device is checked against which curve, and
    ''' what is shown when a check fails.
    ''' </summary>
    Private Sub _checks(r As RichTextBox)
        _heading(r, T("When they are made", "Πότε γίνονται"))
        _text(r, T("When Damage curve is ticked for the transformer: in the transformer settings (board transformer) or on the supply's High Voltage page.", "Όταν είναι επιλεγμένη η Καμπύλη βλάβης του μετασχηματιστή: στις ρυθμίσεις του μετασχηματιστή (μετασχηματιστής πίνακα) ή στη σελίδα Υψηλής Τάσης της παροχής."))

        _heading(r, T("What is checked", "Τι ελέγχεται"))
        ' Three columns: the transformer kind, the device, and what it is compared against.
        Dim cols = New Integer() {150, 400}
        _row(r, cols, {T("Transformer", "Μετασχηματιστής"), T("Device", "Συσκευή"), T("Against", "Με")}, True)
        _row(r, cols, {T("Board", "Πίνακα"), T("primary (incomer, else circuit device)", "πρωτεύοντος (άφιξη, αλλιώς κυκλώματος)"), T("L-E / L-L curve, IEC current x factor", "καμπύλη Φ-Γ / Φ-Φ, ρεύμα IEC x συντελεστή")})
        _row(r, cols, {T("Supply", "Παροχής"), T("HV device", "συσκευή ΥΤ"), T("L-E / L-L curve, IEC current x factor", "καμπύλη Φ-Γ / Φ-Φ, ρεύμα IEC x συντελεστή")})
        _row(r, cols, {T("Supply", "Παροχής"), T("main board's device", "συσκευή κύριου πίνακα"), T("balanced fault curve, IEC current", "καμπύλη συμμετρικής βλάβης, ρεύμα IEC")})
        _row(r, cols, {T("Manual study", "Χειροκίνητη μελέτη"), T("nearest device above", "πλησιέστερη συσκευή πάνω"), T("L-E / L-L curve, IEC current x factor", "καμπύλη Φ-Γ / Φ-Φ, ρεύμα IEC x συντελεστή")})
        _row(r, cols, {T("Manual study", "Χειροκίνητη μελέτη"), T("nearest device below", "πλησιέστερη συσκευή κάτω"), T("balanced fault curve, IEC current", "καμπύλη συμμετρικής βλάβης, ρεύμα IEC")})
        ' Spacer between the table and the bullets below.
        _text(r, "")
        _bullet(r, T("its slowest curve below the damage curve from 3.5 x Ir to Imax.", "η πιο αργή καμπύλη της κάτω από την καμπύλη βλάβης από 3.5 x Ir έως το Imax."), T("Clears the curve:", "Διακόπτει πριν την καμπύλη:"))
        _bullet(r, T("it operates within 2 s at that current.", "λειτουργεί εντός 2 s σε αυτό το ρεύμα."), T("Clears the IEC current:", "Διακόπτει το ρεύμα IEC:"))
        _bullet(r, T("not checked. There the curve is the overload range, for the overload protection and the loading guides: C57.109 (below 3.5 x base current operation may result from overloading, C57.91); C57.12.59-2015 1.2 and 4.1 (no overload capability implied; over 100 s, C57.96). A primary device set above 1.155 x Ir, as it normally is, never reaches the start of the x0.58 curve.", "δεν ελέγχεται. Εκεί η καμπύλη είναι η περιοχή υπερφόρτισης, για την προστασία υπερφόρτισης και τους οδηγούς φόρτισης: C57.109 (κάτω από 3.5 x ρεύμα βάσης η λειτουργία μπορεί να οφείλεται σε υπερφόρτιση, C57.91)· C57.12.59-2015 1.2 και 4.1 (δεν υπονοείται αντοχή σε υπερφόρτιση· πάνω από 100 s, C57.96). Συσκευή πρωτεύοντος ρυθμισμένη πάνω από 1.155 x Ir, όπως συνήθως, δεν φτάνει ποτέ την αρχή της καμπύλης x0.58."), T("Below 3.5 x Ir:", "Κάτω από 3.5 x Ir:"))

        _heading(r, T("When a device does not clear", "Όταν μια συσκευή δεν διακόπτει"))
        ' The doubled quotes put literal quote marks around the warning name.
        _bullet(r, T("the warning ""Transformer damage curve"" (Important) with what fails.", "η προειδοποίηση ""Καμπύλη βλάβης μετασχηματιστή"" (Σοβαρή) με ό,τι αποτυγχάνει."), T("Warnings:", "Προειδοποιήσεις:"))
        _bullet(r, T("the error icon on the Damage curve row (and on the supply's High Voltage page); the board editor's transformer button red.", "το εικονίδιο σφάλματος στη γραμμή Καμπύλη βλάβης (και στη σελίδα Υψηλής Τάσης της παροχής)· το κουμπί μετασχηματιστή του επεξεργαστή πίνακα κόκκινο."), T("Editors:", "Επεξεργαστές:"))
    End Sub

    ''' <summary>
    ''' Fills the References page. Each bullet's bold lead is the standard's designation, followed
    ''' by its title and the parts of it that are used.
    ''' </summary>
    Private Sub _references(r As RichTextBox)
        _heading(r, T("Standards", "Πρότυπα"))
        _bullet(r, T("Guide for Liquid-Immersed Transformers Through-Fault-Current Duration (figures: below 3.5 x base current, overloading - C57.91).", "Οδηγός για τη διάρκεια ρεύματος βραχυκυκλώματος διέλευσης μετασχηματιστών ελαίου (σχήματα: κάτω από 3.5 x ρεύμα βάσης, υπερφόρτιση - C57.91)."), "IEEE C57.109-2018")
        _bullet(r, T("Guide for Dry-Type Transformer Through-Fault Current Duration (4.1: winding currents related to the line currents by the connection and the type of fault; Annex A).", "Οδηγός για τη διάρκεια ρεύματος βραχυκυκλώματος διέλευσης μετασχηματιστών ξηρού τύπου (4.1: ρεύματα τυλίγματος και ρεύματα γραμμής ανάλογα με τη σύνδεση και το είδος της βλάβης· Παράρτημα A)."), "IEEE C57.12.59-2015")
        _bullet(r, T("Power transformers - Ability to withstand short circuit (4.1 thermal ability, Tables 1 and 2).", "Μετασχηματιστές ισχύος - Ικανότητα αντοχής σε βραχυκύκλωμα (4.1 θερμική αντοχή, Πίνακες 1 και 2)."), "IEC 60076-5:2006")
        _bullet(r, T("Guide for Protecting Power Transformers (frequent and infrequent faults).", "Οδηγός προστασίας μετασχηματιστών ισχύος (συχνές και σπάνιες βλάβες)."), "IEEE C37.91")
    End Sub

End Class
