' Draws one page of a board's circuit table onto a fresh copy of the Panel_99999 template bitmap,
' then installs that copy as the background of the dynamic panel chosen in ListView1. ComboBox1
' selects the board from DBs, and the page number is taken from the last word of the selected list
' item's text. The loop over the board's nodes keeps a running, possibly fractional circuit number
' (splitter) and a row counter (x). Only elements whose computed page equals the shown page are
' drawn. The under_paint flag is raised while drawing, and the template image is never disposed.
Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    Private Sub Dynamic_panels_paint10()
        Dim temp_gr As Graphics = Nothing
        Try
            ' With nothing selected there is no panel or page to draw, so the method leaves before
            ' allocating anything. Exit Sub inside Try still runs the Finally block, where temp_gr
            ' is Nothing and is skipped.
            If ListView1.SelectedIndices.Count = 0 Then Exit Sub
            ' Each repaint copies the template, so drawing starts from the blank form each time
            ' and the shared template bitmap is never drawn on.
            Dim im_temp As New Bitmap(Panel_99999.BackgroundImage)
            Dim K As Integer
            temp_gr = Graphics.FromImage(im_temp)
            ' Stays True for the whole drawing pass and is cleared just before the new image is
            ' swapped in, so other code on the form can tell that a repaint is under way.
            under_paint = True

            Dim sel_pan As Panel
            If ComboBox1.SelectedIndex = 1 Then
                ' When ComboBox1 is on index 1 the list row is one ahead of DynamicPanels, so the
                ' index is shifted down by one. For example, list row 3 maps to panel 2, while any
                ' other combo index maps row 3 to panel 3.
                sel_pan = DynamicPanels.Item(ListView1.SelectedIndices(0) - 1)
            Else
                sel_pan = DynamicPanels.Item(ListView1.SelectedIndices(0))
            End If
            Dim sel_db As ElectricalOMCommon.db
            ' The board index is the combo index minus (DBs.Count + 1). For example, with 3 boards
            ' in DBs and combo index 5, this reads DBs(1). An index outside DBs throws, and the
            ' Catch block logs it.
            sel_db = DBs.Item(ComboBox1.SelectedIndex - (DBs.Count + 1))
            ' TextBox169 serves only as a position anchor: the board description is painted into
            ' the bitmap at its top-left corner, and the text box's own contents are not changed.
            temp_gr.DrawString(sel_db.Description, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, sel_pan.Controls.Item("TextBox169").Left, sel_pan.Controls.Item("TextBox169").Top)
            ' Label39 is moved on the live panel, not just in the bitmap, so its new Left persists
            ' after this call. The line under it is drawn at Top + 6 and spans Width - 10 in one
            ' case and Width + 2 in the other.
            If Supply.systima_paroxis_index = 0 Then
                sel_pan.Controls.Item("Label39").Left = 596
                temp_gr.DrawLine(New Pen(Color.Black, 3), sel_pan.Controls.Item("Label39").Left, sel_pan.Controls.Item("Label39").Top + 6, sel_pan.Controls.Item("Label39").Left + sel_pan.Controls.Item("Label39").Width - 10, sel_pan.Controls.Item("Label39").Top + 6)
            Else
                sel_pan.Controls.Item("Label39").Left = 568
                temp_gr.DrawLine(New Pen(Color.Black, 3), sel_pan.Controls.Item("Label39").Left, sel_pan.Controls.Item("Label39").Top + 6, sel_pan.Controls.Item("Label39").Left + sel_pan.Controls.Item("Label39").Width + 2, sel_pan.Controls.Item("Label39").Top + 6)
            End If

            ' splitter holds the running circuit number as a Double, because an element can add a
            ' fraction of one circuit, as traced in the loop below.
            Dim splitter As Double
            splitter = 0
            Dim c As Integer
            c = 0
            ' x counts table rows already used on the page being drawn. It only grows for elements
            ' that land on that page, so the first element of each page starts at row 0.
            Dim x As Integer
            x = 0
            Dim lv As Integer
            lv = ListView1.SelectedIndices(0)
            Dim S As Integer
            ' S is the starting page for this board as returned by FindNextPage. An element's page
            ' is S + TESTpage - 1.
            S = FindNextPage(sel_db, 24)
            '
            Dim tmp_arra() As String

            ' The page number is the last space-separated word of the item text, so "Page 7" gives
            ' 7. The implicit String-to-Integer conversion on the next line throws for a
            ' non-numeric word, and the Catch block logs it.
            tmp_arra = Split(ListView1.SelectedItems(0).Text, " ")
            Dim active_page As Integer
            active_page = tmp_arra(tmp_arra.Length - 1)
            '
            temp_gr.DrawString(active_page, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, TextBox156.Left, TextBox156.Top)
            ' Nodes are visited in tree order, and splitter is updated for every non-RCD node,
            ' even one that is not on this page. Circuit numbers therefore continue correctly
            ' across pages.
            For K = 0 To sel_db.Nodes.Count - 1
                ' Nodes whose name starts with "RCD" are skipped entirely: they add nothing to
                ' splitter and take no rows.
                If Not DirectCast(sel_db.Nodes(K), TreeNode).Name.StartsWith("RCD") Then
                    Dim ele As ElectricalOMCommon.element
                    ele = sel_db.Nodes.Item(K)
                    ' Under a switchboard parent, each plain element counts as one whole circuit.
                    ' Under an element parent, the element counts as its type divided by the
                    ' parent's type. For example, a type 1 element under a type 3 parent adds 1/3,
                    ' so three of them add up to one circuit.
                    If CType(ele.Parent, ElectricalOMCommon.db).isSwitchboard = True Then
                        If ele.isFromSplit = False Then
                            splitter = splitter + 1
                        Else
                            If ele.isFirstFromSplit = False Then
                                ' A later member of a split adds type / parentTypeForSplitDB. For
                                ' example, type 1 with parentTypeForSplitDB 3 adds about 0.333.
                                splitter = splitter + ele.type / ele.parentTypeForSplitDB
                            End If
                        End If
                    Else
                        If ele.isFromSplit = False Then
                            splitter = splitter + ele.type / CType(ele.Parent, ElectricalOMCommon.element).type
                        Else
                            If ele.isFirstFromSplit = False Then
                                splitter = splitter + ele.type / ele.parentTypeForSplitDB
                            End If
                        End If
                    End If

                    ' The first member of a split is not counted above. Here the running number is
                    ' reset to type / parentTypeForSplitDB, so numbering restarts for the split
                    ' group. For example, type 3 with parentTypeForSplitDB 3 restarts at 1.
                    If ele.isFirstFromSplit = True Then
                        splitter = ele.type / ele.parentTypeForSplitDB
                    End If


                    ' Only elements on the shown page are drawn and consume rows. For example,
                    ' with S = 4 an element with TESTpage 2 belongs to page 5 and is drawn only
                    ' when active_page is 5.
                    If S + ele.TESTpage - 1 = active_page Then

                        Dim m As Integer = 1
                        Dim isOkForDash = False
                        If ele.type = 3 Then
                            If ele.kind = "1000" Then
                                isOkForDash = True
                            End If
                        Else
                            If ele.kind = "1000" Then
                                isOkForDash = True
                            End If
                        End If


                        For m = 500 To 500
                            Dim upspace As Double
                            ' Row pitch in pixels. A row's y is postYBASE + x * upspace, rounded
                            ' by CInt, which uses banker's rounding. For example, postYBASE 100
                            ' and x = 3 give 170.5, which becomes 170.
                            upspace = 23.5

                            ' TextBox500's location on the panel is used as the left edge and
                            ' first-row y of the drawn column. The control itself is read, not
                            ' changed.
                            Dim postXBASE As Integer = sel_pan.Controls.Item("TextBox" & m).Location.X
                            Dim postYBASE As Integer = sel_pan.Controls.Item("TextBox" & m).Location.Y
                            Dim postW As Integer = sel_pan.Controls.Item("TextBox" & m).Width
                            ' The first element of a split gets a 2-pixel rule across the table
                            ' from x 58 to 738, 6 pixels above its row. The parent's text is
                            ' written vertically in the left or right margin, as set by
                            ' FromSplitDBParentTextDirectionLeft.
                            If ele.isFirstFromSplit = True Then
                                temp_gr.DrawLine(New Pen(Color.Black, 2), 58, CInt(postYBASE + (x * upspace)) - 6, 738, CInt(postYBASE + (x * upspace)) - 6)
                                If ele.FromSplitDBParentTextDirectionLeft Then
                                    temp_gr.DrawString(ele.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 40, CInt(postYBASE + (x * upspace)) - 8, New StringFormat(StringFormatFlags.DirectionVertical))
                                Else
                                    temp_gr.DrawString(ele.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 736, CInt(postYBASE + (x * upspace)) - 8, New StringFormat(StringFormatFlags.DirectionVertical))
                                End If

                            ElseIf ele.isFromSplit And x = 0 And ele.isFirstFromSplit = False Then
                                If ele.FromSplitDBParentTextDirectionLeft Then
                                    temp_gr.DrawString(ele.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 40, CInt(postYBASE + (x * upspace)) - 8, New StringFormat(StringFormatFlags.DirectionVertical))
                                    temp_gr.DrawString("(Συνέχεια)", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 30, CInt(postYBASE + (x * upspace)) - 8, New StringFormat(StringFormatFlags.DirectionVertical))
                                Else
                                    temp_gr.DrawString(ele.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 748, CInt(postYBASE + (x * upspace)) - 8, New StringFormat(StringFormatFlags.DirectionVertical))
                                    temp_gr.DrawString("(Συνέχεια)", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 738, CInt(postYBASE + (x * upspace)) - 8, New StringFormat(StringFormatFlags.DirectionVertical))
                                End If
                            End If
                            If m = 500 Then
                                ' White elements are drawn unless they are spares that printSpare
                                ' rejects. The circuit number comes from Math.Ceiling(splitter -
                                ' 0.1), so 2.333 becomes 3 and exactly 3.0 stays 3. The 0.1 margin
                                ' also absorbs small floating-point excess left by adding
                                ' fractions such as thirds.
                                If ele.Color = Color.White AndAlso Not (CType(ele, TreeNode).Name.StartsWith("Spare") AndAlso printSpare(ele) = False) Then
                                    If ele.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SocketOutlet AndAlso ele.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhases Then
                                        Dim tmp_fnt_sz As Single = 8.0
                                        ' A two-phase socket outlet gets a single label with
                                        ' commas and spaces removed from its phase pair. For
                                        ' example, circuit 4 with "L1, L2" becomes "4/L1L2".
                                        Dim tmp_s = Math.Ceiling(splitter - 0.1) & "/" & ele.TwoPhaseType.Replace(",", "").Replace(" ", "")
                                        temp_gr.DrawString(tmp_s, New Font("Arial", tmp_fnt_sz, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                    Else
                                        ' Other white elements get three labels, L1, L2 and L3, on
                                        ' three consecutive rows starting at row x.
                                        temp_gr.DrawString(Math.Ceiling(splitter - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                        temp_gr.DrawString(Math.Ceiling(splitter - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                        temp_gr.DrawString(Math.Ceiling(splitter - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                    End If
                                ElseIf ele.Color = Color.Sienna Then
                                    If CType(ele, TreeNode).Name.StartsWith("Spare") And printSpare(ele) = True Then
                                        temp_gr.DrawString(Math.Ceiling(splitter - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                    Else
                                        If CType(ele, TreeNode).Name.StartsWith("Spare") = False Then
                                            temp_gr.DrawString(Math.Ceiling(splitter - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                        End If
                                    End If
                                ElseIf ele.Color = Color.Black Then
                                    If CType(ele, TreeNode).Name.StartsWith("Spare") And printSpare(ele) = True Then
                                        temp_gr.DrawString(Math.Ceiling(splitter - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                    Else
                                        If CType(ele, TreeNode).Name.StartsWith("Spare") = False Then
                                            temp_gr.DrawString(Math.Ceiling(splitter - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                        End If
                                    End If
                                ElseIf ele.Color = Color.Gray Then
                                    If CType(ele, TreeNode).Name.StartsWith("Spare") And printSpare(ele) = True Then
                                        temp_gr.DrawString(Math.Ceiling(splitter - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                    Else
                                        If CType(ele, TreeNode).Name.StartsWith("Spare") = False Then
                                            temp_gr.DrawString(Math.Ceiling(splitter - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                        End If
                                    End If
                                End If
                            ElseIf m = 501 Then
                                Dim val = "   -"
                                If Supply.systima_paroxis_index = 0 And isOkForDash = False Then
                                    If CType(ele, TreeNode).Name.StartsWith("Spare") = False Then
                                        val = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(Math.Sqrt(ele.R1 * ele.R1 + ele.X1 * ele.X1) + Math.Sqrt(ele.R2 * ele.R2 + ele.X2 * ele.X2), 2)
                                    End If
                                End If
                                If ele.type = 3 Then
                                    If ele.kind = "11" Or ele.kind = "12" Then
                                        If ele.TwoPhaseType = "L1, L2" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L2, L3" Then
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L1, L3" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        End If
                                    Else
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x + 2) * upspace))
                                    End If
                                Else
                                    temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                End If
                            ElseIf m = 502 Then
                                Dim val = "   -"
                                If isOkForDash = False Then
                                    If CType(ele, TreeNode).Name.StartsWith("Spare") = False Then
                                        val = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(Math.Sqrt(ele.R2 * ele.R2 + ele.X2 * ele.X2), 2)
                                    End If
                                End If
                                If ele.type = 3 Then
                                    If ele.kind = "11" Or ele.kind = "12" Then
                                        If ele.TwoPhaseType = "L1, L2" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L2, L3" Then
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L1, L3" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        End If
                                    Else
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x + 2) * upspace))
                                    End If
                                Else
                                    temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                End If
                            ElseIf m = 503 Then
                                Dim val = "    -"
                                If Supply.systima_paroxis_index = 0 And isOkForDash = False Then
                                    If CType(ele, TreeNode).Name.StartsWith("Spare") = False Then
                                        val = Math.Round(ele.ZsOnEarthFault, 2)
                                    End If
                                End If
                                If ele.type = 3 Then
                                    If ele.kind = "11" Or ele.kind = "12" Then
                                        If ele.TwoPhaseType = "L1, L2" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L2, L3" Then
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L1, L3" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        End If
                                    Else
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x + 2) * upspace))
                                    End If
                                Else
                                    temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                End If
                            ElseIf m = 504 Then
                                Dim val = "   -"
                                Dim tmp As Double
                                If ele.use_rcd = True Then
                                    tmp = ele.IDn_RCD
                                Else
                                    If ele.DeviceInSC.IDn_RCD(ele.DeviceSettings) > 0 And ele.useCPD = True Then
                                        tmp = ele.DeviceInSC.IDn_RCD(ele.DeviceSettings)
                                    Else
                                        tmp = 0
                                    End If
                                End If
                                If tmp > 0 Then
                                    val = tmp
                                End If
                                If ele.type = 3 Then
                                    If ele.kind = "11" Or ele.kind = "12" Then
                                        If ele.TwoPhaseType = "L1, L2" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L2, L3" Then
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L1, L3" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        End If
                                    Else
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x + 2) * upspace))
                                    End If
                                Else
                                    temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                End If
                            ElseIf m = 505 Then
                                Dim val = "   -"
                                If ele.use_rcd = True Then
                                    If ele.DeviceInRCD.RCD_Adjustable Then
                                        val = ele.RCDAdjustableSec * 1000
                                    Else
                                        val = pdFunctions.getRCDTime(ele.DeviceInRCD, ele.Ief, Nothing) * 1000
                                    End If
                                Else
                                    If ele.DeviceInSC.IDn_RCD(ele.DeviceSettings) > 0 And ele.useCPD = True Then
                                        val = pdFunctions.getRCDTime(ele.DeviceInSC, ele.Ief, ele.DeviceSettings) * 1000
                                    End If
                                End If
                                If ele.type = 3 Then
                                    If ele.kind = "11" Or ele.kind = "12" Then
                                        If ele.TwoPhaseType = "L1, L2" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L2, L3" Then
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        ElseIf ele.TwoPhaseType = "L1, L3" Then
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                            temp_gr.DrawString("   -", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                            temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 2) * upspace)))
                                        End If
                                    Else
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + ((x + 1) * upspace)))
                                        temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x + 2) * upspace))
                                    End If
                                Else
                                    temp_gr.DrawString(val, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, postXBASE, CInt(postYBASE + (x * upspace)))
                                End If
                            End If
                        Next

                        ' The row counter advances for every element drawn on the page except
                        ' spares that printSpare rejects. A type 3 two-phase socket outlet takes
                        ' one row, matching its single label. Any other element takes ele.type
                        ' rows, for example three rows for the L1/L2/L3 labels of a type 3
                        ' element.
                        If Not (CType(ele, TreeNode).Name.StartsWith("Spare") And printSpare(ele) = False) Then
                            If ele.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SocketOutlet _
                                AndAlso ele.type = 3 AndAlso ele.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhases Then
                                x = x + 1
                            Else
                                x = x + ele.type
                            End If
                        End If
                    End If

                End If

            Next

            ' The license state adds a large watermark when it contains "DEMO" or "BETA", checked
            ' in that order, so a value containing both gets the DEMO text. The text is a 50-unit
            ' path centred horizontally at Width / 2 and vertically at Height / 1.65, which sits
            ' below the middle: a height of 1100 puts it at about 667.
            If ElectricalOMCommon.Functions.stateVars("LicenseType").Contains("DEMO") Then
                Dim sformat As New StringFormat
                sformat.Alignment = StringAlignment.Center
                sformat.LineAlignment = StringAlignment.Center
                Dim myFont As Font = Me.Font
                Dim gp As New Drawing2D.GraphicsPath
                ' The brush's alpha of 180 makes the grey fill partly transparent, so the table
                ' stays legible beneath it. The path is filled first and then outlined in silver.
                Dim gr As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
                With Panel_99999
                    gp.AddString("Δοκιμαστική άδεια χρήσης", myFont.FontFamily, CInt(myFont.Style), 50, New PointF(.Width / 2, .Height / 1.65), sformat)
                End With
                temp_gr.FillPath(gr, gp)
                temp_gr.DrawPath(Pens.Silver, gp)
            ElseIf ElectricalOMCommon.Functions.stateVars("LicenseType").Contains("BETA") Then
                Dim sformat As New StringFormat
                sformat.Alignment = StringAlignment.Center
                sformat.LineAlignment = StringAlignment.Center
                Dim myFont As Font = Me.Font
                Dim gp As New Drawing2D.GraphicsPath
                Dim gr As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
                With Panel_99999
                    gp.AddString("Beta Testing", myFont.FontFamily, CInt(myFont.Style), 50, New PointF(.Width / 2, .Height / 1.65), sformat)
                End With
                temp_gr.FillPath(gr, gp)
                temp_gr.DrawPath(Pens.Silver, gp)
            End If

            under_paint = False
            ' The old background is disposed only when it is not the template. Disposing
            ' Panel_99999's image would break the copy taken by the next repaint. The swap comes
            ' last, so a failure earlier leaves the panel's previous image in place.
            Dim oldImage As Image = sel_pan.BackgroundImage
            sel_pan.BackgroundImage = im_temp
            If oldImage IsNot Nothing AndAlso oldImage IsNot Panel_99999.BackgroundImage Then oldImage.Dispose()
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so callers see no error.
            ElectricalOMCommon.Functions.WriteToErrorLogPlanDesign(ex.Message, ex.StackTrace)
        Finally
            ' temp_gr is released on every path, including the early exit and any failure.
            If temp_gr IsNot Nothing Then temp_gr.Dispose()
        End Try
    End Sub

End Class
