Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

Partial Public Class SchematicsControl

    ''' <summary>
    ''' Starts the placement of a copy of a symbol's block (found by its block name) through the
    ''' symbols library. underSymbolFunction lets the insert action run outside drawing mode.
    ''' </summary>
    Public Sub InsertSymbol(ByVal name As String, ByVal shape As VDFTypes.CustomFigure)
        If _SymbolsLibraryControl Is Nothing Then Exit Sub
        underSymbolFunction = True
        LastInsert = _SymbolsLibraryControl.InsertSymbolToActiveDocument(name, If(shape Is Nothing, Nothing, shape._insert))
        underSymbolFunction = False
    End Sub

    ''' <summary>
    ''' Exports the pages ticked in the dialog, one DWG each, into a chosen folder. Each file is named
    ''' after its page and its position in the pages box; the scale applies only when ticked. The
    ''' page shown before the export is selected again afterwards.
    ''' </summary>
    Public Sub ExportSelection()
        If _layers_box Is Nothing OrElse _layers_box.Items.Count = 0 Then Exit Sub
        Using dialog As New ExportSelections
            For Each item In _layers_box.Items
                dialog.CheckedListBox1.Items.Add(item)
            Next
            If dialog.ShowDialog(Me) <> DialogResult.OK OrElse dialog.CheckedListBox1.CheckedIndices.Count = 0 Then Exit Sub
            Using folder As New FolderBrowserDialog
                If folder.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Dim scale As Double = If(dialog.CheckBoxScale.Checked, CDbl(dialog.NumericUpDownScale.Value), 1.0)
                Dim selected As Integer = _layers_box.SelectedIndex
                succ_count_exp = 0
                For Each i As Integer In dialog.CheckedListBox1.CheckedIndices
                    _layers_box.SelectedIndex = i
                    Export(False, True, i + 1, folder.SelectedPath, _layers_box.Items(i).ToString(), scale)
                Next
                If selected >= 0 Then _layers_box.SelectedIndex = selected
                MessageBox.Show("Total exports: " & succ_count_exp, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Switches the schematic to drawing mode and shows the drawing commands. With a figure, the
    ''' user draws on that circuit: its user figures are put on the page as plain figures to edit,
    ''' and LeaveDrawingMode takes them, with any new ones, back into the figure.
    ''' </summary>
    Public Sub EnterDrawingMode(ByVal figure As VDFTypes.CustomFigure)
        If Root Is Nothing OrElse ActiveDoc Is Nothing Then Exit Sub
        ClearSymbolProperty(True)
        ClearMultiSelections(False)
        If _DrawingCommands.ActiveDoc IsNot ActiveDoc Then
            _DrawingCommands.init(ElectricalOMCommon.DrawingCommands.ModuleParentEnum.Schematics, ActiveDoc, VdFramedControl1.CommandLine, PropertyGridView, BaseControl, TryCast(_main, Form))
        End If
        _user_figures_custom_figure = figure
        _user_figures = Nothing
        _figures_before_drawing = Nothing
        If figure IsNot Nothing Then
            _user_figures = If(figure.User_Figures, figure.CreateUserGroup())
            figure.Drawing_mode = True
            Dim world As MiviTro.Geometry.Matrix = figure.ECSMatrix
            For Each f As vdFigure In _user_figures
                f.Transformby(world)
                f.SetUnRegisterDocument(ActiveDoc)
                f.Layer = figure.Layer
                ActiveDoc.Model.Entities.AddItem(f)
            Next
            _figures_before_drawing = New HashSet(Of vdFigure)(ActiveDoc.Model.Entities.Cast(Of vdFigure))
            figure.Update()
        End If
        Root._enter_drawing_mode()
        SplitContainer1.Panel1Collapsed = False
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Leaves drawing mode and hides the drawing commands. When drawing on a circuit, the figures
    ''' drawn meanwhile and its own user figures go back into it, in its coordinates, as one undo
    ''' step.
    ''' </summary>
    Public Sub LeaveDrawingMode()
        If Root Is Nothing OrElse ActiveDoc Is Nothing Then Exit Sub
        ActiveDoc.ActionRemoveAll(True)
        _DrawingCommands.ClearSelections()
        ' Out of drawing mode first, so taking the figures back stays out of the page's undo.
        Root._leave_drawing_mode()
        Dim figure As VDFTypes.CustomFigure = _user_figures_custom_figure
        If figure IsNot Nothing Then
            Dim drawn As New List(Of vdFigure)
            For Each f As vdFigure In ActiveDoc.Model.Entities
                If Not f.Deleted AndAlso (_user_figures.FindItem(f) OrElse Not _figures_before_drawing.Contains(f)) Then drawn.Add(f)
            Next
            Root.TreeView._RaiseNeedsBeginUndo("Drawing on circuit", False, _undo_lock_for_drawing_mode)
            figure._check_undo()
            Dim group As vdGroup = figure.CreateUserGroup()
            Dim inv As MiviTro.Geometry.Matrix = figure.ECSMatrix.GetInvertion
            For Each f As vdFigure In drawn
                ActiveDoc.Model.Entities.RemoveItem(f)
                f.Transformby(inv)
                group.AddItem(f)
            Next
            figure.User_Figures = group
            figure.Drawing_mode = False
            figure.Update()
            Root.TreeView._RaiseNeedsEndUndo(_undo_lock_for_drawing_mode)
        End If
        _user_figures_custom_figure = Nothing
        _user_figures = Nothing
        _figures_before_drawing = Nothing
        SplitContainer1.Panel1Collapsed = True
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>The page's figures when drawing on a circuit began; figures not among them were drawn since.</summary>
    Private _figures_before_drawing As HashSet(Of vdFigure)

End Class
