' Sizes and builds the hidden, numbered page panels for a board's schedule and works out two
' board-level figures. CreateExtraPanels and CreateExtraPanelsMain share one page-counting rule:
' each row-taking node adds its row count, and a page closes when the running count reaches the
' current limit. The first page uses page_limits_other and later pages use page_limits_extra. One
' copied panel is then made per page from the Panel_999 (first page) or Panel_9999 (later pages)
' template and added to SplitContainer1.Panel2. CalcTotalDF folds diversity factors into the totDF
' field recursively, and getIkanotitaVrixikyklosis reports the highest kA rating among a board's
' outgoing ways.
Imports DevExpress.Spreadsheet
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports ElectricalOM.Electrical2OMeditionFunctions
Imports ElectricalOM.newGDB
Imports ElectricalOM.SpreadSheetControler
Imports ElectricalOM.Tree
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Tree

Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Multiplies the totDF field in place rather than returning a value, so the caller must seed
    ''' totDF (for example with 1) before the first call. A later call without reseeding keeps
    ''' compounding onto the old product.
    ''' </summary>
    Private Function CalcTotalDF(ByVal db As db)
        ' Type 1 boards use their single df. Any other type uses the mean of the three phase
        ' factors, e.g. 0.8, 0.9 and 1.0 give 0.9.
        If db.type = 1 Then
            totDF *= db.df
        Else
            totDF *= (db.DF_L1 + db.DF_L2 + db.DF_L3) / 3
        End If
        ' Only group children are descended into, so their factors multiply into the same running
        ' product; final circuits contribute nothing here.
        For Each e As TreeNode In db.Nodes
            If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.group Then
                CalcTotalDF(e)
            End If
        Next
        ' The result is always 0; the useful output is the side effect on totDF.
        Return 0
    End Function
    ''' <summary>
    ''' Rebuilds the per-page panels for one board: removes the previous set, counts pages from the
    ''' board's child nodes, then clones one template panel per page into Panel2 and DynamicPanels.
    ''' </summary>
    Private Sub CreateExtraPanels(ByVal db As db)
        Dim max As Integer
        ' The list and the Panel2 controls are both cleared so that DynamicPanels only holds
        ' panels created by this call.
        DynamicPanels.Clear()
        ' The loop enumerates a ToList copy because disposing a WinForms control removes it from
        ' its parent's Controls collection, which would break a live enumeration.
        For Each c As Control In SplitContainer1.Panel2.Controls.Cast(Of Control)().ToList()
            If (c.Name.Contains("Dynamic")) Then
                c.Dispose()

            End If
        Next
        ' The first page gets page_limits_other; once a page break happens, max switches to
        ' page_limits_extra for every following page.
        max = page_limits_other
        Dim rows As Integer = 0
        Dim total_pages As Integer = 1
        ' Both branches apply the same counting. The non-switchboard branch enumerates nodes as
        ' TreeNode and casts each one to element where it needs type and TypeElement.
        If db.isSwitchboard = True Then
            Dim rows_after As Integer = 0
            For Each e As element In db.Nodes
                ' Only final circuits, groups and nodes whose name starts with "Spare" take rows;
                ' other nodes still reach the page-break check below without adding to rows_after.
                If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.final_circuit Or e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.group Or e.Name.StartsWith("Spare") Then
                    Dim row_multiplier As Integer = e.type
                    ' A row count of 3 normally means three schedule rows, but a final circuit set
                    ' to _3Phases is printed on one row.
                    If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.final_circuit AndAlso row_multiplier = 3 AndAlso e.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings._3Phases Then
                        row_multiplier = 1
                    End If
                    ' Spares add rows only when printSpare approves them. Non-spare nodes always
                    ' add their row count.
                    If e.Name.StartsWith("Spare") And printSpare(e) Then
                        rows += row_multiplier
                        rows_after += row_multiplier
                    ElseIf Not e.Name.StartsWith("Spare") Then
                        rows += row_multiplier
                        rows_after += row_multiplier
                    End If
                    ' A three-row entry is kept together: if adding it overflows the page, it
                    ' moves whole to a new page. With max 10 and rows_after 9, adding 3 gives 12,
                    ' a new page starts, and rows_after becomes 3.
                    If row_multiplier = 3 Then
                        If rows_after > max Then
                            ' Breaks are never opened at the first node or the last node (Index 0
                            ' or Count - 1), so an overflow on either of those stays on the
                            ' current page.
                            If e.Index > 0 AndAlso e.Index < db.Nodes.Count - 1 Then
                                rows += max - (rows_after - 3)
                                max = page_limits_extra

                                rows_after = 3
                                total_pages += 1
                            End If

                        End If
                    End If
                End If
                ' An exact fill also closes the page. With max 10, reaching rows_after 10 adds a
                ' page and restarts the count at 0, so the next row lands on the new page.
                If rows_after >= max Then
                    If e.Index > 0 AndAlso e.Index < db.Nodes.Count - 1 Then
                        max = page_limits_extra

                        rows_after = 0
                        total_pages += 1
                    End If

                End If

            Next
            ' From here rows holds the page count, so the loop below creates exactly total_pages
            ' panels, at least one even for a board with no rows.
            rows = total_pages
        Else
            Dim rows_after As Integer = 0
            For Each e As TreeNode In db.Nodes
                If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.final_circuit Or e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.group Or e.Name.StartsWith("Spare") Then
                    Dim row_multiplier As Integer = DirectCast(e, element).type
                    If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.final_circuit AndAlso row_multiplier = 3 AndAlso DirectCast(e, element).TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings._3Phases Then
                        row_multiplier = 1
                    End If
                    If e.Name.StartsWith("Spare") And printSpare(e) Then
                        rows += row_multiplier
                        rows_after += row_multiplier
                    ElseIf Not e.Name.StartsWith("Spare") Then
                        rows += row_multiplier
                        rows_after += row_multiplier
                    End If
                    If row_multiplier = 3 Then
                        If rows_after > max Then
                            If e.Index > 0 AndAlso e.Index < db.Nodes.Count - 1 Then
                                rows += max - (rows_after - 3)
                                max = page_limits_extra

                                rows_after = 3
                                total_pages += 1
                            End If

                        End If
                    End If
                End If
                If rows_after >= max Then
                    If e.Index > 0 AndAlso e.Index < db.Nodes.Count - 1 Then
                        max = page_limits_extra

                        rows_after = 0
                        total_pages += 1
                    End If

                End If



            Next
            rows = total_pages
        End If


        Dim counter As Integer = 0

        While (counter < rows)
            Dim b As Panel
            ' Page 0 is cloned from Panel_999 and every later page from Panel_9999, because the
            ' first page layout differs from continuation pages.
            If counter = 0 Then
                b = Panel_999
            Else
                b = Panel_9999
            End If
            Dim new_pan As Panel = New Panel()

            ' The "Dynamic" prefix is what the cleanup loop above matches on; the board name and
            ' counter make each page's name distinct.
            new_pan.Name = "Dynamic_" & b.Name & "_" & counter & "_" & db.Name
            new_pan.Size = b.Size
            new_pan.Location = b.Location
            new_pan.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            new_pan.BackgroundImageLayout = b.BackgroundImageLayout
            new_pan.BackColor = Color.White
            new_pan.BorderStyle = BorderStyle.FixedSingle
            new_pan.Tag = 0
            ' Panels start hidden with Tag 0, sharing the template's location, so they stack on
            ' top of each other in Panel2.
            new_pan.Visible = False

            ' Children are matched by their ToString text and only TextBox, CheckBox and Label are
            ' recreated. Any other control type in the template is not copied.
            For Each e As Control In b.Controls


                ' Copies take the template's name, position, size and visibility but not its text,
                ' so every page panel holds empty fields with the same names as the template.
                If e.ToString.Contains("TextBox") Then
                    Dim new_txt As TextBox = New TextBox()
                    new_txt.Visible = e.Visible
                    new_txt.BackColor = e.BackColor
                    new_txt.Name = e.Name
                    new_txt.Location = e.Location
                    new_txt.BorderStyle = BorderStyle.None
                    new_txt.Size = e.Size
                    new_pan.Controls.Add(new_txt)
                ElseIf e.ToString.Contains("CheckBox") Then


                    Dim new_chk As CheckBox = New CheckBox()

                    new_chk.Name = e.Name

                    new_chk.Location = e.Location

                    new_chk.Visible = e.Visible

                    ' Check boxes are cleared of captions and keep the template's Enabled state,
                    ' so a disabled template box stays disabled on every page.
                    new_chk.Text = ""
                    new_chk.Size = e.Size
                    new_chk.BackColor = Color.White
                    new_chk.FlatStyle = FlatStyle.Flat

                    new_chk.Enabled = e.Enabled


                    new_pan.Controls.Add(new_chk)
                ElseIf e.ToString.Contains("Label") Then
                    Dim new_lbl As Label = New Label()

                    new_lbl.Name = e.Name

                    new_lbl.Location = e.Location

                    new_lbl.Visible = e.Visible

                    new_lbl.Size = e.Size
                    new_lbl.BackColor = Color.White
                    new_pan.Controls.Add(new_lbl)

                End If


            Next
            ' Each panel is recorded in DynamicPanels in page order before being placed in Panel2,
            ' so the list index equals the page counter.
            DynamicPanels.Add(new_pan)
            SplitContainer1.Panel2.Controls.Add(new_pan)

            counter += 1

        End While


    End Sub
    ''' <summary>
    ''' Same page counting and cloning as CreateExtraPanels, but driven by MainsInFirstPage and
    ''' stored in DynamicPanelsMain.
    ''' </summary>
    Private Sub CreateExtraPanelsMain()
        Dim max As Integer

        ' Panels named with "MainDyn" do not contain "Dynamic", so this cleanup and the one in
        ' CreateExtraPanels leave each other's panels alone.
        DynamicPanelsMain.Clear()
        For Each c As Control In SplitContainer1.Panel2.Controls.Cast(Of Control)().ToList()
            If (c.Name.Contains("MainDyn")) Then
                c.Dispose()

            End If
        Next
        max = page_limits_other
        Dim rows As Integer = 0
        Dim total_pages As Integer = 1
        ' The switchboard choice comes from the first node of new_main.ActiveSupply. That node
        ' must exist and must be a db, or the cast fails.
        If CType(new_main.ActiveSupply.Nodes(0), db).isSwitchboard = True Then
            Dim rows_after As Integer = 0
            For Each e As element In MainsInFirstPage
                If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.final_circuit Or e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.group Or e.Name.StartsWith("Spare") Then
                    Dim row_multiplier As Integer = e.type
                    If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.final_circuit AndAlso row_multiplier = 3 AndAlso e.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings._3Phases Then
                        row_multiplier = 1
                    End If
                    If e.Name.StartsWith("Spare") And printSpare(e) Then
                        rows += row_multiplier
                        rows_after += row_multiplier
                    ElseIf Not e.Name.StartsWith("Spare") Then
                        rows += row_multiplier
                        rows_after += row_multiplier
                    End If
                    If row_multiplier = 3 Then
                        If rows_after > max Then
                            ' The boundary test compares the node's own Index against the
                            ' MainsInFirstPage count rather than against the node's parent
                            ' collection.
                            If e.Index > 0 AndAlso e.Index < MainsInFirstPage.Count - 1 Then
                                rows += max - (rows_after - 3)
                                max = page_limits_extra

                                rows_after = 3
                                total_pages += 1
                            End If

                        End If
                    End If
                End If
                If rows_after >= max Then
                    If e.Index > 0 AndAlso e.Index < MainsInFirstPage.Count - 1 Then
                        max = page_limits_extra

                        rows_after = 0
                        total_pages += 1
                    End If

                End If

            Next
            ' As in CreateExtraPanels, rows becomes the page count and sets how many panels are
            ' cloned.
            rows = total_pages
        Else
            Dim rows_after As Integer = 0
            For Each e As element In MainsInFirstPage
                If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.final_circuit Or e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.group Or e.Name.StartsWith("Spare") Then
                    Dim row_multiplier As Integer = e.type
                    If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.final_circuit AndAlso row_multiplier = 3 AndAlso e.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings._3Phases Then
                        row_multiplier = 1
                    End If
                    If e.Name.StartsWith("Spare") And printSpare(e) Then
                        rows += row_multiplier
                        rows_after += row_multiplier
                    ElseIf Not e.Name.StartsWith("Spare") Then
                        rows += row_multiplier
                        rows_after += row_multiplier
                    End If

                    If row_multiplier = 3 Then
                        If rows_after > max Then
                            If e.Index > 0 AndAlso e.Index < MainsInFirstPage.Count - 1 Then
                                rows += max - (rows_after - 3)
                                max = page_limits_extra

                                rows_after = 3
                                total_pages += 1
                            End If

                        End If
                    End If
                End If

                If rows_after >= max Then
                    If e.Index > 0 AndAlso e.Index < MainsInFirstPage.Count - 1 Then
                        max = page_limits_extra

                        rows_after = 0
                        total_pages += 1
                    End If

                End If
            Next
            rows = total_pages
        End If

        Dim counter As Integer = 0

        While (counter < rows)
            Dim b As Panel
            If counter = 0 Then
                b = Panel_999
            Else
                b = Panel_9999
            End If
            Dim new_pan As Panel = New Panel()

            ' The counter is used twice in the name; the "MainDyn" prefix is what the cleanup at
            ' the top of this method relies on.
            new_pan.Name = "MainDyn_" & b.Name & "_" & counter & "_" & counter
            new_pan.Size = b.Size
            new_pan.Location = b.Location
            new_pan.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            new_pan.BackgroundImageLayout = b.BackgroundImageLayout
            new_pan.BackColor = Color.White
            new_pan.BorderStyle = BorderStyle.FixedSingle
            new_pan.Tag = 0
            new_pan.Visible = False

            For Each e As Control In b.Controls


                If e.ToString.Contains("TextBox") Then
                    Dim new_txt As TextBox = New TextBox()
                    new_txt.Visible = e.Visible
                    new_txt.BackColor = e.BackColor
                    new_txt.Name = e.Name
                    new_txt.Location = e.Location
                    new_txt.BorderStyle = BorderStyle.None
                    new_txt.Size = e.Size
                    new_pan.Controls.Add(new_txt)
                ElseIf e.ToString.Contains("CheckBox") Then


                    Dim new_chk As CheckBox = New CheckBox()

                    new_chk.Name = e.Name

                    new_chk.Location = e.Location

                    new_chk.Visible = e.Visible

                    new_chk.Text = ""
                    new_chk.Size = e.Size
                    new_chk.BackColor = Color.White
                    new_chk.FlatStyle = FlatStyle.Flat

                    new_chk.Enabled = e.Enabled


                    new_pan.Controls.Add(new_chk)
                ElseIf e.ToString.Contains("Label") Then
                    Dim new_lbl As Label = New Label()

                    new_lbl.Name = e.Name

                    new_lbl.Location = e.Location

                    new_lbl.Visible = e.Visible

                    new_lbl.Size = e.Size
                    new_lbl.BackColor = Color.White
                    new_pan.Controls.Add(new_lbl)

                End If


            Next
            DynamicPanelsMain.Add(new_pan)
            SplitContainer1.Panel2.Controls.Add(new_pan)

            counter += 1

        End While


    End Sub
    ''' <summary>
    ''' Returns, as text, the largest protection_KA among the board's final circuits and groups,
    ''' leaving out SPD ways. If none gives a nonzero value, it falls back to the board's own
    ''' rating.
    ''' </summary>
    Private Function getIkanotitaVrixikyklosis(ByVal db As db) As String
        Dim lcap As New ArrayList()
        Dim protection_KA_max As Double = 0

        ' Only direct children are examined; ways inside groups are not visited.
        For Each e As TreeNode In db.Nodes
            If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.final_circuit OrElse e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.group Then
                Dim m As element = e
                ' SPD entries are left out so that their ratings do not take part in the maximum.
                If Not m.SPD Then
                    ' Zero doubles as "nothing found yet", so a way rated 0 is treated the same as
                    ' having no way. Ways rated 6, 10 and 4.5 give 10.
                    If protection_KA_max = 0 Then
                        protection_KA_max = m.protection_KA
                    Else
                        If m.protection_KA > protection_KA_max Then
                            protection_KA_max = m.protection_KA
                        End If
                    End If

                End If

            End If
        Next
        ' When no way supplies a rating, the incomer's ultimate short-circuit kA is used if
        ' useIncomerSC is set, otherwise the board's own protection_KA.
        If protection_KA_max = 0 Then
            If db.useIncomerSC Then
                protection_KA_max = db.IncomerSCUltimeate_kA
            Else
                protection_KA_max = db.protection_KA
            End If
        End If

        ' The value is rounded to two decimals by myRound and formatted with the current culture,
        ' so the decimal separator follows the machine settings.
        Return myRound(protection_KA_max, 2).ToString
    End Function


End Class
