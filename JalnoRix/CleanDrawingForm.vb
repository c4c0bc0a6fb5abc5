' Builds a dialog that offers to clean the CAD drawing. The constructor lays out everything top to
' bottom in one single-column table: a tinted notice, a few figure counts, three option check
' boxes with help text, an undo note and a footer with a don't-show check and the buttons. After
' the dialog closes, the caller reads RemoveDuplicates, ShareBackgrounds and PurgeUnused to learn
' which cleanups were ticked; Clean returns OK, while Cancel or Escape returns Cancel. The
' auto-offer setting on DefaultSymbolPropertiesPlan is read once to set the footer check and
' written back when the form closes, whichever way it closes. All text is chosen between English
' and Greek by Localize.
Imports System.Drawing
Imports ElectricalOMCommon

Friend Class CleanDrawingForm
    Inherits Form

    ' Warning and info colours: dark text on a tinted background.
    Private Shared ReadOnly WarningText As Color = Color.FromArgb(&HA6, &H4D, 0)
    Private Shared ReadOnly WarningBack As Color = Color.FromArgb(&HFF, &HF3, &HE0)
    Private Shared ReadOnly InfoText As Color = Color.FromArgb(0, &H50, &H8C)
    Private Shared ReadOnly InfoBack As Color = Color.FromArgb(&HE3, &HF0, &HFC)

    ''' <summary>
    ''' The option boxes and buttons are created in the constructor and kept so that the properties,
    ''' the Clean-enable rule and the load and close overrides can reach them.
    ''' </summary>
    Private ReadOnly _share As CheckBox
    Private ReadOnly _dups As CheckBox
    Private ReadOnly _purge As CheckBox
    Private ReadOnly _noAuto As CheckBox
    Private ReadOnly _clean As Button
    Private ReadOnly _cancel As Button

    ''' <summary>
    ''' Reads the live check state, so after the dialog closes it gives what the user left ticked.
    ''' </summary>
    Friend ReadOnly Property RemoveDuplicates() As Boolean
        Get
            Return _dups.Checked
        End Get
    End Property
    Friend ReadOnly Property ShareBackgrounds() As Boolean
        Get
            Return _share.Checked
        End Get
    End Property
    Friend ReadOnly Property PurgeUnused() As Boolean
        Get
            Return _purge.Checked
        End Get
    End Property

    ''' <summary>
    ''' Returns the English text only when the shared language code is exactly "_en"; any other code
    ''' gives the Greek text.
    ''' </summary>
    Friend Shared Function Localize(en As String, gr As String) As String
        If Electrical2OMeditionFunctions.lang <> "_en" Then
            Return gr
        End If
        Return en
    End Function

    ' afterSlowLoad colours the warning as one: the plan was seen loading slowly.
    ' figureCount is the plan right now; cleanedCount, when positive, adds the
    ' count after the last clean.
    Friend Sub New(loadSeconds As Double, afterSlowLoad As Boolean, figureCount As Integer, cleanedCount As Integer)
        Text = Localize("Clean drawing", "Καθαρισμός σχεδίου")
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ' The layout is designed at 96 DPI and scaled from there on other screens; with AutoSize
        ' and GrowAndShrink, the form takes exactly the size of the body table.
        AutoScaleMode = AutoScaleMode.Dpi
        AutoScaleDimensions = New SizeF(96.0F, 96.0F)
        Font = New Font("Segoe UI", 9.0F)
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        BackColor = SystemColors.Window

        ' Single column: each control added to body goes into the next row, so the order of the
        ' Controls.Add calls below is the top-to-bottom order on screen.
        Dim body As New TableLayoutPanel With {
            .ColumnCount = 1,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .Padding = New Padding(16, 14, 16, 12),
            .BackColor = SystemColors.Window
        }
        Controls.Add(body)

        ' The warning block, tinted and worded by how slow the load was.
        Dim infoGrid As New TableLayoutPanel With {
            .ColumnCount = 2,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .Padding = New Padding(10, 8, 10, 8),
            .Margin = New Padding(0, 0, 0, 12),
            .MinimumSize = New Size(520, 0)
        }
        ' The icon, message and text colour are chosen together, so the notice is either all
        ' warning or all info.
        Dim picture As Image
        Dim iconText As String
        Dim body2 As Color
        If afterSlowLoad Then
            picture = SystemIcons.Warning.ToBitmap()
            ' Shows whole seconds here; Math.Round rounds halves to even, so 12.5 s shows as 12
            ' and 13.5 s as 14, while the fact row below keeps one decimal.
            iconText = Localize("This CAD plan took " & Math.Round(loadSeconds).ToString("N0") & " s to load." &
                         " Cleaning the drawing can make it load faster.",
                         "Το σχέδιο CAD χρειάστηκε " & Math.Round(loadSeconds).ToString("N0") & " s για να φορτώσει." &
                         " Ο καθαρισμός του σχεδίου μπορεί να το κάνει να φορτώνει γρηγορότερα.")
            infoGrid.BackColor = WarningBack
            body2 = WarningText
        Else
            picture = DefaultSymbolPropertiesPlan.CleanDrawingIcon(64)
            iconText = Localize("Clean drawing deletes what only makes the CAD plan bigger and slower to load.",
                         "Ο καθαρισμός διαγράφει ό,τι μόνο μεγαλώνει το σχέδιο CAD και το κάνει πιο αργό στη φόρτωση.")
            infoGrid.BackColor = InfoBack
            body2 = InfoText
        End If
        ' Both icons are shown at 32 by 32 px. The label's 448 px wrap width keeps the row inside
        ' the 520 px minimum: 10 padding + 32 icon + 10 margin + 448 + 10 padding = 510.
        infoGrid.Controls.Add(New PictureBox With {
            .Image = picture,
            .SizeMode = PictureBoxSizeMode.StretchImage,
            .Size = New Size(32, 32),
            .Margin = New Padding(0, 0, 10, 0)
        }, 0, 0)
        infoGrid.Controls.Add(New Label With {
            .Text = iconText,
            .AutoSize = True,
            .MaximumSize = New Size(448, 0),
            .ForeColor = body2,
            .Font = New Font(Font, FontStyle.Bold),
            .Anchor = AnchorStyles.Left,
            .Margin = New Padding(0, 6, 0, 0)
        }, 1, 0)
        body.Controls.Add(infoGrid)

        ' The figures, as simple facts: how many, before and after the last clean.
        Dim facts As New TableLayoutPanel With {
            .ColumnCount = 2,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .Margin = New Padding(4, 0, 0, 10)
        }
        ' Adds a grey name label and a bold value label; in the two-column grid, each call fills
        ' exactly one row.
        Dim addFact As Action(Of String, String) = Sub(factName, value)
                                                       facts.Controls.Add(New Label With {
                                                                          .Text = factName,
                                                                          .AutoSize = True,
                                                                          .ForeColor = SystemColors.GrayText,
                                                                          .Margin = New Padding(0, 3, 16, 3)
                                                                          })
                                                       facts.Controls.Add(New Label With {
                                                                          .Text = value,
                                                                          .AutoSize = True,
                                                                          .Font = New Font(Font, FontStyle.Bold),
                                                                          .Margin = New Padding(0, 3, 0, 3)
                                                                          })
                                                   End Sub
        ' N0 formats with the current culture's group separator, e.g. 12345 shows as 12,345 under
        ' an English culture.
        addFact.Invoke(Localize("Figures in the plan", "Αντικείμενα στο σχέδιο"), figureCount.ToString("N0"))
        ' Zero or a negative count means there is no earlier clean to report, so the row is left
        ' out rather than showing 0.
        If cleanedCount > 0 Then
            addFact.Invoke(Localize("Figures after the last clean", "Αντικείμενα μετά τον τελευταίο καθαρισμό"), cleanedCount.ToString("N0"))
        End If
        ' Example: 12.46 s rounds to 12.5 and shows as "12.5 s"; a load time of zero hides the
        ' row.
        If loadSeconds > 0 Then
            addFact.Invoke(Localize("Last load time", "Τελευταίος χρόνος φόρτωσης"),
                           Math.Round(loadSeconds, 1).ToString("N1") & " s")
        End If
        body.Controls.Add(facts)

        ' The options: duplicate removal and purge start ticked, sharing
        ' backgrounds is left off.
        Dim addOption As Func(Of String, String, Boolean, CheckBox) =
                Function(caption, help, ticked) As CheckBox
                    Dim box As New CheckBox With {
                        .Text = caption,
                        .Checked = ticked,
                        .AutoSize = True,
                        .Font = New Font(Font, FontStyle.Bold),
                        .Margin = New Padding(4, 2, 0, 0)
                    }
                    body.Controls.Add(box)
                    body.Controls.Add(New Label With {
                                      .Text = help,
                                      .AutoSize = True,
                                      .MaximumSize = New Size(498, 0),
                                      .ForeColor = SystemColors.GrayText,
                                      .Margin = New Padding(22, 0, 0, 8)
                                      })
                    Return box
                End Function
        ' The call order sets the screen order: duplicates, then shared backgrounds, then purge.
        _dups = addOption.Invoke(Localize("Remove duplicate geometry", "Αφαίρεση διπλής γεωμετρίας"),
                                 Localize("Deletes figures identical to another one on the same page (same layer, colour, linetype and shape)." &
                                   " The copy drawn on top stays, so the drawing looks the same." &
                                   " Symbols, wires and spaces are not touched.",
                                   "Διαγράφει αντικείμενα ίδια με κάποιο άλλο στην ίδια σελίδα (ίδιο layer, χρώμα, τύπο γραμμής" &
                                   " και σχήμα). Μένει το αντίγραφο που σχεδιάζεται από πάνω, οπότε το σχέδιο φαίνεται ίδιο." &
                                   " Σύμβολα, καλώδια και χώροι δεν αλλάζουν."),
                                 True)
        _share = addOption.Invoke(Localize("Share identical backgrounds between pages", "Κοινό υπόβαθρο για σελίδες με τα ίδια αντικείμενα"),
                                  Localize("Pages that carry the same drawing (e.g. a floor plan and its RCP) keep it once: the figures" &
                                    " that are exactly the same on the pages go into one block placed on each of them, so the" &
                                    " pages look the same. On those pages the shared part is then one object; Explode on a page" &
                                    " makes its lines separate again. Texts and figures coloured by the page stay on their pages.",
                                    "Σελίδες με το ίδιο σχέδιο (π.χ. κάτοψη και RCP) το κρατούν μία φορά: τα αντικείμενα που είναι" &
                                    " ακριβώς ίδια στις σελίδες μπαίνουν σε ένα block που τοποθετείται σε καθεμία, οπότε οι" &
                                    " σελίδες φαίνονται ίδιες. Στις σελίδες αυτές το κοινό μέρος γίνεται ένα αντικείμενο·" &
                                    " με Explode σε μια σελίδα οι γραμμές της ξαναγίνονται ξεχωριστές. Κείμενα και αντικείμενα" &
                                    " με το χρώμα της σελίδας μένουν στις σελίδες τους."),
                                  False)
        _purge = addOption.Invoke(Localize("Purge unused objects", "Εκκαθάριση αχρησιμοποίητων (Purge)"),
                                  Localize("Deletes unused blocks, layers, linetypes and text/dimension styles. Pages are kept.",
                                    "Διαγράφει αχρησιμοποίητα blocks, layers, τύπους γραμμών και στυλ κειμένων/διαστάσεων. Οι σελίδες μένουν."),
                                  True)

        body.Controls.Add(New Label With {
                          .Text = Localize("Undo brings it back. Save the project afterwards: the next open loads the cleaned drawing.",
                                    "Επαναφέρεται με Αναίρεση. Αποθηκεύστε μετά το έργο: το επόμενο άνοιγμα φορτώνει το καθαρό σχέδιο."),
                          .AutoSize = True,
                          .MaximumSize = New Size(520, 0),
                          .Margin = New Padding(4, 2, 0, 10)
                          })

        ' Buttons bottom-right; the don't-show-automatically check sits at
        ' the bottom left.
        Dim actions As New TableLayoutPanel With {
            .ColumnCount = 2,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .MinimumSize = New Size(520, 0),
            .Margin = New Padding(0, 4, 0, 0)
        }
        ' Column 0 fits the check box and column 1 takes the rest, so the right-anchored button
        ' panel sits at the right edge.
        actions.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        actions.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))

        ' Starts as the inverse of the stored auto-offer flag, so closing without touching it
        ' writes the same value back.
        Dim noAuto As New CheckBox With {
            .Text = Localize("Don't show this message automatically", "Να μην εμφανίζεται αυτόματα"),
            .Checked = Not DefaultSymbolPropertiesPlan.CleanDrawingAutoOffer,
            .AutoSize = True,
            .Anchor = AnchorStyles.Left,
            .Margin = New Padding(4, 0, 12, 0)
        }
        _noAuto = noAuto
        actions.Controls.Add(_noAuto, 0, 0)

        Dim buttons As New FlowLayoutPanel With {
            .FlowDirection = FlowDirection.LeftToRight,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .Anchor = AnchorStyles.Right,
            .Margin = New Padding(0),
            .WrapContents = False
        }
        ' Setting DialogResult on each button makes a click close a modal dialog with that result,
        ' so no click handlers are needed.
        Dim cancel As New Button With {
            .Text = Localize("Cancel", "Άκυρο"),
            .AutoSize = True,
            .MinimumSize = New Size(84, 28),
            .Margin = New Padding(6, 0, 0, 0),
            .DialogResult = DialogResult.Cancel,
            .UseVisualStyleBackColor = True
        }
        Dim clean As New Button With {
            .Text = Localize("Clean", "Καθαρισμός"),
            .AutoSize = True,
            .MinimumSize = New Size(84, 28),
            .Padding = New Padding(8, 0, 8, 0),
            .Margin = New Padding(6, 0, 0, 0),
            .DialogResult = DialogResult.OK,
            .UseVisualStyleBackColor = True
        }
        clean.Font = New Font(Font, FontStyle.Bold)
        _cancel = cancel
        _clean = clean
        buttons.Controls.Add(_cancel)
        buttons.Controls.Add(_clean)
        actions.Controls.Add(buttons, 1, 0)
        body.Controls.Add(actions)

        ' Escape now acts as Cancel. No AcceptButton is set, so Enter only presses whichever
        ' button has focus.
        CancelButton = _cancel
        ' Clean is enabled while at least one option is ticked. The rule is not run at start, but
        ' the defaults tick duplicates and purge, so Clean starts enabled. Unticking those two
        ' while sharing is off disables it.
        Dim refreshClean As Action = Sub() _clean.Enabled = _dups.Checked OrElse _share.Checked OrElse _purge.Checked
        AddHandler _dups.CheckedChanged, Sub(s, e) refreshClean.Invoke()
        AddHandler _share.CheckedChanged, Sub(s, e) refreshClean.Invoke()
        AddHandler _purge.CheckedChanged, Sub(s, e) refreshClean.Invoke()
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        ' Take the owner's icon when there is one.
        If Owner IsNot Nothing Then
            Icon = Owner.Icon
        End If
        MyBase.OnLoad(e)
        ' Focus goes to Cancel after the base load, so pressing Enter straight away cancels rather
        ' than cleaning.
        _cancel.Select()
    End Sub

    ' Closing the dialog commits the don't-show-automatically choice.
    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        ' Runs however the form closes (Clean, Cancel, Escape or the close box), so the choice is
        ' saved even when nothing is cleaned.
        DefaultSymbolPropertiesPlan.CleanDrawingAutoOffer = Not _noAuto.Checked
        MyBase.OnFormClosed(e)
    End Sub
End Class
