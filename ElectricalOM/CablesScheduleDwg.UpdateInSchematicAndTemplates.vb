' Pushes the cable schedule generated in this form back into the main schematic, and manages named
' column templates stored in schedules.xml. The update handler finds its target in one of three
' ways: from ObjectToUpdate or GroupToUpdate, or by matching the selected ref against schematic
' content and group names. It restores the column checklists from properties stored on the placed
' figures, calls Draw, then clones the visible entities of this form's document into the schematic
' in place of the old ones. Each template is an XML element holding three checked lists: Tc for
' cable columns, Tp for panel details and Tb for BoQ columns. RebuildTemplates refreshes ComboBox1
' after every save or delete, and the load handler refills the checklists and redraws.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports ElectricalOMCommon.Directories
Imports System.IO
Imports ElectricalOMCommon
Imports CustomVDFObjects.Schematic
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.constants
Imports MiviTro.PageLayout.Section

Partial Public Class CablesScheduleDwg
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles both the update and the replace buttons. The replace button diverts to
    ''' _replace_in_plan only when ForPlan is set and FromSchematicUpdate is not; otherwise both
    ''' buttons run the update path below. Only the update button also rebuilds the checklists from
    ''' stored properties. Nothing happens when getSelectedRef returns Nothing.
    ''' </summary>
    Friend Sub ToolStripButtonUpdateInSchematic_Click(sender As Object, e As EventArgs) Handles ToolStripButtonUpdateInSchematic.Click, ToolStripButtonReplaceExisting.Click
        Dim _selected_ref = getSelectedRef("")

        If Not _selected_ref Is Nothing Then
            If ForPlan = True Then
                If FromSchematicUpdate = False Then
                    If sender Is ToolStripButtonReplaceExisting Then
                        _replace_in_plan(_selected_ref)
                        Exit Sub
                    End If
                End If
            End If


            Dim _layer As vdLayer = Nothing
            Dim _ref_header As String = ""
            Dim _ref_cols As String = ""
            Dim _header_must_be_used As Boolean = False

            ' A target preset in GroupToUpdate or ObjectToUpdate takes precedence; the searches
            ' below run only while both are still Nothing.
            Dim svg As vdGroup = GroupToUpdate
            Dim object_clicked As SchematicContentFigure = ObjectToUpdate
            If object_clicked Is Nothing And svg Is Nothing Then
                For Each figure In _main.AllSchematicContent("Schedule")
                    ' AndAlso binds tighter than OrElse, so a figure matches on an exact Source.
                    ' For refs without ALL_ it also matches on a Source that begins with the ref
                    ' plus an underscore, e.g. ref P1 matches P1_2 but not P10.
                    If figure.Source = _selected_ref OrElse Not _selected_ref.Contains("ALL_") AndAlso figure.Source.StartsWith(_selected_ref & "_") Then

                        object_clicked = figure
                        Exit For
                    End If
                Next
            End If

            If svg Is Nothing AndAlso object_clicked Is Nothing Then
                For Each grp As vdGroup In _main._schematics_control.ActiveDoc.Groups
                    ' Group names holding ALL_ must equal the ref exactly. Other groups match by
                    ' plain prefix, without the underscore used above, so ref P1 would also take a
                    ' group named P10.
                    If grp.Name.Contains("ALL_") Then
                        If Not grp.Name = _selected_ref Then Continue For
                        svg = grp
                        Exit For
                    Else
                        If grp.Name.StartsWith(_selected_ref) Then
                            svg = grp
                            Exit For
                        End If

                    End If
                Next
            End If


            Dim figures_to_update As New List(Of vdFigure)

            Dim figures_list As IEnumerable = Nothing
            ' A schematic content object wins over a group. Its layer is taken directly, whereas
            ' for a group the layer comes from the first matching figure.
            If Not object_clicked Is Nothing Then
                figures_list = object_clicked.Content
                _layer = object_clicked.Layer
            ElseIf Not svg Is Nothing Then
                figures_list = svg
            End If
            If Not figures_list Is Nothing Then
                For Each fig As vdFigure In figures_list
                    If fig.Deleted Then Continue For

                    ' Only non-deleted figures whose ref property starts with the selected ref are
                    ' replaced. Each such figure that carries ref_header or ref_cols overwrites
                    ' the earlier value, so the last one wins. A single ref_header_use of 1 is
                    ' enough to turn the panel-details header on.
                    If Not fig.XProperties("ref") Is Nothing Then
                        If fig.XProperties("ref").ToString.StartsWith(_selected_ref) Then
                            figures_to_update.Add(fig)
                            If _layer Is Nothing Then
                                _layer = fig.Layer
                            End If

                            If Not fig.XProperties("ref_header") Is Nothing Then
                                _ref_header = fig.XProperties("ref_header")
                            End If

                            If Not fig.XProperties("ref_cols") Is Nothing Then
                                _ref_cols = fig.XProperties("ref_cols")
                            End If
                            If Not fig.XProperties("ref_header_use") Is Nothing AndAlso fig.XProperties("ref_header_use") = "1" Then
                                _header_must_be_used = True
                            End If
                        End If
                    End If
                Next
            End If

            Dim bx_ As Box = Nothing
            If Not svg Is Nothing Then

                ' Union of the bounding boxes of every live figure in the group. Its width and
                ' upper-left corner later fix where the regenerated schedule is placed and how
                ' large it is.
                Dim _cloned As New Box
                For Each figure_ As vdFigure In svg
                    If figure_ Is Nothing OrElse figure_.Deleted Then Continue For
                    _cloned.AddBox(figure_.BoundingBox)
                Next
                bx_ = New Box(_cloned)

            End If

            ' With fewer than five matching figures, the old group is removed and no new content
            ' is placed, because the rest of the update only runs from five figures upward.
            If figures_to_update.Count < 5 Then

                If Not svg Is Nothing Then
                    svg.Deleted = True
                    _main._schematics_control.ActiveDoc.Groups.RemoveItem(svg)
                End If

            End If

            Dim _checklist As CheckedListBox = getActiveCheckList()

            If figures_to_update.Count >= 5 Then
                If Not _layer Is Nothing Then
                    ' Only the update button restores the checklists; the replace button keeps
                    ' whatever columns are currently checked in the form.
                    If sender Is ToolStripButtonUpdateInSchematic Then
                        CheckBoxPanelDetails.Checked = _header_must_be_used

                        CheckedListBox2.BeginUpdate()
                        _checklist.BeginUpdate()
                        CheckedListBox2.Items.Clear()
                        _checklist.Items.Clear()

                        If Not _ref_header Is Nothing Then

                            Dim options As String() = Nothing
                            ' ref_header holds panel-detail indices separated by colons, e.g.
                            ' 0:3:4 gives three checked entries. A single number gives one entry,
                            ' and an empty or non-numeric text leaves the list empty after the
                            ' Clear above.
                            If _ref_header.Contains(":") Then
                                options = _ref_header.Split({":"}, StringSplitOptions.None)
                            ElseIf IsNumeric(_ref_header) Then
                                options = New String() {_ref_header}
                            End If

                            If Not options Is Nothing Then
                                For Each option_ In options
                                    CheckedListBox2.Items.Add(getStringFromPanelDetail(CInt(option_)), True)
                                Next
                            End If
                        End If
                        If Not _ref_cols Is Nothing Then

                            Dim options As String() = Nothing
                            ' Same format for the column list, which fills whichever checklist
                            ' getActiveCheckList returned.
                            If _ref_cols.Contains(":") Then
                                options = _ref_cols.Split({":"}, StringSplitOptions.None)
                            ElseIf IsNumeric(_ref_cols) Then
                                options = New String() {_ref_cols}
                            End If

                            If Not options Is Nothing Then
                                For Each option_ In options
                                    _checklist.Items.Add(getStringFromAny(CInt(option_)), True)
                                Next
                            End If
                        End If
                        _checklist.EndUpdate()
                        CheckedListBox2.EndUpdate()

                    End If

                    ' The entities cloned below are read from this form's document, so Draw runs
                    ' after the checklists are set and before any cloning.
                    Draw(Nothing)
                    If Not object_clicked Is Nothing Then


                        ' Clones are registered in the content object's own document, falling back
                        ' to the active schematic document when it has none. A clone keeps that
                        ' document only when FromPlanUpdate is set.
                        Dim parent_doc = object_clicked.Document
                        If parent_doc Is Nothing Then
                            parent_doc = _main._schematics_control.ActiveDoc
                        End If

                        Dim content As New List(Of vdFigure)
                        For Each figure_ As vdFigure In Me.ActiveDoc.Model.Entities

                            If figure_.visibility = vdFigure.VisibilityEnum.VISIBLE Then

                                Dim figure_cloned As vdFigure = If(FromPlanUpdate, figure_.Clone(parent_doc), figure_.Clone(Nothing))
                                figure_cloned.SetUnRegisterDocument(parent_doc)

                                content.Add(figure_cloned)
                            End If
                        Next
                        ' For a direct user update, the placement is wrapped in one undo group and
                        ' redrawn here. When FromSchematicUpdate is set, neither the undo group
                        ' nor the redraw happens in this method.
                        If FromSchematicUpdate = False Then parent_doc.UndoHistory.StoreUndoGroup(True, "Update schematic schedules")
                        _main.PlaceSchematicContent(content, "Schedule", Nothing, object_clicked, object_clicked.Layer, 1, Nothing)
                        If FromSchematicUpdate = False Then
                            parent_doc.UndoHistory.StoreUndoGroup(False, "Update schematic schedules")
                            parent_doc.Redraw(True)
                        End If
                    Else


                        ' The active layer is switched to the layer named without the _draw
                        ' suffix, e.g. Schedules_draw becomes Schedules, and is restored to the
                        ' previous one after placement.
                        Dim layer_before = _main._schematics_control._ptr_root._active_layer
                        Dim _wanted_layer = _main._schematics_control.ActiveDoc.Layers.FindName(_layer.Name.Replace("_draw", ""))
                        _main._schematics_control._ptr_root._active_layer = _wanted_layer

                        Dim drawing_mode_changed As Boolean = False
                        ' For a direct user update, entity drawing mode is turned off and plain
                        ' drawing mode is turned on. drawing_mode_changed records whether drawing
                        ' mode must be clicked back off at the end.
                        If FromSchematicUpdate = False Then
                            If _main.ToolStripButtonDrawingModeOnEntity.Checked = True Then
                                _main.ToolStripButtonDrawingModeOnEntity.PerformClick()
                            End If
                            If _main.ToolStripButtonDrawingMode.Checked = False Then
                                _main.ToolStripButtonDrawingMode.PerformClick()
                                drawing_mode_changed = True
                            End If
                        End If

                        ' The old schedule's upper-left corner anchors the new one. It is taken
                        ' from the live-figure union bx_ when that exists, rather than from the
                        ' group's own box.
                        Dim _upper_left As gPoint = svg.BoundingBox.UpperLeft.Clone
                        If Not bx_ Is Nothing Then
                            _upper_left = bx_.UpperLeft.Clone
                        End If

                        ' Undo recording is suspended while old figures are removed and new ones
                        ' placed; PopEnable below restores it.
                        _main._schematics_control.ActiveDoc.UndoHistory.PushEnable(False)

                        ' Each old figure is marked deleted and detached from both the group and
                        ' the model entities, so none of the previous schedule remains.
                        For Each figure As vdFigure In figures_to_update
                            figure.Deleted = True
                            svg.RemoveItem(figure)
                            _main._schematics_control.ActiveDoc.Model.Entities.RemoveItem(figure)
                        Next

                        Dim newfigures As New List(Of vdFigure)
                        Dim bx_2 As New Box

                        ' Visible entities of this form's document are cloned without a document
                        ' and registered to the schematic document. Each clone is moved to the
                        ' schedule layer, and its box is gathered in bx_2 to measure the new
                        ' schedule's width.
                        For Each figure_ As vdFigure In Me.ActiveDoc.Model.Entities

                            If figure_.visibility = vdFigure.VisibilityEnum.VISIBLE Then

                                Dim figure_cloned As vdFigure = figure_.Clone(Nothing)
                                figure_cloned.SetUnRegisterDocument(_main._schematics_control.ActiveDoc)

                                figure_cloned.Layer = _layer
                                newfigures.Add(figure_cloned)
                                bx_2.AddBox(figure_cloned.BoundingBox)
                            End If
                        Next


                        ' Fallback scale used when the old size is unknown or the new content has
                        ' zero width. Otherwise the new schedule is scaled to the old width, e.g.
                        ' an old width of 60 and a new width of 200 give 0.3.
                        Dim scl = 0.2980803624657208
                        If Not bx_ Is Nothing AndAlso bx_2.Width > 0 Then
                            scl = bx_.Width / bx_2.Width
                        End If


                        ' The name is kept before the group is dropped, so the new content is
                        ' placed under the same group name and can be found again by the same ref.
                        Dim _original_svg_name = svg.Name
                        svg.Deleted = True

                        _main._schematics_control.ActiveDoc.Groups.RemoveItem(svg)

                        _main.PlaceSchematicContent(newfigures, "Schedule", _original_svg_name, Nothing, _layer, scl, _upper_left)

                        _main._schematics_control.ActiveDoc.UndoHistory.PopEnable()

                        _main._schematics_control._ptr_root._active_layer = layer_before
                        If drawing_mode_changed Then
                            _main.ToolStripButtonDrawingMode.PerformClick()
                        End If

                        If FromSchematicUpdate = False Then
                            _main._schematics_control.ActiveDoc.Redraw(True)
                        End If
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Button2 checks and Button3 unchecks every entry of the list the current mode shows. That is
    ''' the BoQ list when mode index 1 is selected, otherwise the cable column list.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button3.Click, Button2.Click
        If ToolStripComboBoxMode.SelectedIndex = 1 Then
            For i = 0 To CheckedListBoxBoQ.Items.Count - 1
                CheckedListBoxBoQ.SetItemChecked(i, sender Is Button2)
            Next
        Else
            For i = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, sender Is Button2)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Refills ComboBox1 with a blank first entry followed by one name per template in file order,
    ''' so the combo index equals the template position plus one. The last template whose Default
    ''' attribute reads true is selected. When there is none, or no file, the blank entry at index 0
    ''' stays selected.
    ''' </summary>
    Sub RebuildTemplates()
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("")
        Dim default_id = 0
        Dim wanted_path = ElectricalOMCommon.Directories.Dir.StoredDetailsDir.ToString & "schedules.xml"
        If File.Exists(wanted_path) Then
            Dim xDoc As XDocument = XDocument.Load(wanted_path)
            Dim loop_var = 0
            For Each template_xe In xDoc.Root.Elements
                ComboBox1.Items.Add(template_xe.Attribute("Name").Value)
                If template_xe.Attribute("Default").Value Then
                    default_id = loop_var + 1
                End If

                loop_var += 1
            Next
        End If

        ComboBox1.SelectedIndex = default_id
    End Sub

    ''' <summary>
    ''' Saves the current checklist state as a new template appended to schedules.xml, creating a Ts
    ''' root when the file is absent. Names are compared case-insensitively, so Cables and CABLES
    ''' clash.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles ButtonNew.Click
        If TextBoxEx1.Text.Length = 0 Then
            MessageBox.Show("Please define a name for the new template", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim xDoc As XDocument = New XDocument
        Dim wanted_path = ElectricalOMCommon.Directories.Dir.StoredDetailsDir.ToString & "schedules.xml"
        If File.Exists(wanted_path) Then
            xDoc = XDocument.Load(wanted_path)

        Else
            xDoc.Add(New XElement("Ts"))
        End If

        For Each template_ As XElement In xDoc.Root.Elements
            If template_.Attribute("Name").Value.ToLower = TextBoxEx1.Text.ToLower Then
                MessageBox.Show("A template with the same name exists. Please define a different name for the new template", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Next

        ' Default is written as false, so a new template never becomes the default. Tp carries the
        ' panel-details checkbox state, and all three sections store the list entries in their
        ' on-screen order.
        Dim new_template As XElement = New XElement("T", New XAttribute("Name", TextBoxEx1.Text), New XAttribute("Default", False))
        xDoc.Root.Add(new_template)


        Dim main_tcol As XElement = New XElement("Tc")
        Dim tph As XElement = New XElement("Tp", New XAttribute("use", CheckBoxPanelDetails.Checked))
        Dim tbq As XElement = New XElement("Tb")
        new_template.Add(tph)
        new_template.Add(main_tcol)
        new_template.Add(tbq)
        Dim _array = System.Enum.GetValues(GetType(EnumCableScheduleColumn))
        Dim list_of_strings As New List(Of String)
        For Each item As Object In _array
            list_of_strings.Add(getStringFromCableScheduleColumn(item))
        Next

        ' Each entry is stored with its checked state and the position of its display text in
        ' Enum.GetValues order. For example, the text of the third value is written as item 2, and
        ' a text that no value produces is written as -1.
        For loop_var1_var = 0 To CheckedListBox1.Items.Count - 1
            main_tcol.Add(New XElement("item", New XAttribute("item", list_of_strings.IndexOf(CheckedListBox1.Items(loop_var1_var))), New XAttribute("use", CheckedListBox1.GetItemChecked(loop_var1_var))))
        Next

        _array = System.Enum.GetValues(GetType(EnumPanelDetails))
        list_of_strings.Clear()
        For Each item As Object In _array
            list_of_strings.Add(getStringFromPanelDetail(item))
        Next

        For loop_var1_var = 0 To CheckedListBox2.Items.Count - 1
            tph.Add(New XElement("item", New XAttribute("item", list_of_strings.IndexOf(CheckedListBox2.Items(loop_var1_var))), New XAttribute("use", CheckedListBox2.GetItemChecked(loop_var1_var))))
        Next


        _array = System.Enum.GetValues(GetType(EnumBoQColumn))
        list_of_strings.Clear()
        For Each item As Object In _array
            list_of_strings.Add(getStringFromBoQColumn(item))
        Next

        For loop_var1_var = 0 To CheckedListBoxBoQ.Items.Count - 1
            tbq.Add(New XElement("item", New XAttribute("item", list_of_strings.IndexOf(CheckedListBoxBoQ.Items(loop_var1_var))), New XAttribute("use", CheckedListBoxBoQ.GetItemChecked(loop_var1_var))))
        Next

        xDoc.Save(wanted_path)
        RebuildTemplates()
        ' The combo is rebuilt from the saved file and its last entry selected, which is the
        ' template just appended to the end of the root.
        ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1

        MessageBox.Show("Template created!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Index 0 is the blank entry, so only real templates can be deleted. The first template whose
    ''' name matches exactly, case included, is removed, and the rebuilt combo reselects the default
    ''' template.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        If ComboBox1.SelectedIndex >= 1 Then
            If (MessageBox.Show("Please confirm deletion", "Warning", MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Warning) = DialogResult.OK) Then

                Dim selected_template As String = ComboBox1.SelectedItem

                Dim xDoc As XDocument = New XDocument
                Dim wanted_path = ElectricalOMCommon.Directories.Dir.StoredDetailsDir.ToString & "schedules.xml"
                If File.Exists(wanted_path) Then
                    Dim xelement_is_deleted As XElement = Nothing
                    xDoc = XDocument.Load(wanted_path)
                    For Each template_ As XElement In xDoc.Root.Elements
                        If template_.Attribute("Name").Value = selected_template Then
                            xelement_is_deleted = template_
                            Exit For
                        End If
                    Next
                    If Not xelement_is_deleted Is Nothing Then
                        xelement_is_deleted.Remove()
                        xDoc.Save(wanted_path)
                        RebuildTemplates()
                    End If
                End If
            End If
        Else
            MessageBox.Show("Please select a template", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected template into the three checklists and redraws the preview. The success
    ''' message appears only when sender is not Nothing, so code can call this with Nothing to load
    ''' silently.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click
        If ComboBox1.SelectedIndex >= 1 Then
            Dim selected_template As String = ComboBox1.SelectedItem

            Dim xDoc As XDocument = New XDocument
            Dim wanted_path = ElectricalOMCommon.Directories.Dir.StoredDetailsDir.ToString & "schedules.xml"
            If File.Exists(wanted_path) Then
                Dim xelement_is_deleted As XElement = Nothing
                xDoc = XDocument.Load(wanted_path)
                For Each template_ As XElement In xDoc.Root.Elements
                    If template_.Attribute("Name").Value = selected_template Then
                        xelement_is_deleted = template_
                        Exit For
                    End If
                Next
                If Not xelement_is_deleted Is Nothing Then


                    CheckedListBox1.BeginUpdate()
                    CheckedListBox2.BeginUpdate()
                    CheckedListBoxBoQ.BeginUpdate()
                    CheckedListBox1.Items.Clear()
                    CheckedListBox2.Items.Clear()
                    CheckedListBoxBoQ.Items.Clear()


                    ' addboqlist refills the BoQ list before the template is read. The Tb section
                    ' below only sets check states on existing BoQ rows and never adds rows.
                    addboqlist()
                    Dim tph_value = False

                    ' Display text for every cable column is collected in enum order; it is used
                    ' after the template loop to append any column the template lacks.
                    Dim _array = System.Enum.GetValues(GetType(EnumCableScheduleColumn))
                    Dim list_of_strings As New List(Of String)
                    For Each item_ As String In _array
                        list_of_strings.Add(getStringFromCableScheduleColumn(item_))
                    Next


                    For Each template_ As XElement In xelement_is_deleted.Elements
                        If template_.Name.LocalName = "Tc" Then
                            For Each item As XElement In template_.Elements
                                ' Tc entries are added in their stored order with their saved
                                ' check state.
                                CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(item.Attribute("item").Value), CBool(item.Attribute("use").Value))
                            Next
                        ElseIf template_.Name.LocalName = "Tp" Then
                            ' Tp's use attribute becomes the panel-details checkbox state, applied
                            ' only after the lists finish updating.
                            tph_value = template_.Attribute("use").Value
                            For Each item As XElement In template_.Elements
                                CheckedListBox2.Items.Add(getStringFromPanelDetail(item.Attribute("item").Value), CBool(item.Attribute("use").Value))
                            Next
                        ElseIf template_.Name.LocalName = "Tb" Then

                            ' Every BoQ row is compared by display text against every stored Tb
                            ' item. Rows with no match keep the check state addboqlist gave them.
                            For loop_var = 0 To CheckedListBoxBoQ.Items.Count - 1
                                For Each item As XElement In template_.Elements
                                    Dim boq_column = getStringFromBoQColumn(item.Attribute("item").Value)
                                    Dim boq_column_current_line As String = CheckedListBoxBoQ.Items(loop_var)
                                    If boq_column = boq_column_current_line Then
                                        Dim boq_column_current_line_value As Boolean = item.Attribute("use").Value
                                        CheckedListBoxBoQ.SetItemChecked(loop_var, boq_column_current_line_value)
                                    End If
                                Next
                            Next
                        End If
                    Next

                    ' Cable columns the template does not list are appended unchecked, so the list
                    ' always offers every non-empty column text.
                    For Each dtcol As String In list_of_strings
                        If Not dtcol Is Nothing AndAlso Not dtcol.Length = 0 Then
                            If Not CheckedListBox1.Items.Contains(dtcol) Then
                                CheckedListBox1.Items.Add(dtcol, False)
                            End If
                        End If
                    Next

                    CheckedListBox1.EndUpdate()
                    CheckedListBox2.EndUpdate()
                    CheckedListBoxBoQ.EndUpdate()
                    CheckBoxPanelDetails.Checked = tph_value
                    ' Draw runs after the checkbox and lists are set, so the preview reflects the
                    ' loaded template.
                    Draw(Nothing)
                    If Not sender Is Nothing Then
                        MessageBox.Show("Template loaded!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        End If
    End Sub
End Class
