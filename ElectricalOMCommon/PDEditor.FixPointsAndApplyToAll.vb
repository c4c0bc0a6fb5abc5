' Event handlers for the editor form that rewrite XML curve and settings data reached through _x
' or through TreeView1 nodes. fixPoints rescales a curve's point list, and the fix-fuses button
' runs it on the CurveMin and CurveMax of each device in a family. The four tolerance text boxes
' pass a parsed non-negative number to SetTsdTolerance or SetIiTolerance, which walk families,
' then devices, then ST or IC settings. Other handlers remove discrimination tables, write the
' trip-unit index, or print diagnostics to the console. Most handlers first branch on the runtime
' type of _x, and some also depend on how deep the selected tree node is.
Imports System.Globalization

Partial Public Class PDEditor
    Inherits Form

    ''' <summary>
    ''' Normalizes a curve so its lowest y is exactly 0.1 and its highest y is 10000. It does
    ''' nothing unless the curve has two points or more and the lowest y is below 0.1. Children are
    ''' read by their "x" and "y" attributes, and they are parsed with the invariant culture.
    ''' </summary>
    Public Sub fixPoints(x As XElement)
        If x IsNot Nothing Then

            Dim c As New List(Of CurvePoint)
            Dim xP As XElement = Nothing
            For Each v In x.Elements
                If xP Is Nothing Then xP = v
                ' A child without an x or y attribute, or with text that does not parse, makes
                ' this throw before the element is changed.
                c.Add(New CurvePoint(Double.Parse(v.Attribute("x").Value, CultureInfo.InvariantCulture), Double.Parse(v.Attribute("y").Value, CultureInfo.InvariantCulture)))
            Next
            ' With fewer than two children the element is left untouched, including its highest y.
            If c.Count < 2 Then Exit Sub
            ' Sorting is ascending by y only, so c(0) holds the lowest y and the last entry the
            ' highest; List.Sort is not stable, so points with equal y may swap order.
            c.Sort(Function(a, b) If(a.y = b.y, 0, If(a.y < b.y, -1, If(a.y > b.y, 1, 0))))
            If c(0).y < 0.1 Then
                ' A second point that rounds to 0.10 (for example 0.104) is snapped to exactly 0.1
                ' and the lowest point is dropped: y values 0.05, 0.104, 50 become 0.1, 50, and
                ' then 0.1, 10000.
                If Math.Round(c(1).y, 2) = 0.1 Then
                    c(1).y = 0.1
                    c.RemoveAt(0)
                ElseIf Math.Round(c(1).y, 2) > 0.1 Then
                    Dim p1 As CurvePoint = c(0)
                    Dim p2 As CurvePoint = c(1)
                    ' The slope is taken in log-log space, so the new x lies on the straight
                    ' log-log line through the two lowest points. For p1 = (100, 0.01) and p2 =
                    ' (10, 1): slope = (0 - (-2)) / (1 - 2) = -2, and x = 10^(2 - (-2 + 1) / -2) =
                    ' 10^1.5 = 31.6228 after rounding to 4 places.
                    Dim slope = (Math.Log10(p2.y) - Math.Log10(p1.y)) / (Math.Log10(p2.x) - Math.Log10(p1.x))
                    Dim p As New CurvePoint(Math.Round(Math.Pow(10, Math.Log10(p1.x) - (Math.Log10(p1.y) - Math.Log10(0.1)) / slope), 4), 0.1)
                    c(0) = p
                End If
                ' Only y changes, not x. With exactly two points and the snap branch, the single
                ' point left is set to 0.1 and then to 10000.
                c(c.Count - 1).y = 10000
                ' RemoveAll also clears the curve element's own attributes, not only its children.
                x.RemoveAll()
                For Each p As CurvePoint In c
                    ' Every rewritten child is named "P", whatever the original names were, and
                    ' the children are now ordered by y. XAttribute formats a Double with
                    ' XmlConvert, which does not depend on culture and so matches the invariant
                    ' parse above.
                    x.Add(New XElement("P", New XAttribute("x", p.x), New XAttribute("y", p.y)))
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs only when _x is a DeviceFamelyXBinder, and does nothing for any other type. CurveMin
    ''' and CurveMax are normalized separately, and a device that lacks one of them is skipped for
    ''' that curve.
    ''' </summary>
    Private Sub ToolStripButtonFixGenericFuses_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFixGenericFuses.Click
        If TypeOf (_x) Is DeviceFamelyXBinder Then
            With CType(_x, DeviceFamelyXBinder)
                For Each y In .DeviceInXBinders
                    If y.x.Element("CurveMin") IsNot Nothing Then fixPoints(y.x.Element("CurveMin"))
                    If y.x.Element("CurveMax") IsNot Nothing Then fixPoints(y.x.Element("CurveMax"))
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Groups tree nodes by their Tag's Id attribute to find Ids shared by several nodes. It covers
    ''' the children, grandchildren and great-grandchildren of the roots, but not the roots
    ''' themselves or anything deeper.
    ''' </summary>
    Private Sub ButtonCheckCommonGUID_Click(sender As Object, e As EventArgs) Handles ButtonCheckCommonGUID.Click
        Dim nodesG As New Dictionary(Of String, List(Of TreeNode))
        For Each x As TreeNode In TreeView1.Nodes
            For Each t As TreeNode In x.Nodes
                Dim node As TreeNode = t
                ' Tag is an Object, so Attribute is called late-bound; a node whose Tag has no Id
                ' attribute throws here.
                Dim value As String = node.Tag.Attribute("Id").Value
                If Not nodesG.ContainsKey(value) Then nodesG.Add(value, New List(Of TreeNode))
                nodesG.Item(value).Add(node)
                For Each y As TreeNode In t.Nodes
                    node = y
                    value = node.Tag.Attribute("Id").Value
                    If Not nodesG.ContainsKey(value) Then nodesG.Add(value, New List(Of TreeNode))
                    nodesG.Item(value).Add(node)
                    For Each z As TreeNode In y.Nodes
                        node = z
                        value = node.Tag.Attribute("Id").Value
                        If Not nodesG.ContainsKey(value) Then nodesG.Add(value, New List(Of TreeNode))
                        nodesG.Item(value).Add(node)
                    Next
                Next
            Next
        Next
        ' Only Ids with two or more nodes are printed: the Id first, then the FullPath of each
        ' node that carries it. Output goes to the console, not to the form.
        For Each k In nodesG.Keys
            If nodesG(k).Count > 1 Then
                Console.WriteLine(k)
                For Each w In nodesG(k)
                    Console.WriteLine(w.FullPath)
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' The selection decides the scope. For a family it is that family, and the tree scope is the
    ''' selected node's grandparent. For a type it is all of its families, and the scope is the
    ''' parent. For a selected root it is every family of every type node under that root.
    ''' </summary>
    Private Sub RemoveDiscriminationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveDiscriminationsToolStripMenuItem.Click
        If MessageBox.Show("Please confirm remove discriminations!!!", "Warning!!!", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Dim ff As New List(Of DeviceFamelyXBinder)
            Dim tnS As TreeNode = Nothing
            Dim cont As Integer
            If _x IsNot Nothing AndAlso TypeOf (_x) Is DeviceFamelyXBinder Then
                ff.Add(_x)
                ' Assumes the selected node has a parent and a grandparent; otherwise this throws.
                tnS = TreeView1.SelectedNode.Parent.Parent
            ElseIf _x IsNot Nothing AndAlso TypeOf (_x) Is DeviceTypeXBinder Then
                tnS = TreeView1.SelectedNode.Parent
                With CType(_x, DeviceTypeXBinder)
                    For Each foy In .DeviceFamelyXBinders
                        ff.Add(foy)
                    Next
                End With
            ElseIf TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Parent Is Nothing Then
                tnS = TreeView1.SelectedNode
                For Each o As TreeNode In tnS.Nodes
                    With New DeviceTypeXBinder(o.Tag)
                        For Each foy In .DeviceFamelyXBinders
                            ff.Add(foy)
                        Next
                    End With
                Next
            End If
            ' If no branch matched, tnS stays Nothing and nothing is removed or shown.
            If tnS IsNot Nothing Then
                For Each foy In ff
                    Dim tablesToBeRemoved As New List(Of XElement)
                    ' Every family node two levels below tnS that has a Discriminations element is
                    ' asked for its table for foy. Found tables are collected and removed only
                    ' after the whole walk.
                    For Each x As TreeNode In tnS.Nodes
                        For Each y As TreeNode In x.Nodes
                            With New DeviceFamelyXBinder(y.Tag)
                                If .x.Element("Discriminations") IsNot Nothing Then
                                    Dim table = .getDiscriminationTable(foy, Nothing)
                                    If table IsNot Nothing Then tablesToBeRemoved.Add(table)
                                End If
                            End With
                        Next
                    Next
                    If foy.x.Element("Discriminations") IsNot Nothing Then
                        foy.x.Element("Discriminations").Remove()
                        ' cont counts each removed element: the family's own Discriminations
                        ' element plus each table found in other families.
                        cont += 1
                    End If
                    For Each xs In tablesToBeRemoved
                        xs.Remove()
                        cont += 1
                    Next
                Next
                ' The message is shown even when cont is 0.
                MessageBox.Show("Done removed: " & cont & " tables")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes an edited first-column cell back to the Setting attribute of the LC child element
    ''' whose position among the children equals the row index. This relies on the grid rows being
    ''' in the same order as the XML children.
    ''' </summary>
    Private Sub DataGridViewLC_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewLC.CellEndEdit
        If TypeOf (_x) Is DeviceInXBinder Then
            Dim diI As DeviceInXBinder = _x
            If e.ColumnIndex = 0 Then
                Dim riga As Integer = 0
                If diI.GetSettings(DeviceIn.DeviceSetting.SettingTypes.LC) IsNot Nothing Then
                    For Each xC In diI.GetSettings(DeviceIn.DeviceSetting.SettingTypes.LC).Elements
                        If e.RowIndex = riga Then
                            ' A matched element without a Setting attribute gets no write, and the
                            ' loop still exits.
                            If xC.Attribute("Setting") IsNot Nothing Then xC.Attribute("Setting").Value = Convert.ToString(DataGridViewLC.Rows(e.RowIndex).Cells(0).Value)
                            Exit Sub
                        Else
                            riga += 1
                        End If
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only Enter triggers this. Double.TryParse uses the current culture, while the value is
    ''' stored with the invariant culture. Negative or unparsable text is ignored without any
    ''' message.
    ''' </summary>
    Private Sub ToolStripTextBoxTsdMaxToAll_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxTsdMaxToAll.KeyDown
        Dim t As Double = -1
        If e.KeyCode = Keys.Enter AndAlso Double.TryParse(ToolStripTextBoxTsdMaxToAll.Text, t) AndAlso t >= 0 Then
            SetTsdTolerance(t, True)
        End If
    End Sub
    ''' <summary>
    ''' The Handles clause, not the method name, binds this to the TsdMin box; likewise the next two
    ''' handlers are bound to the IiMax and IiMin boxes.
    ''' </summary>
    Private Sub ToolStripTextBoxIiMinToAll_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxTsdMinToAll.KeyDown
        Dim t As Double = -1
        If e.KeyCode = Keys.Enter AndAlso Double.TryParse(ToolStripTextBoxTsdMinToAll.Text, t) AndAlso t >= 0 Then
            SetTsdTolerance(t, False)
        End If
    End Sub
    Private Sub ToolStripTextBoxIiMaxToAll_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxSetIiMaxToAll.KeyDown
        Dim t As Double = -1
        If e.KeyCode = Keys.Enter AndAlso Double.TryParse(ToolStripTextBoxSetIiMaxToAll.Text, t) AndAlso t >= 0 Then
            SetIiTolerance(t, True)
        End If
    End Sub
    Private Sub ToolStripTextBoxTsdMinToAll_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxSetIiMinToAll.KeyDown
        Dim t As Double = -1
        If e.KeyCode = Keys.Enter AndAlso Double.TryParse(ToolStripTextBoxSetIiMinToAll.Text, t) AndAlso t >= 0 Then
            SetIiTolerance(t, False)
        End If
    End Sub
    ''' <summary>
    ''' Applies to _x only when it is a type binder, through all of its families, or a family
    ''' binder; other types do nothing and show no message.
    ''' </summary>
    Private Sub SetTsdTolerance(t As Double, max As Boolean)
        If TypeOf (_x) Is DeviceTypeXBinder OrElse TypeOf (_x) Is DeviceFamelyXBinder Then
            Dim lF As New List(Of DeviceFamelyXBinder)
            If TypeOf (_x) Is DeviceTypeXBinder Then
                lF.AddRange(CType(_x, DeviceTypeXBinder).DeviceFamelyXBinders.ToArray)
            Else
                lF.Add(_x)
            End If
            For Each familyBinder As DeviceFamelyXBinder In lF
                For Each deviceBinder In familyBinder.DeviceInXBinders
                    If deviceBinder.HasSettings Then
                        Dim x As XElement = deviceBinder.GetSettings(DeviceIn.DeviceSetting.SettingTypes.ST)
                        If x IsNot Nothing Then
                            If x.Attribute("UseStep") IsNot Nothing Then
                                Dim uS As String = x.Attribute("UseStep").Value
                                ' UseStep must hold exactly the text True.ToString produces,
                                ' "True". In that case only the step tolerance on the settings
                                ' element is set, and the per-point values stay unchanged.
                                If uS = True.ToString Then
                                    If max Then
                                        ' The Double is written with invariant
                                        ' formatting.
                                        x.Attribute("StepMaxTol").Value = t.ToString(CultureInfo.InvariantCulture)
                                    Else
                                        x.Attribute("StepMinTol").Value = t.ToString(CultureInfo.InvariantCulture)
                                    End If
                                    ' Continue For moves on to the next deviceBinder, skipping the
                                    ' per-point loop below for this device.
                                    Continue For
                                End If
                            End If
                            ' Without step mode, every grandchild of the settings element gets
                            ' Tmax or Tmin; a grandchild missing that attribute throws.
                            For Each w In x.Elements
                                For Each z In w.Elements
                                    If max Then
                                        z.Attribute("Tmax").Value = t.ToString(CultureInfo.InvariantCulture)
                                    Else
                                        z.Attribute("Tmin").Value = t.ToString(CultureInfo.InvariantCulture)
                                    End If
                                Next
                            Next
                        End If
                    End If
                Next
            Next
            ' Shown once per run, even when no device had settings to change.
            MessageBox.Show("Done!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as SetTsdTolerance, but on the IC settings instead of ST.
    ''' </summary>
    Private Sub SetIiTolerance(t As Double, max As Boolean)
        If TypeOf (_x) Is DeviceTypeXBinder OrElse TypeOf (_x) Is DeviceFamelyXBinder Then
            Dim lF As New List(Of DeviceFamelyXBinder)
            If TypeOf (_x) Is DeviceTypeXBinder Then
                lF.AddRange(CType(_x, DeviceTypeXBinder).DeviceFamelyXBinders.ToArray)
            Else
                lF.Add(_x)
            End If
            For Each familyBinder As DeviceFamelyXBinder In lF
                For Each deviceBinder In familyBinder.DeviceInXBinders
                    If deviceBinder.HasSettings Then
                        Dim x As XElement = deviceBinder.GetSettings(DeviceIn.DeviceSetting.SettingTypes.IC)
                        If x IsNot Nothing Then
                            If x.Attribute("UseStep") IsNot Nothing Then
                                Dim uS As String = x.Attribute("UseStep").Value
                                If uS = True.ToString Then
                                    If max Then
                                        x.Attribute("StepMaxTol").Value = t.ToString(CultureInfo.InvariantCulture)
                                    Else
                                        x.Attribute("StepMinTol").Value = t.ToString(CultureInfo.InvariantCulture)
                                    End If
                                    Continue For
                                End If
                            End If
                            For Each w In x.Elements
                                For Each z In w.Elements
                                    If max Then
                                        z.Attribute("Tmax").Value = t.ToString(CultureInfo.InvariantCulture)
                                    Else
                                        z.Attribute("Tmin").Value = t.ToString(CultureInfo.InvariantCulture)
                                    End If
                                Next
                            Next
                        End If
                    End If
                Next
            Next
            MessageBox.Show("Done!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub CheckBoxMLogic_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub ComboBox1_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBoxSpecificTripUnit.SelectedIndexChanged
        ' Nothing is written while underTreeSelect is True or when no entry is selected (index
        ' -1). The list index itself is stored as the MLogic value, and a type binder passes it to
        ' every one of its families.
        If Not underTreeSelect AndAlso ComboBoxSpecificTripUnit.SelectedIndex >= 0 Then
            If TypeOf (_x) Is DeviceInXBinder Then
                CType(_x, DeviceInXBinder).MLogic = ComboBoxSpecificTripUnit.SelectedIndex
            ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
                CType(_x, DeviceFamelyXBinder).Mlogic = ComboBoxSpecificTripUnit.SelectedIndex
            ElseIf TypeOf (_x) Is DeviceTypeXBinder Then
                For Each z In CType(_x, DeviceTypeXBinder).DeviceFamelyXBinders
                    z.Mlogic = ComboBoxSpecificTripUnit.SelectedIndex
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prints one line per device (root text, type node text, family Name) when any of its curve
    ''' elements with an L attribute has a comma in V, Tmax or Tmin. A family can therefore appear
    ''' once per matching device.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim mDI As New List(Of String)
        For Each x As TreeNode In TreeView1.Nodes
            For Each q As TreeNode In x.Nodes
                ' Only the children of the roots are treated as type nodes; deeper nodes are
                ' reached through the binders.
                With New DeviceTypeXBinder(q.Tag)
                    For Each dfx In .DeviceFamelyXBinders
                        For Each di In dfx.DeviceInXBinders
                            Dim resul As Boolean = False
                            If di.HasSettings Then
                                For Each env In di.x.Element("Settings").Elements
                                    For Each [set] In env.Elements
                                        For Each curve In [set].Elements
                                            ' A curve that has L but lacks V, Tmax or Tmin throws
                                            ' here.
                                            If curve.Attribute("L") IsNot Nothing AndAlso (curve.Attribute("V").Value.Contains(",") OrElse curve.Attribute("Tmax").Value.Contains(",") OrElse curve.Attribute("Tmin").Value.Contains(",")) Then
                                                resul = True
                                            End If
                                        Next
                                    Next
                                Next
                            End If
                            If resul Then mDI.Add(x.Text & " " & q.Text & " " & dfx.Name)
                        Next
                    Next
                End With
            Next
        Next
        For Each qq In mDI
            Console.WriteLine(qq)
        Next
    End Sub
End Class
