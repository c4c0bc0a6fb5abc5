' Shows a tabbed library of drawing symbols (blocks) stored in a separate symbols document that is
' loaded from the library file. Each category has a large-icon list, and a Favourites list sits in
' front of them. Users can reorder, rename, recategorise, favourite, delete, create, import and
' export symbols. Init must run first: it builds the tab pages and the categories_listview map,
' which is keyed by tab Tag. The Load handler then opens the library file and calls
' refreshSymbols, which rebuilds every list from the document's blocks. Most edits change the
' in-memory symbols document, write it back to VDFFile with SaveAs, and then either reopen and
' refresh or patch the list item directly. When a plan control is attached, name, category and
' geometry changes are copied onto the same-named blocks of the plan's active document, with undo
' recording suspended.
Imports Microsoft.Win32
Imports System.IO
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports System.Data.OleDb

Public Class SymbolsLibraryControlPlanTAB


    ''' <summary>
    ''' Maps each tab's Tag text (Favourites and every entry of categories) to the list view on that
    ''' tab. Init fills it once. ListViewSource and refreshSymbols both need an entry here for every
    ''' tab Tag.
    ''' </summary>
    Friend categories_listview As New Dictionary(Of String, ListView)

    ''' <summary>
    ''' The Favourites tab page, kept so the context menu can tell when it is the selected tab.
    ''' </summary>
    Private Fav As TabPage

    ''' <summary>
    ''' Finds the list of the currently selected tab through the tab's Tag. The dictionary lookup
    ''' throws if it is called before Init has registered the tabs.
    ''' </summary>
    Public ReadOnly Property ListViewSource() As ListView
        Get
            Return categories_listview(TabControl1.SelectedTab.Tag)
        End Get
    End Property
    ''' <summary>
    ''' Returns the block attached to the first selected item of the current list. It returns
    ''' Nothing when nothing is selected, or when that block's bounding box is NaN, empty or has
    ''' zero width plus height, so callers treat a degenerate block as no selection.
    ''' </summary>
    Public ReadOnly Property Block() As vdBlock
        Get
            If ListViewSource.SelectedIndices.Count = 0 Then Return Nothing
            Dim Box As MiviTro.Geometry.Box = CType(ListViewSource.SelectedItems.Item(0).Tag, vdBlock).BoundingBox

            If Box.IsNaN = True OrElse Box.IsEmpty = True OrElse (Box.Width + Box.Height = 0) Then
                Return Nothing
            Else
                Return CType(ListViewSource.SelectedItems.Item(0).Tag, vdBlock)


            End If


        End Get

    End Property

    ''' <summary>
    ''' Drops the references to the plan control, the symbols document component and the selector
    ''' dialog, then disposes the control.
    ''' </summary>
    Public Sub _null()
        PlanControl = Nothing
        SymbolsDocumentComponent = Nothing
        BuilderSelector = Nothing
        MyBase.Dispose()
    End Sub


    ''' <summary>
    ''' Holds the library document in memory. Every edit in this control goes to its Document and is
    ''' written out with SaveAs to VDFFile.
    ''' </summary>
    Public SymbolsDocumentComponent As New vdDocumentComponent
    ''' <summary>
    ''' Fixed category names, shown in this tab order after Favourites. refreshSymbols moves any
    ''' block whose Category is not in this list to Other, so Other has to stay in it.
    ''' </summary>
    Public Shared categories() As String = _
        {
            "Distribution",
            "Sockets",
            "Lights",
            "Switches",
            "Other Final Circuits",
            "Wiring",
            "Security",
            "Fire Alarm",
            "Network",
            "Audio and Video",
            "Controls",
            "Sources",
            "Instrument",
            "Other",
            "Architecture"
        }

    ''' <summary>
    ''' Builds the Favourites tab and then one tab per entry of categories. Each tab gets an
    ''' identically configured list view that shares the context menu and the drag, select and
    ''' double-click handlers. A second call would add duplicate keys to categories_listview and
    ''' throw.
    ''' </summary>
    Public Sub Init()
        Dim txt As String
        txt = "Favourites"
        Fav = New TabPage("Favourites")
        With TabControl1
            Dim tb As TabPage = Fav
            .TabPages.Add(tb)
            tb.Text = txt
            tb.Tag = txt

            ' The list Tag, the tab Tag and the dictionary key are the same text, which is how
            ' ListViewSource maps the selected tab back to its list.
            Dim lst As New ListViewEx
            lst.HideSelection = False
            lst.Dock = DockStyle.Fill
            lst.ContextMenuStrip = ContextMenuStrip1
            lst.MultiSelect = False
            lst.Tag = txt
            lst.View = View.LargeIcon
            tb.Controls.Add(lst)
            categories_listview.Add(txt, lst)

            With lst
                .AllowDrop = True
                ' Comparing by current Index keeps items in the order they were inserted, so a
                ' re-sort does not undo the order set by refreshSymbols or by a drag.
                .ListViewItemSorter = New ListViewIndexComparer()
                AddHandler lst.SelectedIndexChanged, AddressOf ListView_SelectedIndexChanged
                AddHandler lst.ItemDrag, AddressOf myListView_ItemDrag
                AddHandler lst.MouseDoubleClick, AddressOf ListView_MouseDoubleClick
                AddHandler lst.DragEnter, AddressOf myListView_DragEnter
                AddHandler lst.DragOver, AddressOf myListView_DragOver
                AddHandler lst.DragLeave, AddressOf myListView_DragLeave
                AddHandler lst.DragDrop, AddressOf myListView_DragDrop

            End With
        End With

        ' Repeats the same setup for each fixed category; the tab Text and Tag both take the
        ' category name.
        For Each clas As String In categories

            Dim tb As New TabPage
            With TabControl1
                .TabPages.Add(tb)
                tb.Text = clas
                tb.Tag = clas

                Dim lst As New ListViewEx
                lst.HideSelection = False
                lst.Dock = DockStyle.Fill
                lst.ContextMenuStrip = ContextMenuStrip1
                lst.MultiSelect = False
                lst.Tag = clas
                lst.View = View.LargeIcon
                tb.Controls.Add(lst)
                categories_listview.Add(clas, lst)

                With lst
                    .AllowDrop = True
                    .ListViewItemSorter = New ListViewIndexComparer()
                    AddHandler lst.SelectedIndexChanged, AddressOf ListView_SelectedIndexChanged
                    AddHandler lst.ItemDrag, AddressOf myListView_ItemDrag
                    AddHandler lst.MouseDoubleClick, AddressOf ListView_MouseDoubleClick
                    AddHandler lst.DragEnter, AddressOf myListView_DragEnter
                    AddHandler lst.DragOver, AddressOf myListView_DragOver
                    AddHandler lst.DragLeave, AddressOf myListView_DragLeave
                    AddHandler lst.DragDrop, AddressOf myListView_DragDrop

                End With
            End With

        Next
    End Sub

#Region ""
    ''' <summary>
    ''' Accepts whatever effect the source allows; myListView_ItemDrag starts the drag with Move.
    ''' </summary>
    Private Sub myListView_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)

        e.Effect = e.AllowedEffect
    End Sub

    ''' <summary>
    ''' Moves the insertion mark to the item nearest the cursor, and puts it after that item when
    ''' the cursor is in the item's right half. For example, with an item at Left 100 and Width 60
    ''' the midpoint is 130, so X 140 marks after the item and X 120 marks before it.
    ''' </summary>
    Private Sub myListView_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)

        Dim lst As ListViewEx = CType(sender, ListViewEx)

        ' Drag coordinates arrive in screen space and must be converted to client coordinates
        ' before hit-testing.
        Dim point As Point = lst.PointToClient(New Point(e.X, e.Y))
        Dim index As Integer = lst.InsertionMark.NearestIndex(point)

        'Find out if the item
        If index > -1 Then
            Dim itembounds As Rectangle = lst.GetItemRect(index)
            If point.X > itembounds.Left + (itembounds.Width / 2) Then
                lst.InsertionMark.AppearsAfterItem = True
            Else
                lst.InsertionMark.AppearsAfterItem = False
            End If
        End If
        ' NearestIndex gives -1 when no item is near. That hides the mark and also tells
        ' myListView_DragDrop to do nothing.
        lst.InsertionMark.Index = index
    End Sub

    Private Sub myListView_DragLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Hide the InsertionMark
        Dim myInsertionMark As ListViewEx = CType(sender, ListViewEx)
        ' Index -1 hides the mark, so a drop that follows outside the items is ignored.
        myInsertionMark.InsertionMark.Index = -1
    End Sub

    ''' <summary>
    ''' Moves the dragged item to the insertion mark, then moves its block to the matching place in
    ''' the document's block collection and saves the library file, so the new order survives a
    ''' reload. Lists with one item or none, and drops with no visible mark, are ignored.
    ''' </summary>
    Private Sub myListView_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim lst As ListViewEx = CType(sender, ListViewEx)
        If lst.Items.Count <= 1 Then
            Return
        End If

        Dim targetIndex As Integer = lst.InsertionMark.Index
        ' If the insertion mark is not visible, exit the method.
        If targetIndex = -1 Then
            Return
        End If

        ' If the insertion mark is to the right of the item with
        ' the corresponding index, increment the target index.
        If lst.InsertionMark.AppearsAfterItem Then
            targetIndex += 1
        End If

        ' Retrieve the dragged item.
        Dim dragIndex As ListViewItem = CType(e.Data.GetData(GetType(ListViewItem)), ListViewItem)

        Dim blk As vdBlock = CType(dragIndex.Tag(), vdBlock)
        ' A clone is inserted because the original is still in the list. Its Tag is set again so
        ' it points at the same block.
        Dim mynewitem As ListViewItem = CType(dragIndex.Clone(), ListViewItem)
        mynewitem.Tag = blk

        ' Insert a copy of the dragged item at the target index.
        ' A copy must be inserted before the original item is removed
        ' to preserve item index values.
        lst.Items.Insert(targetIndex, mynewitem)

        ' Remove the original item.
        lst.Items.Remove(dragIndex)

        ' The index is read again after the removal, because removing an original that sat earlier
        ' in the list shifts the copy down by one.
        targetIndex = lst.Items.IndexOf(mynewitem)
        Dim newpos As Integer
        ' The block leaves the collection first, so the positions read from neighbouring items
        ' refer to the collection without it.
        SymbolsDocumentComponent.Document.Blocks.RemoveItem(blk)
        ' If the item lands first in the list, its block goes just before the next item's block;
        ' otherwise it goes right after the previous item's block. For example, if the previous
        ' item's block is at real position 4, the block is inserted at 5.
        If targetIndex = 0 Then
            newpos = SymbolsDocumentComponent.Document.Blocks.GetObjectRealPosition(lst.Items(targetIndex + 1).Tag)
        Else
            newpos = SymbolsDocumentComponent.Document.Blocks.GetObjectRealPosition(lst.Items(targetIndex - 1).Tag)
            newpos = newpos + 1
        End If

        _ActiveMain.Cursor = Cursors.WaitCursor
        SymbolsDocumentComponent.Document.Blocks.InsertAt(newpos, blk)
        ' Saves the whole document, which stores the new block order; refreshSymbols later builds
        ' the lists in that collection order.
        SymbolsDocumentComponent.Document.SaveAs(VDFFile)
        _ActiveMain.Cursor = Cursors.Default


    End Sub
#End Region

#Region ""
    ''' <summary>
    ''' Records the item under the mouse in the list's _itemDnD field, so listView1_MouseUp knows
    ''' which item to move.
    ''' </summary>
    Private Sub listView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lst As ListViewEx = CType(sender, ListViewEx)
        Dim item As ListViewItem = lst.GetItemAt(e.X, e.Y)
        lst._itemDnD = item

    End Sub
    ''' <summary>
    ''' Clears the hover item. If an item is under the cursor, it becomes the hover target with a
    ''' Move effect and the list is repainted; with no item under the cursor the effect stays None.
    ''' </summary>
    Private Sub listView1_Dragover(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim lst As ListViewEx = CType(sender, ListViewEx)
        ' reset current over item
        lst._overItem = Nothing
        e.Effect = DragDropEffects.None
        ' Determine over what item the mouse cursor is
        Dim oClientPoint As Point = lst.PointToClient(New Point(e.X, e.Y))
        Dim oOverItem As ListViewItem = lst.GetItemAt(oClientPoint.X, oClientPoint.Y)
        If oOverItem IsNot Nothing Then
            e.Effect = DragDropEffects.Move
            lst._overItem = oOverItem
            lst.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' On release over a different item, removes the remembered item and reinserts it at the
    ''' target's index. The Finally block clears both remembered fields, including when the release
    ''' lands on no item and the method returns early.
    ''' </summary>
    Private Sub listView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lst As ListViewEx = CType(sender, ListViewEx)
        If lst._itemDnD IsNot Nothing Then
            Try
                Dim moveToItem As ListViewItem = lst.GetItemAt(e.X, e.Y)
                If moveToItem Is Nothing Then
                    Return
                End If

                If lst._itemDnD IsNot moveToItem Then
                    ' The index is read before the removal. For example, dragging index 2 onto
                    ' index 5 removes it, which moves the target to 4, and reinserts it at 5, just
                    ' after the target. Dragging 5 onto 2 reinserts it at 2, just before the
                    ' target.
                    Dim dropIndex As Integer = moveToItem.Index
                    lst.Items.Remove(lst._itemDnD)
                    ' and insert it at the DragToItems index.
                    lst.Items.Insert(dropIndex, lst._itemDnD)
                End If


                lst._overItem = Nothing
                lst.Invalidate()

            Finally
                lst._overItem = Nothing
                lst._itemDnD = Nothing
            End Try
        End If
    End Sub
#End Region
#Region "ListViewComparer"

    'List View Comparer
    Private Class ListViewIndexComparer
        Implements System.Collections.IComparer
        ''' <summary>
        ''' Orders items by their current position in the list, returning a negative, zero or
        ''' positive difference as IComparer expects.
        ''' </summary>
        Function Compare(ByVal x As Object, ByVal y As Object) _
           As Integer Implements System.Collections.IComparer.Compare
            Return (CType(x, ListViewItem).Index - CType(y, ListViewItem).Index)
        End Function
    End Class
#End Region

#Region ""
    ''' <summary>
    ''' Path of the library file. LoadSymbols opens it and every edit saves to it; the value is
    ''' taken from Library.
    ''' </summary>
    Public ReadOnly Property VDFFile() As String
        Get
            Return Library._custom_symbols_plan_library
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds every list from scratch in document block order. It clears the items, replaces each
    ''' list's image list, then adds one item per usable block to its category list. A block whose
    ''' IsFav is true gets a second item on Favourites. The block that was selected before the call
    ''' is found again by name and reselected.
    ''' </summary>
    Private Sub refreshSymbols()
        Dim block_name As String = ""
        Dim lstitem As ListViewItem = Nothing
        If Block IsNot Nothing Then
            block_name = Block.Name
        End If

        ' Lets each block find the new image list of its target list without reading
        ' LargeImageList back.
        Dim imageLists_Of_listViews As New Dictionary(Of ListView, ImageList)

    
        For Each lst As ListView In categories_listview.Values
            lst.Items.Clear()
            ' The old image list is disposed before a new one is made, because each refresh
            ' renders every thumbnail again.
            If lst.LargeImageList IsNot Nothing Then
                lst.LargeImageList.Dispose()
            End If


            Dim imlist As New ImageList()
            ' Thumbnails are 50 by 50 pixels, matching the size passed to getBlockImagebyBlock
            ' below.
            imlist.ImageSize = New Drawing.Point(50, 50)
            imlist.ColorDepth = ColorDepth.Depth4Bit
            lst.LargeImageList = imlist
            imageLists_Of_listViews.Add(lst, imlist)

        Next
        For Each blk As vdBlock In SymbolsDocumentComponent.Document.Blocks
            Dim Box As MiviTro.Geometry.Box = blk.BoundingBox
            ' Uses the same degenerate-box test as Block, so no list holds a block that Block
            ' would refuse to return.
            If Box.IsNaN = True OrElse Box.IsEmpty = True OrElse (Box.Width + Box.Height = 0) Then Continue For
            ' Blocks with no Name property get no item.
            If blk.XProperties.FindName("Name") Is Nothing Then Continue For
            Dim txt As String = blk.XProperties("Name")
            Dim cat As String = blk.XProperties("Category")
            ' A category that is unknown or missing becomes Other. The property is changed only in
            ' memory here and reaches the file with the next SaveAs of the document.
            If Not CType(categories, IEnumerable(Of String)).Contains(cat) Then
                cat = "Other"
                blk.XProperties("Category") = cat
            End If
            Dim lst As ListView = categories_listview(cat)


            Dim imlist As ImageList = imageLists_Of_listViews(lst)
            ' The thumbnail is appended, and the item below points at the last image, so each item
            ' stays paired with its own thumbnail.
            imlist.Images.Add(imlist.Images.Count, Library.getBlockImagebyBlock(blk, 50))

            Dim lstitem1 As ListViewItem = lst.Items.Add(txt)
            lstitem1.Name = blk.Name
            lstitem1.ImageIndex = imlist.Images.Count - 1
            lstitem1.Tag = blk
            ' Remembers the item for the previously selected block. If the block is also a
            ' favourite, the Favourites copy replaces it below.
            If blk.Name = block_name Then
                lstitem = lstitem1
            End If

            ' IsFav may be missing; only a true value adds the Favourites copy, whose Tag holds
            ' the same block.
            If (blk.XProperties("IsFav") IsNot Nothing AndAlso CType(blk.XProperties("IsFav"), Boolean) = True) Then
                lst = categories_listview("Favourites")
                imlist = imageLists_Of_listViews(lst)
                imlist.Images.Add(imlist.Images.Count, Library.getBlockImagebyBlock(blk, 50))
                lstitem1 = lst.Items.Add(txt)
                lstitem1.Name = blk.Name
                lstitem1.ImageIndex = imlist.Images.Count - 1
                lstitem1.Tag = blk
                If blk.Name = block_name Then
                    lstitem = lstitem1
                End If
            End If

        Next
        ' Selecting the item raises SelectedIndexChanged, which refills the name box and the
        ' category combo.
        If lstitem IsNot Nothing Then
            lstitem.Selected = True

        End If

    End Sub

#End Region

#Region "For Plan"

    ''' <summary>
    ''' Late-bound plan host. Members such as ActiveDoc, Cursor and fixingBlocks are resolved at run
    ''' time, so a missing member fails only when it is used.
    ''' </summary>
    Public Property PlanControl As Object
    ''' <summary>
    ''' The document open in the plan control, or Nothing when no plan control is attached.
    ''' </summary>
    Public ReadOnly Property ActiveDoc As vdDocument
        Get

            If _PlanControl IsNot Nothing Then Return _PlanControl.ActiveDoc Else Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Looks up a symbol in the library document by block name.
    ''' </summary>
    Friend Function getBlockByName(ByVal name As String) As vdBlock

        Return SymbolsDocumentComponent.Document.Blocks.FindName(name)
    End Function
    ''' <summary>
    ''' Renders a 100-pixel image of the named library block, or returns Nothing when no block has
    ''' that name.
    ''' </summary>
    Friend Function getBlockImagebyName(ByVal name As String) As Image

        Dim blk As vdBlock = getBlockByName(name)
        If blk IsNot Nothing Then Return Library.getBlockImagebyBlock(blk, 100)
        Return Nothing
    End Function

    ''' <summary>
    ''' Reopens the library document from VDFFile, replacing what the component held. refreshSymbols
    ''' has to follow to rebuild the lists.
    ''' </summary>
    Public Sub LoadSymbols()
        If VDFFile IsNot Nothing Then
            Me.SymbolsDocumentComponent.Document.Open(VDFFile)
        End If
    End Sub


    ''' <summary>
    ''' Shows the main form's wait form while the category combo is filled and the library is loaded
    ''' and listed. Any splash form is closed first, and the wait form is closed at the end.
    ''' </summary>
    Private Sub OpenSymbol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If CType(_GlobalData._MainFormObject, Object).SplashScreenManager1.IsSplashFormVisible Then CType(_GlobalData._MainFormObject, Object).SplashScreenManager1.CloseWaitForm()
        CType(_GlobalData._MainFormObject, Object).SplashScreenManager1.ShowWaitForm()
        ToolStripComboBoxCategories.Items.Clear()
        For Each name As String In SymbolsLibraryControlPlanTAB.categories
            ToolStripComboBoxCategories.Items.Add(name)
        Next

        LoadSymbols()
        refreshSymbols()
        If CType(_GlobalData._MainFormObject, Object).SplashScreenManager1.IsSplashFormVisible Then CType(_GlobalData._MainFormObject, Object).SplashScreenManager1.CloseWaitForm()

    End Sub
    ''' <summary>
    ''' Enter rebuilds the lists, and the key is marked handled.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            refreshSymbols()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Selector dialog that hosts this control; double-clicking a selected item closes it with OK.
    ''' </summary>
    Public BuilderSelector As SymbolsLibrary
    ''' <summary>
    ''' Raised while the context menu sets the Favourite check mark, so
    ''' FavoriteToolStripMenuItem_CheckedChanged does not treat that as a user change.
    ''' </summary>
    Private SettingFav As Boolean

    ''' <summary>
    ''' On Favourites, only the Favourite item is shown, and the menu is cancelled when there is no
    ''' usable selected block. On other tabs every item is shown. With no selection, only the
    ''' creation and library-wide commands are enabled. With a selection, everything is enabled
    ''' except creating a blank symbol or one from the plan selection.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If TabControl1.SelectedTab Is Fav Then
            If Me.Block Is Nothing Then
                e.Cancel = True
            End If
            For Each item As ToolStripItem In ContextMenuStrip1.Items

                item.Visible = item Is FavoriteToolStripMenuItem

            Next
        Else


            For Each item As ToolStripItem In ContextMenuStrip1.Items
                item.Visible = True
            Next


            If ListViewSource.SelectedIndices.Count = 0 Then
                For Each item In ContextMenuStrip1.Items
                    item.enabled = False
                Next
                Me.CreateNewToolStripMenuItem.Enabled = True
                Me.CreateNewFromSelectionToolStripMenuItem.Enabled = True
                Me.ToolStripMenuItemFromSymbol.Enabled = False
            Else
                For Each item In ContextMenuStrip1.Items
                    item.enabled = True
                Next
                Me.CreateNewToolStripMenuItem.Enabled = False
                Me.CreateNewFromSelectionToolStripMenuItem.Enabled = False
                Me.ToolStripMenuItemFromSymbol.Enabled = True
            End If
            Me.InsertSymbolsFromDrawingFileToolStripMenuItem.Enabled = True
            Me.SyncSymbolsWithPlanDocumentToolStripMenuItem.Enabled = True
            Me.DefaultSymbolPropertiesToolStripMenuItem.Enabled = True
            Me.ExportLibraryToolStripMenuItem.Enabled = True
            Me.ImportLibraryToolStripMenuItem.Enabled = True
            Me.FindToolStripMenuItem.Enabled = True
        End If
        ' The check mark follows the block's IsFav property; SettingFav keeps the CheckedChanged
        ' handler from acting on this write.
        If Block IsNot Nothing Then
            SettingFav = True
            Me.FavoriteToolStripMenuItem.Checked = CType(Block.XProperties("IsFav"), Boolean)
            SettingFav = False
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, marks the selected block deleted, removes it from the library
    ''' collection, saves the file, and removes only the selected list item instead of rebuilding
    ''' the lists.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        If ListViewSource.SelectedIndices.Count = 0 Then Return
        If MessageBox.Show("Please confirm the symbol deletion", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
            Dim blk As vdBlock = ListViewSource.SelectedItems(0).Tag
            blk.Deleted = True
            _ActiveMain.Cursor = Cursors.WaitCursor
            SymbolsDocumentComponent.Document.Blocks.RemoveItem(blk)
            SymbolsDocumentComponent.Document.SaveAs(VDFFile)
            ListViewSource.SelectedItems(0).Remove()
            _ActiveMain.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' True while ListView_SelectedIndexChanged fills the name box and category combo. The edit
    ''' handlers below check it and ignore those programmatic changes instead of writing them back
    ''' to the block.
    ''' </summary>
    Dim underSymbolSelect As Boolean = False

    ''' <summary>
    ''' Enter renames the selected symbol. The Name property is set, the library saved and the item
    ''' text updated. The same-named block in the plan document gets the same Name, and any
    ''' exception from that plan update is ignored, so the library rename still stands.
    ''' </summary>
    Private Sub ToolStripTextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ToolStripTextBox1.KeyDown
        If ListViewSource.SelectedItems.Count = 0 Or underSymbolSelect Then Return
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            _ActiveMain.Cursor = Cursors.WaitCursor
            Dim blk As vdBlock = ListViewSource.SelectedItems(0).Tag
            blk.XProperties("Name") = Me.ToolStripTextBox1.Text
            SymbolsDocumentComponent.Document.SaveAs(VDFFile)
            ListViewSource.SelectedItems.Item(0).Text = ToolStripTextBox1.Text
            _ActiveMain.Cursor = Cursors.Default
            If _PlanControl IsNot Nothing Then
                If _PlanControl.ActiveDoc IsNot Nothing Then
                    ' PushEnable(False) and PopEnable keep the change out of the plan's undo
                    ' history. The pop sits after a Try that catches every exception, so it always
                    ' runs.
                    _PlanControl.ActiveDoc.UndoHistory.PushEnable(False)
                    Try
                        With _PlanControl.ActiveDoc.Blocks.FindName(blk.Name)
                            .XProperties("Name") = Me.ToolStripTextBox1.Text
                        End With
                    Catch ex As Exception

                    End Try
                    _PlanControl.ActiveDoc.UndoHistory.PopEnable()

                End If
            End If
            ContextMenuStrip1.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected symbol to the chosen category and saves. The Category is copied onto the
    ''' plan's same-named block without undo, and the lists are rebuilt so the item appears under
    ''' its new tab.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBoxCategories.SelectedIndexChanged
        If ListViewSource.SelectedItems.Count = 0 Or underSymbolSelect Then Return
        Me.Cursor = Cursors.WaitCursor
        _ActiveMain.Cursor = Cursors.WaitCursor
        Dim blk As vdBlock = ListViewSource.SelectedItems(0).Tag
        blk.XProperties("Category") = Me.ToolStripComboBoxCategories.SelectedItem
        SymbolsDocumentComponent.Document.SaveAs(VDFFile)
        _ActiveMain.Cursor = Cursors.Default
        Try
            If _PlanControl IsNot Nothing Then
                If _PlanControl.ActiveDoc IsNot Nothing Then
                    _PlanControl.ActiveDoc.UndoHistory.PushEnable(False)
                    Try
                        With _PlanControl.ActiveDoc.Blocks.FindName(blk.Name)
                            .XProperties("Category") = Me.ToolStripComboBoxCategories.SelectedItem
                        End With

                    Catch ex As Exception

                    End Try

                    _PlanControl.ActiveDoc.UndoHistory.PopEnable()
                End If
            End If
        Catch ex As Exception

        End Try
        refreshSymbols()
        ContextMenuStrip1.Hide()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the selected block's Name and Category into the menu's text box and combo.
    ''' underSymbolSelect is raised for the duration so these assignments do not trigger a rename or
    ''' a category change. A block missing either property shows the error in a message box.
    ''' </summary>
    Private Sub ListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        underSymbolSelect = True
        If ListViewSource.SelectedItems.Count > 0 Then
            Try
                Dim blk As vdBlock = ListViewSource.SelectedItems(0).Tag
                ToolStripTextBox1.Text = blk.XProperties.FindName("Name").PropValue
                ToolStripComboBoxCategories.SelectedItem = blk.XProperties.FindName("Category").PropValue
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        underSymbolSelect = False
    End Sub

    ''' <summary>
    ''' Opens the builder on the selected block. After a save with a plan control attached, the
    ''' library is reopened, and the plan's same-named block is marked Dirty and rebuilt from the
    ''' reloaded library block. The library is then opened once more and the lists are refreshed.
    ''' </summary>
    Private Sub EditSymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSymbolToolStripMenuItem.Click
        Dim ssd As New SymbolBuilder
        ssd.VDFFile = VDFFile
        ssd.SaveToBlock = Block
        ssd.FromPlan = True
        ssd.PlanControl = PlanControl
        ssd.ToolStripComboBoxCategories.Items.Clear()
        For Each name As String In SymbolsLibraryControlPlanTAB.categories
            ssd.ToolStripComboBoxCategories.Items.Add(name)
        Next

        ssd.ShowDialog()
        Dim origblock As vdBlock = Me.Block
        If ssd.Saved = True Then
            If PlanControl IsNot Nothing Then
                Me.SymbolsDocumentComponent.Document.Open(VDFFile)


                If ActiveDoc IsNot Nothing Then
                    Dim planBlock As vdBlock = ActiveDoc.Blocks.FindName(ssd.SaveToBlock.Name)
                    If planBlock IsNot Nothing Then
                        ' The Dirty label is the flag that ReBuildDirtyBlock checks before
                        ' replacing the block's contents.
                        planBlock.Label = "Dirty"
                    End If
                    Dim origBl As vdBlock = Me.SymbolsDocumentComponent.Document.Blocks.FindName(ssd.SaveToBlock.Name)
                    ReBuildDirtyBlock(planBlock, origBl)
                End If
                Me.SymbolsDocumentComponent.Document.Open(VDFFile)
                refreshSymbols()
            End If

        End If
    End Sub
#Region "Symbol"

    ''' <summary>
    ''' Replaces a plan block's entities and extended properties with clones of the library block's,
    ''' puts every entity on layer 0, copies the origin and clears the Dirty label. It returns at
    ''' once if either block is Nothing or the plan block is not labelled Dirty. The whole change is
    ''' kept out of undo history.
    ''' </summary>
    Public Sub ReBuildDirtyBlock(ByVal bb As vdBlock, ByVal originalBlock As vdBlock)
        If bb Is Nothing OrElse originalBlock Is Nothing OrElse (bb.Label <> "Dirty") Then Return
        Dim doc As vdDocument = bb.Document
        doc.UndoHistory.PushEnable(False)
        bb.Entities.RemoveAll()
        For Each ent As vdFigure In originalBlock.Entities
            ' Entities are cloned into the plan document so the copies belong to it and not to the
            ' library document.
            Dim entNew As vdFigure = ent.Clone(doc)
            bb.Entities.Add(entNew)
            entNew.Layer = doc.Layers.FindName("0")

        Next
        bb.XProperties.RemoveAll()
        For Each xprop As MiviTro.Professional.vdObjects.vdXProperty In originalBlock.XProperties
            bb.XProperties.Add(xprop.Clone)
        Next
        bb.Origin = originalBlock.Origin
        bb.Label = ""
        bb.Update()
        bb.Document.Redraw(True)
        doc.UndoHistory.PopEnable()
    End Sub

    ''' <summary>
    ''' Copies the named library block into the plan document when it is missing there, and rebuilds
    ''' it if it is marked Dirty. It then runs the interactive insert command with the plan's unit
    ''' factor as both X and Y scale. On success it returns the ref argument unchanged; on failure
    ''' or any exception it returns Nothing.
    ''' </summary>
    Public Function InsertSymbolToActiveDocument(ByVal name As String, ByVal ref As vdInsert, ByVal rot As Boolean) As vdInsert
        Try
            Dim bb As vdBlock = ActiveDoc.Blocks.FindName(name)
            Dim origBl As vdBlock = SymbolsDocumentComponent.Document.Blocks.FindName(name)
            If bb Is Nothing Then
                ActiveDoc.Blocks.Add(origBl.Clone(ActiveDoc))
                bb = ActiveDoc.Blocks.FindName(name)
            End If
            ReBuildDirtyBlock(bb, origBl)

            ' Both scales equal the plan's unit factor, the factor that PlanToLibraryScale divides
            ' by when copying plan geometry into the library.
            Dim scaleX As Object = CustomVDFObjects.Plan.PlanUnits.Factor(ActiveDoc)
            Dim scaley As Object = CustomVDFObjects.Plan.PlanUnits.Factor(ActiveDoc)
            Dim angle As Object = 0.0
            ' With rot set, the angle is passed as USER, the same value given for the insertion
            ' point; otherwise it is 0.
            If rot = True Then angle = "USER"

            If ActiveDoc Is Nothing Then Return Nothing


            Try
                Dim ret As Boolean = ActiveDoc.CommandAction.CmdInsert(name, "USER", scaleX, scaley, angle)
                If ret = True Then
                    Return ref
                End If
            Catch ex As Exception
                Return Nothing
            End Try

        Catch ex As Exception
        End Try
        Return Nothing

    End Function

#End Region

    ''' <summary>
    ''' Opens an empty builder preset to the current tab's category. Only a saved result reloads the
    ''' library and refreshes the lists.
    ''' </summary>
    Private Sub CreateNewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateNewToolStripMenuItem.Click
        Dim ssd As New SymbolBuilder
        ssd.VDFFile = VDFFile
        ssd.FromPlan = True
        ssd.PlanControl = PlanControl
        ssd.ToolStripComboBoxCategories.Items.Clear()
        For Each name As String In SymbolsLibraryControlPlanTAB.categories
            ssd.ToolStripComboBoxCategories.Items.Add(name)
        Next
        ssd.ToolStripComboBoxCategories.SelectedItem = Me.ListViewSource.Tag
        ssd.ShowDialog()
        If ssd.Saved = True Then
            Me.SymbolsDocumentComponent.Document.Open(VDFFile)
            refreshSymbols()
        End If
    End Sub

    ''' <summary>
    ''' Starts a move drag carrying the ListViewItem itself, which myListView_DragDrop reads back by
    ''' type.
    ''' </summary>
    Private Sub myListView_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
        sender.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Double-clicking a selected item closes the hosting selector with OK; without a selector it
    ''' does nothing.
    ''' </summary>
    Private Sub ListView_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If ListViewSource.SelectedItems.Count > 0 AndAlso BuilderSelector IsNot Nothing Then
            BuilderSelector.DialogResult = Windows.Forms.DialogResult.OK
            BuilderSelector.Close()
        End If
    End Sub

    ''' <summary>
    ''' Gives the factor that takes an insert's geometry from plan size back to library size: the
    ''' absolute X scale divided by the plan unit factor. For example, an X scale of 50 with a
    ''' factor of 50 gives 1, and -100 with 50 gives 2. A factor of 1, a missing insert or a zero X
    ''' scale gives 1.
    ''' </summary>
    Private Function PlanToLibraryScale(ByVal ins As MiviTro.Professional.vdFigures.vdInsert) As Double
        Dim planUnits = CustomVDFObjects.Plan.PlanUnits.Factor(ActiveDoc)
        If planUnits = 1 OrElse ins Is Nothing OrElse ins.Xscale = 0 Then Return 1
        Return Math.Abs(ins.Xscale) / planUnits
    End Function

    ''' <summary>
    ''' Scales a figure in place by k on all three axes. A missing figure or a factor of 1 leaves it
    ''' untouched.
    ''' </summary>
    Private Shared Sub ScaleForLibrary(ByVal f As MiviTro.Professional.vdPrimaries.vdFigure, ByVal k As Double)
        If f IsNot Nothing AndAlso k <> 1 Then
            Dim m As New MiviTro.Geometry.Matrix()
            m.ScaleMatrix(k, k, k)
            f.Transformby(m)
            f.Update()
        End If
    End Sub

    ''' <summary>
    ''' Builds a new library symbol from the plan selection. Grip selections are gathered first; if
    ''' they are empty, the user is asked to select. A single plan symbol whose block is not yet in
    ''' the library is copied straight in. A single plain insert has its block's figures handed to
    ''' the builder. Any other selection, minus plan symbol objects, goes to the builder. Figures
    ''' are rescaled to library size on the way.
    ''' </summary>
    Private Sub CreateNewFromSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateNewFromSelectionToolStripMenuItem.Click
        If ActiveDoc Is Nothing Then Return

        Dim ss1 As New vdSelection("tmp")

        For Each ss As vdSelection In ActiveDoc.Selections
            ' Every non-empty selection whose name starts with VDGRIPSET_ is merged into the
            ' temporary selection, dropping invisible entities.
            If ss.Name.StartsWith("VDGRIPSET_") AndAlso ss.Count > 0 Then ss1.AddRange(ss, vdSelection.AddItemCheck.RemoveInVisibleEntities)
        Next

        If ss1.Count = 0 Then
            MessageBox.Show("Select the figures of the new symbol", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Pending actions are cleared before the interactive select. When CmdSelect returns
            ' False nothing is created; otherwise the picked figures are read from the
            ' VDRAW_PREVIOUS_SELSET selection.
            ActiveDoc.ActionRemoveAll(True)
            If Not ActiveDoc.CommandAction.CmdSelect("USER") Then Return
            ss1 = ActiveDoc.Selections.FindName("VDRAW_PREVIOUS_SELSET")
        End If

        If ss1 IsNot Nothing AndAlso ss1.Count = 1 AndAlso TypeOf ss1.Item(0) Is CustomVDFObjects.Plan.GeneralSymbol Then
            Dim bs As CustomVDFObjects.Plan.GeneralSymbol = CType(ss1.Item(0), CustomVDFObjects.Plan.GeneralSymbol)

            ' Only a block whose name is not already in the library is copied in; otherwise the
            ' user is told that it exists.
            If bs.Insert.Block IsNot Nothing AndAlso SymbolsDocumentComponent.Document.Blocks.FindName(bs.Insert.Block.Name) Is Nothing Then
                Dim blk As MiviTro.Professional.vdPrimaries.vdBlock
                blk = bs.Insert.Block
                ' Blocks named VDDIM_DEFAULT or VDDIM_NONE, or starting with DXF_BLOCK_ or
                ' _frame_box_, are not added; the jump simply ends the method.
                If blk.Name = "VDDIM_DEFAULT" Or
                    blk.Name = "VDDIM_NONE" Or
                    blk.Name.StartsWith("DXF_BLOCK_") Or
                    blk.Name.StartsWith("_frame_box_") Then
                    GoTo callsymbolbuilder
                End If

                ' The block is cloned without a document. Its figures go to the library's layer 0
                ' and are scaled by k, and its origin is scaled by the same k, so the origin keeps
                ' its place relative to the figures. For example, with k 2 an origin of (10, 5, 0)
                ' becomes (20, 10, 0).
                Dim blk1 As vdBlock = CType(bs.Insert.Block.Clone(Nothing), vdBlock)

                Dim l As vdLayer = SymbolsDocumentComponent.Document.Layers.FindName("0")
                Dim k = PlanToLibraryScale(bs.Insert)
                For Each fig As vdFigure In blk1.Entities
                    fig.Layer = l
                    ScaleForLibrary(fig, k)
                Next
                If k <> 1 Then
                    blk1.Origin = New MiviTro.Geometry.gPoint(blk1.Origin.x * k, blk1.Origin.y * k, blk1.Origin.z * k)
                End If
                ' Saving and then reopening makes the in-memory document match the file before the
                ' lists are rebuilt.
                SymbolsDocumentComponent.Document.Blocks.Add(blk1)
                SymbolsDocumentComponent.Document.SaveAs(VDFFile)
                SymbolsDocumentComponent.Document.Open(VDFFile)
                refreshSymbols()
                If bs.Insert.Block.XProperties("Category") IsNot Nothing Then
                    ' The tab whose text equals the block's category is selected, and its last
                    ' item is selected and scrolled into view. The success message appears only
                    ' when that tab has items.
                    For Each tp As TabPage In TabControl1.TabPages
                        If tp.Text = bs.Insert.Block.XProperties("Category") Then
                            TabControl1.SelectedTab = tp
                            If ListViewSource.Items.Count > 0 Then
                                ListViewSource.Items.Item(ListViewSource.Items.Count - 1).Selected = True
                                ListViewSource.Items.Item(ListViewSource.Items.Count - 1).EnsureVisible()
                                MessageBox.Show("Symbol successfully added in the library", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                            Exit For
                        End If
                    Next
                End If
            Else
                MessageBox.Show("Symbol exist in the library", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        ElseIf ss1 IsNot Nothing AndAlso ss1.Count = 1 AndAlso TypeOf ss1.Item(0) Is vdInsert Then
            ' A plain insert's block figures are cloned and scaled to library size. The builder
            ' receives them with the block origin, scaled by the same k, as its existing origin.
            If Not DirectCast(ss1.Item(0), vdInsert).Block.Name.StartsWith("DXF_BLOCK_") Then
                Dim ins As vdInsert = DirectCast(ss1.Item(0), vdInsert)
                If ins.Block IsNot Nothing Then
                    Dim blk1 As vdBlock = ins.Block
                    If blk1.Name = "VDDIM_DEFAULT" Or
                        blk1.Name = "VDDIM_NONE" Or
                        blk1.Name.StartsWith("DXF_BLOCK_") Or
                        blk1.Name.StartsWith("_frame_box_") Then GoTo callsymbolbuilder


                    Dim ss As New vdSelection()
                    Dim k = PlanToLibraryScale(ins)
                    For Each fig As vdFigure In ins.Block.Entities
                        Dim fClone As vdFigure = DirectCast(fig.Clone(Nothing), vdFigure)
                        ScaleForLibrary(fClone, k)
                        ss.Add(fClone)
                    Next
                    Dim ssd As New SymbolBuilder
                    ssd.VDFFile = VDFFile
                    ssd.CreateSymbolSelection = ss
                    ssd.FromPlan = True
                    ' With k equal to 1 the origin is cloned, so the builder gets its own copy of
                    ' the plan block's origin.
                    ssd.ExistingOrigin = If(k <> 1, New MiviTro.Geometry.gPoint(ins.Block.Origin.x * k, ins.Block.Origin.y * k, ins.Block.Origin.z * k), ins.Block.Origin.Clone)
                    ssd.PlanControl = PlanControl
                    ssd.ToolStripComboBoxCategories.Items.Clear()
                    For Each name As String In SymbolsLibraryControlPlanTAB.categories
                        ssd.ToolStripComboBoxCategories.Items.Add(name)
                    Next
                    ssd.ToolStripComboBoxCategories.SelectedItem = Me.ListViewSource.Tag
                    ssd.ShowDialog()
                    If ssd.Saved = True Then
                        Me.SymbolsDocumentComponent.Document.Open(VDFFile)
                        refreshSymbols()

                    End If
                Else
                    MessageBox.Show("Symbol exist in the library", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        ElseIf ss1 IsNot Nothing AndAlso ss1.Count > 0 Then
            'Not applicable for VD symbols. Mass-select symbols and use next option
            Dim sym As New List(Of vdFigure)
            ' Plan symbol objects are collected in one pass and removed from the selection in a
            ' separate pass.
            For Each fig As vdFigure In ss1
                If TypeOf fig Is CustomVDFObjects.Plan.BaseSymbol Then sym.Add(fig)
            Next

            For Each ff In sym
                ss1.RemoveItem(ff)
            Next

            If ss1.Count > 0 Then
                ' With a plan unit factor other than 1, clones are scaled by 1/a and the plan's
                ' own figures stay untouched. For example, a factor of 20 shrinks a 200-unit
                ' figure to 10.
                Dim a = CustomVDFObjects.Plan.PlanUnits.Factor(ActiveDoc)
                If a <> 1 Then
                    Dim bss As New vdSelection()
                    For Each fig As vdFigure In ss1
                        Dim fClone As vdFigure = DirectCast(fig.Clone(ActiveDoc), vdFigure)
                        ScaleForLibrary(fClone, 1 / a)
                        bss.Add(fClone)
                    Next
                    ss1 = bss
                End If

                Dim ssd As New SymbolBuilder
                ssd.CreateSymbolSelection = ss1
                ssd.VDFFile = VDFFile
                ssd.FromPlan = True
                ssd.PlanControl = PlanControl
                ssd.ToolStripComboBoxCategories.Items.Clear()
                For Each name As String In SymbolsLibraryControlPlanTAB.categories
                    ssd.ToolStripComboBoxCategories.Items.Add(name)
                Next
                ssd.ToolStripComboBoxCategories.SelectedItem = Me.ListViewSource.Tag
                ssd.ShowDialog()
                If ssd.Saved = True Then
                    Me.SymbolsDocumentComponent.Document.Open(VDFFile)
                    refreshSymbols()
                End If
            End If
        End If

        ' Both the normal end and the callsymbolbuilder label simply leave the method.
        Exit Sub

        '--------------------------------------------------------------------------
callsymbolbuilder:
        Exit Sub
       
    End Sub

    ''' <summary>
    ''' Starts a new symbol from copies of the selected library symbol's figures, cloned into the
    ''' library document, so the original block is not changed. A saved result reloads the library
    ''' and refreshes the lists.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFromSymbol.Click
        If Block Is Nothing Then Return
        Dim ssd As New SymbolBuilder

        Dim blk As New vdSelection
        For Each fig As vdFigure In Block.Entities
            blk.Add(fig.Clone(Block.Document))
        Next
        ssd.CreateSymbolSelection = blk
        ssd.VDFFile = VDFFile
        ssd.FromPlan = True
        ssd.PlanControl = PlanControl
        ssd.ToolStripComboBoxCategories.Items.Clear()
        For Each name As String In SymbolsLibraryControlPlanTAB.categories
            ssd.ToolStripComboBoxCategories.Items.Add(name)
        Next
        ssd.ToolStripComboBoxCategories.SelectedItem = Me.ListViewSource.Tag
        ssd.ShowDialog()
        If ssd.Saved = True Then
            Me.SymbolsDocumentComponent.Document.Open(VDFFile)
            refreshSymbols()
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick blocks from a drawing file, each with a category taken from the current
    ''' tab texts, Favourites included, and adds them to the library document. With Replace checked,
    ''' every library block whose Name and Category both match an incoming block is removed after
    ''' confirmation. All chosen blocks are then added, the file saved and the lists rebuilt.
    ''' </summary>
    Private Sub InsertSymbolsFromDrawingFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertSymbolsFromDrawingFileToolStripMenuItem.Click
        Dim sff As New SymbolsFromFile
        sff.Plan = True
        sff.Doc = SymbolsDocumentComponent.Document
        For Each tp As TabPage In Me.TabControl1.TabPages
            sff.ColumnCategory.Items.Add(tp.Text)
        Next
        sff.SnapToWall.Visible = True
        If sff.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Cursor = Cursors.WaitCursor

            Dim listRemove As New List(Of vdBlock)
            If sff.CheckBoxReplace.Checked = True Then
                For Each blk1 As vdBlock In sff.Blocks
                    ' Matching needs a non-empty Name and Category on both the incoming and the
                    ' library block.
                    If blk1.XProperties("Name") IsNot Nothing AndAlso blk1.XProperties("Name").ToString.Length > 0 AndAlso
                    blk1.XProperties("Category") IsNot Nothing AndAlso blk1.XProperties("Category").ToString.Length > 0 Then

                        For Each blk2 As vdBlock In sff.Doc.Blocks
                            If blk2.XProperties("Name") IsNot Nothing AndAlso blk2.XProperties("Name").ToString.Length > 0 AndAlso
                            blk2.XProperties("Category") IsNot Nothing AndAlso blk2.XProperties("Category").ToString.Length > 0 AndAlso
                            blk1.XProperties("Name").ToString = blk2.XProperties("Name").ToString AndAlso
                            blk1.XProperties("Category").ToString = blk2.XProperties("Category").ToString Then
                                listRemove.Add(blk2)
                            End If
                        Next
                    End If
                Next
            End If


            If listRemove.Count > 0 Then
                ' Cancelling here leaves the library unchanged, because nothing has been removed
                ' or added yet.
                If MessageBox.Show("Symbols with the same name and category were found in the current library. Continue to replace them?" & vbCrLf & vbCrLf & "* This action cannot be undone!", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                    Cursor = Cursors.Default
                    Return
                End If

                For Each blk2 In listRemove
                    sff.Doc.Blocks.RemoveItem(blk2)
                Next
            End If

            For Each blk1 As vdBlock In sff.Blocks
                sff.Doc.Blocks.Add(blk1)
            Next
            sff.Doc.SaveAs(VDFFile)
            refreshSymbols()
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, first moves every figure of the plan's blocks onto layer 0, skipping
    ''' DXF_BLOCK_ and _frame_box blocks. Then each plan block whose name matches a library block
    ''' has its figures and extended properties replaced with copies from the library. The plan
    ''' control's fixingBlocks flag is raised during the rewrite and cleared before the redraw.
    ''' </summary>
    Private Sub SyncSymbolsWithPlanDocumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyncSymbolsWithPlanDocumentToolStripMenuItem.Click
        If MessageBox.Show("The sync process will replace duplicated symbols with common names. Use this action only if you notice inconsistency with the symbols in the library and symbols in the plan drawing. This might happen if you import symbols from another eom file. Please confirm the action.", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
            PlanControl.Cursor = Cursors.WaitCursor
            Dim l As vdLayer = ActiveDoc.Layers.FindName("0")
            PlanControl.fixingBlocks = True
            For Each blk As vdBlock In ActiveDoc.Blocks
                If blk.Name.StartsWith("DXF_BLOCK_") OrElse
                    blk.Name.StartsWith("_frame_box") Then Continue For


                For Each fig As vdFigure In blk.Entities
                    If fig.Layer.Name <> "0" Then fig.Layer = l
                Next
            Next

            ' Pairs each plan block (key) with its same-named library block (value).
            ' Dictionary.Add throws if the same plan block would be paired a second time.
            Dim blks As New Dictionary(Of vdBlock, vdBlock)

            For Each blk As vdBlock In SymbolsDocumentComponent.Document.Blocks
                If blk.Name.StartsWith("DXF_BLOCK_") OrElse
                    blk.Name.StartsWith("_frame_box") Then Continue For
                For Each blk1 As vdBlock In PlanControl.ActiveDoc.Blocks
                    If blk1.Name = blk.Name Then
                        blks.Add(blk1, blk)
                    End If
                Next
            Next

            For Each blk As vdBlock In blks.Keys
                blk.Entities.RemoveAll()
                blk.XProperties.RemoveAll()

                For Each fig As vdFigure In blks(blk).Entities
                    Dim ff As vdFigure = fig.Clone(PlanControl.ActiveDoc)
                    blk.Entities.Add(ff)

                    ff.Layer = PlanControl.ActiveDoc.Layers.FindName("0")
                Next
                For Each xprop As vdXProperty In blks(blk).XProperties

                    Dim x1 As New vdXProperty()
                    x1.Name = xprop.Name
                    ' gPoint values are cloned so the plan property gets its own point; other
                    ' values are assigned as they are.
                    If TypeOf xprop.PropValue Is gPoint Then
                        Dim p As gPoint
                        p = CType(xprop.PropValue, gPoint)
                        x1.PropValue = p.Clone()
                    Else
                        x1.PropValue = xprop.PropValue
                    End If
                    blk.XProperties.Add(x1)
                Next
            Next
            PlanControl.fixingBlocks = False


            PlanControl.ActiveDoc.Redraw(True)
            PlanControl.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens the default symbol properties dialog modally over this control.
    ''' </summary>
    Private Sub DefaultSymbolPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultSymbolPropertiesToolStripMenuItem.Click
        Dim x As New DefaultSymbolPropertiesPlan
        x.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Copies the library file to a chosen .vdml path, overwriting any existing file; a copy error
    ''' is shown in a message box.
    ''' </summary>
    Private Sub ExportLibraryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportLibraryToolStripMenuItem.Click
        Dim sfd As New SaveFileDialog
        sfd.Filter = "eom lib vdml file|*.vdml"
        sfd.FileName = Library._custom_symbols_plan_library_filename
        If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                File.Copy(Library._custom_symbols_plan_library, sfd.FileName, True)
                MessageBox.Show("Export successful!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, overwrites the library file with the chosen one, then reopens it and
    ''' rebuilds the lists. An error during the copy or reload is shown in a message box.
    ''' </summary>
    Private Sub ImportLibraryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportLibraryToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "eom lib vdml file|*.vdml"
        ofd.FileName = Library._custom_symbols_plan_library_filename
        If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If MessageBox.Show("Please confirm! The existing libary will be replaced!", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
                Try
                    Me.Cursor = Cursors.WaitCursor
                    File.Copy(ofd.FileName, Library._custom_symbols_plan_library, True)
                    LoadSymbols()
                    refreshSymbols()
                    MessageBox.Show("Import successful!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the new check state as the block's IsFav property, rebuilds the lists so the
    ''' Favourites tab gains or loses the item, then saves. The change is ignored while SettingFav
    ''' is raised or when there is no usable selected block.
    ''' </summary>
    Private Sub FavoriteToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FavoriteToolStripMenuItem.CheckedChanged
        If SettingFav = True OrElse Me.Block Is Nothing Then Return
        Me.Cursor = Cursors.WaitCursor
        _ActiveMain.Cursor = Cursors.WaitCursor
        Block.XProperties("IsFav") = Me.FavoriteToolStripMenuItem.Checked
        refreshSymbols()
        SymbolsDocumentComponent.Document.SaveAs(VDFFile)
        _ActiveMain.Cursor = Cursors.Default
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the find dialog over this control, starting from the current tab's category. On OK with
    ''' a result, that result's Tag holds the matching list item here, which is selected and
    ''' scrolled into view.
    ''' </summary>
    Private Sub FindToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindToolStripMenuItem.Click
        Dim FindDlg As New FindCadPlanSymbol

        FindDlg.sym = Me
        FindDlg.selected_c = TabControl1.SelectedTab.Text

        If FindDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If (FindDlg.ListView1.SelectedItems IsNot Nothing) AndAlso (FindDlg.ListView1.SelectedItems.Count > 0) Then

                Dim itm As ListViewItem = CType(FindDlg.ListView1.SelectedItems(0).Tag, ListViewItem)
                itm.Selected = True
                itm.EnsureVisible()
                FindDlg.Dispose()
                Return
            Else
                ' With no result, the dialog's list is emptied and its image list detached before
                ' disposal.
                FindDlg.ListView1.BeginUpdate()
                FindDlg.ListView1.LargeImageList = Nothing
                FindDlg.ListView1.Items.Clear()
            End If
        End If
        ' Clears the dialog's references to this control before disposing it.
        FindDlg.sym = Nothing
        FindDlg.selected_c = Nothing
        FindDlg.Dispose()
    End Sub
#End Region

End Class
