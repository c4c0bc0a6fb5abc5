''' <summary>
''' Lets the user create, re-record, edit and delete short-circuit scenarios held in the project's
''' scenario dictionary. Each scenario records the supply arrangement that was active when it was
''' made. On load, Elements is filled with the main form's boards plus isolating-knife nodes.
''' Creating or refreshing a scenario copies each tagged element's current fault-current values into
''' that element's IscScenarios list under the scenario key. Selecting a list entry fills the name,
''' notes, active box and grid from those copies. Two flags keep list rebuilds and control filling
''' from feeding back into the scenario objects.
''' </summary>
Public Class ShortCircuitScenariosForm
    ''' <summary>
    ''' Owner form that supplies the active supply, project data, schematic root and board list; set
    ''' to Nothing when the form closes.
    ''' </summary>
    Friend _main As main
    ''' <summary>
    ''' Elements whose values are copied into scenarios; filled once in Load, and only entries with
    ''' a non-Nothing Tag are read or written.
    ''' </summary>
    Friend Elements As New List(Of ElectricalOMCommon.element)
    ''' <summary>
    ''' Raised while refreshList rebuilds ListBox1, so SelectedIndexChanged ignores the events fired
    ''' by Clear and by setting SelectedIndex; refreshList calls popSchenario itself.
    ''' </summary>
    Private _underUpdate As Boolean
    ''' <summary>
    ''' Raised while SelectedIndexChanged fills the controls, so the TextChanged and CheckedChanged
    ''' handlers do not write the shown values back into the scenario.
    ''' </summary>
    Private _underSelection As Boolean

    ''' <summary>
    ''' Joins the active supply key with "_" and the key of each other parallel identical source,
    ''' then each other non-identical source; e.g. active A with identical A,B and non-identical A,C
    ''' gives "A_B_C". A group is appended only when its count exceeds 1.
    ''' </summary>
    Public Function getActiveSupplyKey() As String
        Dim key As String
        key = _main.ActiveSupply.Key
        If _main.ActiveSupply.ParallelSourcesCount > 1 Then
            For Each c In _main.ActiveSupply.ParallelSources
                If c IsNot _main.ActiveSupply Then key &= "_" & c.Key
            Next
        End If
        If _main.ActiveSupply.ParallelNonIndenticalSourcesCount > 1 Then
            For Each c In _main.ActiveSupply.ParallelNonIndenticalSources
                If c IsNot _main.ActiveSupply Then key &= "_" & c.Key
            Next
        End If
        Return key
    End Function

    ''' <summary>
    ''' Turns a scenario's SupplyKey plus the "_"-separated keys in ParallelIdentical and
    ''' ParallelNonIdentical into display text. Each key is looked up among the schematic root's
    ''' Source atoms, and the node texts are joined with " + ", e.g. "Supply 1 + Supply 2". Keys
    ''' with no matching atom are skipped.
    ''' </summary>
    Public Function getScenarioSupplyString(s As ElectricalOMCommon.ShortCircuitScenario) As String

        Dim retString As String = ""
        ' A scenario with no ActiveSupplyKey yields "" even if SupplyKey is set.
        If s Is Nothing OrElse s.ActiveSupplyKey Is Nothing Then Return retString

        Dim keys As New List(Of String)
        keys.Add(s.SupplyKey)
        If s.ParallelIdentical IsNot Nothing AndAlso s.ParallelIdentical.Length > 0 Then
            keys.AddRange(s.ParallelIdentical.Split("_"))
        End If
        If s.ParallelNonIdentical IsNot Nothing AndAlso s.ParallelNonIdentical.Length > 0 Then
            keys.AddRange(s.ParallelNonIdentical.Split("_"))
        End If

        For Each key As String In keys
            ' Only the first atom with the key contributes, so a duplicated key in the list
            ' produces the text twice.
            For Each c In _main._schematics_control._ptr_root.Atoms
                If c.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Source AndAlso
                   CType(c.TreeNode, ElectricalOMCommon.supply).Key = key Then
                    If retString = "" Then
                        retString = c.TreeNode.Text
                    Else
                        retString &= " + " & c.TreeNode.Text
                    End If
                    Exit For
                End If
            Next
        Next

        Return retString
    End Function

    ''' <summary>
    ''' True only if the selected scenario's ActiveSupplyKey covers the current active arrangement.
    ''' The split part count must first equal the expected count, e.g. 2 identical and 3
    ''' non-identical sources give 1+1+2 = 4. Then each current key must be found.
    ''' </summary>
    Public Function verifyActiveSupplyKey() As Boolean
        If ListBox1.SelectedItem Is Nothing Then Return False

        Dim s As ElectricalOMCommon.ShortCircuitScenario = ListBox1.SelectedItem
        If s.ActiveSupplyKey Is Nothing Then Return False

        ' Split("_") counts parts, so an empty key still counts as one part.
        Dim keysCount As Integer = s.ActiveSupplyKey.Split("_").Length
        Dim activeSuppliesCount As Integer
        activeSuppliesCount = 1 +
                              (If(_main.ActiveSupply.ParallelSourcesCount <= 1, 0, _main.ActiveSupply.ParallelSourcesCount - 1)) +
                              (If(_main.ActiveSupply.ParallelNonIndenticalSourcesCount <= 1, 0, _main.ActiveSupply.ParallelNonIndenticalSourcesCount - 1))

        If keysCount <> activeSuppliesCount Then Return False

        ' keysCount now counts down from the verified total. Matching uses substring containment,
        ' not comparison with a split part.
        If s.ActiveSupplyKey.Contains(_main.ActiveSupply.Key) Then keysCount -= 1

        If _main.ActiveSupply.ParallelSourcesCount > 1 Then
            For Each c In _main.ActiveSupply.ParallelSources
                If c IsNot _main.ActiveSupply Then
                    If s.ActiveSupplyKey.Contains(c.Key) Then keysCount -= 1
                End If
            Next
        End If
        If _main.ActiveSupply.ParallelNonIndenticalSourcesCount > 1 Then
            For Each c In _main.ActiveSupply.ParallelNonIndenticalSources
                If c IsNot _main.ActiveSupply Then
                    If s.ActiveSupplyKey.Contains(c.Key) Then keysCount -= 1
                End If
            Next
        End If

        Return (keysCount = 0)
    End Function

    ''' <summary>
    ''' Creates a scenario from the current active supply with a fresh GUID key and stores it. It
    ''' records the other parallel sources as "_"-joined key strings, names it from its sources,
    ''' appends a value copy to every tagged element, and reselects it in the rebuilt list.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim s As New ElectricalOMCommon.ShortCircuitScenario
        s.Key = Functions.getGUID(False)
        s.SupplyKey = _main.ActiveSupply.Key
        s.Active = True
        ' The same object is filled in after being added, so the dictionary entry sees the
        ' parallel key strings and name.
        _main.ProjectData.ShortCircuitSchenarios.Add(s.Key, s)

        For Each c In _main.ActiveSupply.ParallelSources
            If c IsNot _main.ActiveSupply Then
                ' The first key goes in without a separator and later ones with "_", e.g. "B" then
                ' "B_C". Unlike getActiveSupplyKey, these loops run whatever the source count.
                s.ParallelIdentical &= If(s.ParallelIdentical Is Nothing OrElse s.ParallelIdentical.Length = 0, c.Key, "_" & c.Key)
            End If
        Next
        For Each c In _main.ActiveSupply.ParallelNonIndenticalSources
            If c IsNot _main.ActiveSupply Then
                s.ParallelNonIdentical &= If(s.ParallelNonIdentical Is Nothing OrElse s.ParallelNonIdentical.Length = 0, c.Key, "_" & c.Key)
            End If
        Next
        s.Name = getScenarioSupplyString(s)

        For Each el As ElectricalOMCommon.element In Elements
            If el.Tag IsNot Nothing Then
                Dim l As List(Of ElectricalOMCommon.ShortCircuitCalc)
                If el.IscScenarios Is Nothing Then
                    l = New List(Of ElectricalOMCommon.ShortCircuitCalc)
                    el.IscScenarios = l
                Else
                    l = el.IscScenarios
                End If
                ' Copy mapping: IscEnd/IscStart come from the non-limited values,
                ' IscEndLim/IscStartLim from the limited ones, and BackUpkA from reinforced_KA.
                l.Add(New ElectricalOMCommon.ShortCircuitCalc With {.ScenarioKey = s.Key, .IscEnd = el.maxIscNonLimited, .IscStart = el.NonLimitedIscMaxStartingPoint, .IscEndLim = el.LimitedFaults_IscMax, .IscStartLim = el.LimitedIscMaxStartingPoint, .BackUpkA = el.reinforced_KA})
            End If
        Next
        ' Selects the list index of the new scenario.
        refreshList(New List(Of ElectricalOMCommon.ShortCircuitScenario)(_main.ProjectData.ShortCircuitSchenarios.Values).IndexOf(s))
    End Sub

    ''' <summary>
    ''' Creates the scenario dictionary if the project has none, gathers Elements, then shows the
    ''' first scenario, or a blank form if there is none.
    ''' </summary>
    Private Sub ShortCircuitScenariosForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If _main.ProjectData.ShortCircuitSchenarios Is Nothing Then _main.ProjectData.ShortCircuitSchenarios = New Dictionary(Of String, ElectricalOMCommon.ShortCircuitScenario)
        For Each d In _main.MultiThreadDbs
            Elements.Add(d)
            For Each el As ElectricalOMCommon.element In d.Nodes
                ' Nodes whose kind is "1000" are left out of Elements.
                If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.IsolatingKnife AndAlso el.kind <> "1000" Then
                    Elements.Add(el)
                End If
            Next
        Next
        refreshList(0)
    End Sub

    ''' <summary>
    ''' Rebuilds ListBox1 from the dictionary values in enumeration order and selects the given
    ''' index. If the index is out of range (e.g. 3 with three scenarios, or 0 with none), the
    ''' editor is blanked and disabled through popSchenario(Nothing).
    ''' </summary>
    Public Sub refreshList(selection As Integer)
        _underUpdate = True
        ListBox1.BeginUpdate()
        ListBox1.Items.Clear()
        For Each s In _main.ProjectData.ShortCircuitSchenarios.Values
            ListBox1.Items.Add(s)
        Next
        ListBox1.EndUpdate()
        If ListBox1.Items.Count > selection Then
            ListBox1.SelectedIndex = selection
            popSchenario(ListBox1.SelectedItem)
        Else
            popSchenario(Nothing)
        End If
        _underUpdate = False
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If _underUpdate Then Exit Sub
        _underSelection = True
        If ListBox1.SelectedIndex >= 0 Then
            popSchenario(ListBox1.SelectedItem)
        Else
            popSchenario(Nothing)
        End If
        _underSelection = False
    End Sub

    ''' <summary>
    ''' Shows a scenario in the editor. For each tagged element with copies, a candidate list holds
    ''' the element and, for a SwitchBoardOM switchboard, its sub-switchboards' nodes. At most one
    ''' grid row per element is added, from the first candidate holding a copy for this scenario.
    ''' </summary>
    Public Sub popSchenario(s As ElectricalOMCommon.ShortCircuitScenario)

        DataGridView1.SuspendLayout()
        ' Row auto-sizing is off while rows are added and is set back to DisplayedCells after
        ' filling.
        DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.None
        DataGridView1.RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        DataGridView1.Rows.Clear()
        If s Is Nothing Then
            TextBoxName.Text = ""
            TextBoxNotes.Text = ""
            CheckBoxActive.Checked = False
            Panel1.Enabled = False
        Else
            TextBoxName.Text = s.Name
            TextBoxNotes.Text = s.Notes
            CheckBoxActive.Checked = s.Active
            Panel1.Enabled = True

            For Each e As ElectricalOMCommon.element In Elements
                If e.Tag IsNot Nothing AndAlso e.IscScenarios IsNot Nothing Then
                    Dim addedToTheList As Boolean = False
                    Dim list As New List(Of ElectricalOMCommon.element)
                    list.Add(e)
                    If e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Switchboard AndAlso TypeOf e.Tag Is PelmeRa.Primitives.SwitchBoardOM Then
                        Dim sb As PelmeRa.Primitives.SwitchBoardOM = e.Tag
                        For Each sw As PelmeRa.Primitives.SwitchBoardOM In sb.Switchboards
                            If sw.TreeNode IsNot e Then
                                ' Changes the model on every fill: each sub-switchboard's schedule
                                ' parent becomes the supply at the same index that the switchboard
                                ' has in its own Switchboards list.
                                CType(sw.TreeNode, ElectricalOMCommon.element)._ParentForSchedules = sw.Supplies(sw.Switchboards.IndexOf(sw)).TreeNode
                                If CType(sw.TreeNode, ElectricalOMCommon.element).IscScenarios IsNot Nothing Then
                                    list.Add(CType(sw.TreeNode, ElectricalOMCommon.element))
                                End If
                            End If
                        Next
                    End If
                    For Each db As ElectricalOMCommon.element In list
                        If db.IscScenarios IsNot Nothing Then
                            For Each i As ElectricalOMCommon.ShortCircuitCalc In db.IscScenarios
                                If i.ScenarioKey = s.Key Then
                                    ' Currents are shown divided by 1000 and rounded to 4 places,
                                    ' e.g. 12345.6 gives 12.3456. A supply parent shows the
                                    ' scenario's source text, otherwise the parent board prefix. A
                                    ' back-up value of 0 or less shows "N/A".
                                    DataGridView1.Rows.Add(
                            db.Description,
                            If(TypeOf db.ParentForSchedules Is ElectricalOMCommon.supply, getScenarioSupplyString(s), db.getPatentDBFrefix),
                            Math.Round(i.IscStart / 1000, 4),
                            Math.Round(i.IscEnd / 1000, 4),
                            Math.Round(i.IscStartLim / 1000, 4),
                            Math.Round(i.IscEndLim / 1000, 4),
                            If(i.BackUpkA > 0, CObj(i.BackUpkA), "N/A")
                           )
                                    addedToTheList = True
                                    Exit For
                                End If
                            Next
                        End If
                        ' Once one row is added for this element, its other candidates are not
                        ' checked.
                        If addedToTheList Then Exit For
                    Next
                End If
            Next

        End If

        ' Also runs for Nothing, which clears the box through getScenarioSupplyString's "" result.
        TextBoxSources.Text = getScenarioSupplyString(s)

        DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells

        DataGridView1.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Edits go straight into the selected scenario object. The list entry's text is not redrawn
    ''' here.
    ''' </summary>
    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        If ListBox1.SelectedItem Is Nothing OrElse _underSelection Then Exit Sub
        CType(ListBox1.SelectedItem, ElectricalOMCommon.ShortCircuitScenario).Name = TextBoxName.Text
    End Sub

    Private Sub TextBoxNotes_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNotes.TextChanged
        If ListBox1.SelectedItem Is Nothing OrElse _underSelection Then Exit Sub
        CType(ListBox1.SelectedItem, ElectricalOMCommon.ShortCircuitScenario).Notes = TextBoxNotes.Text
    End Sub

    Private Sub CheckBoxActive_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxActive.CheckedChanged
        If ListBox1.SelectedItem Is Nothing OrElse _underSelection Then Exit Sub
        CType(ListBox1.SelectedItem, ElectricalOMCommon.ShortCircuitScenario).Active = CheckBoxActive.Checked
    End Sub

    ''' <summary>
    ''' Re-records the selected scenario's values on every tagged element. It refuses when the
    ''' active arrangement differs from the scenario's, overwrites an existing copy for the key, and
    ''' adds one where missing.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Dim s As ElectricalOMCommon.ShortCircuitScenario = ListBox1.SelectedItem
        If Not verifyActiveSupplyKey() Then
            MessageBox.Show("The active source(s) arragnment is not matching the schenario's source(s). Please try again after setting the active source(s) arragnment: " & TextBoxSources.Text, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        For Each el As ElectricalOMCommon.element In Elements
            If el.Tag IsNot Nothing Then
                Dim l As List(Of ElectricalOMCommon.ShortCircuitCalc)
                ' A new list is created already holding the copy, so the search below finds it and
                ' rewrites the same values.
                If el.IscScenarios Is Nothing Then
                    l = New List(Of ElectricalOMCommon.ShortCircuitCalc) From {
                        New ElectricalOMCommon.ShortCircuitCalc With {
                            .ScenarioKey = s.Key,
                            .IscEnd = el.maxIscNonLimited,
                            .IscStart = el.NonLimitedIscMaxStartingPoint,
                            .IscEndLim = el.LimitedFaults_IscMax,
                            .IscStartLim = el.LimitedIscMaxStartingPoint,
                            .BackUpkA = el.reinforced_KA
                            }
                        }
                    el.IscScenarios = l
                Else
                    l = el.IscScenarios
                End If
                If el.IscScenarios IsNot Nothing Then
                    Dim found As Boolean = False
                    For Each i As ElectricalOMCommon.ShortCircuitCalc In el.IscScenarios
                        If i.ScenarioKey = s.Key Then
                            i.IscEnd = el.maxIscNonLimited
                            i.IscStart = el.NonLimitedIscMaxStartingPoint
                            i.IscEndLim = el.LimitedFaults_IscMax
                            i.IscStartLim = el.LimitedIscMaxStartingPoint
                            i.BackUpkA = el.reinforced_KA
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then l.Add(New ElectricalOMCommon.ShortCircuitCalc With {.ScenarioKey = s.Key, .IscEnd = el.maxIscNonLimited, .IscStart = el.NonLimitedIscMaxStartingPoint, .IscEndLim = el.LimitedFaults_IscMax, .IscStartLim = el.LimitedIscMaxStartingPoint, .BackUpkA = el.reinforced_KA})
                End If
            End If
        Next
        ' refreshList fills the editor again for the same index after this call.
        popSchenario(s)
        refreshList(ListBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' After an OK confirmation, removes the selected scenario's copy from each tagged element,
    ''' removes the scenario from the dictionary, and selects the first remaining one.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Dim s As ElectricalOMCommon.ShortCircuitScenario = ListBox1.SelectedItem
        If MessageBox.Show("Please confirm!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        For Each el As ElectricalOMCommon.element In Elements
            If el.Tag IsNot Nothing AndAlso el.IscScenarios IsNot Nothing Then
                Dim x As ElectricalOMCommon.ShortCircuitCalc = Nothing
                For Each i In el.IscScenarios
                    If i.ScenarioKey = s.Key Then
                        x = i
                        Exit For
                    End If
                Next
                ' Only the first copy with this key is removed from each element.
                If x IsNot Nothing Then el.IscScenarios.Remove(x)
            End If
        Next
        _main.ProjectData.ShortCircuitSchenarios.Remove(s.Key)
        refreshList(0)
    End Sub

    ''' <summary>
    ''' Releases the owner form and element list when the form closes; handlers that read them must
    ''' not run afterwards.
    ''' </summary>
    Private Sub ShortCircuitScenariosForm_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        _main = Nothing
        Elements = Nothing
    End Sub
End Class
