' Renders one page of a printed test sheet onto a copy of Panel_9999999's background image, then
' installs the result as the background of the panel chosen through ListView1 and ComboBox1.
' Header values come from form TextBoxes and from the DBs entry picked by ComboBox1, and each is
' placed at the Left/Top of a template control, so the panel layout supplies the coordinates.
' Dynamic_panels_paint11 walks every node of that entry with a running circuit index (sthli_index)
' and a per-page row counter (counter2), and draws only the nodes whose page matches the number at
' the end of the selected item's text. Columns are placed from Label63–68, Textbox300–304,
' Textbox226–228 and Checkbox58–60, and multi-phase rows repeat on three lines. The shared
' under_paint flag is raised while drawing, a license-dependent watermark is added last, and
' MeasureBoldArialWidth supports the font shrinking that fits descriptions.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.CompilerServices
Imports System.Windows.Automation
Imports System.Windows.Documents
Imports DevExpress.DataAccess.Native
Imports DevExpress.DataProcessing.InMemoryDataProcessor
Imports DevExpress.DXperience.Demos
Imports DevExpress.Utils.MVVM.Services
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraRichEdit.Layout
Imports DevExpress.XtraSpreadsheet.Model
Imports ElectricalOM.VELROTEC_FORMS
Imports ElectricalOM.DBVariablesFromFormsClass
Imports ElectricalOM.GlobalClass
Imports ElectricalOM.MyExtentionsClass
Imports ElectricalOM.ThisComputer
Imports ElectricalOMCommon
Imports Newtonsoft.Json
Imports SchematicsVDF

Partial Public Class VELROTEC_FORMS
    Inherits Form

    ''' <summary>
    ''' Builds the whole page image in memory before showing it, so the visible panel changes only
    ''' once, in the final background swap. It reads the selection state of ListView1 and ComboBox1,
    ''' several form TextBoxes and Labels, and Supply.systima_paroxis_index, and it writes only
    ''' under_paint and the chosen panel's BackgroundImage.
    ''' </summary>
    Private Sub Dynamic_panels_paint11()

        ' With no list item selected there is no page to draw, so the method returns before any
        ' bitmap or Graphics is created.
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub

        Dim g As Graphics
        ' Drawing goes onto a new bitmap built from the template image, so the template stays
        ' blank and every call starts from an empty sheet instead of drawing over an earlier
        ' result.
        Dim pageBitmap As New Bitmap(Panel_9999999.BackgroundImage)
        ' The Graphics object is released in the Finally block at the end of the method.
        g = Graphics.FromImage(pageBitmap)
        Try

        ' Raised for the length of the drawing and lowered again just before the new image is
        ' handed to the panel, so other code that reads under_paint can tell that a repaint is in
        ' progress.
        under_paint = True

        Dim direct_parents_panel As Panel

        ' The panel index comes from the list position, shifted down by one when ComboBox1 is on
        ' index 1. For example, list item 3 selects DynamicPanels(2) in that mode and
        ' DynamicPanels(3) in every other mode.
        If ComboBox1.SelectedIndex = 1 Then
            direct_parents_panel = DynamicPanels(ListView1.SelectedIndices.Item(0) - 1)
        Else
            direct_parents_panel = DynamicPanels(ListView1.SelectedIndices.Item(0))
        End If

        ' DBs is indexed two below the ComboBox1 position, so combo index 2 maps to DBs(0), index
        ' 3 to DBs(1), and so on.
        Dim db As ElectricalOMCommon.db = DBs(ComboBox1.SelectedIndex - 2)

        ' Every header value is drawn at the Left/Top of a TextBox looked up by name on the chosen
        ' panel. Each named control must exist on that panel and be a TextBox, because the CType
        ' cast and the .Left access need a real control.
        g.DrawString(TextBox168.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, CType(direct_parents_panel.Controls("TextBox219"), TextBox).Left, CType(direct_parents_panel.Controls("TextBox219"), TextBox).Top)
        g.DrawString(TextBox170.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, CType(direct_parents_panel.Controls("TextBox218"), TextBox).Left, CType(direct_parents_panel.Controls("TextBox218"), TextBox).Top)
        g.DrawString(TextBox171.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, CType(direct_parents_panel.Controls("TextBox217"), TextBox).Left, CType(direct_parents_panel.Controls("TextBox217"), TextBox).Top)
        g.DrawString(db.AHKDIsc, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, CType(direct_parents_panel.Controls("TextBox225"), TextBox).Left, CType(direct_parents_panel.Controls("TextBox225"), TextBox).Top)
        g.DrawString(db.AHKMOhms, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, CType(direct_parents_panel.Controls("TextBox179"), TextBox).Left, CType(direct_parents_panel.Controls("TextBox179"), TextBox).Top)
        ' The remaining header values take their positions from Labels on the form itself rather
        ' than from controls on the panel.
        g.DrawString(getIkanotitaVrixikyklosis(db), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label69.Left, Label69.Top)
        '   ΥΠΟΚΑΤΑΣΤΗΜΑ - ΘΕΣΗ:
        g.DrawString(db.Description, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label58.Left, Label58.Top)


        'Αν το πρώτο skeliko της σελίδας
        If ListView1.SelectedIndices.Item(0) = 0 Then
            'Στατικά πεδία
            Dim myPen As New Pen(Color.Black)
            ' One dashed 1-pixel pen underlines every field in the first-page block below.
            myPen.Width = 1
            myPen.DashStyle = Drawing2D.DashStyle.Dash

            ' tb serves as a cursor over the field TextBoxes. newCustomerX holds the x of the
            ' current caption column and moves twice in the block below.
            Dim tb As TextBox
            Dim newCustomerX As Integer

            '    ------------------- 'ΕΓΚΑΤΑΣΤΑΤΗΣ:


            tb = TextBox155
            ' Captions for the first three fields line up at TextBox159's left edge, and each uses
            ' its own field's Top, so caption and value share a baseline.
            newCustomerX = TextBox159.Left
            g.DrawString("Εγκαταστάτης:", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)
            ' The underline runs the full width of the box, one pixel below its bottom edge. For
            ' example, Top 100 and Height 20 put the line at y = 121.
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)

            '    ------------------- 'Ημερομηνία ελέγχου:

            tb = TextBox157
            ' The same caption column and underline rule as the field above; only the TextBox and
            ' the caption text change.
            g.DrawString("Ημερομηνία ελέγχου:", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)


            '    ------------------- 'Περιγραφή της εγκατάστασης:

            tb = TextBox158
            ' The third and last field in this group that draws a caption at the TextBox159
            ' column.
            g.DrawString("Περιγραφή της εγκατάστασης:", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)

            '    ------------------- 'Διεύθυνση:
            tb = TextBox159
            ' TextBox159, TextBox160 and TextBox161 draw only their value and underline, with no
            ' caption text.
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)

            '    ------------------- Γεν Τηλέφωνα:
            tb = TextBox160
            ' Same value-and-underline rule as TextBox159, with no caption.
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)

            '    ------------------- κατασκευαστής:
            tb = TextBox161
            ' Same value-and-underline rule as TextBox159, with no caption.
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)

            '    ------------------------  Μέθοδος προστασίας έναντι έμμεσης επαφής:

            tb = TextBox164
            ' The caption column moves to TextBox162's left edge for the protection and test
            ' fields that follow.
            newCustomerX = TextBox162.Left
            ' In this group only TextBox164 and TextBox165 get a caption; the other fields get
            ' just their value and underline.
            g.DrawString("Μέθοδος προστασίας έναντι έμμεσης επαφής:", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)
            '    ------------------- αυτόματη διακοπή
            tb = TextBox162
            ' No caption is drawn for TextBox162.
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)

            '    ------------------- κατάσταση γείωσης κτιρίου:
            tb = TextBox163
            ' No caption is drawn for TextBox163.
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)

            '    ------------------- Εξοπλισμοί που είναι ευαίσθητοι στους ελέγχους:
            tb = TextBox165
            ' Captioned at the TextBox162 column, like TextBox164.
            g.DrawString("Εξοπλισμοί που είναι ευαίσθητοι στους ελέγχους:", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)

            '    ------------------- Έλεγχος μέγιστης εμπέδησης βρόχου:
            tb = TextBox167
            ' No caption; the same line later carries the Re text of the supply column.
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)

            '    ------------------- Έλεγχος διαφορικής έντασης:
            tb = TextBox166
            ' No caption; the same line later carries the fault-current text of the supply column.
            g.DrawLine(myPen, tb.Left, tb.Top + tb.Height + 1, tb.Left + tb.Width, tb.Top + tb.Height + 1)
            g.DrawString(tb.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, tb.Left, tb.Top)


            '-----------------ΜΕΤΑΒΛΗΤΑ ΠΑΡΟΧΗΣ---------------

            'Τύπος της παροχής
            newCustomerX = newCustomerX + (TextBox162.Width + 10)
            ' The supply column starts 10 pixels past the right edge of TextBox162, taking
            ' newCustomerX from the assignment just above. For example, Left 300 and Width 200
            ' give x = 510. Its lines reuse the Tops of TextBox164, 162, 163, 165, 167 and 166, so
            ' they line up with the fields on the left.
            tb = TextBox164
            ' The supply-type caption shares the TextBox164 line with the protection-method
            ' caption.
            g.DrawString("Τύπος της παροχής: ", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)

            ' These dotted placeholders stay in the printed text for whichever of Ze and Re does
            ' not apply to the chosen supply type.
            Dim apodekti_ze As String = "....."
            Dim apodekti_re As String = "....."
            ' Index 0 underlines "TN-C-S" and fills Ze; any other index underlines "TT" and fills
            ' Re.
            If Supply.systima_paroxis_index = 0 Then
                ' Only this branch replaces the Ze placeholder, with the value taken from db.
                apodekti_ze = db.VELROTECZe
                ' The supply names sit at fixed offsets of 100 and 148 from the column start. The
                ' underline font marks the selected one.
                g.DrawString("TN-C-S", New Font("Times", 9, FontStyle.Underline), Brushes.Black, newCustomerX + 100, tb.Top)
                g.DrawString("/ TT", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX + 148, tb.Top)
            Else
                ' Only this branch replaces the Re placeholder.
                apodekti_re = db.VELROTECRe
                ' Here the separator is part of the first string, while the index-0 branch puts it
                ' in the second, so both branches print the same overall text with a different
                ' name underlined.
                g.DrawString("TN-C-S / ", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX + 100, tb.Top)
                g.DrawString("TT", New Font("Times", 9, FontStyle.Underline), Brushes.Black, newCustomerX + 148, tb.Top)
            End If

            ' The impedance caption is split over the TextBox162 and TextBox163 lines because it
            ' is too long for one line.
            tb = TextBox162
            g.DrawString("Προσδοκώμενη εξωτερική σύνθετη αντίσταση του βρόχου", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)
            tb = TextBox163
            g.DrawString("βλάβης προς τη Γη, στην αρχή της εγκατάστασης:", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)

            'Ζe
            tb = TextBox165
            ' The Ze value is embedded in a dotted line. For example, with the TT branch it prints
            ' the placeholder dots followed by the ohm sign.
            g.DrawString("Ζe:............" & apodekti_ze & "..................Ω ", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)

            'Αντίσταση ηλεκτροδίου γείωσης Re
            tb = TextBox167
            ' The Re line is filled in the same way, and it shows only dots when index 0 was
            ' chosen.
            g.DrawString("Αντίσταση ηλεκτροδίου γείωσης Re:........" & apodekti_re & ".........Ω ", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)

            'Προσδοκώμενο ρεύμα σφάλματος:
            tb = TextBox166
            ' The fault current is printed for both supply types, directly from db.AHKSIsc.
            g.DrawString("Προσδοκώμενο ρεύμα σφάλματος:........" & db.AHKSIsc & "............kA", New Font("Times", 9, FontStyle.Regular), Brushes.Black, newCustomerX, tb.Top)

        End If

        ' sthli_index is the running circuit number and can be fractional, because partial-phase
        ' elements add fractions. counter2 counts the rows already used on this page, and counter
        ' is the node index.
        Dim sthli_index As Double = 0
        ' Loop index over db.Nodes.
        Dim counter As Integer = 0
        ' Advanced only by nodes that pass the page filter, so it always counts rows on the page
        ' being drawn.
        Dim counter2 As Integer = 0

        Dim pages_offset_from_simpan_to_skeliko As Integer = ListView1.SelectedIndices.Item(0)

        'Αρχισε να διατρεχει τα στοιχεια και βρισκει το σελλιδα που υπαρχουν αυτα με σειρα.

        'πρωτα βρισκεις αν υπαρχει σπαστός πινάκας

        Dim splitPageOffsetStart As Integer = FindNextPage(db, 9)

        'Διαβάζει απο το semtext το ψατιο skeliko

        Dim MYVAR = Split(ListView1.SelectedItems(0).Text, " ")

        ' The page number is the last space-separated token of the selected item's text, converted
        ' to Integer. For example, "Page 3" gives 3. A last token that is not numeric throws at
        ' this conversion.
        Dim NUMVAR As Integer = MYVAR(UBound(MYVAR))


        ' Prints the parsed page number at Label71.
        g.DrawString(NUMVAR, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label71.Left, Label71.Top)

        ' Αριθμός πίνακα 
        g.DrawString(ExtraPageVELROTEC + 1, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label59.Left, Label59.Top)

        ' The circuit index is rebuilt from the start of Nodes on every call, so nodes on earlier
        ' pages still advance it even though they are not drawn.
        sthli_index = 0

        ' Each node first updates sthli_index, and only then is it checked against the page. This
        ' order is what keeps circuit numbers continuous across pages.
        For counter = 0 To db.Nodes.Count - 1
            ' Nodes whose name starts with "RCD" are skipped completely: they neither advance the
            ' index nor take a row.
            If db.Nodes.Item(counter).Name.StartsWith("RCD") = True Then
                Continue For
            End If

            Dim elem As element = db.Nodes.Item(counter)

            ' When the parent is a switchboard, each ordinary node adds exactly 1 to the index.
            If CType(elem.Parent, db).isSwitchboard Then
                If elem.isFromSplit = False Then
                    sthli_index = sthli_index + 1
                Else
                    If elem.isFirstFromSplit = False Then
                        ' Split members add their type divided by parentTypeForSplitDB. The first
                        ' member of a split adds nothing here and is handled just below.
                        sthli_index = sthli_index + (elem.type / elem.parentTypeForSplitDB)
                    End If
                End If
            Else
                If Not elem.isFromSplit Then
                    ' Under an element parent the step is the ratio of the two types. For example,
                    ' single-phase children (type 1) under a type-3 parent add 1/3 each, so three
                    ' of them advance the index by one whole circuit.
                    sthli_index = sthli_index + (elem.type / CType(elem.Parent, element).type)
                Else
                    If Not elem.isFirstFromSplit Then
                        sthli_index = sthli_index + (elem.type / elem.parentTypeForSplitDB)
                    End If
                End If
            End If

            If elem.isFirstFromSplit Then
                ' The first member of a split restarts the index at its own ratio. For example,
                ' type 1 with parentTypeForSplitDB 3 restarts it at about 0.333, so numbering
                ' begins again for the split part.
                sthli_index = elem.type / elem.parentTypeForSplitDB
            End If


            ' The page filter: a node is drawn only when splitPageOffsetStart + AHKpage − 1 equals
            ' the page number. For example, an offset of 5 and AHKpage 2 give 6, so the node
            ' appears only when the selected item ends in 6.
            If splitPageOffsetStart + elem.AHKpage - 1 <> NUMVAR Then Continue For

            '----------------------SEMICOLUMN-FOR--PRINT--GREEK------------------
            Dim row_offset As Integer = 1
            ' Set whenever kind is "1000", whatever the type. When set, the node's cable and
            ' voltage-drop columns stay blank and the measurement and check-mark block below is
            ' skipped.
            Dim IsCPD4000 As Boolean = False
            If elem.type = 3 AndAlso elem.kind = "1000" Then
                IsCPD4000 = True
            ElseIf elem.kind = "1000" Then
                IsCPD4000 = True
            End If

            ' Rows are 22 pixels apart. A node's first line sits at the column's Y + counter2 ×
            ' 22, and its second and third lines add 22 and 44. For example, Y 200 with counter2 3
            ' gives 266, 288 and 310.
            Dim distance_between_rows As Single = 22
            'Bazei Label 63 . Label 63 einai to prwto Label kai alazei pros ta katw sto gemisma
            For i = 63 To 68
                ' Each of Label63–Label68 on the panel gives one column's x and the y of the first
                ' row. The i value then picks which field is drawn in that column.
                Dim myx As Integer = direct_parents_panel.Controls("Label" & CStr(i)).Location.X
                Dim myy As Integer = direct_parents_panel.Controls("Label" & CStr(i)).Location.Y
                ' labelWidth is read but not used in the drawing below.
                Dim labelWidth As Integer = direct_parents_panel.Controls("Label" & CStr(i)).Width


                If elem.isFirstFromSplit Then
                    ' At the start of a split group, a 2-pixel rule across x 72–1060 separates it,
                    ' drawn 5 pixels above the row.
                    g.DrawLine(New Pen(Color.Black, 2), 72, myy + (counter2 * distance_between_rows) - 5, 1060, myy + (counter2 * distance_between_rows) - 5)

                    'Αριστερά η δεξιά η γραμμή πάντα
                    If elem.FromSplitDBParentTextDirectionLeft Then
                        ' The parent's name is written vertically in the margin, at x 55 on the
                        ' left or x 1060 on the right, as chosen by the direction flag.
                        g.DrawString(elem.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 55, myy + (counter2 * distance_between_rows) - 7, New StringFormat(StringFormatFlags.DirectionVertical))
                    Else
                        g.DrawString(elem.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 1060, myy + (counter2 * distance_between_rows) - 7, New StringFormat(StringFormatFlags.DirectionVertical))
                    End If

                ElseIf elem.isFromSplit And counter2 = 0 And elem.isFirstFromSplit = False Then
                    ' When a split group carries over to a new page (first row, counter2 = 0, and
                    ' not the group's first member), the parent name is repeated with a vertical
                    ' continuation label beside it. On the right side the pair sits at 1070 and
                    ' 1060.
                    If elem.FromSplitDBParentTextDirectionLeft Then
                        g.DrawString(elem.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 55, myy + (counter2 * distance_between_rows) - 7, New StringFormat(StringFormatFlags.DirectionVertical))
                        g.DrawString("(Συνέχεια)", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 45, myy + (counter2 * distance_between_rows) - 7, New StringFormat(StringFormatFlags.DirectionVertical))
                    Else
                        g.DrawString(elem.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 1070, myy + (counter2 * distance_between_rows) - 7, New StringFormat(StringFormatFlags.DirectionVertical))
                        g.DrawString("(Συνέχεια)", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 1060, myy + (counter2 * distance_between_rows) - 7, New StringFormat(StringFormatFlags.DirectionVertical))
                    End If
                End If

                ' A TITLE node draws only in the i = 68 pass and resets the circuit index.
                ' Continue For moves to the next column, so the band is drawn once and the other
                ' columns stay empty.
                If elem.Name.Contains("TITLE") Then
                    If i = 68 Then
                        ' The translucent band (alpha 60) sits under a 2-pixel border 990 pixels
                        ' wide and 21 high, starting 3 pixels above the row.
                        Dim bgBrush As New SolidBrush(Color.FromArgb(60, 0, 180, 180))
                        Dim myRectangle As New GraphicsPath()
                        myRectangle.AddRectangle(New Rectangle(72, myy + (counter2 * distance_between_rows) - 3, 990, 21))
                        g.DrawPath(Pens.Black, myRectangle)
                        g.FillPath(bgBrush, myRectangle)
                        g.DrawRectangle(New Pen(Color.Black, 2), 72, myy + (counter2 * distance_between_rows) - 3, 990, 21)
                        ' The title text starts at a fixed x of 500, not at the column position.
                        g.DrawString(elem.Description, New Font("Arial", 11, FontStyle.Bold), Brushes.Black, 500, myy + (counter2 * distance_between_rows) - 3)
                    End If
                    sthli_index = 0
                    Continue For
                End If

                ' The circuit code is the rounded index plus a phase suffix. Ceiling(index − 0.1)
                ' lets values up to 0.1 above a whole number round down to it: 2.05 gives 2, 2.1
                ' gives 2, 2.2 gives 3, and 1.333 gives 2. A White node is multi-phase and gets
                ' L1, L2 and L3 on three lines.
                If i = 68 Then 'Κωδικός
                    If elem.Color = Color.White Then
                        '**********************


                        'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                        If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                            ' A dual-phase motor takes a single line whose suffix is TwoPhaseType
                            ' with its commas and spaces removed.
                            Dim txt As String = Math.Ceiling(sthli_index - 0.1) & "/" & elem.TwoPhaseType.Replace(",", "").Replace(" ", "")
                            g.DrawString(txt, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        Else
                            Dim txt As String = Math.Ceiling(sthli_index - 0.1) & "/" & "L1"
                            g.DrawString(txt, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            g.DrawString(Math.Ceiling(sthli_index - 0.1) & "/" & "L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                            g.DrawString(Math.Ceiling(sthli_index - 0.1) & "/" & "L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                        End If

                    ElseIf elem.Color = Color.Sienna Then
                        ' The color sets the phase: Sienna prints L1, Black prints L2 and Gray
                        ' prints L3. A spare is coded only when printSpare allows it, a non-spare
                        ' always is, and any other color gets no code.
                        If elem.Name.StartsWith("Spare") And printSpare(elem) = True Then
                            g.DrawString(Math.Ceiling(sthli_index - 0.1) & "/" & "L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        ElseIf Not elem.Name.StartsWith("Spare") Then
                            g.DrawString(Math.Ceiling(sthli_index - 0.1) & "/" & "L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        End If

                    ElseIf elem.Color = Color.Black Then
                        ' Black nodes follow the same spare rule as Sienna, with the L2 suffix.
                        If elem.Name.StartsWith("Spare") And printSpare(elem) = True Then
                            g.DrawString(Math.Ceiling(sthli_index - 0.1) & "/" & "L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        ElseIf Not elem.Name.StartsWith("Spare") Then
                            g.DrawString(Math.Ceiling(sthli_index - 0.1) & "/" & "L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        End If
                    ElseIf elem.Color = Color.Gray Then
                        ' Gray nodes follow the same spare rule, with the L3 suffix.
                        If elem.Name.StartsWith("Spare") And printSpare(elem) = True Then
                            g.DrawString(Math.Ceiling(sthli_index - 0.1) & "/" & "L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        ElseIf Not elem.Name.StartsWith("Spare") Then
                            g.DrawString(Math.Ceiling(sthli_index - 0.1) & "/" & "L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        End If
                    End If


                ElseIf i = 67 Then  'Περιγραφή

                    ' The description font starts at 8 points and shrinks by 0.5 until the bold
                    ' Arial text measures at most 165 pixels wide. Each measurement goes through
                    ' MeasureBoldArialWidth, which releases its font afterwards.
                    Dim sizeOfFont As Single = 8
                    While MeasureBoldArialWidth(g, elem.Description, sizeOfFont) > 165
                        sizeOfFont = sizeOfFont - 0.5
                    End While


                    ' White multi-phase nodes repeat the description on all three lines. A
                    ' dual-phase motor uses one line.
                    If elem.Color = Color.White Then

                        'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                        If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                            g.DrawString(elem.Description, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        Else
                            g.DrawString(elem.Description, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            g.DrawString(elem.Description, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                            g.DrawString(elem.Description, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                        End If
                    ElseIf elem.Name.StartsWith("Spare") Then
                        ' A spare shows a fixed placeholder word instead of its description, and
                        ' only when printSpare returns True.
                        If printSpare(elem) Then g.DrawString("Κενό", New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                    Else
                        g.DrawString(elem.Description, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                    End If
                ElseIf i = 66 Then  'Κοπής

                    ' The device text stays empty unless useCPD is set and the node is not a
                    ' spare. For MCB and RCBO it adds the curve type after a space.
                    Dim cpd_type As String = ""
                    If elem.useCPD = True Then
                        If elem.Name.StartsWith("Spare") = False Then
                            cpd_type = elem.DeviceInSC.DeviceFamelyType.ToString


                            If cpd_type = "MCB" Or cpd_type = "RCBO" Then
                                cpd_type = cpd_type & " " & elem.DeviceInSC.MCBCurveType
                            End If

                        Else
                            cpd_type = ""
                        End If
                    End If

                    Dim sizeOfFont As Single = 8
                    ' The device text is shrunk to fit 40 pixels by the same 0.5-point steps as
                    ' the description, but it is measured here with a new Font on each pass.
                    While g.MeasureString(cpd_type, New Font("Arial", sizeOfFont, FontStyle.Bold)).Width > 40
                        sizeOfFont = sizeOfFont - 0.5
                    End While

                    ' The row layout matches the other columns: three lines for White nodes,
                    ' except one for a dual-phase motor.
                    If elem.Color = Color.White Then
                        '**********************
                        'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                        If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                            g.DrawString(cpd_type, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        Else
                            g.DrawString(cpd_type, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            g.DrawString(cpd_type, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                            g.DrawString(cpd_type, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                        End If
                    Else
                        g.DrawString(cpd_type, New Font("Arial", sizeOfFont, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                    End If
                    'ΔB
                ElseIf i = 65 Then
                    Dim DB_Name As String = ""
                    ' Inn_VELROTEC appears only for non-spare elements with useCPD. Otherwise an empty
                    ' string is drawn.
                    If elem.Name.StartsWith("Spare") = False And elem.useCPD = True Then DB_Name = elem.Inn_VELROTEC

                    ' Same three-line or one-line rule as the other columns.
                    If elem.Color = Color.White Then
                        '**********************
                        'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                        If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                            g.DrawString(DB_Name, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        Else
                            g.DrawString(DB_Name, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            g.DrawString(DB_Name, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                            g.DrawString(DB_Name, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                        End If
                    Else
                        g.DrawString(DB_Name, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                    End If
                ElseIf i = 64 Then
                    ' The cable text stays blank for kind "1000" and for spares. With parallel
                    ' cables, the count is placed in front. For example, 2 parallel runs of "4x95"
                    ' print as "2x4x95".
                    Dim s1 As String = ""
                    If IsCPD4000 = False And elem.Name.StartsWith("Spare") = False Then
                        s1 = elem.s1
                        'ΔΙπλή σειρά?
                        If elem.useParallelCables Then
                            s1 = elem.ParallelCables & "x" & s1
                        End If
                    End If

                    ' Same three-line or one-line rule as the other columns.
                    If elem.Color = Color.White Then
                        '**********************
                        'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                        If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                            g.DrawString(s1, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        Else
                            g.DrawString(s1, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            g.DrawString(s1, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                            g.DrawString(s1, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                        End If
                            '**********************
                    Else
                        g.DrawString(s1, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                    End If
                ElseIf i = 63 Then 'Απώλεια τάσης
                    ' Voltage drop is total_s2 rounded to one decimal (2.46 prints as 2.5). When
                    ' VoltsEarth is 50 or less it is replaced by a dash, and it stays blank for
                    ' kind "1000" and for spares.
                    Dim apwleia_tashs As String = ""
                    If IsCPD4000 = False And elem.Name.StartsWith("Spare") = False Then
                        apwleia_tashs = Math.Round(elem.total_s2, 1)

                        If elem.VoltsEarth <= 50 Then
                            apwleia_tashs = "  -"
                        End If
                    End If

                    ' Same three-line or one-line rule as the other columns.
                    If elem.Color = Color.White Then
                        '**********************
                        'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                        If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                            g.DrawString(apwleia_tashs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                        Else
                            g.DrawString(apwleia_tashs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            g.DrawString(apwleia_tashs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                            g.DrawString(apwleia_tashs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                        End If
                            '**********************
                    Else
                        g.DrawString(apwleia_tashs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                    End If
                End If
            Next



            ' Measurement values and check marks are drawn only for nodes that are neither kind
            ' "1000" nor spares. In this block the three-line decision uses type = 3 rather than
            ' the White color used by the label columns.
            If IsCPD4000 = False And elem.Name.StartsWith("Spare") = False Then


                'Bazei textbox 300.

                    For i = 300 To 304
                        Dim tb As TextBox
                        ' The control is found by the key "Textbox" plus the number. The
                        ' ControlCollection key lookup ignores case, so it matches TextBox300 and
                        ' the rest.
                        tb = direct_parents_panel.Controls("Textbox" & CStr(i))

                        Dim myx As Integer = tb.Location.X
                        Dim myy As Integer = tb.Location.Y

                        ' The five columns take AHKLL, AHKLN, AHKLE, AHKNE and VELROTECComments in
                        ' order from 300 to 304, each on three lines for type-3 nodes, except one
                        ' line for a dual-phase motor.
                        If i = 300 Then
                            ' Plusa 1
                            If elem.type = 3 Then
                                'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                    g.DrawString(elem.AHKLL, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                Else
                                    g.DrawString(elem.AHKLL, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                    g.DrawString(elem.AHKLL, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                                    g.DrawString(elem.AHKLL, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                                End If
                                    '**********************
                            Else
                                g.DrawString(elem.AHKLL, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            End If

                        ElseIf i = 301 Then
                            ' Second column of this group, with the same line rule.
                            If elem.type = 3 Then
                                'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                    g.DrawString(elem.AHKLN, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                Else
                                    g.DrawString(elem.AHKLN, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                    g.DrawString(elem.AHKLN, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                                    g.DrawString(elem.AHKLN, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                                End If
                                    '**********************
                            Else
                                g.DrawString(elem.AHKLN, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            End If

                        ElseIf i = 302 Then
                            ' Third column of this group, with the same line rule.
                            If elem.type = 3 Then
                                'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                    g.DrawString(elem.AHKLE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                Else
                                    g.DrawString(elem.AHKLE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                    g.DrawString(elem.AHKLE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                                    g.DrawString(elem.AHKLE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                                End If
                                    '**********************
                            Else
                                g.DrawString(elem.AHKLE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            End If
                        ElseIf i = 303 Then
                            ' Fourth column of this group, with the same line rule.
                            If elem.type = 3 Then
                                'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                    g.DrawString(elem.AHKNE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                Else
                                    g.DrawString(elem.AHKNE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                    g.DrawString(elem.AHKNE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                                    g.DrawString(elem.AHKNE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                                End If
                                    '**********************
                            Else
                                g.DrawString(elem.AHKNE, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            End If
                        ElseIf i = 304 Then
                            ' The comments column uses the same line rule as the measurement
                            ' values.
                            If elem.type = 3 Then
                                'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                    g.DrawString(elem.VELROTECComments, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                Else
                                    g.DrawString(elem.VELROTECComments, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                    g.DrawString(elem.VELROTECComments, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                                    g.DrawString(elem.VELROTECComments, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                                End If
                                    '**********************
                            Else
                                g.DrawString(elem.VELROTECComments, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            End If

                        End If
                    Next


                    ' The second group of measurement columns also takes its positions from named
                    ' TextBoxes on the panel.
                    For i = 226 To 228
                        Dim tb As TextBox
                        tb = direct_parents_panel.Controls("Textbox" & CStr(i))

                        Dim myx As Integer = tb.Location.X
                        ' The supply-type conditions below decide which of the three columns print
                        ' at all. Their line rule is the same as in the 300–304 group.
                        Dim myy As Integer = tb.Location.Y

                        ' AHKR1R2 (226) and VELROTECZs (228) are filled only when
                        ' Supply.systima_paroxis_index is 0. AHKR2 (227) is filled for every
                        ' supply type.
                        If i = 226 And Supply.systima_paroxis_index = 0 Then
                            'Plusa 1
                            If elem.type = 3 Then
                                'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                    ' One line for a dual-phase motor, otherwise three for type 3.
                                    g.DrawString(elem.AHKR1R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                Else
                                    g.DrawString(elem.AHKR1R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                    g.DrawString(elem.AHKR1R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                                    g.DrawString(elem.AHKR1R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                                End If
                                    '**********************
                            Else
                                g.DrawString(elem.AHKR1R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            End If
                            'Plusa 2
                        ElseIf i = 227 Then
                            If elem.type = 3 Then
                                'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                    ' One line for a dual-phase motor, otherwise three for type 3.
                                    g.DrawString(elem.AHKR2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                Else
                                    g.DrawString(elem.AHKR2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                    g.DrawString(elem.AHKR2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                                    g.DrawString(elem.AHKR2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                                End If
                                    '**********************
                            Else
                                g.DrawString(elem.AHKR2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            End If
                        ElseIf i = 228 And Supply.systima_paroxis_index = 0 Then
                            'Plusa 3

                            If elem.type = 3 Then
                                'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                    ' One line for a dual-phase motor, otherwise three for type 3.
                                    g.DrawString(elem.VELROTECZs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                Else
                                    g.DrawString(elem.VELROTECZs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                                    g.DrawString(elem.VELROTECZs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + row_offset) * distance_between_rows))
                                    g.DrawString(elem.VELROTECZs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows))
                                End If
                                    '**********************
                            Else
                                g.DrawString(elem.VELROTECZs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, myx, myy + (counter2 * distance_between_rows))
                            End If

                        End If
                    Next

                ' A TITLE node that reaches this block still gets its measurement values drawn
                ' above, but it jumps past the check marks. The check image is then never created,
                ' so nothing needs disposing.
                If elem.Name.Contains("TITLE") Then
                    GoTo skip_advanced_functions
                End If

                ' The check mark is a snapshot of the Check control, rendered at its own size once
                ' per drawn node, and disposed after the three checkbox columns.
                Dim checkImage As New Bitmap(Check.Size.Width, Check.Size.Height)
                Check.DrawToBitmap(checkImage, New Rectangle(0, 0, checkImage.Width, checkImage.Height))

                ' Checkbox58 is marked for every node in this block. Checkbox59 is marked only
                ' when ring is 4, and Checkbox60 only when VoltsEarth is above 50, the same
                ' threshold that blanks the voltage drop with a dash.
                For i = 58 To 60
                    Dim cb As CheckBox
                    cb = direct_parents_panel.Controls("Checkbox" & CStr(i))

                    Dim myx As Integer = cb.Location.X
                    Dim myy As Integer = cb.Location.Y

                    If i = 58 Then
                        'Plusa 1
                        If elem.type = 3 Then
                            'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                            If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                ' A single image for a dual-phase motor, otherwise three for type
                                ' 3 and one for other types.
                                g.DrawImage(checkImage, New PointF(myx, myy + (counter2 * distance_between_rows)))
                            Else
                                g.DrawImage(checkImage, New PointF(myx, myy + (counter2 * distance_between_rows)))
                                g.DrawImage(checkImage, New PointF(myx, myy + ((counter2 + row_offset) * distance_between_rows)))
                                g.DrawImage(checkImage, New PointF(myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows)))
                            End If
                                '**********************
                        Else
                            g.DrawImage(checkImage, New PointF(myx, myy + (counter2 * distance_between_rows)))
                        End If

                    ElseIf i = 59 Then
                        'Plusa 2
                        If elem.ring = 4 Then
                            If elem.type = 3 Then
                                'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                    ' The same image-count rule as Checkbox58, applied only when
                                    ' ring is 4.
                                    g.DrawImage(checkImage, New PointF(myx, myy + (counter2 * distance_between_rows)))
                                Else
                                    g.DrawImage(checkImage, New PointF(myx, myy + (counter2 * distance_between_rows)))
                                    g.DrawImage(checkImage, New PointF(myx, myy + ((counter2 + row_offset) * distance_between_rows)))
                                    g.DrawImage(checkImage, New PointF(myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows)))
                                End If
                                    '**********************
                            Else
                                g.DrawImage(checkImage, New PointF(myx, myy + (counter2 * distance_between_rows)))
                            End If
                        End If
                    ElseIf i = 60 And elem.VoltsEarth > 50 Then

                        'Plusa 3
                        If elem.type = 3 Then
                            'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                            If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                                ' The same image-count rule, applied only above 50 V to earth.
                                g.DrawImage(checkImage, New PointF(myx, myy + (counter2 * distance_between_rows)))
                            Else
                                g.DrawImage(checkImage, New PointF(myx, myy + (counter2 * distance_between_rows)))
                                g.DrawImage(checkImage, New PointF(myx, myy + ((counter2 + row_offset) * distance_between_rows)))
                                g.DrawImage(checkImage, New PointF(myx, myy + ((counter2 + (row_offset * 2)) * distance_between_rows)))
                            End If
                                '**********************
                        Else
                            g.DrawImage(checkImage, New PointF(myx, myy + (counter2 * distance_between_rows)))
                        End If
                    End If
                Next
                ' Releases the per-node snapshot of the Check control.
                checkImage.Dispose()
skip_advanced_functions:
            End If
            'Αν είναι spare :
            If elem.Name.StartsWith("Spare") = True And printSpare(elem) = False Then
            Else
                ' The row counter advances only when the node actually took rows. A spare hidden
                ' by printSpare takes none, a final dual-phase motor of type 3 takes one, and
                ' every other node takes elem.type rows. A type-3 node, for example, takes three
                ' rows, matching its L1, L2 and L3 lines.
                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element_Final Then
                    'Αν είναι διφασικό φορτίο αλλά είναι τρίφασικος κινητήρας πχ απο 14 6 τετρ 3x1,5 που είναι τώρα 3/3x1.5
                    If elem.type = 3 AndAlso elem.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Motor3PhaseDual Then
                        counter2 = counter2 + 1
                    Else
                        counter2 = counter2 + elem.type
                    End If
                Else
                    counter2 = counter2 + elem.type
                End If


            End If
        Next

        ' A license type containing "DEMO" gets a Greek trial-license watermark, one containing
        ' "BETA" gets a beta watermark, and any other type gets none.
        If ElectricalOMCommon.Functions.stateVars("LicenseType").Contains("DEMO") Then
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            Dim gPath As New GraphicsPath
            Dim sbrush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
            ' The text is centered horizontally at half the template width and vertically at
            ' height / 1.65, a little below the middle. For example, a height of 1100 puts the
            ' center at about 667. It is 50 units high and uses the form's font family and style.
            gPath.AddString(String.Format("Δοκιμαστική άδεια χρήσης"), _
                         Me.Font.FontFamily, _
                         Me.Font.Style, _
                         50, _
                         New PointF(CSng(Panel_9999999.Width / 2), CSng(Panel_9999999.Height / 1.65)), _
                         sf)

            ' A translucent grey fill (alpha 180) with a silver outline keeps the rows readable
            ' through the mark.
            g.FillPath(sbrush, gPath)
            g.DrawPath(Pens.Silver, gPath)

        ElseIf ElectricalOMCommon.Functions.stateVars("LicenseType").Contains("BETA") Then
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            Dim gPath As New GraphicsPath
            Dim sbrush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
            ' Same size, position and styling as the demo watermark; only the text differs.
            gPath.AddString(String.Format("Beta Testing"), _
                               Me.Font.FontFamily, _
                               Me.Font.Style, _
                               50, _
                               New PointF(CSng(Panel_9999999.Width / 2), CSng(Panel_9999999.Height / 1.65)), _
                               sf)

            g.FillPath(sbrush, gPath)
            g.DrawPath(Pens.Silver, gPath)

        End If


        ' Drawing is finished here, so the flag drops before the panel receives the new image.
        under_paint = False

        ' The previous background is disposed only when it is neither the template image nor the
        ' new bitmap. The template must survive because every call copies it, and from here on the
        ' panel holds the new bitmap.
        Dim oldImage As Image = direct_parents_panel.BackgroundImage
        direct_parents_panel.BackgroundImage = pageBitmap
        If oldImage IsNot Nothing AndAlso oldImage IsNot Panel_9999999.BackgroundImage AndAlso oldImage IsNot pageBitmap Then oldImage.Dispose()

        Finally
            ' Runs on every exit from the Try, including exceptions thrown while drawing.
            g.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Measures text in bold Arial at a given size and returns the width from MeasureString on the
    ''' supplied Graphics. The Font is created and disposed on each call, so the shrinking loop can
    ''' call it repeatedly without keeping fonts alive.
    ''' </summary>
    Private Function MeasureBoldArialWidth(g As Graphics, text As String, size As Single) As Single
        Using measureFont As New Font("Arial", size, FontStyle.Bold)
            Return g.MeasureString(text, measureFont).Width
        End Using
    End Function


End Class
