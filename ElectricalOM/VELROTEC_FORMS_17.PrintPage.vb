' Draws each page of the printed or exported report in the PrintDocument1.PrintPage handler, one
' page per call. It finds the visible page panel in SplitContainer1.Panel2, loads that panel's
' form image from Data\VELROTEC17 and stretches it over the page. It then lays the data over it:
' the three schedule layouts are drawn by Panels_999, Panel99_Paint or Panels_9999, and fixed form
' pages by copying each TextBox's text and each checked CheckBox's image, followed by option
' markers, a licence footer and a watermark. The output goes either to the printer Graphics or to
' a bitmap at panel size that is saved for PDF or BMP output. Shared form state steers every call:
' VOID_PRINT limits the page to the bare form, toPDF and toBmp pick the export target and are
' cleared after one page, and with multiplePages, CurrentPage walks ComboboxAndPageItem. On each
' step it re-selects ComboBox1 and ListView1 and sets HasMorePages, so the print system raises the
' event again for the next page.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.CompilerServices

Imports System.IO
Imports System.IO.StringReader
Imports System.Math
Imports System.Security.Cryptography.HashAlgorithmName

Imports ElectricalOMCommon


Partial Public Class VELROTEC_FORMS_17
    Inherits Form


    ''' <summary>
    ''' Draws one page of the report. It takes the visible panel's form image, then its data, onto
    ''' the printer graphics, or onto a bitmap at panel size when toPDF or toBmp is set. With
    ''' multiplePages, it selects the next ComboboxAndPageItem entry and sets HasMorePages so that
    ''' the print system calls again.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Set by the search below and reused near the end of the method to hold the panel found
        ' for the next page, so it holds one panel or another for the whole call.
        Dim selectedPanel As Panel = Nothing

        ' DocumentName is the name the print queue shows for the job. It follows whichever of the
        ' two radio buttons is checked.
        If RadioButton1.Checked Then
            ' DocumentName is assigned on every call, including each page of a multi-page job, so
            ' it always follows the radio button that is checked at that moment.
            PrintDocument1.DocumentName = RadioButton1.Text
        Else
            PrintDocument1.DocumentName = RadioButton2.Text
        End If
        ' The page drawn is the first visible control in Panel2 whose ToString contains "Panel".
        ' If several are visible, the first in Controls order wins.
        For Each pnl In SplitContainer1.Panel2.Controls
            ' A control's ToString starts with its type's full name, so instances of
            ' System.Windows.Forms.Panel pass this test by their type name.
            If pnl.ToString.Contains("Panel") Then
                ' Hidden panels are passed over, so the page drawn is the one currently shown in
                ' the right-hand pane and not simply the first panel in the collection.
                If pnl.Visible = True Then
                    selectedPanel = pnl
                    Exit For
                End If
            End If
        Next

        ' With no visible panel, nothing is drawn and HasMorePages stays False, which ends the
        ' job.
        If Not selectedPanel Is Nothing Then

            ' Forces an immediate repaint of the panel that the previous call selected for this
            ' page, before it is drawn.
            If multiplePages = True Then
                selectedPanel.Refresh()
            End If




            ' The form image for this page is loaded fresh on every call. It lives only until it
            ' has been drawn, before any data is drawn on top.
            Dim backgroung_bmp As Bitmap = Nothing
            Dim suffix As String = ""
            ' EICR picks the alternate set of form images. The suffix is only appended in the
            ' branches below that use it, so a fixed page other than Panel_99 loads the same file
            ' whether EICR is set or not.
            If EICR Then
                suffix = "_eicr"
            End If

            ' The background is a file under Data\VELROTEC17 named after the panel, with no extension.
            ' Dynamic panels share the Panel_999 or Panel_9999 image, and "_eicr" is added only
            ' for these and for Panel_99. For example, Dynamic_Panel_999_2 with EICR set loads
            ' Panel_999_eicr, while every other panel loads its own name unchanged. A missing file
            ' makes the Bitmap constructor throw.
            If selectedPanel.Name.Contains("Dynamic_Panel_999_") Then
                ' WORKING_PATH is joined by plain string concatenation, so it has to end with a
                ' backslash for this path to resolve. The Bitmap constructor detects the image
                ' format from the file's content, which is why a name with no extension still
                ' loads.
                backgroung_bmp = New Bitmap(WORKING_PATH + "Data\VELROTEC17\Panel_999" & suffix)
            ElseIf selectedPanel.Name.Contains("Dynamic_Panel_9999_") Or selectedPanel.Name.Contains("MainDyn_Panel_9999_") Then
                backgroung_bmp = New Bitmap(WORKING_PATH + "Data\VELROTEC17\Panel_9999" & suffix)
            ElseIf selectedPanel.Name = "Panel_99" And EICR Then
                backgroung_bmp = New Bitmap(WORKING_PATH + "Data\VELROTEC17\" & selectedPanel.Name & suffix)
            Else
                backgroung_bmp = New Bitmap(WORKING_PATH + "Data\VELROTEC17\" & selectedPanel.Name)
            End If

            ' Created only on the export path. The check at the very end of the method disposes it
            ' together with gr, which on that path is the bitmap's own Graphics.
            Dim screenBMP As Bitmap = Nothing
            ' gr is the one drawing target used by every step below, whether it is the printer
            ' page or the export bitmap. Code that draws through gr therefore lands on the same
            ' surface in both modes.
            Dim gr As Graphics
            ' Either flag alone sends this page to a bitmap. Or evaluates both operands, which
            ' makes no difference here since both are plain Boolean fields.
            If toPDF Or toBmp Then
                ' Export path: a bitmap of the panel's pixel size at 96 dpi, so control positions
                ' map one-to-one onto bitmap pixels.
                screenBMP = New Bitmap(selectedPanel.Width, selectedPanel.Height)
                ' Fixing the bitmap at 96 dpi makes the Graphics created from it convert point
                ' sizes to pixels at screen resolution. Fonts then take about the same room as
                ' they do on the panel on screen.
                screenBMP.SetResolution(96, 96)
                ' This Graphics is owned by this method and is released at the end of the call
                ' together with screenBMP.
                gr = Graphics.FromImage(screenBMP)

            Else
                ' On the printer path, gr is the Graphics that the print system hands to the
                ' event. It is left undisposed at the end because screenBMP stays Nothing on this
                ' path.
                gr = e.Graphics

            End If

            ' The quality settings go on whichever surface was chosen, so printed and exported
            ' pages render alike.
            gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            ' HighQuality smoothing mainly affects the lines drawn later (split separators and
            ' option markers) and the filled watermark paths. Text quality is set separately by
            ' TextRenderingHint.
            gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            gr.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            gr.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit


            ' Panel_8's image is cropped 5 pixels on the right and 1 at the bottom before it is
            ' stretched to the panel, so a 1000 × 1400 image uses 995 × 1399. Every other panel
            ' stretches the whole image.
            If selectedPanel Is Panel_8 Then
                gr.DrawImage(backgroung_bmp, New Rectangle(0, 0, selectedPanel.Width, selectedPanel.Height), New Rectangle(0, 0, backgroung_bmp.Width - 5, backgroung_bmp.Height - 1), GraphicsUnit.Pixel)
            ElseIf selectedPanel Is Panel3_eicr Then
                ' Panel3_eicr is stretched over its whole image, the same as the default case
                ' below.
                gr.DrawImage(backgroung_bmp, New Rectangle(0, 0, selectedPanel.Width, selectedPanel.Height), New Rectangle(0, 0, backgroung_bmp.Width, backgroung_bmp.Height), GraphicsUnit.Pixel)

            Else
                ' The destination rectangle is the panel's own size, so the image is scaled to the
                ' panel whatever its pixel size. Control coordinates read later then line up with
                ' the printed form. A 2000 × 2800 image on a 1000 × 1400 panel is drawn at half
                ' size.
                gr.DrawImage(backgroung_bmp, New Rectangle(0, 0, selectedPanel.Width, selectedPanel.Height), New Rectangle(0, 0, backgroung_bmp.Width, backgroung_bmp.Height), GraphicsUnit.Pixel)

            End If

            ' Disposing right after drawing releases the image file, which a Bitmap loaded from a
            ' path keeps open.
            backgroung_bmp.Dispose()
            ' With VOID_PRINT set, only the background image is drawn. The data, licence lines,
            ' bitmap save, flag reset and next-page step all sit inside this block.
            If VOID_PRINT = False Then

                ' Schedule panels are drawn by their own routines with an offset of -1.5. A
                ' Dynamic_Panel_9999_ name does not contain Dynamic_Panel_999_, because the text
                ' after "Panel_" must then be "999_". So the order of these tests does not matter.
                If selectedPanel.Name = "Panel_999" Or selectedPanel.Name.Contains("Dynamic_Panel_999_") Then
                    ' Panels_999 reads the board from ComboBox1 through DbsIndexes and the page
                    ' from ListView1's selection, so both controls need a selection before this
                    ' call. The -1.5 is passed on as MoveUp, which Panels_999 hands to SetCircuits
                    ' for every row it draws.
                    Call Panels_999(selectedPanel, gr, Nothing, -1.5)
                ElseIf selectedPanel.Name = "Panel_99" Then
                    ' Panel99_Paint takes its rows from MainsInFirstPage and reads
                    ' ListView1.SelectedIndices(0), so a list selection is needed here too. It
                    ' returns early, drawing only ExtraPageHMY, when DBs is empty.
                    Call Panel99_Paint(selectedPanel, gr, Nothing, -1.5)
                ElseIf selectedPanel.Name = "Panel_9999" Or selectedPanel.Name.Contains("Dynamic_Panel_9999_") Or selectedPanel.Name.Contains("MainDyn_Panel_9999_") Then
                    ' The third schedule layout also covers the panels created at run time, whose
                    ' names carry the Dynamic_ or MainDyn_ prefix. The same -1.5 offset is passed
                    ' as for the other schedules.
                    Call Panels_9999(selectedPanel, gr, Nothing, -1.5)
                ElseIf selectedPanel.Name = "Panel_99" Then
                    ' ExtraPageHMY is drawn at TextBox153's corner at 10 pt bold, the same
                    ' position and size that Panel99_Paint uses for it.
                    gr.DrawString(ExtraPageHMY, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, TextBox153.Left, TextBox153.Top)

                    '------------TextBox189, TextBox190---------
                    Dim pnl As Panel = selectedPanel

                    ' With an empty DBs this indexer throws. db000 starts as the first board and
                    ' is later reassigned to each main in turn.
                    Dim db000 As element = DBs(0)
                    gr.DrawString("Κεντρική παροχή: " & db000.Parent.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, TextBox189.Left, TextBox189.Top)

                    ' The description is measured in gr's units at 7 pt bold, which is the size it
                    ' is drawn at. The result decides below whether it fits in one line or is
                    ' split into two.
                    Dim strSizeF As SizeF = gr.MeasureString(Supply.SystemDetailDescriptionVELROTEC, New Font("Arial", 7, FontStyle.Bold))
                    If strSizeF.Width > 145 Then
                        ' Length / 2 is floating-point division, and passing it to Substring
                        ' rounds it to the nearest even integer. An 11-character text splits 6 +
                        ' 5, while a 13-character one splits 6 + 7. The cut can fall inside a
                        ' word, and the two halves go 5 units above and 4 units below TextBox190's
                        ' top.
                        gr.DrawString(Supply.SystemDetailDescriptionVELROTEC.Substring(0, Supply.SystemDetailDescriptionVELROTEC.Length / 2), New Font("Arial", 7, FontStyle.Bold), Brushes.Black, TextBox190.Left, TextBox190.Top - 5)
                        gr.DrawString(Supply.SystemDetailDescriptionVELROTEC.Substring(Supply.SystemDetailDescriptionVELROTEC.Length / 2), New Font("Arial", 7, FontStyle.Bold), Brushes.Black, TextBox190.Left, TextBox190.Top + 4)
                    Else
                        gr.DrawString(Supply.SystemDetailDescriptionVELROTEC, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, TextBox190.Left, TextBox190.Top)
                    End If


                    '---Label2---
                    Dim fromSupply As String = ""
                    ' The "(από παροχή)" note is added when the board has no CPD of its own
                    ' (useCPD False).
                    If Not db000.useCPD Then
                        fromSupply = " (από παροχή)"
                    End If
                    ' The protection text is drawn at Label2 with the "(από παροχή)" suffix
                    ' appended when it applies, so the suffix follows the text directly without a
                    ' separator.
                    gr.DrawString(db000.protection_description(True, False) & fromSupply, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label2.Left, Label2.Top)

                    '---Label3---
                    gr.DrawString(db000.DeviceInSC.DeviceFamelyType.ToString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label3.Left, Label3.Top)

                    '--Label4--
                    gr.DrawString(db000.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label4.Left, Label4.Top)

                    '-------type and volts-----
                    Dim txt As String = ""
                    ' For a kind "102" switchboard, the voltages come from TxVoltsPhaseEffective.
                    ' Line-to-line is phase × √3 rounded to a whole volt, so 230 V gives 398 V.
                    ' Other boards take both values from getVolts.
                    If DirectCast(db000, db).isSwitchboard And db000.kind = "102" Then
                        If db000.type = 3 Then
                            txt = "Φάση " & Math.Round(DirectCast(db000, db).TxVoltsPhaseEffective * Math.Sqrt(3)) & "V, Ν " & DirectCast(db000, db).TxVoltsPhaseEffective() & "V"
                        Else
                            txt = "Φάση και Ν " & DirectCast(db000, db).TxVoltsPhaseEffective & "V"
                        End If
                    Else
                        If db000.type = 3 Then
                            txt = "Φάση " & getVolts(db000, 3, False) & "V, Ν " & getVolts(db000, 1, False) & "V"
                        Else
                            txt = "Φάση και Ν " & getVolts(db000, 1, False) & "V"
                        End If
                    End If
                    gr.DrawString(txt, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label3.Left, Label3.Top)
                    '-------kind and Ib
                    If Supply.UseEACProtection Then
                        ' The leading empty string makes & build a string from the number type, so
                        ' a type of 3 and a demand of 100 give "3x100".
                        Dim s1f As String = "" & db000.type & "x" & Supply.maxDemandEAC
                        Dim fontSize0 As Single = 8
                        ' The text is type, "x", then maxDemandEAC. "3x100" (5 characters) prints
                        ' at 8 pt, and "3x1000" (6 characters) drops to 7 pt.
                        If s1f.Length > 5 Then
                            fontSize0 = 7
                        End If
                        gr.DrawString(s1f, New Font("Arial", fontSize0, FontStyle.Bold), Brushes.Black, Label10.Left, Label10.Top)
                    Else
                        ' Without EAC protection, the board's Ib is shown rounded to one decimal,
                        ' 2 units left of Label10, in place of the type-by-demand text.
                        gr.DrawString(myRound(db000.Ib, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label10.Left - 2, Label10.Top)
                    End If
                    ' A type of 3 gets the three-phase text, and any other value gets the
                    ' single-phase text.
                    If db000.type = 3 Then
                        txt = "Τριφασική και Ν"
                    Else
                        txt = "Μονοφασική και Ν"
                    End If
                    gr.DrawString(txt, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label5.Left, Label5.Top)


                    If Me.TextBoxOtherCable.Text.Length > 0 Then
                        gr.DrawString(TextBoxOtherCable.Text, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label42.Location.X, Label42.Location.Y)
                    End If


                    gr.DrawString(myRound(Supply.imax1, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label4.Left, Label4.Top)


                    ' The voltage-drop limit starts as the supply's max_valtage_drop. The board's
                    ' vd_transforment_limit replaces it when that is above 0. TransformerVoltDrop
                    ' for a kind "102" switchboard is checked last, so it wins over both.
                    Dim vdrop As Double = Supply.max_valtage_drop
                    If db000.vd_transforment_limit > 0 Then
                        vdrop = db000.vd_transforment_limit
                    End If
                    If DirectCast(db000, db).isSwitchboard And db000.kind = "102" Then
                        vdrop = DirectCast(db000, db).TransformerVoltDrop
                    End If
                    ' The limit prints as it is, without rounding, followed by a percent sign, so
                    ' 4 prints as "4%".
                    gr.DrawString(vdrop & "%", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label10.Left, Label10.Top)
                    '----------
                    Dim indexRecord As Integer = 21 * ListView1.SelectedIndices(0)
                    ' phase starts at 0 on every call, so position numbering on this schedule
                    ' always begins at 1 on the page being drawn.
                    Dim phase As Double = 0
                    Dim counter As Integer = 1
                    'gets first the db
                    Dim d1 As Boolean = True
                    Dim d2 As Boolean = True
                    Dim counterSpare As Integer = 0
                    Dim pageIndex As Integer = ListView1.SelectedIndices(0)
                    ' Row counting for this schedule is done by counterSpare, which starts at 0,
                    ' so the first printed main sits at each column box's own top.
                    Dim numerator As Integer = 1
                    ' Each element adds its share of the parent's phases to phase, and
                    ' Ceiling(phase - 0.1) is the position number printed before /L1, /L2 or /L3.
                    ' Under a three-phase parent, single-phase circuits add 1/3 each: 0.33, 0.67
                    ' and 1.0 all print as position 1, and 1.33 starts position 2. The 0.1 margin
                    ' keeps a sum such as 1/3 + 1/3 + 1/3 that lands a hair above 1 on position 1.
                    ' VB's / is floating-point division, so 1 / 3 is 0.333, not 0.
                    For Each element As element In MainsInFirstPage
                        ' db000 is reassigned to each main here, so from this point on it no
                        ' longer refers to DBs(0). Every column below reads the current main
                        ' through it.
                        db000 = element
                        ' TypeOf checks the parent's run-time type. A main hanging straight off a
                        ' supply, or off any other non-db node, takes the Else branch.
                        If TypeOf element.Parent Is db Then
                            ' Under a switchboard parent, an element that is not from a split
                            ' always counts as one whole position, whatever its type.
                            If DirectCast(element.Parent, db).isSwitchboard Then
                                If element.isFromSplit = False Then
                                    ' On a switchboard a whole circuit adds exactly 1 whatever its
                                    ' type, so a three-phase feeder and a single-phase circuit
                                    ' both move on by one position.
                                    phase = phase + 1
                                ElseIf element.isFirstFromSplit = False Then
                                    ' A split part that is not the first adds its share of the
                                    ' split parent. The first part is handled after this If, where
                                    ' it resets phase instead of adding to it.
                                    phase = phase + (element.type / element.parentTypeForSplitDB)
                                End If
                            Else

                                If element.isFromSplit = False Then
                                    ' A three-phase circuit on a three-phase board adds 3 / 3 = 1,
                                    ' a single-phase circuit on the same board adds 1 / 3, and a
                                    ' single-phase circuit on a single-phase board adds 1 / 1 = 1.
                                    phase = phase + (element.type / DirectCast(element.Parent, element).type)
                                ElseIf element.isFirstFromSplit = False Then
                                    phase = phase + (element.type / element.parentTypeForSplitDB)
                                End If
                            End If
                            ' The first element of a split group restarts the count at its own
                            ' share instead of adding to it. Example: type 1 with
                            ' parentTypeForSplitDB 3 restarts phase at 0.333, which is position 1.
                            If element.isFirstFromSplit Then
                                phase = element.type / element.parentTypeForSplitDB
                            End If
                        Else
                            ' Elements whose parent is not a board divide by the supply's type
                            ' instead.
                            phase = phase + (element.type / Supply.type)
                        End If
                        Dim isSpare As Boolean = False
                        Dim printing As Boolean = True
                        ' Names starting with "Spare" are spares. They print only when printSpare
                        ' allows it, and their cable and test columns stay empty because isSpare
                        ' is set.
                        If element.Name.StartsWith("Spare") Then
                            isSpare = True
                            printing = False
                            ' The spare is printed only when printSpare returns True. Otherwise
                            ' printing stays False and the whole column loop below is skipped for
                            ' it.
                            If printSpare(element) = True Then printing = True
                        End If


                        If printing Then
                            ' TextBox109 to TextBox122 supply only the x and y of each column.
                            ' Values are drawn at the box's top plus counterSpare rows of 15.2
                            ' units each.
                            For i As Integer = 109 To 122
                                Dim xl As Double = 15.2
                                ' Controls("TextBox" & i) looks a control up by name and returns
                                ' Nothing when no control has that name. The .Location read then
                                ' throws, so every box from TextBox109 to TextBox122 has to exist
                                ' on the panel.
                                Dim left As Integer = pnl.Controls("TextBox" & i).Location.X
                                Dim top As Integer = pnl.Controls("TextBox" & i).Location.Y
                                Dim width As Integer = pnl.Controls("TextBox" & i).Width

                                If i = 110 Then
                                    ' Shrinks the description font in 0.5 pt steps from 8 pt until
                                    ' it measures no wider than 170 units. Width grows close to
                                    ' linearly with size, so text measuring 200 at 8 pt fits at
                                    ' 6.5 pt (about 162).
                                    Dim descriptionFontSize As Single = 8
                                    ' The jump skips the decrement on the first pass, so the first
                                    ' size measured is 8 pt and the font shrinks only after a
                                    ' measurement comes out too wide.
                                    GoTo decreasepoint1
decreaseval1:
                                    descriptionFontSize = descriptionFontSize - 0.5
decreasepoint1:
                                    ' The width is measured in gr's units at the current trial
                                    ' size. If the text is still too wide at 0.5 pt, the next step
                                    ' asks for a 0 pt font, which the Font constructor rejects by
                                    ' throwing.
                                    Dim sizeString As SizeF = gr.MeasureString(db000.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold))
                                    If sizeString.Width > 170 Then
                                        GoTo decreaseval1
                                    End If
                                    ' White marks a three-phase element: the same value goes on
                                    ' three consecutive rows, one per phase. Every other colour
                                    ' takes one row.
                                    If db000.Color = Drawing.Color.White Then
                                        gr.DrawString(db000.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                        gr.DrawString(db000.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                        gr.DrawString(db000.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                    Else
                                        gr.DrawString(db000.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                    End If

                                ElseIf i = 109 Then
                                    If element.Color = Drawing.Color.White Then
                                        ' Ceiling returns a Double, and & turns a whole value such
                                        ' as 2 into "2", so the labels read 2/L1, 2/L2 and 2/L3
                                        ' with no decimal part.
                                        gr.DrawString(Ceiling(phase - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                        gr.DrawString(Ceiling(phase - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                        gr.DrawString(Ceiling(phase - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                        ' After a three-phase (White) row the counter snaps to the
                                        ' whole position just printed, so the next single-phase
                                        ' circuit opens a new position. Example: 0.33 plus 1 is
                                        ' 1.33, which prints and stays as 2, so a following 1/3
                                        ' gives 2.33 and prints as 3.
                                        phase = CInt(Ceiling(phase - 0.1))
                                    ElseIf element.Color = Drawing.Color.Sienna Then
                                        ' Sienna marks an L1 circuit, Black an L2 circuit and Gray
                                        ' an L3 circuit, and each gets a single label. A colour
                                        ' outside these four and White gets no position label at
                                        ' all.
                                        If element.Name.StartsWith("Spare") And printSpare(element) Then

                                            gr.DrawString(Ceiling(phase - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                        ElseIf element.Name.StartsWith("Spare") = False Then
                                            gr.DrawString(Ceiling(phase - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                        End If

                                    ElseIf element.Color = Drawing.Color.Black Then
                                        If element.Name.StartsWith("Spare") And printSpare(element) Then

                                            gr.DrawString(Ceiling(phase - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                        ElseIf element.Name.StartsWith("Spare") = False Then
                                            gr.DrawString(Ceiling(phase - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                        End If


                                    ElseIf element.Color = Drawing.Color.Gray Then
                                        If element.Name.StartsWith("Spare") And printSpare(element) Then

                                            gr.DrawString(Ceiling(phase - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                        ElseIf element.Name.StartsWith("Spare") = False Then
                                            gr.DrawString(Ceiling(phase - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                        End If

                                    End If

                                ElseIf i = 111 Then
                                    If isSpare = False Then
                                        ' When GlobalData.EACFormsExcNotTestedFromPrint is set,
                                        ' the cable and test columns are filled only for elements
                                        ' with IsActiveSaved. The description and phase columns
                                        ' are always filled.
                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then
                                            ' getTypeOFCable returns the cable-type code shown in
                                            ' this column. The codes "O1" and "O2" also decide
                                            ' whether a legend line is drawn.
                                            Dim s As String = getTypeOFCable(db000, False)
                                            ' The O1/O2 cable legend is added only when
                                            ' TextBoxOtherCable is empty. Otherwise that box's own
                                            ' text has already been drawn at Label42.
                                            If TextBoxOtherCable.Text.Length <= 0 Then
                                                If s = "O1" Then
                                                    If d1 Then
                                                        gr.DrawString("O1-XLPE Μονοπολικό, αθωράκιστο", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label42.Location.X, Label42.Location.Y)
                                                    End If
                                                ElseIf s = "O2" Then
                                                    If d2 Then
                                                        gr.DrawString("O2-XLPE Πολυπολικό, αθωράκιστο", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label43.Location.X, Label43.Location.Y)
                                                    End If
                                                End If
                                            End If

                                            ' White rows repeat the cable code on three rows. The
                                            ' legend check above runs once per element however
                                            ' many rows the element takes.
                                            If db000.Color = Drawing.Color.White Then
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 112 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then
                                            If db000.Color = Drawing.Color.White Then
                                                ' The install-method reference is printed as stored,
                                                ' with no rounding or formatting.
                                                gr.DrawString(db000.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(db000.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(db000.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(db000.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 113 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then
                                            If db000.Color = Drawing.Color.White Then
                                                ' num is drawn through DrawString's String
                                                ' parameter, so VB converts it to text implicitly.
                                                gr.DrawString(db000.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(db000.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(db000.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(db000.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 114 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then
                                            Dim s As String = Math.Round(db000.s1, 2).ToString
                                            ' Parallel cables prefix their count, so 2 cables with
                                            ' an s1 of 95 print as "2x95". Rounding to 2 decimals
                                            ' leaves no trailing zeros: 2.5 prints as "2.5".
                                            If db000.useParallelCables = True Then
                                                s = db000.ParallelCables & "x" & s
                                            End If
                                            If db000.Color = Drawing.Color.White Then
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 115 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then

                                            ' total_s2 is rounded to one decimal through myRound
                                            ' before it is formatted.
                                            Dim s As String = myRound(db000.total_s2, 1).ToString


                                            ' At 50 V or less to earth, this column shows a dash
                                            ' instead of total_s2.
                                            If db000.VoltsEarth <= 50 Then
                                                s = "  -"
                                            End If
                                            If db000.Color = Drawing.Color.White Then
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 116 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then
                                            If db000.Color = Drawing.Color.White Then
                                                ' getBSENMaxTime_VELROTEC16 is called once for each
                                                ' row drawn, three times for a White element.
                                                gr.DrawString(getBSENMaxTime_VELROTEC16(db000), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(getBSENMaxTime_VELROTEC16(db000), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(getBSENMaxTime_VELROTEC16(db000), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(getBSENMaxTime_VELROTEC16(db000), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 117 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then


                                            ' The code is worked out once per element and then
                                            ' drawn on one row or on three.
                                            Dim s As String = getBSENcode(db000, True, False)
                                            If db000.Color = Drawing.Color.White Then
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 118 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then


                                            Dim s As String = db000.DeviceInSC.DeviceFamelyType.ToString
                                            ' MCB and RCBO get their curve type appended after a
                                            ' space. Other device families print the family name
                                            ' alone.
                                            If s = "MCB" Or s = "RCBO" Then
                                                s = s & " " & db000.DeviceInSC.MCBCurveType
                                            End If

                                            If db000.Color = Drawing.Color.White Then
                                                ' The device column uses 7 pt, one point smaller
                                                ' than the neighbouring columns, whether the element
                                                ' takes one row or three.
                                                gr.DrawString(s, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(s, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(s, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(s, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If



                                ElseIf i = 119 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then


                                            If db000.Color = Drawing.Color.White Then
                                                ' Inn_VELROTEC goes in unchanged, the same value
                                                ' this routine draws for DBs(0) in the header block.
                                                gr.DrawString(db000.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(db000.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(db000.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(db000.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 120 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then
                                            If db000.Color = Drawing.Color.White Then
                                                ' protection_KA is numeric and is converted to text
                                                ' implicitly when passed to DrawString.
                                                gr.DrawString(db000.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(db000.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(db000.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(db000.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 121 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then
                                            ' AHKmA is taken as a string and printed as it is.
                                            Dim s As String = db000.AHKmA
                                            If db000.Color = Drawing.Color.White Then
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                            End If
                                        End If
                                    End If

                                ElseIf i = 122 Then
                                    If isSpare = False Then

                                        If Not GlobalData.EACFormsExcNotTestedFromPrint OrElse element.IsActiveSaved Then

                                            ' VELROTECTime is printed as it is, in the last column
                                            ' of the row.
                                            Dim s As String = db000.VELROTECTime
                                            If db000.Color = Drawing.Color.White Then
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 1) * xl)
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare + 2) * xl)

                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (counterSpare) * xl)

                                            End If
                                        End If
                                    End If

                                End If

                            Next
                            ' Only printed elements take rows. A three-phase element takes three,
                            ' so the next element starts 3 × 15.2 = 45.6 units lower.
                            counterSpare += element.type
                        End If



                    Next 'For Each Element

                ElseIf selectedPanel.Name = "Panel_999" Or selectedPanel.Name.Contains("Dynamic_Panel_999_") Then
                    ' Every control except the CheckBoxes is moved 3 units left, so the positions
                    ' read below print 3 units further left. The loop before the end of this block
                    ' moves them back by the same deltaX. Both loops must skip the same controls
                    ' and use the same value, and an exception in between leaves the controls
                    ' shifted on screen.
                    Dim deltaX As Integer = 3
                    For Each ctrl As Control In selectedPanel.Controls
                        If Not ctrl.Name.StartsWith("CheckBox") Then
                            selectedPanel.Controls(ctrl.Name).Left -= deltaX
                        End If
                    Next

                    Dim counter As Integer = 7
                    ' DbsIndexes maps ComboBox1's selected index to its board, the same lookup
                    ' Panels_999 makes. With no entry for that index the dictionary throws, and by
                    ' then the 3-unit control shift has already been applied.
                    Dim db999 As db = DbsIndexes(ComboBox1.SelectedIndex)
                    With db999

                        '---Label37---
                        Dim fromSupply As String = ""
                        ' The "(από παροχή)" note is added when the board has no CPD of its own.
                        If Not db999.useCPD Then
                            fromSupply = " (από παροχή)"
                        End If

                        ' As in the first-page header, the protection text and the "(από παροχή)"
                        ' suffix are joined with no separator, and the result is drawn at Label37.
                        gr.DrawString(db999.protection_description(True, False) & fromSupply, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label37.Left, Label37.Top)

                        '---Label36---
                        gr.DrawString(.DeviceInSC.DeviceFamelyType.ToString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label36.Left, Label36.Top)

                        '--Label35--
                        gr.DrawString(.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label35.Left, Label35.Top)

                        '--Label24--
                        Dim phaseText As String = ""
                        ' As for the first board, a kind "102" switchboard uses
                        ' TxVoltsPhaseEffective with line-to-line = phase × √3, rounded: 230 V
                        ' gives 398 V.
                        If db999.isSwitchboard And db999.kind = "102" Then
                            If .type = 3 Then
                                phaseText = "Φάση " & Math.Round(db999.TxVoltsPhaseEffective * Math.Sqrt(3)) & "V, Ν " & db999.TxVoltsPhaseEffective() & "V"
                            Else
                                phaseText = "Φάση και Ν " & db999.TxVoltsPhaseEffective & "V"
                            End If
                        Else
                            If .type = 3 Then
                                ' getVolts is asked for the line value (3) and the phase value
                                ' (1), and each result is joined with "V" into the label text.
                                phaseText = "Φάση " & getVolts(db999, 3, False) & "V, Ν " & getVolts(db999, 1, False) & "V"
                            Else
                                phaseText = "Φάση και Ν " & getVolts(db999, 1, False) & "V"
                            End If
                        End If

                        gr.DrawString(phaseText, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label24.Left, Label24.Top)


                        '--Label23--
                        gr.DrawString(.type, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label23.Left, Label23.Top)

                        '--Label29--
                        gr.DrawString(myRound(.Ib, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label29.Left - 2, Label29.Top)

                        '--kind--
                        If .type = 3 Then
                            phaseText = "Τριφασική και Ν"
                        Else
                            phaseText = "Μονοφασική και Ν"
                        End If
                        gr.DrawString(phaseText, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label36.Left, Label36.Top)

                        If TextBoxOtherCable.Text.Length > 0 Then
                            ' A typed cable note is drawn at Label52, the spot where the O1 legend
                            ' goes in this layout, when the note is present.
                            gr.DrawString(TextBoxOtherCable.Text, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label52.Location.X, Label52.Location.Y)
                        End If

                        '--- Isc -----
                        gr.DrawString(db999.AHKSIsc, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label35.Left, Label35.Top)

                        '--Label29--
                        Dim vdrop As Double = Supply.max_valtage_drop
                        ' The same precedence applies here: supply limit, then a positive
                        ' vd_transforment_limit, then TransformerVoltDrop for a kind "102"
                        ' switchboard.
                        If db999.vd_transforment_limit > 0 Then
                            vdrop = db999.vd_transforment_limit
                        End If
                        If db999.isSwitchboard And db999.kind = "102" Then
                            vdrop = db999.TransformerVoltDrop
                        End If
                        ' Prints the board's own vold_drop_percentage next to the final-circuit
                        ' limit worked out above.
                        gr.DrawString("Πίνακα: " & .vold_drop_percentage & "% , Τελικών κυκλ.: " & vdrop & "%", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label29.Left, Label29.Top)


                        '-----------end of Bottom Left Block -------

                        Dim r As Integer = 0
                        Dim phase As Double = 0

                        Dim d1 As Boolean = True
                        Dim d2 As Boolean = True

                        ' row counts only the rows drawn on this page and starts at 0, so the
                        ' first element on the page sits at each column box's top.
                        Dim row As Integer = 0
                        Dim index As Integer = ListView1.SelectedIndices(0)


                        '------ For Top Table Filling 
                        Dim page As Integer = FindNextPage(db999, page_limits_other, page_limits_extra)
                        Dim page2 As Integer

                        ' The page number is the last space-separated word of the selected list
                        ' item, so "Page 6" gives 6. A non-numeric last word makes the conversion
                        ' to Integer throw. ListView1 must have a selected item.
                        Dim txt() As String = Split(ListView1.SelectedItems.Item(0).Text, " ")
                        page2 = txt(txt.Length - 1)
                        ' page2 is drawn at TextBox154, the same position where Panels_999 prints
                        ' the page number.
                        gr.DrawString(page2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, TextBox154.Left, TextBox154.Top)
                        '----------
                        For r = 0 To .Nodes.Count - 1

                            ' RCD nodes are left out entirely: they advance neither phase nor row.
                            If Not .Nodes(r).Name.StartsWith("RCD") Then

                                ' The node is converted to element implicitly. A child that is not
                                ' an element throws InvalidCastException.
                                Dim el As element = .Nodes(r)
                                ' el comes from this board's own Nodes, so its parent is always
                                ' db999 and this DirectCast to db succeeds.
                                If DirectCast(el.Parent, db).isSwitchboard Then
                                    If el.isFromSplit = False Then
                                        ' As on the first page, a whole circuit on a switchboard
                                        ' adds exactly one position whatever its type.
                                        phase = phase + 1
                                    ElseIf el.isFirstFromSplit = False Then
                                        phase = phase + (el.type / el.parentTypeForSplitDB)
                                    End If
                                Else
                                    If el.isFromSplit = False Then
                                        ' A three-phase circuit on a three-phase board adds 3 / 3
                                        ' = 1, and a single-phase circuit on a single-phase board
                                        ' adds 1 / 1 = 1. Only mixed cases add fractions.
                                        phase = phase + (el.type / DirectCast(el.Parent, element).type)
                                    ElseIf el.isFirstFromSplit = False Then
                                        phase = phase + (el.type / el.parentTypeForSplitDB)
                                    End If
                                End If
                                ' The first element of a split group restarts phase at its own
                                ' share, so numbering begins again for that group.
                                If el.isFirstFromSplit Then
                                    ' With the first-part reset done after the Ifs, a first split
                                    ' part never adds to the count that came before it. Its share
                                    ' replaces the count outright.
                                    phase = el.type / el.parentTypeForSplitDB
                                End If

                                ' Only elements on the page being printed are drawn. The page from
                                ' FindNextPage plus HMYpage - 1 must equal the printed page
                                ' number, e.g. 5 + 2 - 1 = 6. phase is accumulated above for every
                                ' node before this test, so position numbers on a later page
                                ' continue from the earlier pages.
                                If page + el.HMYpage - 1 = page2 Then


                                    '--- end Top table Filling

                                    Dim fieldNo As Integer = 1

                                    ' Kind "1000" sets isOTT for either type. Such rows skip every
                                    ' column whose test includes isOTT = False.
                                    Dim isOTT As Boolean = False

                                    If el.type = 3 Then
                                        If el.kind = "1000" Then
                                            isOTT = True
                                        End If
                                    Else
                                        If el.kind = "1000" Then
                                            isOTT = True
                                        End If
                                    End If
startold:
                                    ' TextBox400 to TextBox413 supply each column's position. xl
                                    ' of 15.25 is the row pitch, so row 4 sits 61 units below the
                                    ' box's top.
                                    For fieldNo = 400 To 413
                                        Dim xl As Double = 15.25
                                        ' The same lookup by name as in the first-page schedule:
                                        ' TextBox400 to TextBox413 must all exist on the panel, or
                                        ' reading Location throws.
                                        Dim left As Integer = selectedPanel.Controls("TextBox" & fieldNo).Location.X
                                        Dim top As Integer = selectedPanel.Controls("TextBox" & fieldNo).Location.Y
                                        Dim width As Integer = selectedPanel.Controls("TextBox" & fieldNo).Width

                                        ' The first element of a split group draws a 2-wide line
                                        ' across the table above its row and writes the parent
                                        ' text vertically at the left or right edge. When a split
                                        ' group continues at the top (row 0) of a later page, the
                                        ' text is repeated with "(Συνέχεια)" beside it.
                                        If el.isFirstFromSplit Then
                                            e.Graphics.DrawLine(New Pen(Drawing.Color.Black, 2), 43, CSng((top + row * xl) - 2), 1090, CSng((top + row * xl) - 2))
                                            If el.FromSplitDBParentTextDirectionLeft Then
                                                ' DirectionVertical makes the text run top to
                                                ' bottom. X 25 puts it in the left margin, and the
                                                ' Else branch uses x 1090 on the right.
                                                e.Graphics.DrawString(el.FromSplitDBParentText, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 25, (top + row * xl) - 5, New StringFormat(StringFormatFlags.DirectionVertical))
                                            Else
                                                e.Graphics.DrawString(el.FromSplitDBParentText, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 1090, (top + row * xl) - 5, New StringFormat(StringFormatFlags.DirectionVertical))
                                            End If
                                        ElseIf el.isFromSplit And row = 0 And el.isFirstFromSplit = False Then
                                            If el.FromSplitDBParentTextDirectionLeft Then
                                                e.Graphics.DrawString(el.FromSplitDBParentText, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 25, (top + row * xl) - 2, New StringFormat(StringFormatFlags.DirectionVertical))
                                                ' On the left the continuation note sits at x 15,
                                                ' beside the parent text at x 25. On the right it
                                                ' sits at x 1087, beside the text at x 1096. Both
                                                ' start 2 units above the row instead of 5.
                                                e.Graphics.DrawString("(Συνέχεια)", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, (top + row * xl) - 2, New StringFormat(StringFormatFlags.DirectionVertical))
                                            Else
                                                e.Graphics.DrawString(el.FromSplitDBParentText, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 1096, (top + row * xl) - 2, New StringFormat(StringFormatFlags.DirectionVertical))
                                                e.Graphics.DrawString("(Συνέχεια)", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 1087, (top + row * xl) - 2, New StringFormat(StringFormatFlags.DirectionVertical))
                                            End If

                                        End If


                                        If fieldNo = 400 Then ' Περιγραφή
                                            ' As in the other schedule, the font starts at 8 pt
                                            ' and drops 0.5 pt at a time until the description is
                                            ' at most 170 units wide.
                                            Dim descriptionFontSize As Single = 8
                                            GoTo decreasepoint2
decreaseval2:
                                            descriptionFontSize = descriptionFontSize - 0.5
decreasepoint2:
                                            ' The description is measured at the current trial
                                            ' size in gr's units, against the same 170-unit limit
                                            ' the first-page schedule uses.
                                            Dim sizeString As SizeF = gr.MeasureString(el.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold))
                                            If sizeString.Width > 170 Then
                                                GoTo decreaseval2
                                            End If

                                            ' A final circuit whose ThreePhaseSetting is TwoPhase
                                            ' is White but fills only one row, in line with the
                                            ' one-row advance after its fields.
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(el.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(el.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(el.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(el.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                ' A printed spare shows "Κενό" in place of its
                                                ' description, and an unprinted one leaves the cell
                                                ' blank.
                                                If el.Name.StartsWith("Spare") Then
                                                    If printSpare(el) = True Then
                                                        ' "Κενό" is drawn at the size found for the spare's
                                                        ' description, so a long spare description can still
                                                        ' shrink this word.
                                                        gr.DrawString("Κενό", New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    End If
                                                Else
                                                    ' Non-spare single-row elements draw their own
                                                    ' description, at the shrunk size found above.
                                                    gr.DrawString(el.Description, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                End If
                                            End If


                                        ElseIf fieldNo = 401 Then ' Φάσεις

                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    ' The two-phase label is the position and the
                                                    ' TwoPhaseType with commas and spaces removed:
                                                    ' position 2 with "L1, L3" gives "2/L1L3". The font
                                                    ' shrinks from 8 pt until the label is at most 40
                                                    ' units wide.
                                                    Dim descriptionFontSize As Single = 8
                                                    Dim ss As String = Ceiling(phase - 0.1) & "/" & el.TwoPhaseType.Replace(",", "").Replace(" ", "")
                                                    Dim sizeString As SizeF
                                                    GoTo measurepointx1
decreasepointx1:
                                                    descriptionFontSize = descriptionFontSize - 0.5
measurepointx1:
                                                    ' The two-phase label is re-measured at each trial
                                                    ' size until it is no more than 40 units wide.
                                                    ' "2/L1L3" is the typical length it has to fit.
                                                    sizeString = gr.MeasureString(ss, New Font("Arial", descriptionFontSize, FontStyle.Bold))
                                                    If sizeString.Width > 40 Then
                                                        GoTo decreasepointx1
                                                    End If
                                                    gr.DrawString(ss, New Font("Arial", descriptionFontSize, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    ' A normal three-phase circuit prints the same
                                                    ' position number on three rows, with L1, L2 and L3
                                                    ' in that order.
                                                    gr.DrawString(Ceiling(phase - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(Ceiling(phase - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(Ceiling(phase - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                                ' As in the other schedule, a White row snaps phase
                                                ' to the whole position it printed, so the next
                                                ' single-phase circuit starts a new position.
                                                phase = CInt(Ceiling(phase - 0.1))
                                            ElseIf el.Color = Drawing.Color.Sienna Then
                                                ' A spare gets its L1 label only when printSpare
                                                ' allows it, and a non-spare always gets one. L2 and
                                                ' L3 below follow the same rule.
                                                If el.Name.StartsWith("Spare") And printSpare(el) Then
                                                    gr.DrawString(Ceiling(phase - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                ElseIf el.Name.StartsWith("Spare") = False Then
                                                    gr.DrawString(Ceiling(phase - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                End If

                                            ElseIf el.Color = Drawing.Color.Black Then
                                                If el.Name.StartsWith("Spare") And printSpare(el) Then
                                                    gr.DrawString(Ceiling(phase - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                ElseIf el.Name.StartsWith("Spare") = False Then
                                                    gr.DrawString(Ceiling(phase - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                End If
                                            ElseIf el.Color = Drawing.Color.Gray Then
                                                If el.Name.StartsWith("Spare") And printSpare(el) Then
                                                    gr.DrawString(Ceiling(phase - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                ElseIf el.Name.StartsWith("Spare") = False Then
                                                    gr.DrawString(Ceiling(phase - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                End If

                                            End If


                                        ElseIf fieldNo = 150 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' είδος καλωδίου
                                            Dim s As String = getTypeOFCable(el, False)

                                            ' CDbl throws InvalidCastException on an empty or
                                            ' non-numeric TextBoxOtherCable text, so this branch
                                            ' needs a number in that box.
                                            If Not CDbl(TextBoxOtherCable.Text) > 0 Then


                                                If s = "O1" Then
                                                    ' d1 and d2 let each legend line appear at most once
                                                    ' per page, however many rows use that cable type.
                                                    If d1 Then

                                                        gr.DrawString("O1-XLPE Μονοπολικό, αθωράκιστο", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label52.Location.X, Label52.Location.Y)
                                                        d1 = False
                                                    End If
                                                ElseIf s = "O2" Then
                                                    If d2 Then

                                                        ' In this layout the O2 legend goes to Label44,
                                                        ' while the first-page schedule draws it at Label43.
                                                        gr.DrawString("O2-XLPE Πολυπολικό, αθωράκιστο", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label44.Location.X, Label44.Location.Y)
                                                        d2 = False
                                                    End If
                                                End If

                                            End If

                                            ' A TwoPhase circuit shows the cable code on one row,
                                            ' and any other White element repeats it on three
                                            ' rows.
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 149 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then '09, ΑΓ, 4ΚΧΤ   Install method
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(el.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(el.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(el.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(el.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                ' Single-row elements draw the install-method
                                                ' reference once, at the element's own row.
                                                gr.DrawString(el.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 148 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' Numbering
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(el.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(el.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(el.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(el.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(el.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If


                                        ElseIf fieldNo = 147 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' s1
                                            Dim s As String = Math.Round(el.s1, 2).ToString
                                            ' Parallel cables prefix their count, so 2 cables with
                                            ' an s1 of 95 print as "2x95".
                                            If el.useParallelCables = True Then
                                                ' Rounding to two places leaves no trailing zeros,
                                                ' so a 2.50 section prints "2.5" and with 2 parallel
                                                ' cables "2x2.5".
                                                s = el.ParallelCables & "x" & s
                                            End If
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 146 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' Total s2
                                            ' total_s2 is rounded to one decimal through myRound
                                            ' before the 50 V check decides whether it is shown.
                                            Dim s As String = myRound(el.total_s2, 1).ToString


                                            ' At 50 V or less to earth, this column shows a dash
                                            ' instead of total_s2.
                                            If el.VoltsEarth <= 50 Then
                                                s = "  -"
                                            End If
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If


                                        ElseIf fieldNo = 145 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    ' getBSENMaxTime_VELROTEC16 is evaluated once for
                                                    ' each row drawn, three times for a normal
                                                    ' three-phase element.
                                                    gr.DrawString(getBSENMaxTime_VELROTEC16(el), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(getBSENMaxTime_VELROTEC16(el), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(getBSENMaxTime_VELROTEC16(el), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(getBSENMaxTime_VELROTEC16(el), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(getBSENMaxTime_VELROTEC16(el), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If


                                        ElseIf fieldNo = 144 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) Then '  ΤΥΠΟΣ     (ΕΝ) 60898-1 ή  EN 61009-1 + Polarity
                                            ' Elements without their own CPD, and spares, skip the
                                            ' protective-device columns by jumping straight to the
                                            ' loop's Next.
                                            If Not el.useCPD OrElse TypeOf el Is spare Then GoTo a2

                                            Dim s As String = getBSENcode(el, True, False)
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If


                                        ElseIf fieldNo = 143 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) Then '  ΤΥΠΟΣ     (ΕΝ) 60898-1 ή  EN 61009-1 
                                            ' This is the same skip as the column above: without a
                                            ' CPD, or for a spare, the device-family column stays
                                            ' blank and the loop moves to the next column.
                                            If Not el.useCPD OrElse TypeOf el Is spare Then GoTo a2

                                            Dim s As String = el.DeviceInSC.DeviceFamelyType.ToString
                                            ' MCB and RCBO get their curve type appended after a
                                            ' space. Other families print the name alone.
                                            If s = "MCB" Or s = "RCBO" Then
                                                s = s & " " & el.DeviceInSC.MCBCurveType
                                            End If
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    ' Three-phase rows use 7 pt here, while the TwoPhase
                                                    ' row above uses 8 pt.
                                                    gr.DrawString(s, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)

                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If


                                        ElseIf fieldNo = 142 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) Then ' Inom
                                            ' The rated-current column is skipped under the same
                                            ' no-CPD or spare rule.
                                            If Not el.useCPD OrElse TypeOf el Is spare Then GoTo a2


                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(el.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(el.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(el.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(el.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(el.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If


                                        ElseIf fieldNo = 141 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) Then ' protection_KA
                                            ' The breaking-capacity column is skipped under the
                                            ' same no-CPD or spare rule. Otherwise protection_KA
                                            ' is printed unrounded.
                                            If Not el.useCPD OrElse TypeOf el Is spare Then GoTo a2

                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(el.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(el.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(el.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(el.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(el.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 140 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) Then
                                            ' This column has no isOTT test, so kind "1000" rows
                                            ' still show AHKmA.
                                            Dim s As String = el.AHKmA
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If


                                        ElseIf fieldNo = 139 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) Then
                                            ' VELROTECTime also has no isOTT test and is printed
                                            ' as it is for every spare and final circuit.
                                            Dim s As String = el.VELROTECTime
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If


                                        ElseIf fieldNo = 138 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' Ensemble
                                            Dim s As String = "  -"
                                            ' For supply index 0 only: above 50 V to earth this
                                            ' column shows R1 + R2, otherwise R1 alone, rounded to
                                            ' 2 places (0.42 + 0.7 gives 1.12). Other supply
                                            ' systems show a dash.
                                            If Supply.systima_paroxis_index = 0 Then
                                                If el.VoltsEarth > 50 Then
                                                    ' Math.Round uses banker's rounding by default, so a
                                                    ' sum exactly halfway, such as 1.125, rounds to
                                                    ' 1.12.
                                                    s = Math.Round(el.R1 + el.R2, 2).ToString
                                                Else
                                                    s = Math.Round(el.R1, 2).ToString
                                                End If
                                            End If


                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 137 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' Earth

                                            ' R2 is rounded to two places, so 0.456 prints as
                                            ' 0.46, unless the 50 V check below replaces it with a
                                            ' dash.
                                            Dim s As String = Math.Round(el.R2, 2).ToString

                                            ' At 50 V or less to earth, a dash replaces R2.
                                            If el.VoltsEarth <= 50 Then
                                                s = "-"
                                            End If

                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If

                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 136 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' Z1 TN TT
                                            Dim s As String = "  -"
                                            If Supply.systima_paroxis_index = 0 Then
                                                ' Only supply index 0 fills this column, with
                                                ' ZsOnEarthFault rounded to two places through
                                                ' myRound. Every other supply index prints the dash.
                                                s = myRound(el.ZsOnEarthFault, 2).ToString
                                            End If

                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 135 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' Zs Max
                                            Dim s As String = "  -"


                                            If Supply.systima_paroxis_index = 0 Then
                                                ' Maximum Zs is upper_lim_zs divided by 0.95, so
                                                ' 1.90 gives 2.00.
                                                Dim myint As Double = myRound(el.upper_lim_zs / 0.95, 2)         ' TN TT
                                                If myint > 0 And el.VELROTECUseRCDForMAXZs = False Then
                                                    s = myint.ToString
                                                Else
                                                    s = myRound(el.upper_lim_zs / 0.95, 2).ToString
                                                End If

                                            End If

                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 134 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' Zs MAX IT
                                            Dim s As String = "  -"
                                            ' Only supply index 1 above 50 V to earth fills this
                                            ' column. Index 0, any other index, or 50 V or less
                                            ' prints the dash.
                                            If Supply.systima_paroxis_index = 1 Then
                                                If el.VoltsEarth > 50 Then
                                                    ' For supply index 1 above 50 V to earth, this is
                                                    ' the impedance magnitude of (Ra_tt_e + R2) and
                                                    ' (Xa_tt_e + X2): 3 and 4 give 5.
                                                    s = myRound(Sqrt((el.Ra_tt_e + el.R2) ^ 2 + (el.Xa_tt_e + el.X2) ^ 2), 2).ToString
                                                End If
                                            End If
                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 133 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' Allowed Max Voltage
                                            Dim s As String = "  -"
                                            ' For supply index 1 above 50 V this shows TouchV, and
                                            ' a dash otherwise.
                                            If Supply.systima_paroxis_index = 1 Then
                                                If el.VoltsEarth > 50 Then
                                                    s = el.TouchV
                                                End If
                                            End If


                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If


                                        ElseIf fieldNo = 132 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then ' Allowed touch voltage
                                            Dim s As String = "  -"
                                            If Supply.systima_paroxis_index = 1 Then
                                                Dim oTT As Hashtable = getIDnForTT(el, el.Ief)
                                                ' For supply index 1, touchVolts is printed whatever
                                                ' the voltage to earth. It is a different member
                                                ' from the TouchV shown in the column before.
                                                s = el.touchVolts
                                            End If


                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                gr.DrawString(s, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                            End If

                                        ElseIf fieldNo = 131 And (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit) And isOTT = False Then
                                            ' The three drops start at 0, and each branch fills
                                            ' only the phases that apply. A single-phase circuit
                                            ' sets one value and prints only that one, while a
                                            ' White element sets all three.
                                            Dim s1 As Double = 0
                                            Dim s2 As Double = 0
                                            Dim s3 As Double = 0

                                            ' A single-phase element fills only its own phase's
                                            ' drop and prints it on its one row. A three-phase
                                            ' element prints L1, L2 and L3 on three rows. A
                                            ' TwoPhase circuit prints the largest of the three on
                                            ' one row.
                                            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Then
                                                ' Spares and final circuits read the same per-phase
                                                ' fields, so both kinds give the same values for the
                                                ' same colour.
                                                If el.Color = Drawing.Color.Sienna Then
                                                    s1 = el.vd_L1_per
                                                ElseIf el.Color = Drawing.Color.Black Then
                                                    s2 = el.vd_L2_per
                                                ElseIf el.Color = Drawing.Color.Gray Then
                                                    s3 = el.vd_L3_per
                                                ElseIf el.Color = Drawing.Color.White Then
                                                    Dim a() As Double = {el.vd_L1_per, el.vd_L2_per, el.vd_L3_per}
                                                    s1 = a(0)
                                                    s2 = a(1)
                                                    s3 = a(2)
                                                End If
                                            ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
                                                If el.Color = Drawing.Color.Sienna Then
                                                    s1 = el.vd_L1_per
                                                ElseIf el.Color = Drawing.Color.Black Then
                                                    s2 = el.vd_L2_per
                                                ElseIf el.Color = Drawing.Color.Gray Then
                                                    s3 = el.vd_L3_per
                                                ElseIf el.Color = Drawing.Color.White Then
                                                    s1 = el.vd_L1_per
                                                    s2 = el.vd_L2_per
                                                    s3 = el.vd_L3_per
                                                End If
                                            End If


                                            If el.Color = Drawing.Color.White Then
                                                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                                    ' For a TwoPhase circuit with drops of 1.2, 0.8 and
                                                    ' 0, only 1.2 is printed, on its single row.
                                                    gr.DrawString(Math.Max(s1, Math.Max(s2, s3)), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                Else
                                                    ' A three-phase element prints the L1, L2 and L3
                                                    ' drops on three consecutive rows, unrounded.
                                                    gr.DrawString(s1, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                    gr.DrawString(s2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 1) * xl)
                                                    gr.DrawString(s3, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row + 2) * xl)
                                                End If
                                            Else
                                                ' A colour other than Sienna, Black, Gray or White
                                                ' prints nothing in this column.
                                                If el.Color = Drawing.Color.Sienna Then
                                                    gr.DrawString(s1, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                ElseIf el.Color = Drawing.Color.Black Then
                                                    gr.DrawString(s2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                ElseIf el.Color = Drawing.Color.Gray Then
                                                    gr.DrawString(s3, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top + (row) * xl)
                                                End If
                                            End If

                                        End If
' a2 is the target of the GoTo in the CPD columns. It sits just before Next, so a skipped column
' goes straight on to the next fieldNo.
a2:
                                    Next
                                    ' Rows used by this element. A spare that is not printed takes
                                    ' none, and a three-phase final circuit set to TwoPhase takes
                                    ' one. Anything else takes el.type rows, three for a
                                    ' three-phase circuit. row times xl is the y offset of every
                                    ' value.
                                    If el.Name.StartsWith("Spare") And printSpare(el) = False Then
                                    ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso el.type = 3 AndAlso DirectCast(el.TypeElement, Data.FinalCircuits.FinalCircuitType).ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                                        row += 1
                                    Else
                                        row = row + el.type
                                    End If

endx1:
                                End If
                            End If

                        Next


a1:

                        '------------------------------------    End Bottom Table Filling--------------------
                        For Each ctrl0 As Control In selectedPanel.Controls
                            ' Undoes the 3-unit shift made at the top of this block and must
                            ' mirror it exactly.
                            If Not ctrl0.Name.StartsWith("CheckBox") Then
                                selectedPanel.Controls(ctrl0.Name).Left += deltaX
                            End If
                        Next

                    End With 'with db999
                Else

                    '------main panel
                    For Each control In selectedPanel.Controls
                        ' Main form pages: every TextBox is drawn as plain text at its own
                        ' top-left corner, whatever its visibility.
                        If control.ToString.Contains("TextBox") Then

                            ' The implicit cast to TextBox relies on the ToString test above to
                            ' keep other controls out.
                            Dim ctrl As TextBox = control
                            ' Boxes outside the eight listed below always print at 8 pt, however
                            ' long their text.
                            Dim fontsize As Single = 8
                            ' These eight free-text boxes drop font size as text grows: over 120
                            ' characters 6 pt, over 80 7 pt, over 60 7.5 pt, else 8 pt. A
                            ' 100-character entry prints at 7 pt.
                            If ctrl Is TextBox58 Or ctrl Is TextBox62 Or ctrl Is TextBox60 Or ctrl Is TextBox61 Or ctrl Is TextBox63 Or ctrl Is TextBox64 Or ctrl Is TextBox65 Or ctrl Is TextBox66 Then
                                If ctrl.TextLength > 120 Then
                                    fontsize = 6
                                ElseIf ctrl.TextLength > 80 Then
                                    fontsize = 7
                                ElseIf ctrl.TextLength > 60 Then
                                    fontsize = 7.5
                                End If
                            End If

                            ' Drawing at a point gives no layout rectangle, so the text does not
                            ' wrap to the box's width. Long text runs on in one line past the
                            ' box's right edge, breaking only at newline characters it contains.
                            gr.DrawString(ctrl.Text, New Font("Arial", fontsize, FontStyle.Bold), Brushes.Black, ctrl.Left, ctrl.Top)

                        ElseIf control.ToString.Contains("CheckBox") Then
decrease_max_fontsize:
                            Dim ctrl As CheckBox = control

                            ' Only checked CheckBoxes are copied in, as an image of the control
                            ' itself at its location. Unchecked ones draw nothing here.
                            If ctrl.Checked Then
                                ' The bitmap is exactly the CheckBox's size, so DrawToBitmap
                                ' captures the control with its tick as drawn on screen.
                                Dim bmp As New Bitmap(ctrl.Size.Width, ctrl.Size.Height)
                                ctrl.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                                gr.DrawImage(bmp, ctrl.Location)
                                ' Each image is disposed as soon as it has been drawn, so only one
                                ' CheckBox bitmap exists at a time.
                                bmp.Dispose()
                            End If

                        End If
                    Next

                End If


                ' The chosen option is marked by a 3-wide line along the top edge of whichever of
                ' the two option panels is visible.
                If selectedPanel Is Panel_6 Then
                    If Panel_TNCS.Visible Then
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_TNCS.Left, Panel_TNCS.Top, Panel_TNCS.Left + Panel_TNCS.Width, Panel_TNCS.Top)
                    Else
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_TT.Left, Panel_TT.Top, Panel_TT.Left + Panel_TT.Width, Panel_TT.Top)
                    End If

                    ' The second pair is chosen independently of the first, so Panel_6 always gets
                    ' exactly two markers: one for the first pair of options and one for the
                    ' second.
                    If Panel_AIR.Visible Then
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_AIR.Left, Panel_AIR.Top, Panel_AIR.Left + Panel_AIR.Width, Panel_AIR.Top)
                    Else
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_GROUND.Left, Panel_GROUND.Top, Panel_GROUND.Left + Panel_GROUND.Width, Panel_GROUND.Top)
                    End If
                End If

                If selectedPanel Is Panel6_eicr Then
                    ' Panel6_eicr follows the same two independent choices as Panel_6, each
                    ' marking the visible panel or, failing that, its alternative.
                    If Panel_tncs_EICR.Visible Then
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_tncs_EICR.Left, Panel_tncs_EICR.Top, Panel_tncs_EICR.Left + Panel_tncs_EICR.Width, Panel_tncs_EICR.Top)
                    Else
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_TT_EICR.Left, Panel_TT_EICR.Top, Panel_TT_EICR.Left + Panel_TT_EICR.Width, Panel_TT_EICR.Top)
                    End If

                    ' The second marker on Panel6_eicr is chosen independently, so this page also
                    ' always gets two lines.
                    If Panel_AIR_EICR.Visible Then
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_AIR_EICR.Left, Panel_AIR_EICR.Top, Panel_AIR_EICR.Left + Panel_AIR_EICR.Width, Panel_AIR_EICR.Top)
                    Else
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_Ground_EICR.Left, Panel_Ground_EICR.Top, Panel_Ground_EICR.Left + Panel_Ground_EICR.Width, Panel_Ground_EICR.Top)
                    End If
                End If

                ' On this page, nothing is marked when neither option panel is visible.
                If selectedPanel Is Panel2_eicr Then
                    If Panel_eicr_satisf.Visible Then
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_eicr_satisf.Left, Panel_eicr_satisf.Top, Panel_eicr_satisf.Left + Panel_eicr_satisf.Width, Panel_eicr_satisf.Top)
                    ElseIf Panel_eicr_unsatisf.Visible Then
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_eicr_unsatisf.Left, Panel_eicr_unsatisf.Top, Panel_eicr_unsatisf.Left + Panel_eicr_unsatisf.Width, Panel_eicr_unsatisf.Top)

                    End If
                End If


                If selectedPanel Is Panel_4 Then
                    ' Panel_4 always gets one line, over the has-changes panel when it is visible
                    ' and over the has-not-changes panel otherwise.
                    If Panel_contractor_has_changes.Visible Then
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_contractor_has_changes.Left, Panel_contractor_has_changes.Top, Panel_contractor_has_changes.Left + Panel_contractor_has_changes.Width, Panel_contractor_has_changes.Top)
                    Else
                        gr.DrawLine(New Pen(Drawing.Color.Black, 3), Panel_contractor_hasNot_changes.Left, Panel_contractor_hasNot_changes.Top, Panel_contractor_hasNot_changes.Left + Panel_contractor_hasNot_changes.Width, Panel_contractor_hasNot_changes.Top)
                    End If
                End If


                ' Fixed form pages only. After drawing, TextBoxes are left visible with a light
                ' blue background and CheckBoxes are made visible, which is how the panel then
                ' shows on screen.
                If selectedPanel.Name <> "Panel_99" And selectedPanel.Name <> "Panel_999" And selectedPanel.Name <> "Panel_9999" And selectedPanel.Name <> "Panel_99999" And selectedPanel.Name <> "Panel_999999" And selectedPanel.Name <> "Panel_9999999" And Not selectedPanel.Name.Contains("Dynamic") And Not selectedPanel.Name.Contains("MainDyn") Then
                    For Each ctrl0 In selectedPanel.Controls
                        If ctrl0.ToString.Contains("TextBox") Then

                            ' ctrl0 is typed Object in this loop, so BackColor and visible are
                            ' resolved by late binding at run time.
                            ctrl0.BackColor = Color.LightBlue
                            ctrl0.visible = True
                        ElseIf ctrl0.ToString.Contains("CheckBox") Then
                            ' "Δ/Ε" is written 5 units left of every unchecked CheckBox on
                            ' Panel_8, and of only the listed CheckBoxes on Panel_6 and
                            ' Panel6_eicr.
                            If selectedPanel Is Panel_8 Then
                                If Not ctrl0.Checked Then
                                    ' The mark goes 5 units left of the box at 8 pt regular and is
                                    ' drawn only when the box is unchecked.
                                    gr.DrawString("Δ/Ε", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, ctrl0.Left - 5, ctrl0.Top)
                                End If
                            ElseIf selectedPanel Is Panel_6 Then
                                If ctrl0.name = "CheckBox61" Or ctrl0.name = "CheckBox62" Or ctrl0.name = "CheckBox63" Or ctrl0.name = "CheckBox10" Or ctrl0.name = "CheckBox9" Then
                                    If Not ctrl0.Checked Then
                                        gr.DrawString("Δ/Ε", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, ctrl0.Left - 5, ctrl0.Top)
                                    End If
                                End If
                            ElseIf selectedPanel Is Panel6_eicr Then
                                If ctrl0.name = "CheckBox14" Or ctrl0.name = "CheckBox13" Or ctrl0.name = "CheckBox12" Or ctrl0.name = "CheckBox11" Or ctrl0.name = "CheckBox8" Then
                                    If Not ctrl0.Checked Then
                                        gr.DrawString("Δ/Ε", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, ctrl0.Left - 5, ctrl0.Top)
                                    End If
                                End If

                            End If

                            ' Every CheckBox on a fixed page ends up visible, whether or not a Δ/Ε
                            ' mark was drawn beside it.
                            ctrl0.visible = True
                        ElseIf ctrl0.ToString.Contains("Panel") AndAlso DirectCast(ctrl0, Panel).Name.EndsWith("_radio") Then

                            ' Panels whose names end in "_radio" are copied in as images, 3 units
                            ' left of their location.
                            Dim radio_panel As Panel = ctrl0
                            Dim bmp As New Bitmap(radio_panel.Size.Width, radio_panel.Size.Height)
                            ' DrawToBitmap captures the whole radio panel, including the option
                            ' controls it holds, as it appears on screen.
                            radio_panel.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                            gr.DrawImage(bmp, radio_panel.Location - New Point(3, 0))
                            bmp.Dispose()
                        End If
                    Next
                End If
                ' Panel11_eicr gets its extra drawing after the common steps, so it lands on top
                ' of them.
                If selectedPanel Is Panel11_eicr Then
                    Call Panel11_eicr_Paint(gr)
                End If

                ' DEMO and BETA footers add the end date from LisenceStop and print in regular
                ' Gray at x 30. All others print in bold DimGray at x 40. Both sit 8 units above
                ' the panel's bottom edge. The stateVars keys must match the spellings used here.
                If stateVars("LicenseType").Contains("DEMO") Or stateVars("LicenseType").Contains("BETA") Then
                    If selectedPanel.Name = "Panel_3" Then
                        ' The client name and end date are read from stateVars under the
                        ' LisenceClient and LisenceStop keys and joined into the footer text with
                        ' the software version.
                        gr.DrawString("ElectricalOM " & mainform.SoftwareVersion & " - © 2023 GARVAVIK Ltd. Ο έχων άδεια χρήσης λογισμικού: " & stateVars("LisenceClient") & "  - Δοκιμαστική άδεια μέχρι: " & stateVars("LisenceStop"), New Font("Arial", 6, FontStyle.Regular), Brushes.Gray, 30, selectedPanel.Height - 8)
                    ElseIf selectedPanel.Name = "Panel_9999" Then
                        gr.DrawString("ElectricalOM " & mainform.SoftwareVersion & " - © 2023 GARVAVIK Ltd. Ο έχων άδεια χρήσης λογισμικού: " & stateVars("LisenceClient") & "  - Δοκιμαστική άδεια μέχρι: " & stateVars("LisenceStop"), New Font("Arial", 6, FontStyle.Regular), Brushes.Gray, 30, selectedPanel.Height - 8)
                    Else
                        gr.DrawString("ElectricalOM " & mainform.SoftwareVersion & " - © 2023 GARVAVIK Ltd. Ο έχων άδεια χρήσης λογισμικού: " & stateVars("LisenceClient") & "  - Δοκιμαστική άδεια μέχρι: " & stateVars("LisenceStop"), New Font("Arial", 6, FontStyle.Regular), Brushes.Gray, 30, selectedPanel.Height - 8)
                    End If
                Else
                    If selectedPanel.Name = "Panel_3" Then
                        ' The full-licence footer leaves out the end date and is drawn 10 units
                        ' further right than the trial footer.
                        gr.DrawString("ElectricalOM " & mainform.SoftwareVersion & " - © 2023 GARVAVIK Ltd. Ο έχων άδεια χρήσης λογισμικού: " & stateVars("LisenceClient"), New Font("Arial", 6, FontStyle.Bold), Brushes.DimGray, 40, selectedPanel.Height - 8)
                    ElseIf selectedPanel.Name = "Panel_9999" Then
                        gr.DrawString("ElectricalOM " & mainform.SoftwareVersion & " - © 2023 GARVAVIK Ltd. Ο έχων άδεια χρήσης λογισμικού: " & stateVars("LisenceClient"), New Font("Arial", 6, FontStyle.Bold), Brushes.DimGray, 40, selectedPanel.Height - 8)
                    Else
                        gr.DrawString("ElectricalOM " & mainform.SoftwareVersion & " - © 2023 GARVAVIK Ltd. Ο έχων άδεια χρήσης λογισμικού: " & stateVars("LisenceClient"), New Font("Arial", 6, FontStyle.Bold), Brushes.DimGray, 40, selectedPanel.Height - 8)
                    End If
                End If
                ' Only one watermark is drawn: EDUCATION, in LicenseType or Power, wins over DEMO,
                ' which wins over BETA. The text is centred on the panel at em size 50 in the
                ' form's own font family and style. It is filled grey at alpha 180 of 255 and
                ' outlined in silver.
                If stateVars("LicenseType").Contains("EDUCATION") Or stateVars("Power").Contains("EDUCATION") Then
                    Dim fmt As New StringFormat()
                    fmt.Alignment = StringAlignment.Center
                    fmt.LineAlignment = StringAlignment.Center
                    Dim path As New Drawing2D.GraphicsPath()
                    Dim brush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
                    ' CInt(Font.Style) passes the form font's style as the integer that this
                    ' AddString overload takes. The point at Height / 2 centres the text on the
                    ' page, unlike the Height / 1.65 used by Panel99_Paint and Panels_999.
                    path.AddString("Εκπαιδευτική άδεια χρήσης", Font.FontFamily, CInt(Font.Style), 50, New PointF(selectedPanel.Width / 2, selectedPanel.Height / 2), fmt)
                    gr.FillPath(brush, path)
                    gr.DrawPath(Pens.Silver, path)
                ElseIf stateVars("LicenseType").Contains("DEMO") Then
                    Dim fmt As New StringFormat()
                    fmt.Alignment = StringAlignment.Center
                    fmt.LineAlignment = StringAlignment.Center
                    Dim path As New Drawing2D.GraphicsPath()
                    Dim brush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
                    ' DEMO uses the same size, colours and centring as the EDUCATION mark and
                    ' differs only in its text.
                    path.AddString("Δοκιμαστική άδεια χρήσης", Font.FontFamily, CInt(Font.Style), 50, New PointF(selectedPanel.Width / 2, selectedPanel.Height / 2), fmt)
                    gr.FillPath(brush, path)
                    gr.DrawPath(Pens.Silver, path)
                ElseIf stateVars("LicenseType").Contains("BETA") Then
                    Dim fmt As New StringFormat()
                    fmt.Alignment = StringAlignment.Center
                    fmt.LineAlignment = StringAlignment.Center
                    Dim path As New Drawing2D.GraphicsPath()
                    Dim brush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
                    ' BETA uses the same layout as the other two marks.
                    path.AddString("Beta Testing", Font.FontFamily, CInt(Font.Style), 50, New PointF(selectedPanel.Width / 2, selectedPanel.Height / 2), fmt)
                    gr.FillPath(brush, path)
                    gr.DrawPath(Pens.Silver, path)
                End If

                ' toPDF writes Data\Temp\temp2pdf.bmp, overwritten on each call, so that file must
                ' be taken before the next page is drawn. toBmp writes to
                ' SaveFileDialog1.FileName. Both flags are cleared after one page, so a following
                ' page goes to the printer graphics unless a flag is set again. While either flag
                ' is set, nothing drawn through gr reaches the printer page.
                If toPDF Or toBmp Then

                    If toPDF Then
                        ' Image.Save fails when the Data\Temp folder does not exist. Otherwise it
                        ' replaces any file already at that path.
                        screenBMP.Save(WORKING_PATH & "Data\Temp\temp2pdf.bmp", Imaging.ImageFormat.Bmp)
                    Else
                        ' SaveFileDialog1.FileName has to hold a path before a toBmp page is
                        ' drawn. The image is always written in BMP format, whatever extension
                        ' that name has.
                        screenBMP.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Bmp)
                    End If
                    screenBMP.Dispose()
                    toPDF = False
                    toBmp = False
                End If

                ' The panel is left with a Fixed3D border and visible after the page is drawn.
                selectedPanel.BorderStyle = BorderStyle.Fixed3D
                selectedPanel.Visible = True


                ' The next ComboboxAndPageItem entry selects the board in ComboBox1 and the page
                ' in ListView1 by its "combo" and "page" keys. Once CurrentPage passes Count,
                ' HasMorePages stays False and the job ends.
                If multiplePages Then
                    ' CurrentPage is raised before it is used as the key, so a job that starts
                    ' with CurrentPage 0 draws entry 1 next and stops once entry Count has been
                    ' used.
                    CurrentPage += 1

                    If CurrentPage <= ComboboxAndPageItem.Count Then
                        ' These two selections decide the board and page that the next call draws.
                        ' The panel search below reads control visibility after they have been
                        ' made.
                        ComboBox1.SelectedItem = ComboboxAndPageItem(CurrentPage)("combo")
                        ' The "page" value picks which ListView1 item becomes selected. Panels_999
                        ' and this routine later read the page number from the text of the
                        ' selected item.
                        ListView1.Items.Item(ComboboxAndPageItem(CurrentPage)("page")).Selected = True
                        ' The panel for the next call is found the same way as at the top: the
                        ' first visible Panel in Panel2.
                        For Each control In SplitContainer1.Panel2.Controls
                            ' selectedPanel is not cleared before this search. If no panel is
                            ' visible it keeps the page just drawn, and the test below still
                            ' passes.
                            If control.ToString.Contains("Panel") AndAlso control.Visible = True Then
                                selectedPanel = control
                                Exit For
                            End If
                        Next
                        If selectedPanel IsNot Nothing Then
                            ' Refresh repaints the next page's panel at once, so its on-screen
                            ' controls reflect the new board and page before the next call reads
                            ' them.
                            selectedPanel.Refresh()

                            ' A panel wider than it is tall is landscape, and a square one counts
                            ' as portrait.
                            If selectedPanel.Width > selectedPanel.Height Then
                                ' isCurrPageLandscape holds the orientation of the page about to
                                ' be printed, and it is set before HasMorePages asks the print
                                ' system for that page.
                                isCurrPageLandscape = True
                            Else
                                isCurrPageLandscape = False
                            End If
                            ' HasMorePages is set only when a next entry exists and a panel was
                            ' found. In every other case it keeps its default of False and the job
                            ' ends after this page.
                            e.HasMorePages = True
                        End If

                    End If


                End If
                ' TextBox208 is emptied and hidden after every page.
                TextBox208.Text = ""
                TextBox208.Visible = False
            End If 'VoidPrint
            ' This runs for every call that found a panel, including VOID_PRINT pages, so an
            ' export bitmap made for a void page is released here without being saved.
            If screenBMP IsNot Nothing Then
                gr.Dispose()
                screenBMP.Dispose()
            End If
        End If

    End Sub


End Class
