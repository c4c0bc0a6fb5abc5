' Lets the user set label heights for each category of schematic element, saves them in the
' project's LabelSize settings and re-applies them to labels on the schematic. On OK, the check
' boxes and numeric inputs are copied into the settings and one undo group is opened. The shared
' SetLabel is then called for each chosen shape, and the group is closed and the document redrawn.
' SetLabel collects the devices tied to a shape and filters them by each category's enable flag.
' It scales the stored height by the label height factor of the shape's layer and re-applies each
' label's text. The caller must assign main before the form loads.
Imports PelmeRa
Imports Newtonsoft.Json
Imports DevExpress.Utils.Extensions
Imports ElectricalOMCommon.Tree
Imports System.ComponentModel
Imports ElectricalOMCommon

Public Class SchematicLabelsHeight

    ''' <summary>
    ''' Does nothing when LabelSize is Nothing. If onlyElement has a Tag, the work covers all
    ''' devices on that node's way, plus f's user devices and, for a CustomFeeder, its placeholders.
    ''' A supply node yields no devices, so only f's own label is handled at the end. Without
    ''' onlyElement, only f's user devices and placeholders are used.
    ''' </summary>
    Public Shared Sub SetLabel(_main As main, f As VDFTypes.BaseShape, Optional onlyElement As ElectricalOMCommon.Tree.TreeNode = Nothing)
        If _main.ProjectData.LabelSize IsNot Nothing Then
            Dim labelSizes As ElectricalOMCommon.LabelSize = _main.ProjectData.LabelSize
            ' The factor stays 1 when there is no schematics control or root; otherwise it depends
            ' on the layer that f sits on.
            Dim fi As Double = 1
            If _main._schematics_control IsNot Nothing AndAlso _main._schematics_control._ptr_root IsNot Nothing Then
                fi = _main._schematics_control._ptr_root.LabelHeightFactor(f.Layer)

            End If

            ' With a factor of exactly 1 the stored height is used unchanged and the scaling call
            ' is skipped.
            Dim h = Function(v As Double) As Double
                        If fi = 1 Then
                            Return v
                        Else
                            Return PelmeRa.RootContainer.ScaledLabelHeight(v, fi)
                        End If
                    End Function



            ' Declared as Object, so AddRange and the device members below are resolved at run
            ' time.
            Dim devices As Object
            If onlyElement IsNot Nothing AndAlso onlyElement.Tag IsNot Nothing Then
                If TypeOf onlyElement Is ElectricalOMCommon.supply Then
                    devices = Nothing
                Else
                    devices = onlyElement.Parent.Tag.Internal.getDevicesOfWay(DBPrintPages.getSchematicWayIndex(onlyElement), False)
                    Dim p = f.getUserDevices(True, True)
                    If p IsNot Nothing Then
                        devices.AddRange(p)
                    End If
                    If TypeOf f Is VDFTypes.CustomFeeder Then
                        Dim k = CType(f, VDFTypes.CustomFeeder).getPlaceHolders
                        If k IsNot Nothing Then
                            devices.AddRange(k)
                        End If
                    End If
                End If
            Else
                devices = f.getUserDevices(True, True)
                If TypeOf f Is VDFTypes.CustomFeeder Then
                    Dim k = CType(f, VDFTypes.CustomFeeder).getPlaceHolders
                    If k IsNot Nothing Then
                        devices.AddRange(k)
                    End If
                End If
            End If

            If devices IsNot Nothing Then


                ' Only devices that already have a label are touched; no label is created here.
                For Each dev In devices


                    If dev._label_one IsNot Nothing Then
                        Dim ok As Boolean = False
                        ' The tests run in order: Cable, then Placeholder, then anything else as a
                        ' symbol. For example, a placeholder is skipped when FCUse is False even
                        ' if SymbolsUse is True, because the chain stops at the placeholder test.
                        If TypeOf dev Is VDFTypes.Cable Then
                            If labelSizes.CablesUse Then
                                ok = True
                            End If
                        ElseIf TypeOf dev Is VDFTypes.Placeholder Then
                            If labelSizes.FCUse Then
                                ok = True
                            End If
                        ElseIf labelSizes.SymbolsUse Then
                            ok = True
                        End If
                        If ok Then
                            ' The undo check is made on the device's owner, and only when one
                            ' exists, before any height changes.
                            If dev._owner IsNot Nothing Then
                                dev._owner._check_undo()
                            End If

                            If TypeOf dev Is VDFTypes.Cable Then
                                dev._label_one.Height = h(labelSizes.Cables)
                            ElseIf TypeOf dev Is VDFTypes.Placeholder Then
                                dev._label_one.Height = h(labelSizes.FCs)

                            Else
                                dev._label_one.Height = h(labelSizes.Symbols)

                            End If
                            ' After the height changes, the label is refreshed and its current
                            ' text is re-applied.
                            dev._label_one.Update()
                            dev._apply_label_one(dev.label_text, False)
                        End If
                    End If

                Next
            End If
            ' Handles f's own label. The ElseIf order decides the category: FinalCircuit, then
            ' FloatingLoad, then PowerSource, then any other CustomFeeder. A FloatingLoad with
            ' FCUse off gets nothing, because the last branch excludes it. A PowerSource with
            ' SourcesUse off can reach the distribution branch and take the DBs height.
            If labelSizes.FCUse AndAlso TypeOf f Is VDFTypes.FinalCircuit Then
                Dim g As VDFTypes.FinalCircuit = CType(f, VDFTypes.FinalCircuit)
                If g._label_one IsNot Nothing Then
                    g._check_undo()
                    g._label_one.Height = h(labelSizes.FCs)
                    g._label_one.Update()
                    g._apply_label_one(g.label_text, False)
                End If
            ElseIf labelSizes.FCUse AndAlso TypeOf f Is VDFTypes.FloatingLoad Then
                ' For FloatingLoad, PowerSource and feeders, the text lives on the label
                ' rectangle. The undo check and the height change go there, not to f.
                Dim g As VDFTypes.LabelRectangle = CType(CType(f, VDFTypes.FloatingLoad)._label_rectangle, VDFTypes.LabelRectangle)
                If g._label_one IsNot Nothing Then
                    g._check_undo()
                    g._label_one.Height = h(labelSizes.FCs)
                    g._label_one.Update()
                    g._apply_label_one(g.label_text, False)
                End If
            ElseIf labelSizes.SourcesUse AndAlso TypeOf f Is VDFTypes.PowerSource Then

                Dim g As VDFTypes.LabelRectangle = CType(CType(f, VDFTypes.CustomFeeder)._label_rectangle, VDFTypes.LabelRectangle)
                If g._label_one IsNot Nothing Then
                    g._check_undo()
                    g._label_one.Height = h(labelSizes.Sources)
                    g._label_one.Update()
                    g._apply_label_one(g.label_text, False)
                End If
            ElseIf labelSizes.DBsUse AndAlso TypeOf f Is VDFTypes.CustomFeeder AndAlso Not TypeOf f Is VDFTypes.FloatingLoad Then
                Dim g As VDFTypes.LabelRectangle = CType(CType(f, VDFTypes.CustomFeeder)._label_rectangle, VDFTypes.LabelRectangle)
                If g._label_one IsNot Nothing Then
                    g._check_undo()
                    g._label_one.Height = h(labelSizes.DBs)
                    g._label_one.Update()
                    g._apply_label_one(g.label_text, False)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Must be set before the form is shown, since Load reads the settings through it.
    ''' </summary>
    Public main As main
    ''' <summary>
    ''' Creates the settings if missing and stores every flag and value, even when no shape ends up
    ''' changed, so the choices persist in the project.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If main.ProjectData.LabelSize Is Nothing Then
            main.ProjectData.LabelSize = New LabelSize
        End If
        main.ProjectData.LabelSize.CablesUse = CheckBoxCable.Checked
        main.ProjectData.LabelSize.SymbolsUse = CheckBoxUseSymbols.Checked
        main.ProjectData.LabelSize.FCUse = CheckBoxFC.Checked
        main.ProjectData.LabelSize.DBsUse = CheckBoxdb.Checked
        main.ProjectData.LabelSize.SourcesUse = CheckBoxSupply.Checked
        main.ProjectData.LabelSize.Cables = NumericUpDownCables.Value
        main.ProjectData.LabelSize.Symbols = NumericUpDownSymbols.Value
        main.ProjectData.LabelSize.FCs = NumericUpDownFC.Value
        main.ProjectData.LabelSize.DBs = NumericUpDownDBs.Value
        main.ProjectData.LabelSize.Sources = NumericUpDownSources.Value
        Dim _undo As Integer
        ' One undo group wraps every SetLabel call below; _undo identifies it and is passed back
        ' when the group ends.
        main.TreeView1._RaiseNeedsBeginUndo("Label height editor", False, _undo)

        Me.Cursor = Cursors.WaitCursor

        ' For selected circuits, sources are tried in order: tree multi-selection, schematic
        ' multi-selection, then the single tree node.
        If RadioButton1.Checked Then
            If main.TreeView1.HasMultiSelections Then
                For Each dev As ElectricalOMCommon.Tree.TreeNode In main.TreeView1.SelectedNodes
                    ' Spare nodes and nodes without an internal shape are skipped. The node is
                    ' passed as onlyElement so devices on its whole way are included.
                    If dev.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.spare AndAlso dev.ExtendedTag IsNot Nothing Then
                        If dev.ExtendedTag.Internal IsNot Nothing Then

                            SchematicLabelsHeight.SetLabel(main, CType(dev.ExtendedTag.Internal, VDFTypes.BaseShape), dev)
                        End If
                    End If
                Next


            ElseIf main._schematics_control.HasMultiSelections Then


                ' Maps selected schematic figures to their tree nodes. A node is added once even
                ' if several of its figures are selected, so its labels are processed once.
                Dim deviceList As List(Of ElectricalOMCommon.Tree.TreeNode) = New List(Of ElectricalOMCommon.Tree.TreeNode)


                For Each dev1 As MiviTro.Professional.vdPrimaries.vdFigure In main._schematics_control._multi_selections_for_copy_paste
                    If main._schematics_control.AllowInSelection(dev1) Then
                        Dim n As ElectricalOMCommon.Tree.TreeNode = CType(dev1, VDFTypes.BaseShape).ref.TreeNode
                        If Not deviceList.Contains(n) Then
                            deviceList.Add(CType(dev1, VDFTypes.BaseShape).ref.TreeNode)
                        End If
                    End If
                Next

                For Each dev As ElectricalOMCommon.Tree.TreeNode In deviceList
                    If dev.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.spare AndAlso dev.ExtendedTag IsNot Nothing Then
                        If dev.ExtendedTag.Internal IsNot Nothing Then
                            SchematicLabelsHeight.SetLabel(main, CType(dev.ExtendedTag.Internal, VDFTypes.BaseShape), dev)
                        End If
                    End If
                Next

            ElseIf Not TypeOf (CType(main._TreeView1, ElectricalOMCommon.Tree.TreeView).SelectedNode) Is spare AndAlso CType(main._TreeView1, ElectricalOMCommon.Tree.TreeView).SelectedNode IsNot Nothing AndAlso CType(main._TreeView1, ElectricalOMCommon.Tree.TreeView).SelectedNode.ExtendedTag IsNot Nothing AndAlso CType(main._TreeView1, ElectricalOMCommon.Tree.TreeView).SelectedNode.ExtendedTag.Internal IsNot Nothing Then
                SchematicLabelsHeight.SetLabel(main, CType(CType(main._TreeView1, ElectricalOMCommon.Tree.TreeView).SelectedNode.ExtendedTag.Internal, VDFTypes.BaseShape), CType(main._TreeView1, ElectricalOMCommon.Tree.TreeView).SelectedNode)
            End If
        Else


            ' Otherwise every non-deleted shape in the model is visited, with no onlyElement, so
            ' each shape covers only its own devices. Without RadioButton3, only shapes on the
            ' active layer are included, which the radio labels call the active page.
            For Each dev In main.__schematics_control.ActiveDoc.Model.Entities
                If Not dev.Deleted AndAlso TypeOf (dev) Is VDFTypes.BaseShape Then
                    If RadioButton3.Checked Then
                        SchematicLabelsHeight.SetLabel(main, CType(dev, VDFTypes.BaseShape))
                    Else
                        If CType(dev, MiviTro.Professional.vdPrimaries.vdFigure).Layer Is main.__schematics_control.ActiveDoc.ActiveLayer Then
                            SchematicLabelsHeight.SetLabel(main, CType(dev, VDFTypes.BaseShape))
                        End If
                    End If
                End If
            Next
        End If
        Me.main.TreeView1._RaiseNeedsEndUndo(_undo)
        ' Redrawn once, after all labels have changed.
        main.__schematics_control.ActiveDoc.Redraw(True)

        Me.Cursor = Cursors.Default

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Texts are replaced only for "_en"; for any other language the designer texts stay.
    ''' </summary>
    Sub setLang()
        If Electrical2OMeditionFunctions.lang = "_en" Then
            Me.Text = "Apply labels sizes"
            Me.Label6.Text = "Devices/Symbols description"
            Me.Label7.Text = "Final circuits description"
            Me.Label11.Text = "Distribution circuits description"
            Me.Label12.Text = "Sources description"
            Me.Label13.Text = "Conductors description"

            Me.CheckBoxCable.Text = "Use"
            Me.CheckBoxdb.Text = "Use"
            Me.CheckBoxFC.Text = "Use"
            Me.CheckBoxSupply.Text = "Use"
            Me.CheckBoxUseSymbols.Text = "Use"
            Me.GroupBox1.Text = "Apply to"

            Me.RadioButton1.Text = "Selected circuits only"
            Me.RadioButton2.Text = "Circuits in active page"
            Me.RadioButton3.Text = "Circuits in all pages"
        End If
    End Sub

    ''' <summary>
    ''' Assigning a Value can fire a ValueChanged handler that ticks its Use box. The saved flags
    ''' are therefore assigned after the values so they win.
    ''' </summary>
    Private Sub SchematicLabelsHeight_Load(sender As Object, e As EventArgs) Handles Me.Load
        setLang()

        If main.ProjectData.LabelSize IsNot Nothing Then
            Me.NumericUpDownCables.Value = main.ProjectData.LabelSize.Cables
            Me.NumericUpDownSymbols.Value = main.ProjectData.LabelSize.Symbols
            Me.NumericUpDownFC.Value = main.ProjectData.LabelSize.FCs
            Me.NumericUpDownDBs.Value = main.ProjectData.LabelSize.DBs
            Me.NumericUpDownSources.Value = main.ProjectData.LabelSize.Sources

            Me.CheckBoxCable.Checked = main.ProjectData.LabelSize.CablesUse
            Me.CheckBoxUseSymbols.Checked = main.ProjectData.LabelSize.SymbolsUse
            Me.CheckBoxFC.Checked = main.ProjectData.LabelSize.FCUse
            Me.CheckBoxdb.Checked = main.ProjectData.LabelSize.DBsUse
            Me.CheckBoxSupply.Checked = main.ProjectData.LabelSize.SourcesUse

        End If
    End Sub

    ''' <summary>
    ''' Editing a value turns on its category and shows value × 4, rounded to one decimal, in mm.
    ''' For example, 0.63 gives 2.52, shown as "2.5mm". The other four handlers follow the same
    ''' pattern.
    ''' </summary>
    Private Sub NumericUpDownNoScroll1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownSymbols.ValueChanged
        Me.CheckBoxUseSymbols.Checked = True
        Me.Label1.Text = Math.Round(sender.Value * 4, 1) & "mm"
    End Sub

    Private Sub NumericUpDownNoScroll2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownFC.ValueChanged
        Me.CheckBoxFC.Checked = True
        Me.Label2.Text = Math.Round(sender.Value * 4, 1) & "mm"

    End Sub

    Private Sub NumericUpDownNoScroll3_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownDBs.ValueChanged
        Me.CheckBoxdb.Checked = True
        Me.Label3.Text = Math.Round(sender.Value * 4, 1) & "mm"

    End Sub

    Private Sub NumericUpDownNoScroll4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownSources.ValueChanged
        Me.CheckBoxSupply.Checked = True
        Me.Label4.Text = Math.Round(sender.Value * 4, 1) & "mm"

    End Sub

    Private Sub NumericUpDownNoScroll5_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownCables.ValueChanged
        Me.CheckBoxCable.Checked = True
        Me.Label5.Text = Math.Round(sender.Value * 4, 1) & "mm"

    End Sub

    ''' <summary>
    ''' Explains how the factor relates to printed label size on scaled and non-scaled frames.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MessageBox.Show("The label size factor corresponds to the printed label size when a non-scaled frame is used." & vbNewLine & vbNewLine &
                        "On pages whose frame scales Element labels (Page settings), it is the printed label size at any frame scale.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Drops the reference to main; it must be assigned again before the form is reused.
    ''' </summary>
    Private Sub SchematicLabelsHeight_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Me.main = Nothing
    End Sub
End Class
