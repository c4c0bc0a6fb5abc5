' Edits a tree of cable data, in which category nodes hold cables, cables hold installation phase
' nodes, phase nodes hold installation method category nodes, and those hold installation nodes,
' with each node's ExtendedTag carrying the model object for its level. Selecting a node loads
' that object into the grids and combo boxes, and the save buttons copy grid rows back into the
' selected object. Two flags, UnderSelect and underCoreDataFill, mute the change handlers while
' controls are filled from code, so that loading never writes back into the model. Save buttons
' turn red when a grid edit is not yet saved.
Imports ElectricalOMCommon.Data.Cable
Imports ElectricalOMCommon.Data.Cable.CableInstallation
Imports ElectricalOMCommon.Tree

Namespace Data.Cables
Public Class EditCables

    Private Sub EditCables_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Fixing the culture to a dot decimal separator makes IsNumeric and the late-bound number
        ' conversions in the grid handlers read values such as "2.5" the same way on every
        ' machine.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."

        ' Items are added in the order Enum.GetValues returns, and later code casts a combo's
        ' SelectedIndex straight to the enum, so that mapping holds only while each enum's values
        ' run from zero without gaps.
        For Each tEnum As [Enum] In [Enum].GetValues(GetType(EnumCoresType))
            ComboBoxCoresType.Items.Add(Functions.GetPropertyDescription(tEnum))
        Next
        For Each tEnum As [Enum] In [Enum].GetValues(GetType(EnumConductorMaterial))
            ComboBoxMaterial.Items.Add(Functions.GetPropertyDescription(tEnum))
        Next
        For Each tEnum As [Enum] In [Enum].GetValues(GetType(EnumCableInsulation))
            ComboBoxInsulation.Items.Add(Functions.GetPropertyDescription(tEnum))
        Next
        For Each tEnum As [Enum] In [Enum].GetValues(GetType(EnumSheathType))
            ComboBoxSheath.Items.Add(Functions.GetPropertyDescription(tEnum))
        Next
        For Each tEnum As [Enum] In [Enum].GetValues(GetType(CableInstallation.EnumInstallationPhase))
            ComboBoxInstallationPhase.Items.Add(Functions.GetPropertyDescription(tEnum))
        Next
    End Sub


    Private Sub AddCategoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddCategoryToolStripMenuItem.Click
        ' Each new category becomes a new root node, named from its description and tagged with
        ' the category object.
        Dim tCat As New CableCategory("BS 7671:2008")
        CType(TreeView1.Nodes.Add(tCat.Description), TreeNode).ExtendedTag = tCat

    End Sub

    ''' <summary>
    ''' The selected node must be a category node, because its tag is cast to CableCategory to build
    ''' the cable; any other selection makes the cast fail.
    ''' </summary>
    Private Sub AddCableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddCableToolStripMenuItem.Click
        Dim tNode As TreeNode = TreeView1.SelectedNode.Nodes.Add("Cable")
        Dim tCable As New Cable(CType(CType(TreeView1.SelectedNode, TreeNode).ExtendedTag, CableCategory))
        tNode.ExtendedTag = tCable
    End Sub

    ''' <summary>
    ''' Reassigns the selected installation's method and, when the new method belongs to another
    ''' category, moves the node under the matching category node in the same phase. For example, an
    ''' installation under category A changed to a method of B is detached, appended under an
    ''' existing or new B node, and A is removed if that left it with no children.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim tfrm As New EditInstallationMethods
        If tfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBoxInstallationMethod.Text = tfrm.SelectedMethod.CategoryDescription & " - " & tfrm.SelectedMethod.Description

            Dim tInstall As CableInstallation = CType(CType(TreeView1.SelectedNode, TreeNode).ExtendedTag, CableInstallation)
            tInstall.InstallationMethod = tfrm.SelectedMethod
            TreeView1.SelectedNode.Text = tInstall.InstallationMethod.Description
            If TreeView1.SelectedNode.Parent.Text <> tInstall.InstallationMethod.CategoryDescription Then
                ' The installation node sits two levels below its phase node, so Parent.Parent is
                ' the phase and Parent is the old category holder.
                Dim tPhasesNode As TreeNode = CType(TreeView1.SelectedNode.Parent.Parent, TreeNode)
                Dim tMethodsHolderNode As TreeNode = CType(TreeView1.SelectedNode.Parent, TreeNode)
                Dim tInstNode As TreeNode = CType(TreeView1.SelectedNode, TreeNode)
                ' Removing the node first lets it be re-added under the target category, and the
                ' old holder's child count afterwards shows whether it is now empty.
                tInstNode.Remove()

                Dim tCatNode As TreeNode = Nothing
                For Each tCat As TreeNode In tPhasesNode.Nodes
                    If tCat.Text = tInstall.InstallationMethod.CategoryDescription Then
                        tCatNode = tCat
                        Exit For
                    End If
                Next
                If tCatNode Is Nothing Then
                    tCatNode = tPhasesNode.Nodes.Add(tInstall.InstallationMethod.CategoryDescription)
                    tCatNode.ExtendedTag = tInstall.InstallationMethod.Category
                End If

                tCatNode.Nodes.Add(tInstNode)

                If tMethodsHolderNode.Nodes.Count = 0 Then
                    tMethodsHolderNode.Remove()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right-clicking selects the node under the pointer so the context menu actions work on it;
    ''' over empty space GetNodeAt gives Nothing and the selection is cleared.
    ''' </summary>
    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim tNode As TreeNode = CType(TreeView1.GetNodeAt(e.Location), TreeNode)
            TreeView1.SelectedNode = tNode

        End If
    End Sub

    ''' <summary>
    ''' Expects a cable node to be selected. The phase child is found by its tag, the combo's phase
    ''' index, or created with the phase description as its text, then the category child is found
    ''' or created, and the new installation node goes under it.
    ''' </summary>
    Private Sub ButtonAddInstallation_Click(sender As Object, e As EventArgs) Handles ButtonAddNewInstallation.Click
        Dim tfrm As New EditInstallationMethods
        If tfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim tInstallationHolder As TreeNode = TreeView1.SelectedNode
            Dim tInstallationNode As TreeNode = Nothing
            For Each tNode As TreeNode In tInstallationHolder.Nodes
                If tNode.ExtendedTag = ComboBoxInstallationPhase.SelectedIndex Then
                    tInstallationNode = tNode
                    Exit For
                End If
            Next
            If tInstallationNode Is Nothing Then
                tInstallationNode = tInstallationHolder.Nodes.Add(ComboBoxInstallationPhase.SelectedItem)
                tInstallationNode.ExtendedTag = ComboBoxInstallationPhase.SelectedIndex
            End If

            Dim tCatNode As TreeNode = Nothing
            For Each tNode As TreeNode In tInstallationNode.Nodes
                ' Category nodes are matched by the Description of their tagged category, while
                ' Button1_Click matches them by node text.
                If tNode.ExtendedTag.Description = tfrm.SelectedMethod.CategoryDescription Then
                    tCatNode = tNode
                    Exit For
                End If
            Next
            If tCatNode Is Nothing Then
                tCatNode = tInstallationNode.Nodes.Add(tfrm.SelectedMethod.CategoryDescription)
                tCatNode.ExtendedTag = tfrm.SelectedMethod.Category
            End If

            Dim tInst As TreeNode = tCatNode.Nodes.Add(tfrm.SelectedMethod.Description)
            Dim tCable As Cable = CType(tInstallationHolder.ExtendedTag, Cable)
            tInst.ExtendedTag = New CableInstallation(CType(ComboBoxInstallationPhase.SelectedIndex, CableInstallation.EnumInstallationPhase), tCable, tfrm.SelectedMethod)
        End If
    End Sub

    ''' <summary>
    ''' Any empty or non-numeric entry is replaced by 0. That assignment raises this event again,
    ''' but 0 passes the checks, so the second pass only marks the save button red.
    ''' </summary>
    Private Sub DataGridViewCableValues_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewCableValues.CellValueChanged
        If Not UnderSelect Then
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim tCell As DataGridViewCell = DataGridViewCableValues.Rows(e.RowIndex).Cells(e.ColumnIndex)
                Dim tFail As Boolean = False
                If tCell.Value Is Nothing Then
                    tFail = True
                Else
                    If tCell.Value.ToString.Length = 0 Then
                        tFail = True
                    Else
                        If IsNumeric(tCell.Value) = False Then
                            tFail = True
                        End If
                    End If
                End If
                If tFail = True Then
                    tCell.Value = 0
                End If
                ButtonSaveCableValues.ForeColor = Color.Red
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the installation's values wholesale with one CableValue per grid row, in column
    ''' order size, It, R, X, then clears the unsaved marker.
    ''' </summary>
    Private Sub ButtonSaveCableValues_Click(sender As Object, e As EventArgs) Handles ButtonSaveCableValues.Click
        Dim tInstallation As CableInstallation = CType(CType(TreeView1.SelectedNode, TreeNode).ExtendedTag, CableInstallation)
        tInstallation.CableValues.Clear()
        For Each tRow As DataGridViewRow In DataGridViewCableValues.Rows
            Dim tValue As New CableValue
            tValue.Size = tRow.Cells(0).Value
            tValue.It = tRow.Cells(1).Value
            tValue.R = tRow.Cells(2).Value
            tValue.X = tRow.Cells(3).Value
            tInstallation.CableValues.Add(tValue)
        Next
        ButtonSaveCableValues.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Set only while AfterSelect fills controls, so the grid and sheath combo handlers skip
    ''' validation and model updates for values the code itself writes.
    ''' </summary>
    Dim UnderSelect As Boolean = False

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        UnderSelect = True
        If TreeView1.SelectedNode IsNot Nothing Then
            ' Installation nodes load their phase from the phase node's integer tag two levels up
            ' and rebuild the values grid from the stored list.
            If TypeOf (CType(TreeView1.SelectedNode, TreeNode).ExtendedTag) Is CableInstallation Then

                ComboBoxInstallationPhase.SelectedIndex = CType(CType(TreeView1.SelectedNode.Parent.Parent, TreeNode).ExtendedTag, Integer)
                TextBoxInstallationMethod.Text = TreeView1.SelectedNode.Parent.Text & " - " & TreeView1.SelectedNode.Text


                DataGridViewCableValues.Rows.Clear()
                Dim tInstallation As CableInstallation = CType(CType(TreeView1.SelectedNode, TreeNode).ExtendedTag, CableInstallation)

                For Each tCableValue As CableValue In tInstallation.CableValues
                    Dim tValues() As Object = New Object() {tCableValue.Size, tCableValue.It, tCableValue.R, tCableValue.X}
                    DataGridViewCableValues.Rows.Add(tValues)
                Next
            Else
                If TypeOf (CType(TreeView1.SelectedNode, TreeNode).ExtendedTag) Is Cable Then

                    Dim tCable As Cable = CType(CType(TreeView1.SelectedNode, TreeNode).ExtendedTag, Cable)
                    ' Clearing and refilling the core list would otherwise raise
                    ' ComboBoxSelectedCore_SelectedIndexChanged against a half-built list.
                    underCoreDataFill = True

                    NumericUpDownAddCores.Value = 1
                    DataGridViewSheathData.Visible = False
                    ComboBoxSelectedCore.Items.Clear()
                    ' The core list lists the core counts keyed in the sheath's dictionary; a
                    ' cable with no sheath, or sheath type None, has its sheath tab removed
                    ' instead.
                    If tCable.Sheath IsNot Nothing AndAlso tCable.SheathType <> EnumSheathType.None Then
                        For Each tCores As Integer In tCable.Sheath.SheathCPCCores.Keys
                            ComboBoxSelectedCore.Items.Add(tCores)
                        Next
                    Else
                        TabControl1.TabPages.Remove(TabPage3)
                    End If
                    underCoreDataFill = False
                    ' Runs while UnderSelect is still set, so the sheath combo's handler does not
                    ' write this index back into the cable or change the tabs.
                    ComboBoxSheath.SelectedIndex = tCable.SheathType
                    If ComboBoxSelectedCore.Items.Count > 0 Then
                        ' Selecting the first core after the flag is cleared raises the core
                        ' combo's handler, which fills the sheath grid for that core.
                        ComboBoxSelectedCore.SelectedIndex = 0
                    End If

                End If
            End If
        End If
        UnderSelect = False
    End Sub

    ''' <summary>
    ''' Adds an empty core entry for the count in the up-down only when that count is new, so the
    ''' dictionary never gets a duplicate key; either way the count is then selected, which loads
    ''' its grid.
    ''' </summary>
    Private Sub ButtonAddSheatchData_Click(sender As Object, e As EventArgs) Handles ButtonAddSheatchData.Click
        Dim tCable As Cable = CType(CType(TreeView1.SelectedNode, TreeNode).ExtendedTag, Cable)
        Dim tCores As Integer
        If ComboBoxSelectedCore.Items.Contains(NumericUpDownAddCores.Value) = False AndAlso tCable.Sheath.SheathCPCCores.ContainsKey(CType(NumericUpDownAddCores.Value, Integer)) = False Then
            tCores = CType(NumericUpDownAddCores.Value, Integer)
            Dim tCorePair As New Cable.SheathCPCCore(tCores)
            tCable.Sheath.SheathCPCCores.Add(CType(NumericUpDownAddCores.Value, Integer), tCorePair)
            ComboBoxSelectedCore.Items.Add(NumericUpDownAddCores.Value)

        End If
        ComboBoxSelectedCore.SelectedItem = NumericUpDownAddCores.Value
    End Sub

    Dim underCoreDataFill As Boolean = False
    ''' <summary>
    ''' Shows the sheath grid filled for the selected core count, or hides it when the lookup gives
    ''' Nothing.
    ''' </summary>
    Private Sub ComboBoxSelectedCore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSelectedCore.SelectedIndexChanged
        If Not underCoreDataFill Then
            Dim tCable As Cable = CType(CType(TreeView1.SelectedNode, TreeNode).ExtendedTag, Cable)
            Dim tCores As Cable.SheathCPCCore = tCable.Sheath.SheathCPCCores.Item(CType(ComboBoxSelectedCore.SelectedItem, Integer))
            If tCores IsNot Nothing Then

                FillCoreData(tCores, tCable)
                DataGridViewSheathData.Visible = True
            Else

                DataGridViewSheathData.Visible = False
            End If
        End If
    End Sub

    Private Sub FillCoreData(sc As Cable.SheathCPCCore, c As Cable)
        DataGridViewSheathData.Rows.Clear()
        ' One grid row per cable size in the core's value dictionary, with column 0 as a label and
        ' columns 1 to 4 holding cable size, sheath size, R and X.
        For Each tCablesize As Double In sc.SheathCPCValues.Keys
            Dim tValue As Cable.SheathCPCValue = sc.SheathCPCValues.Item(tCablesize)
            Dim tData() As Object = {c.SheathType.ToString + CStr(sc.Cores), tValue.CableSize, tValue.SheathSize, tValue.R, tValue.X}
            DataGridViewSheathData.Rows.Add(tData)
        Next
    End Sub

    Private Sub DataGridViewSheatData_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewSheathData.CellValueChanged
        If Not UnderSelect Then
            ' Column 0 is the label written by the RowsAdded handler and is skipped here; the
            ' other columns get the same replace-with-0 rule as the cable values grid.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 1 Then
                Dim tCell As DataGridViewCell = DataGridViewSheathData.Rows(e.RowIndex).Cells(e.ColumnIndex)
                Dim tFail As Boolean = False
                If tCell.Value Is Nothing Then
                    tFail = True
                Else
                    If tCell.Value.ToString.Length = 0 Then
                        tFail = True
                    Else
                        If IsNumeric(tCell.Value) = False Then
                            tFail = True
                        End If
                    End If
                End If
                If tFail = True Then
                    tCell.Value = 0
                End If
                ButtonSaveSheath.ForeColor = Color.Red
            End If
        End If
    End Sub

    Private Sub DataGridViewSheathData_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridViewSheathData.RowsAdded
        If e.RowIndex >= 0 Then
            ' Writes the label as sheath description, slash, core count into column 0 of every
            ' added row, whether added by FillCoreData or typed in by the user.
            DataGridViewSheathData.Rows(e.RowIndex).Cells(0).Value = ComboBoxSheath.SelectedItem & "/" & ComboBoxSelectedCore.SelectedItem
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the selected core's sheath values from the grid and then refills the grid, so rows
    ''' that were dropped vanish and duplicate sizes collapse.
    ''' </summary>
    Private Sub ButtonSaveSheath_Click(sender As Object, e As EventArgs) Handles ButtonSaveSheath.Click
        Dim tCable As Cable = CType(CType(TreeView1.SelectedNode, TreeNode).ExtendedTag, Cable)
        tCable.Sheath.SheathCPCCores.Item(CType(ComboBoxSelectedCore.SelectedItem, Integer)).SheathCPCValues.Clear()
        For Each tRow As DataGridViewRow In DataGridViewSheathData.Rows
            If tRow.Cells(1).Value IsNot Nothing AndAlso tRow.Cells(2).Value IsNot Nothing AndAlso tRow.Cells(3).Value IsNot Nothing AndAlso tRow.Cells(4).Value IsNot Nothing Then
                ' A row is kept only if cable size and sheath size are above zero and R and X are
                ' zero or more; rows set to 0 by the validation handler are therefore dropped when
                ' the zero is in a size column.
                If tRow.Cells(1).Value > 0 AndAlso tRow.Cells(2).Value > 0 AndAlso tRow.Cells(3).Value >= 0 AndAlso tRow.Cells(4).Value >= 0 Then
                    Dim tCableLine As New Cable.SheathCPCValue
                    tCableLine.CableSize = tRow.Cells(1).Value
                    tCableLine.SheathSize = tRow.Cells(2).Value
                    tCableLine.R = tRow.Cells(3).Value
                    tCableLine.X = tRow.Cells(4).Value
                    ' Cable size is the key, so a later row overwrites an earlier one with the
                    ' same size; two rows for size 2.5 leave only the last one stored.
                    If tCable.Sheath.SheathCPCCores.Item(CType(ComboBoxSelectedCore.SelectedItem, Integer)).SheathCPCValues.ContainsKey(tCableLine.CableSize) Then
                        tCable.Sheath.SheathCPCCores.Item(CType(ComboBoxSelectedCore.SelectedItem, Integer)).SheathCPCValues(tCableLine.CableSize) = tCableLine
                    Else
                        tCable.Sheath.SheathCPCCores.Item(CType(ComboBoxSelectedCore.SelectedItem, Integer)).SheathCPCValues.Add(tCableLine.CableSize, tCableLine)
                    End If

                End If
            End If

        Next
        FillCoreData(tCable.Sheath.SheathCPCCores.Item(CType(ComboBoxSelectedCore.SelectedItem, Integer)), tCable)
        ButtonSaveSheath.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Selecting a sheath type other than None makes sure the cable has a sheath object before the
    ''' sheath tab is shown; None hides the tab but keeps any existing sheath data on the cable.
    ''' </summary>
    Private Sub ComboBoxSheath_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSheath.SelectedIndexChanged
        If Not UnderSelect Then
            Dim tCable As Cable = CType(CType(TreeView1.SelectedNode, TreeNode).ExtendedTag, Cable)
            tCable.SheathType = CType(ComboBoxSheath.SelectedIndex, EnumSheathType)
            If tCable.SheathType <> EnumSheathType.None Then
                If tCable.Sheath Is Nothing Then
                    tCable.Sheath = New Cable.SheathProperties
                End If
                TabControl1.TabPages.Add(TabPage3)
            Else
                TabControl1.TabPages.Remove(TabPage3)
            End If

        End If
    End Sub

End Class
End Namespace
