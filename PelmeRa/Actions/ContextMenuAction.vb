' Builds the items of a context menu from a list of function descriptors and reports which one the
' user picked. The constructor stores the descriptors and calls PopulateMenuItemsList. That method
' rebuilds the dropdown of one named root item, turning each descriptor into a single item through
' _make_item or into a submenu of child descriptors. _make_item picks an icon by caption and,
' depending on the third descriptor element, adds fixed or combobox-derived child commands. Each
' clickable leaf is wired to _menu_item_click_handler, which raises Finished with the item's text,
' index and tag.
Imports System.Windows.Forms
Imports PelmeRa.Primitives
Imports MiviTro.Professional.vdPrimaries


Namespace Actions
    Public Class ContextMenuAction
        Inherits BasicAction

#Region "Vars"
        ''' <summary>
        ''' Menu item that keeps the caption it was built with and an index that Finished reports
        ''' back; callers pass counters or dropdown positions, which are never negative, so the
        ''' conversion to UInteger holds.
        ''' </summary>
        Public Class _MenuItem
            Inherits ToolStripMenuItem
            Public caption As String
            Public caption_index As UInteger
            Public Sub New(ByVal str As String, ByVal index As UInteger, ByVal _img As Image)
                MyBase.New(str, _img)
                Me.caption = str
                Me.caption_index = index
            End Sub
        End Class
        Dim _f As ContextMenuStrip
        ''' <summary>
        ''' Top-level items added to the root dropdown, in the order they were added.
        ''' </summary>
        Dim _l As List(Of ToolStripMenuItem)
        ''' <summary>
        ''' Last item clicked, set by the click handler before Finished is raised.
        ''' </summary>
        Dim _i As _MenuItem
#End Region
#Region "Properties"
        ''' <summary>
        ''' Descriptors: element 0 is the caption, element 1 the enabled flag, and an optional
        ''' element 2 holds a child list, a combobox, a state flag or a tag; the combobox case also
        ''' reads elements 3 and 4.
        ''' </summary>
        Dim _functions As List(Of Array)
#End Region
#Region "Events"
        ''' <summary>
        ''' Raised when a wired item is clicked, carrying the item's text, caption_index and Tag.
        ''' </summary>
        Public Event Finished(ByVal sender As Object, ByVal e As ActionEventArg)
#End Region
#Region "Constructors"
        Public Sub New(ByVal sender As Object, ByVal location As Point, ByVal x As Object, ByVal functions As List(Of Array), ByVal cm As ContextMenuStrip)
            MyBase.New(sender, location, x)
            _functions = functions
            _f = cm
            ' The menu is built during construction, so _functions must be assigned before this
            ' call.
            PopulateMenuItemsList(cm)
        End Sub
#End Region
#Region "Methods"

        ''' <summary>
        ''' Detaches the handler from the clicked item only, so clicking that same item again raises
        ''' nothing, while its siblings stay wired.
        ''' </summary>
        Protected Sub OnFinishAction(ByVal s As _MenuItem)
            RaiseEvent Finished(s, New ActionEventArg(CType(s, ToolStripItem).Text, s.caption_index, CType(s, ToolStripItem).Tag))
            RemoveHandler CType(s, ToolStripItem).Click, AddressOf _menu_item_click_handler
        End Sub
        Public Sub _menu_item_click_handler(ByVal s As Object, ByVal e As EventArgs)
            ' Only _MenuItem instances are wired to this handler, so the cast holds.
            _i = s
            OnFinishAction(CType(s, _MenuItem))
        End Sub


        ''' <summary>
        ''' Rebuilds the root item's dropdown from scratch, so calling it again replaces rather than
        ''' appends; top-level entries whose enabled flag is false are dropped entirely rather than
        ''' shown disabled.
        ''' </summary>
        Public Sub PopulateMenuItemsList(ByVal cm As ContextMenuStrip)
            'clear children root menu

            CType(cm.Items("ΣχηματικόToolStripMenuItem"), ToolStripMenuItem).DropDownItems.Clear()
            _l = New List(Of ToolStripMenuItem)

            Dim item As ToolStripMenuItem


            ' Counts only items actually added, so skipped entries take no index: with descriptors
            ' A enabled, B disabled, C enabled, A gets 0 and C gets 1.
            Dim index As Integer = 0

            For Each _a As Array In _functions
                If Not _a(1) Then Continue For
                ' A List(Of Array) in element 2 makes a submenu; its parent gets no icon and no
                ' click handler, so it only opens the children.
                If (_a.Length > 2) AndAlso (TypeOf _a(2) Is List(Of Array)) Then
                    'does have dropdown
                    item = New _MenuItem(_a(0), index, Nothing)
                    For Each _a_child As Array In CType(_a(2), List(Of Array))
                        ' A Nothing child marks a separator, added only once the submenu already
                        ' has items, so it never leads the list.
                        If (_a_child Is Nothing) Then
                            If CType(item, ToolStripDropDownItem).DropDownItems.Count > 0 Then
                                CType(item, ToolStripDropDownItem).DropDownItems.Add(New ToolStripSeparator())  ' as separator
                            End If
                        Else
                            If Not _a_child(1) Then Continue For
                            ' Child indices are the submenu's current count, separators included:
                            ' child, separator, child gives indices 0 and 2.
                            Dim subitem As ToolStripMenuItem = _make_item(_a_child, CType(item, ToolStripDropDownItem).DropDownItems.Count)
                            If (_a_child(0) = "Coupling") Then
                                'its coupling do the hack in order to just display it's items it's a exception
                                If CType(subitem, ToolStripDropDownItem).DropDownItems.Count > 0 Then
                                    ' ToList snapshots the coupling commands because adding an
                                    ' item to another collection takes it out of its current
                                    ' owner, which would change the collection being walked; the
                                    ' commands keep their own handlers and indices 0 to 2.
                                    For Each couplingCommand As ToolStripItem In CType(subitem, ToolStripDropDownItem).DropDownItems.Cast(Of ToolStripItem)().ToList()
                                        CType(item, ToolStripDropDownItem).DropDownItems.Add(couplingCommand)
                                    Next
                                    ' The emptied coupling item itself is not added.
                                    Continue For
                                End If
                            End If
                            CType(item, ToolStripDropDownItem).DropDownItems.Add(subitem)
                        End If
                    Next
                    ' A submenu left empty after filtering is dropped and does not consume an
                    ' index.
                    If CType(item, ToolStripDropDownItem).DropDownItems.Count = 0 Then Continue For
                    _l.Add(item)
                    CType(cm.Items("ΣχηματικόToolStripMenuItem"), ToolStripMenuItem).DropDownItems.Add(item)
                    'add this item
                    index += 1
                Else
                    ' A plain entry becomes a single item with the next top-level index.
                    item = Me._make_item(_a, index)
                    _l.Add(item)
                    CType(cm.Items("ΣχηματικόToolStripMenuItem"), ToolStripMenuItem).DropDownItems.Add(item)
                    index += 1
                End If

            Next
        End Sub

        ''' <summary>
        ''' Creates one item for a descriptor with caption_index x, sets its icon by exact caption
        ''' match and attaches either child commands or a click handler; items that get children get
        ''' no handler of their own.
        ''' </summary>
        Private Function _make_item(ByVal _a As Array, ByVal x As Integer) As ToolStripMenuItem
            Dim item As ToolStripMenuItem = New _MenuItem(_a(0), x, Nothing)
            item.Enabled = _a(1)

            ' Icons are drawn at their own size rather than scaled to the menu's image size.
            CType(item, ToolStripMenuItem).ImageScaling = ToolStripItemImageScaling.None

            ' Captions not listed in this chain get no icon; several captions share one image.
            If (_a(0) = "Restore page") Then
                CType(item, ToolStripItem).Image = My.Resources.restore_page
            ElseIf (_a(0) = "Create page") Then
                CType(item, ToolStripItem).Image = My.Resources.new_page
            ElseIf (_a(0) = "Move to page") Then
                CType(item, ToolStripItem).Image = My.Resources.move_page
            ElseIf (_a(0) = "Rotate left") Then
                CType(item, ToolStripItem).Image = My.Resources.rotate_left
            ElseIf (_a(0) = "Rotate right") Then
                CType(item, ToolStripItem).Image = My.Resources.rotate_right
            ElseIf (_a(0) = "Mirror") Then
                CType(item, ToolStripItem).Image = My.Resources.mirror
            ElseIf (_a(0) = "Change symbol") Then
                CType(item, ToolStripItem).Image = My.Resources.defualt_symbols
            ElseIf (_a(0) = "Reset symbol") Then         '' icon
                CType(item, ToolStripItem).Image = My.Resources.resert_symbol
            ElseIf (_a(0) = "Return to automatic layout") Then         '' icon
                CType(item, ToolStripItem).Image = My.Resources.schematic_24
            ElseIf (_a(0) = "Untether") Then         '' icon
                CType(item, ToolStripItem).Image = My.Resources.break_link
            ElseIf (_a(0) = "Tether") Then         '' icon
                CType(item, ToolStripItem).Image = My.Resources.link
            ElseIf (_a(0) = "Move incomer") Then         '' icon
                CType(item, ToolStripItem).Image = My.Resources.move_incomer

            ElseIf (_a(0) = "Unforce display of final circuit") Then         '' icon
                CType(item, ToolStripItem).Image = My.Resources.unforce_display

            ElseIf (_a(0) = "Force display of final circuit") Then         '' icon
                CType(item, ToolStripItem).Image = My.Resources.display_schematic

            ElseIf (_a(0) = "Hide from schematic") Then         '' icon
                CType(item, ToolStripItem).Image = My.Resources.hide_schematic

            ElseIf (_a(0) = "Move label") Then         '' icon
                CType(item, ToolStripItem).Image = My.Resources.move_label

            ElseIf (_a(0) = "Move description") OrElse (_a(0) = "Move board label") OrElse (_a(0) = "Move results label") OrElse (_a(0) = "Move placeholder board label") OrElse (_a(0) = "Move arc flash label") OrElse (_a(0) = "Move From label") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.move_label

            ElseIf (_a(0) = "Hide From label") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.hide_schematic

            ElseIf (_a(0) = "Show From label") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.display_schematic

            ElseIf (_a(0) = "Reverse label orientation") OrElse (_a(0) = "Rotate arc flash label") OrElse (_a(0) = "Rotate results label") OrElse (_a(0) = "Rotate board label") Then
                CType(item, ToolStripItem).Image = My.Resources.reverse_label

            ElseIf (_a(0) = "Reset label location") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.replace_label

            ElseIf (_a(0) = "Reset labels location") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.replace_label
            ElseIf (_a(0) = "Enter compacted mode") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.enter_compact_mode

            ElseIf (_a(0) = "Leave compacted mode") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.leave_compact

            ElseIf (_a(0) = "Show length") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.length

            ElseIf (_a(0) = "Hide length") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.length_hide

            ElseIf (_a(0) = "Reverse ways") Then  '' icon
                CType(item, ToolStripItem).Image = My.Resources.reverse_ways

            End If


            ' A combobox in element 2 supplies targets: each kept combobox entry becomes a child
            ' whose Tag is that entry, so Finished carries the chosen one.
            If (_a.Length > 2) AndAlso (TypeOf _a(2) Is ToolStripComboBox) Then
                With CType(_a(2), ToolStripComboBox)
                    'write menu items for the combobox
                    Dim root_c As RootContainer = TryCast(_a(4), CircuitOM)?._obtain_root_container()

                    ' Child caption_index is the combobox position, so skipped entries leave gaps:
                    ' with four entries and position 2 skipped, the children get 1 and 3, plus 0
                    ' when allowed.
                    For x = 0 To .Items.Count - 1
                        ' root_c is Nothing when element 4 is not a CircuitOM, and then no entry
                        ' is filtered as a drafting page.
                        If (root_c IsNot Nothing) AndAlso root_c._is_drafting_page(TryCast(.Items.Item(x).tag, vdLayer)) Then
                            'the result is the drafting page do not add it here
                            Continue For
                        End If
                        ' Skips the entry whose tag is the same object as element 3's tag.
                        If .Items.Item(x).tag Is _a(3).tag Then Continue For
                        ' Position 0 is left out, except when element 4's tag is a SingleSourceOM,
                        ' where it is listed like the rest.
                        Dim help_ As Boolean = (x > 0)
                        If (TypeOf _a(4).tag Is SingleSourceOM) Then help_ = True  'particular case for single source supply
                        If help_ Then
                            Dim childItem As _MenuItem = New _MenuItem(.Items.Item(x)._label, x, Nothing)
                            childItem.Tag = .Items.Item(x)
                            CType(item, ToolStripDropDownItem).DropDownItems.Add(childItem)
                            AddHandler CType(childItem, ToolStripItem).Click, AddressOf _menu_item_click_handler
                        End If
                    Next
                End With
            ElseIf (_a(0).CompareTo("Install power supply") = 0) Then
                ' Two fixed children with indices 0 and 1; the first keeps the default enabled
                ' state.
                Dim childItem As _MenuItem = New _MenuItem("Install immediate power supply", 0, My.Resources.gen)
                CType(item, ToolStripDropDownItem).DropDownItems.Add(childItem)
                AddHandler CType(childItem, ToolStripItem).Click, AddressOf _menu_item_click_handler
                'make another item
                childItem = New _MenuItem("Install supply from ...", 1, My.Resources.install_power_supply)
                CType(item, ToolStripDropDownItem).DropDownItems.Add(childItem)
                AddHandler CType(childItem, ToolStripItem).Click, AddressOf _menu_item_click_handler
                ' The second child is enabled only when element 2 exists, is not Nothing and has a
                ' non-zero length.
                childItem.Enabled = ((_a.Length > 2) AndAlso (_a(2) IsNot Nothing) AndAlso (_a(2).Length > 0))

            ElseIf (_a(0).CompareTo("Coupling") = 0) Then
                'do the coupler
                Dim state As Boolean = _a(2)
                Dim childItem As _MenuItem
                ' Element 2 is a Boolean: "Make coupler closed" is enabled when it is True, "Make
                ' coupler open" when it is False, and "Decouple" stays enabled either way.
                childItem = New _MenuItem("Make coupler closed", 0, Nothing)
                childItem.Enabled = state
                CType(item, ToolStripDropDownItem).DropDownItems.Add(childItem)
                AddHandler CType(childItem, ToolStripItem).Click, AddressOf _menu_item_click_handler
                childItem = New _MenuItem("Make coupler open", 1, Nothing)
                childItem.Enabled = Not state
                CType(item, ToolStripDropDownItem).DropDownItems.Add(childItem)
                AddHandler CType(childItem, ToolStripItem).Click, AddressOf _menu_item_click_handler
                childItem = New _MenuItem("Decouple", 2, Nothing)
                CType(item, ToolStripDropDownItem).DropDownItems.Add(childItem)
                AddHandler CType(childItem, ToolStripItem).Click, AddressOf _menu_item_click_handler
            ElseIf (_a(0).CompareTo("Extension Board Functions") = 0) Then
                'this is exception for extension board
                Dim fx = _a(2)
                Dim childItem As _MenuItem
                childItem = New _MenuItem("Hide conductor", 0, Nothing)
                ' Element 2 is used as a flag: True enables only "Hide conductor", False only
                ' "Show conductor".
                childItem.Enabled = CBool(fx)
                CType(item, ToolStripDropDownItem).DropDownItems.Add(childItem)
                AddHandler CType(childItem, ToolStripItem).Click, AddressOf _menu_item_click_handler
                childItem = New _MenuItem("Show conductor", 1, Nothing)
                childItem.Enabled = Not fx
                CType(item, ToolStripDropDownItem).DropDownItems.Add(childItem)
                AddHandler CType(childItem, ToolStripItem).Click, AddressOf _menu_item_click_handler

            ElseIf (_a(0).CompareTo("Reset label location") = 0) OrElse ((_a.Length > 2) AndAlso (TypeOf _a(2) Is TieConnection)) Then
                'the logic for next here it always register the result
                CType(item, ToolStripItem).Tag = _a(2)
                ' The item itself is clickable and its Tag carries element 2 into Finished; this
                ' branch reads element 2, so the descriptor needs at least three elements.
                AddHandler CType(item, ToolStripItem).Click, AddressOf _menu_item_click_handler
            Else
                ' Any other item is clickable itself, with Nothing as its Tag.
                AddHandler CType(item, ToolStripItem).Click, AddressOf _menu_item_click_handler
            End If

            Return item
        End Function
#End Region
    End Class
End Namespace
