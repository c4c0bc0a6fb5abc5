' Works over a db node's children in three ways: it multiplies their demand factors into the
' shared field totDF, recursing through subcategories; it works out how many copies of a prototype
' panel their rows need and creates those copies, hidden, with cloned text boxes, check boxes and
' labels; and it finds their lowest protection_KA value as a rounded string. Created panels are
' kept in DynamicPanels and in SplitContainer1.Panel2, and their "Dynamic_" name prefix lets the
' next CreateExtraPanels call find and dispose them.
Imports ElectricalOMCommon
Imports System.Linq

Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When this panel is the prototype passed to CreateExtraPanels, each copy holds 24 rows
    ''' instead of 21.
    ''' </summary>
    Friend WithEvents Panel_99999 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Multiplies into totDF instead of returning a value, so the value totDF holds before the
    ''' first call scales the whole product.
    ''' </summary>
    Private Function CalcTotalDF(ByVal db As db)
        If db.type = 1 Then
            totDF *= db.df
        Else
            ' Non-type-1 nodes use the mean of the three phase factors; for example 0.6, 0.9 and
            ' 0.9 give 0.8.
            totDF *= (db.DF_L1 + db.DF_L2 + db.DF_L3) / 3
        End If
        ' Only subcategory children recurse; element children add no factor of their own.
        For Each node As Tree.TreeNode In db.Nodes
            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubCategory Then
                CalcTotalDF(node)
            End If
        Next

        Return 0
    End Function

    Private Function CreateExtraPanels(ByVal db As db, ProtoType As Panel)

        DynamicPanels.Clear()

        ' The controls are copied to a list first, because disposing a control removes it from the
        ' collection being looped over.
        For Each ctrl As Control In SplitContainer1.Panel2.Controls.Cast(Of Control)().ToList()
            If ctrl.Name.Contains("Dynamic") Then
                ctrl.Dispose()
            End If
        Next

        Dim max_elmn_in_panel As Integer = 21
        If ProtoType.Name = "Panel_99999" Then
            max_elmn_in_panel = 24


        ElseIf ProtoType.Name = "Panel_9999999" Then
            max_elmn_in_panel = 9
        Else
            max_elmn_in_panel = 21
        End If

        Dim num_of_panels As Integer = 0
        If db.isSwitchboard Then
            Dim line_cnt As Integer = 0

            For Each element As ElectricalOMCommon.element In db.Nodes
                If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubCategory Or
                        element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or
                        element.Name.StartsWith("Spare") Then
                    ' cst is the number of rows the child takes up in a panel.
                    Dim cst As Integer = element.type

                    If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
                        ' A type-3 element whose three-phase setting is L1_L2_L3 takes only one
                        ' row.
                        If cst = 3 Then
                            If element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.L1_L2_L3 Then
                                cst = 1
                            End If
                        End If
                    End If

                    ' Spare children are counted only when printSpare allows them; all other
                    ' children are always counted.
                    If element.Name.StartsWith("Spare") And printSpare(element) Then

                        num_of_panels += cst
                        line_cnt += cst
                    ElseIf Not element.Name.StartsWith("Spare") Then
                        num_of_panels += cst
                        line_cnt += cst
                    End If

                    ' A three-row child may not straddle two panels. With 21 rows per panel and
                    ' line_cnt at 20, adding 3 gives 23, so 21 - 20 = 1 padding row is added to
                    ' the total and the child opens the next panel with line_cnt = 3.
                    If cst = 3 Then
                        If line_cnt > max_elmn_in_panel Then
                            num_of_panels += max_elmn_in_panel - (line_cnt - 3)

                            line_cnt = 3
                        End If
                    End If

                End If
                ' Resetting at a full panel keeps line_cnt as the row position within the current
                ' panel.
                If line_cnt >= max_elmn_in_panel Then
                    line_cnt = 0
                End If

            Next
            ' The total row count, padding included, is rounded up to whole panels; for example 43
            ' rows at 21 per panel give 3 panels.
            num_of_panels = Math.Ceiling(num_of_panels / max_elmn_in_panel)
        Else
            ' Same counting as the switchboard branch, but each node is cast to element before its
            ' type and setting are read.
            Dim line_cnt As Integer = 0
            For Each element As Tree.TreeNode In db.Nodes
                If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubCategory Or
                        element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or
                        element.Name.StartsWith("Spare") Then
                    Dim cst As Integer = CType(element, ElectricalOMCommon.element).type

                    If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
                        If cst = 3 Then
                            If CType(element, ElectricalOMCommon.element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.L1_L2_L3 Then
                                cst = 1
                            End If
                        End If
                    End If

                    If element.Name.StartsWith("Spare") And printSpare(element) Then

                        num_of_panels += cst
                        line_cnt += cst
                    ElseIf Not element.Name.StartsWith("Spare") Then
                        num_of_panels += cst
                        line_cnt += cst
                    End If

                    If cst = 3 Then
                        If line_cnt > max_elmn_in_panel Then
                            num_of_panels += max_elmn_in_panel - (line_cnt - 3)

                            line_cnt = 3
                        End If
                    End If

                End If
                If line_cnt >= max_elmn_in_panel Then
                    line_cnt = 0
                End If

            Next
            num_of_panels = Math.Ceiling(num_of_panels / max_elmn_in_panel)
        End If

        Dim i As Integer = 0


        For i = 0 To num_of_panels - 1
            Dim panel As New Panel

            ' The "Dynamic_" prefix is what the disposal loop at the start of this method matches,
            ' and the index and db name keep the names distinct.
            panel.Name = "Dynamic_" & ProtoType.Name & "_" & i & "_" & db.Name

            panel.Size = ProtoType.Size

            ' Every copy sits at the prototype's location and starts hidden.
            panel.Location = ProtoType.Location

            panel.BorderStyle = BorderStyle.Fixed3D
            panel.BackgroundImageLayout = ProtoType.BackgroundImageLayout
            panel.BackColor = Color.White
            panel.BorderStyle = BorderStyle.FixedSingle

            panel.Tag = 0

            panel.Visible = False
            Dim act_ctrl As Control
            For Each act_ctrl In ProtoType.Controls

                ' The control kind is picked by substring on ToString, and the first branch that
                ' matches wins; text boxes are cloned with no border.
                If act_ctrl.ToString.Contains("TextBox") Then

                    Dim txtbox As New TextBox

                    txtbox.Visible = act_ctrl.Visible
                    txtbox.BackColor = act_ctrl.BackColor

                    txtbox.Name = act_ctrl.Name
                    txtbox.Location = act_ctrl.Location
                    txtbox.BorderStyle = BorderStyle.None
                    txtbox.Size = act_ctrl.Size
                    panel.Controls.Add(txtbox)


                ElseIf act_ctrl.ToString.Contains("CheckBox") Then
                    Dim chkbox As New CheckBox

                    chkbox.Name = act_ctrl.Name
                    chkbox.Location = act_ctrl.Location
                    chkbox.Visible = act_ctrl.Visible
                    chkbox.Text = ""
                    chkbox.Size = act_ctrl.Size
                    chkbox.BackColor = Color.White
                    chkbox.FlatStyle = FlatStyle.Flat
                    chkbox.Enabled = act_ctrl.Enabled
                    panel.Controls.Add(chkbox)

                ElseIf act_ctrl.ToString.Contains("Label") Then
                    Dim Lbl As New Label
                    Lbl.Name = act_ctrl.Name
                    Lbl.Location = act_ctrl.Location
                    Lbl.Visible = act_ctrl.Visible
                    Lbl.Size = act_ctrl.Size
                    Lbl.BackColor = Color.White
                    panel.Controls.Add(Lbl)

                End If

            Next

            ' Adding the panel to both DynamicPanels and the split container's second panel lets
            ' later code reach it through either.
            DynamicPanels.Add(panel)
            SplitContainer1.Panel2.Controls.Add(panel)

        Next

        Return 0
    End Function

    Private Function getIkanotitaVrixikyklosis(ByVal db As db) As String

        Dim unique_ikan As New ArrayList
        Dim min_kaa As Double = 0
        For Each el As Tree.TreeNode In db.Nodes
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubCategory Then
                Dim e As ElectricalOMCommon.element = el
                ' A value of zero means no minimum has been stored yet, so the next child's rating
                ' replaces it.
                If min_kaa = 0 Then
                    min_kaa = e.protection_KA
                Else
                    If e.protection_KA < min_kaa Then
                        min_kaa = e.protection_KA
                    End If
                End If
            End If
        Next
        ' The smallest rating is rounded to two decimals; a node with no element or subcategory
        ' children returns the rounded zero.
        Return Electrical2OMeditionFunctions.myRound(min_kaa, 2).ToString
    End Function

End Class
