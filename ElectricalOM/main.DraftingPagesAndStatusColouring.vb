Imports ElectricalOMCommon
Imports PelmeRa
Imports MiviTro.Professional.vdPrimaries

Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    '''  We can close the wait form with this function
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ForceHideWaitForm()

        ' Exceptions are swallowed, so this can be called whatever state the wait form is in.
        Try
            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub ForceKill()

        Functions._MainForm.ForceKill()

    End Sub

#Region " Selector and zoom and joplon window and ESC "

    Private Sub ToolStripButtonInsertDraftingPage_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInsertDraftingPage.Click

        If _schematics_control Is Nothing Then
            Return

        ElseIf _schematics_control._ptr_root Is Nothing Then
            Return

        ElseIf DrawingModeEnabled Then

            If Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("Leave drawing mode first.",
                                "Message",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information,
                                MessageBoxDefaultButton.Button1,
                                CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Βγείτε πρώτα από το περιβάλλον σχεδίασης.",
                                "Μήνυμα",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information,
                                MessageBoxDefaultButton.Button1,
                                CType(&H40000, MessageBoxOptions))
            End If

            Return

        End If

        ' The undo step is opened before the page is created and closed in Finally. It is closed
        ' even if the creation throws, so it is never left open.
        Dim undoStep As Integer =
            BeginUndo(If(Electrical2OMeditionFunctions.lang = "_en", "Insert drafting page",
                                                                     "Εισαγωγή σελίδας σχεδίασης"),
                      False,
                      False)

        Try
            _schematics_control._ptr_root._create_drafting_page(NewDraftingPageName())
        Finally
            EndUndo(undoStep)
        End Try

        isSave = "*"

        'make sure that we will see it
        _schematics_control.ActiveDoc.ZoomExtents()
        _schematics_control.ActiveDoc.Redraw(True)

    End Sub

    ''' <summary>
    ''' A label for a new drafting page: "Σελίδα σχεδίασης" followed by the
    ''' smallest free number.
    ''' </summary>
    Private Function NewDraftingPageName() As String
        Dim base As String
        If Electrical2OMeditionFunctions.lang = "_en" Then
            base = "Drafting page "
        Else
            base = "Σελίδα σχεδίασης "
        End If
        ' Labels are compared trimmed and case-insensitively. With "Drafting page 1" and "drafting
        ' page 3 " in the combo, the result is "Drafting page 2". Items that are not LayersItem,
        ' or have no label, are ignored.
        Dim used As New HashSet(Of String)(StringComparer.CurrentCultureIgnoreCase)
        For Each obj As Object In LayersComboBox.Items
            Dim item As PelmeRa.LayersItem = TryCast(obj, PelmeRa.LayersItem)
            If item IsNot Nothing AndAlso item._label IsNot Nothing Then
                used.Add(item._label.Trim())
            End If
        Next

        Dim n As Integer = 1
        While used.Contains(base & CStr(n))
            n += 1
        End While
        Return base & CStr(n)
    End Function

    ''' <summary>
    ''' Asks whether the drafting page "page" should really be deleted. When
    ''' there is anything drawn on the page the user is told how many
    ''' legends, tables, viewports etc. go with it and has to confirm a second
    ''' time. When circuits are still on the page it can not be deleted.
    ''' </summary>
    Friend Function ConfirmDeleteDraftingPage(ByVal page As vdLayer, ByVal owner As IWin32Window) As Boolean
        Dim root As RootContainer = _schematics_control._ptr_root
        ' Nothing, or a layer that is not a drafting page, is always refused.
        If page Is Nothing OrElse Not root._is_drafting_page(page) Then Return False

        Dim pageName As String = PageNameOf(page)

        'circuits are still on this page, it can not be deleted
        Dim boards As List(Of String) = root._boards_on_page(page)
        ' Pages that still hold circuits are refused outright, without asking.
        If boards.Count > 0 Then
            If Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show(owner,
                                "The page '" & pageName &
                                "' cannot be deleted while circuits are on it. Move them to another page first:" & vbCrLf & vbCrLf &
                                String.Join(vbCrLf, boards),
                                "Delete page",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
            Else
                MessageBox.Show(owner,
                                "Η σελίδα '" & pageName &
                                "' δεν μπορεί να διαγραφεί όσο έχει κυκλώματα. Μετακινήστε τα πρώτα σε άλλη σελίδα:" & vbCrLf & vbCrLf &
                                String.Join(vbCrLf, boards),
                                "Διαγραφή σελίδας",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
            End If
            Return False
        End If

        'what is drawn on the page, and what, if anything, would go with it
        Dim legends, viewports, figures As Integer
        ' The counts start at zero, so anything not counted leaves its line out of the message.
        root._page_drawing_counts(page, legends, viewports, figures)
        Dim content As New List(Of String)
        If Electrical2OMeditionFunctions.lang = "_en" Then
            ' Singular or plural by count, e.g. 1 gives "1 legend or table" and 3 gives "3 legends
            ' and tables".
            If legends > 0 Then content.Add(legends & If(legends = 1, " legend or table", " legends and tables"))
            If viewports > 0 Then content.Add(viewports & If(viewports = 1, " viewport", " viewports"))
            If figures > 0 Then content.Add(figures & If(figures = 1, " other drawn figure", " other drawn figures"))

            Dim info As String
            If content.Count = 0 Then
                info = "Nothing is drawn on it."
            Else
                info = "It goes with what is drawn on it: " & String.Join(", ", content) & "."
            End If

            If MessageBox.Show(owner,
                               "Delete the drafting page '" & pageName & "'?" & vbCrLf & vbCrLf & info,
                               "Delete page",
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Question,
                               MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Return False
            End If

            ' The second, stronger confirmation is asked only when something would be deleted with
            ' the page.
            If content.Count = 0 Then Return True

            Return MessageBox.Show(owner,
                                   "The page '" & pageName & "' has figures on it (" & String.Join(", ", content) & ")." & vbCrLf & vbCrLf &
                                   "Are you sure you want to delete the page and its figures?",
                                   "Delete page",
                                   MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Exclamation,
                                   MessageBoxDefaultButton.Button2) = DialogResult.Yes
        End If

        ' Greek texts. The English branch has always returned by this point.
        If legends > 0 Then content.Add(legends & If(legends = 1, " υπόμνημα ή πίνακας", " υπομνήματα και πίνακες"))
        If viewports > 0 Then content.Add(viewports & If(viewports = 1, " παράθυρο προβολής", " παράθυρα προβολής"))
        If figures > 0 Then content.Add(figures & If(figures = 1, " άλλο σχεδιασμένο στοιχείο", " άλλα σχεδιασμένα στοιχεία"))

        Dim info2 As String
        If content.Count = 0 Then
            info2 = "Δεν υπάρχει τίποτα σχεδιασμένο σε αυτή."
        Else
            info2 = "Διαγράφεται μαζί με ό,τι είναι σχεδιασμένο σε αυτή: " & String.Join(", ", content) & "."
        End If

        If MessageBox.Show(owner,
                           "Διαγραφή της σελίδας σχεδίασης '" & pageName & "';" & vbCrLf & vbCrLf & info2,
                           "Διαγραφή σελίδας",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question,
                           MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
            Return False
        End If

        If content.Count = 0 Then Return True

        Return MessageBox.Show(owner,
                               "Η σελίδα '" & pageName & "' έχει σχεδιασμένα στοιχεία (" & String.Join(", ", content) & ")." & vbCrLf & vbCrLf &
                               "Είστε σίγουροι ότι θέλετε να διαγράψετε τη σελίδα και τα στοιχεία της;",
                               "Διαγραφή σελίδας",
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Exclamation,
                               MessageBoxDefaultButton.Button2) = DialogResult.Yes
    End Function

    ''' <summary>
    ''' Deletes the drafting page "page": all the legends, tables, viewports and
    ''' figures that are drawn on it with it.
    ''' </summary>
    Private Sub DeleteDraftingPage(ByVal page As vdLayer)

        ' The combo item is taken before the delete. The history is cleaned with it only when the
        ' delete reports success.
        Dim item As LayersItem = PageItemOf(page)

        Dim undoStep As Integer =
            BeginUndo(If(Electrical2OMeditionFunctions.lang = "_en", "Delete page", "Διαγραφή σελίδας"),
                      False,
                      False)
        Dim done As Boolean
        Try
            done = _schematics_control._ptr_root._delete_drafting_page(page)
        Finally
            EndUndo(undoStep)
        End Try

        ' On failure the history, the save marker and the view are left untouched.
        If Not done Then Return

        RemoveFromPagesHistory(item)
        isSave = "*"

        _schematics_control.ActiveDoc.Redraw(True)

    End Sub

    ''' <summary>
    ''' Returns the combo item of the page or Nothing.
    ''' </summary>
    Private Function PageItemOf(ByVal page As vdLayer) As LayersItem
        For Each obj As Object In LayersComboBox.Items
            Dim item As LayersItem = TryCast(obj, LayersItem)
            ' Matched by reference on Tag, not by label.
            If item IsNot Nothing AndAlso item.Tag Is page Then Return item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The page label as it is set on the layer.
    ''' </summary>
    Private Function PageNameOf(ByVal page As vdLayer) As String
        Dim item As LayersItem = PageItemOf(page)
        ' Gives an empty name when the page has no combo item, so the messages then show ''.
        If item Is Nothing OrElse item._label Is Nothing Then Return String.Empty
        Return item._label.Trim()
    End Function

    ''' <summary>
    ''' Removes the item from both the back and the forward page history stacks.
    ''' </summary>
    Private Sub RemoveFromPagesHistory(ByVal item As Object)
        If item Is Nothing Then Return

        ' The item is taken out of both the back and the forward history, so neither can move to a
        ' page that is gone. Matching is by reference.
        For Each stk As System.Collections.Stack In New System.Collections.Stack() {PagesStack, PagesStackForward}
            ' Stack.ToArray lists the top item first, so the kept items are reversed before being
            ' pushed back, which leaves them in their old order. For example, with A, B, C pushed
            ' (C on top), removing B gives C, A from the array, then A, C after the reverse, and
            ' pushing those puts C on top again.
            Dim kept As List(Of Object) =
                (From o In stk.ToArray() Where o IsNot item).Reverse().ToList()
            stk.Clear()
            For Each o As Object In kept
                stk.Push(o)
            Next
        Next

        RefreshPagesStack()
    End Sub
#End Region

#Region "status coloring and status element menus"

    Private Shared Function _en() As Boolean
        Return Electrical2OMeditionFunctions.lang = "_en"
    End Function

    ''' <summary>
    ''' Puts the element status menus into the menus of the toolstrips that are
    ''' already on the form and hooks the element status stuff up.
    ''' </summary>
    Private Sub _addElementStatusMenus()
        ' Runs only once. A second call would add the menus again and hook every handler twice.
        If StatusColoringToolStripMenuItem IsNot Nothing Then Return

        'coloring method menus, next to the other coloring methods
        _statusSeparator = New ToolStripSeparator()
        StatusColoringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Status") With {.CheckOnClick = True}
        ElementStatusesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Statuses...")
        StatusLegendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Status legend")
        StatusLookupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Status lookup...")
        DirectCast(ToolStripSplitButton2, ToolStripDropDownItem).DropDownItems.AddRange({
                                                                                     _statusSeparator,
                                                                                     StatusColoringToolStripMenuItem,
                                                                                     ElementStatusesToolStripMenuItem,
                                                                                     StatusLegendToolStripMenuItem,
                                                                                     StatusLookupToolStripMenuItem})
        'when another coloring method is chosen the status coloring is quit
        AddHandler NormalToolStripMenuItem.Click, AddressOf _otherColoringMethodClicked
        AddHandler LoadTypesToolStripMenuItem.Click, AddressOf _otherColoringMethodClicked
        AddHandler EquipmentTagToolStripMenuItem.Click, AddressOf _otherColoringMethodClicked
        AddHandler DirectCast(ToolStripSplitButton2, ToolStripDropDownItem).DropDownOpening,
                   Sub(s As Object, e As EventArgs) UpdateColoringMenu()

        ShowStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Show status") With {.CheckOnClick = True}

        'show status of each node, next to the show equipment tag one
        Dim ddi As ToolStripItemCollection = DirectCast(ToolStripSplitButton1, ToolStripDropDownItem).DropDownItems
        ' IndexOf gives -1 when the anchor item is not in the list, and the new item then goes in
        ' at position 0 instead of after it.
        ddi.Insert(ddi.IndexOf(ShowEquipmentTagToolStripMenuItem) + 1, ShowStatusToolStripMenuItem)
        AddHandler DirectCast(ToolStripSplitButton1, ToolStripDropDownItem).DropDownOpening,
                   Sub(s As Object, e As EventArgs) UpdateShowMenu()

        'the context menu item for a selected element, next to the equipment kind one
        ElementStatusContextMenuItem = New System.Windows.Forms.ToolStripMenuItem("Status")
        ' Placeholder entry. Without at least one item the status entry shows no submenu to open,
        ' and _fillStatusContextMenu fills the real entries when it opens.
        DirectCast(ElementStatusContextMenuItem, ToolStripDropDownItem).DropDownItems.Add(New System.Windows.Forms.ToolStripMenuItem("-"))
        Dim cddi As ToolStripItemCollection = DirectCast(ΥπολογισμοίToolStripMenuItem1, ToolStripDropDownItem).DropDownItems
        cddi.Insert(cddi.IndexOf(ΕίδοςΕξοπλυσμούToolStripMenuItem) + 1, ElementStatusContextMenuItem)
        AddHandler DirectCast(ΥπολογισμοίToolStripMenuItem1, ToolStripDropDownItem).DropDownOpening,
                   Sub(s As Object, e As EventArgs) UpdateElementContextMenu()
        AddHandler DirectCast(ElementStatusContextMenuItem, ToolStripDropDownItem).DropDownOpening, AddressOf _fillStatusContextMenu
        AddHandler DirectCast(ElementStatusContextMenuItem, ToolStripDropDownItem).DropDown.Closing, AddressOf _statusContextMenuClosing

        'take the options out of the registry
        Try
            Dim registry As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            ' Both options default to False when the values are missing. Any registry failure
            ' leaves the fields as they were.
            _statusAlsoFedCircuits = CBool(registry.GetValue("StatusAlsoFedCircuits", False))
            ShowStatusToolStripMenuItem.Checked = CBool(registry.GetValue("TreeShowStatus", False))
            registry.Close()
        Catch
        End Try

        _tmp_tree_options = Nothing

        'define how the status of an element is found
        ElectricalOMCommon.Tree.TreeNode.StatusLookup = AddressOf _statusOfNode

        'point the status coloring of the cad to the current status colors
        _bindStatusColours()

    End Sub

    ''' <summary>
    ''' The status of an element given the id of it or Nothing.
    ''' </summary>
    Private Shared Function _statusOfNode(ByVal node As ElectricalOMCommon.Tree.TreeNode, ByVal id As Integer) As ElementStatus
        Dim mainForm As main = Nothing
        Try
            ' A missing node or an owner that is not a main form gives Nothing instead of an
            ' exception.
            mainForm = TryCast(node.___main, main)
        Catch
        End Try
        If mainForm Is Nothing Then Return Nothing

        Return mainForm.ProjectData.FindElementStatus(id)
    End Function

    ''' <summary>
    ''' Points the status coloring of the cad to the current statuses of the
    ''' elements of the project.
    ''' </summary>
    Private Sub _bindStatusColours()
        If _schematics_control Is Nothing Then Return
        _schematics_control.StatusColorOf =
        Function(id As Integer) As Color
            ' The project is read on every call rather than captured once, so status edits show up
            ' at the next redraw. Elements without a status get Color.Empty.
            Dim st As ElementStatus = ProjectData.FindElementStatus(id)
            If st Is Nothing Then Return Color.Empty
            Return st.DrawColor()
        End Function
    End Sub

    ''' <summary>
    ''' Starts or stops the status coloring of the elements.
    ''' </summary>
    Private Sub StatusColoringToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatusColoringToolStripMenuItem.Click
        ' Rebound on every toggle, because _bindStatusColours does nothing if the cad control did
        ' not exist when the menus were set up.
        _bindStatusColours()

        'turning on or off, be the only way to color
        If StatusColoringToolStripMenuItem.Checked Then
            _schematics_control.ColoringMethod = SchematicsControl.EnumColoringMethod.Status
            NormalToolStripMenuItem.Checked = False
            LoadTypesToolStripMenuItem.Checked = False
            EquipmentTagToolStripMenuItem.Checked = False
        Else
            _schematics_control.ColoringMethod = SchematicsControl.EnumColoringMethod.Normal
            NormalToolStripMenuItem.Checked = True
        End If

        _schematics_control.ActiveDoc.Redraw(True)

        StatusColoringChanged()
    End Sub

    ''' <summary>
    ''' Stops the status coloring when another coloring method is chosen, then
    ''' updates the details grid.
    ''' </summary>
    Private Sub _otherColoringMethodClicked(sender As Object, e As EventArgs)
        ' Unchecks the status item only when the coloring actually moved away from ByStatus.
        If _schematics_control.ColoringMethod <> SchematicsControl.EnumColoringMethod.Status Then StatusColoringToolStripMenuItem.Checked = False
        StatusColoringChanged()
    End Sub

    ''' <summary>
    ''' Updates the statuses column of the editor of the circuit details after
    ''' the coloring of the elements is switched on or off.
    ''' </summary>
    Friend Sub StatusColoringChanged()
        If Me.CircuitsDetailsEditor Is Nothing Then Return
        Me.CircuitsDetailsEditor.RefreshStatusCells()
    End Sub

    ''' <summary>
    ''' Is the status coloring of the elements switched on?
    ''' </summary>
    Friend ReadOnly Property StatusColoringOn() As Boolean
        Get
            Return _schematics_control IsNot Nothing AndAlso _schematics_control.ColoringMethod = SchematicsControl.EnumColoringMethod.Status
        End Get
    End Property

    ''' <summary>
    ''' Shows the element status editor.
    ''' </summary>
    Private Sub ElementStatusesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ElementStatusesToolStripMenuItem.Click
        ShowElementStatusEditor()
    End Sub

    ''' <summary>
    ''' Shows the window where the statuses of the elements of the project are
    ''' set. When it is closed with an insert status legend request, the status
    ''' legend is placed.
    ''' </summary>
    Friend Sub ShowElementStatusEditor()
        Dim insertLegend As Boolean
        Using statusEditor As New ElementStatusEditor(Me)
            statusEditor.ShowDialog(Me)
            ' Read before the Using block disposes the editor. The legend is placed only after the
            ' dialog is gone.
            insertLegend = statusEditor.InsertLegendRequested
        End Using
        If insertLegend Then InsertStatusLegend(Nothing)
    End Sub

    ''' <summary>
    ''' Puts the status legend (or table) on the current page.
    ''' </summary>
    Private Sub StatusLegendToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatusLegendToolStripMenuItem.Click
        InsertStatusLegend(Nothing)
    End Sub

    ''' <summary>
    ''' Searches for the elements that are in a given status.
    ''' </summary>
    Private Sub StatusLookupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatusLookupToolStripMenuItem.Click
        ShowStatusLookup()
    End Sub

    ''' <summary>
    ''' Shows the window of the element by status lookup.
    ''' </summary>
    Friend Sub ShowStatusLookup()
        ' Any open lookup window is closed first, so at most one is open at a time.
        CloseStatusLookup()
        StatusLookupForm = New StatusLookup(Me) With {.StartPosition = FormStartPosition.Manual}
        AddHandler StatusLookupForm.FormClosed,
                   Sub(s As Object, a As FormClosedEventArgs)
                       ' Only clears the field when the closing window is still the current one.
                       ' An older lookup that closes late must not wipe out the reference to a
                       ' newer one.
                       If StatusLookupForm Is s Then StatusLookupForm = Nothing
                   End Sub
        StatusLookupForm.Show(Me)
    End Sub

#End Region

#Region "inrush steps"

    ''' <summary>
    ''' Puts the InrushStepsToolStripMenuItem item into the head dropdown list.
    ''' </summary>
    Private Sub _addInrushStepsMenu()

        ' Guard so the menu item and its DropDownOpening handler are added only once.
        If InrushStepsToolStripMenuItem Is Nothing Then
            InrushStepsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Inrush steps...")
            Dim tsic As ToolStripItemCollection = DirectCast(ΛειτουργείεςToolStripMenuItem, ToolStripDropDownItem).DropDownItems
            tsic.Insert(tsic.IndexOf(ShortCircuitScenariosToolStripMenuItem) + 1, InrushStepsToolStripMenuItem)
            AddHandler DirectCast(ΛειτουργείεςToolStripMenuItem, ToolStripDropDownItem).DropDownOpening,
                       Sub(s As Object, e As EventArgs) UpdateFunctionsMenu()
        End If

    End Sub

    ''' <summary>
    ''' Starts the wizard of the inrush steps for the project.
    ''' </summary>
    Private Sub InrushStepsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
    Handles InrushStepsToolStripMenuItem.Click

        Using insform As New InrushStepsForm(Me)
            insform.ShowDialog(Me)
        End Using

    End Sub

#End Region

#Region "lines fault load loss"
    Private Function _elements_labelled_after_results() As HashSet(Of element)
        Dim TailEnds As New HashSet(Of element)


        ' Without a net, the elements queued for a description update are taken as they are.
        If TreeView1._net Is Nothing Then
            For Each sss In ElementsDescriptionNeedsUpdate
                TailEnds.Add(sss)
            Next

        Else
            For Each k In [MultiThreadDbs]
                ' Boards count when any of the seven result labels is on.
                If k.ShowZs OrElse k.ShowPFC OrElse k.ShowLoadEndVolts OrElse k.ShowIb OrElse k.ShowWatts OrElse k.ShowKVA OrElse k.ShowPf Then
                    TailEnds.Add(k)
                End If

                For Each n As element In k.Nodes
                    ' Nodes count only as interface nodes, and only for the Zs, PFC and
                    ' load-end-volts labels. The HashSet keeps each element once.
                    If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.INTERFACE_NODE Then
                        If n.ShowZs OrElse n.ShowPFC OrElse n.ShowLoadEndVolts Then
                            TailEnds.Add(n)
                        End If
                    End If
                Next

            Next
        End If

        Return TailEnds

    End Function
#End Region

#Region "System process counter api info"

    Private Shared Function _process_handle_count() As Integer

        Dim Result As Boolean
        Dim newInt As UInt32
        ' A False result means the call failed, and the count then comes from Process.HandleCount
        ' instead; so where kernel32 is not to be had.
        Try
            Result = GetProcessHandleCount(_current_process_pseudo_handle(), newInt)
        Catch ex As Exception
        End Try

        If Result = True Then
            Return CInt(newInt)
        End If

        Dim proc As System.Diagnostics.Process =
            System.Diagnostics.Process.GetCurrentProcess()


        Return proc.HandleCount

    End Function

#End Region

#Region " critical warnings "

    Private Shared Function _critical_warning_image() As Image
        ' Loaded once and shared, so every call returns the same image instance.
        If _critical_warnings_image Is Nothing Then
            _critical_warnings_image = My.Resources._error
        End If
        Return _critical_warnings_image
    End Function

#End Region

End Class
