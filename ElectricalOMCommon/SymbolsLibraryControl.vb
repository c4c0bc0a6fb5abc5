' Shows the block symbols of a separately opened library drawing as a filtered list with
' thumbnails, and lets the user create, edit, rename, recategorize, delete, import and export
' them. The library path is chosen by the attached host: a schematic host, a plan host, or the
' frame flag. LoadSymbols opens that file into the control's own document component. The combo box
' handler rebuilds the list from that document's blocks, and each edit saves the library back to
' the same path before the list is refreshed. Library blocks reach the active drawing by cloning,
' and ReBuildDirtyBlock and SyncSymbolsWithProject later refresh drawing blocks from the library.
Imports System.Text.Json
Imports MiviTro.Geometry
Imports MiviTro.Professional.ControlUtilities
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Public Class SymbolsLibraryControl
    ''' <summary>
    ''' When True and no host is attached, VDFFile resolves to the frame box library. It also
    ''' switches the context menu, the builder dialogs and the import dialog into frame mode.
    ''' </summary>
    Public _frame As Boolean = False
    ''' <summary>
    ''' Overwritten on every read of VDFFile, so it only holds the last resolved path.
    ''' </summary>
    Public _VDF As String
    Private _ActivePage As String
    ''' <summary>
    ''' Handed unchanged to the builder dialog in frame mode; nothing else here reads it.
    ''' </summary>
    Private _Pages As Dictionary(Of MiviTro.Professional.vdPrimaries.vdLayer, TreeNode)
    ''' <summary>
    ''' Holds the opened library drawing; every list refresh, edit and save in this class works on
    ''' this document.
    ''' </summary>
    Public SymbolsDocumentComponent As New vdDocumentComponent
    'Public Properties
    Public ReadOnly Property [Block] As vdBlock
        Get
            ' A selected symbol counts only if its box is usable. A NaN or empty box, or one whose
            ' width plus height is zero, gives Nothing, so drag, double-click and edit treat that
            ' symbol as absent.
            If ListView1.SelectedIndices.Count = 0 Then
                'nothing selected
                Return Nothing
            Else
                Dim bx As Box
                bx = CType(ListView1.SelectedItems(0).Tag, MiviTro.Professional.vdPrimaries.vdBlock).BoundingBox
                If bx.IsNaN OrElse bx.IsEmpty OrElse bx.Width + bx.Height = 0 Then
                    Return Nothing
                Else
                    Return ListView1.SelectedItems(0).Tag
                End If

            End If

        End Get
    End Property
    ''' <summary>
    ''' The schematic host wins over the plan host, and both win over _frame. With no host and no
    ''' frame flag, the schematic library path is the default.
    ''' </summary>
    Public ReadOnly Property VDFFile() As String
        Get
            If SchematicControl IsNot Nothing Then
                _VDF = Library._custom_symbols_library
                Return _VDF
            ElseIf PlanControl IsNot Nothing Then
                _VDF = Library._custom_symbols_plan_library
                Return _VDF
            ElseIf _frame = True Then
                _VDF = Library._custom_frame_box_library
                Return _VDF
            Else
                _VDF = Library._custom_symbols_library
                Return _VDF
            End If
        End Get
    End Property
    ''' <summary>
    ''' Unlike ActiveDoc, this has no fallback to __doc, so SyncSymbolsWithProject does nothing when
    ''' no host is attached.
    ''' </summary>
    Public ReadOnly Property ProjectDoc() As vdDocument
        Get
            If SchematicControl IsNot Nothing Then
                Return SchematicControl.ActiveDoc
            ElseIf PlanControl IsNot Nothing Then
                Return PlanControl.ActiveDoc
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public Property ActivePage() As String
        Get
            Return _ActivePage
        End Get
        Set(ByVal value As String)
            _ActivePage = value
        End Set
    End Property
    Public Property Pages As Dictionary(Of MiviTro.Professional.vdPrimaries.vdLayer, TreeNode)
        Get
            Return _Pages
        End Get
        Set(ByVal value As Dictionary(Of MiviTro.Professional.vdPrimaries.vdLayer, TreeNode))
            _Pages = value
        End Set
    End Property
    ''' <summary>
    ''' Drops the references to hosts, the document component and the selector dialogs, empties the
    ''' list and its image list, then disposes the control. The control is unusable after this call.
    ''' </summary>
    Public Sub _null()
        SchematicControl = Nothing
        PlanControl = Nothing
        SymbolsDocumentComponent = Nothing
        BuilderSelector = Nothing
        ForSelection = Nothing
        ListView1.Items.Clear()
        ListView1.LargeImageList = Nothing
        Dispose()
    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch. A block is shown when its box is usable, it has a Name
    ''' property, its Category equals the selected combo item (or the item is "All"), and the search
    ''' text is empty or is a case-insensitive part of the name. Example: search "rel" matches the
    ''' name "Relay K1". Other handlers also call this directly, sometimes with Nothing arguments,
    ''' because the arguments are never read.
    ''' </summary>
    Public Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedItem Is Nothing Then Return
        Dim last_selected_item_name = ""
        Dim last_selected_item As ListViewItem = Nothing
        ' The selected block's name is kept before the list is cleared, so the same symbol can be
        ' reselected after the rebuild.
        If Not Block Is Nothing Then
            last_selected_item_name = Block.Name
        End If

        ListView1.Items.Clear()
        ' A new image list is built on each refresh, so the old one is disposed here.
        If Not ListView1.LargeImageList Is Nothing Then ListView1.LargeImageList.Dispose()
        Dim imgl As New ImageList
        ' 50x50 thumbnails, matching the size passed to getBlockImagebyBlock below.
        imgl.ImageSize = New Drawing.Point(50, 50)
        imgl.ColorDepth = ColorDepth.Depth4Bit
        For Each bl As MiviTro.Professional.vdPrimaries.vdBlock In SymbolsDocumentComponent.Document.Blocks

            Dim bx As Box = bl.BoundingBox
            If Not (bx.IsNaN OrElse bx.IsEmpty OrElse bx.Width + bx.Height = 0) Then
                ' When the custom library filename equals the standard one, blocks without Name or
                ' Category get the block name and "Other". They then appear in the list; the file
                ' changes only if a later action saves it.
                If Library._custom_symbols_library_filename = Library._symbols_library_filename Then
                    If bl.XProperties.FindName("Name") Is Nothing Then bl.XProperties("Name") = (bl.Name)
                    If bl.XProperties.FindName("Category") Is Nothing Then bl.XProperties("Category") = "Other"
                End If
                If Not bl.XProperties.FindName("Name") Is Nothing Then

                    Dim symname As String = bl.XProperties.FindName("Name").PropValue
                    ' A missing category becomes an empty string, so such a block matches only the
                    ' "All" entry.
                    Dim symbol_category As String = If(bl.XProperties.FindName("Category") Is Nothing, "", bl.XProperties.FindName("Category").PropValue)
                    If (symbol_category = ComboBox1.SelectedItem Or ComboBox1.SelectedItem = "All") And (TextBox1.Text.Length = 0 Or symname.ToLower.Contains(TextBox1.Text.ToLower)) Then
                        ' The key is the current image count, and ImageIndex is the count minus
                        ' one after the add. Example: the third shown symbol gets key 2 and index
                        ' 2, its own thumbnail.
                        imgl.Images.Add(imgl.Images.Count, Library.getBlockImagebyBlock(bl, 50))
                        Dim li As ListViewItem = ListView1.Items.Add(symname)
                        li.Name = bl.Name
                        ' With the first combo entry selected, the category is prefixed on its own
                        ' line so symbols from different categories can be told apart.
                        If ComboBox1.SelectedIndex = 0 Then
                            li.Text = symbol_category & vbNewLine & li.Text
                        End If
                        li.ImageIndex = imgl.Images.Count - 1
                        li.Tag = bl

                        If bl.Name = last_selected_item_name Then
                            last_selected_item = li
                        End If
                    End If
                End If
            End If
        Next

        ListView1.LargeImageList = imgl
        ' The old selection is restored only if that block passed the new filter.
        If Not last_selected_item Is Nothing Then last_selected_item.Selected = True
    End Sub
    ''' <summary>
    ''' Late-bound Object: members such as ActiveDoc, AddCustomBlock, DrawingMode,
    ''' underSymbolFunction and _ptr_root are resolved at run time.
    ''' </summary>
    Private WithEvents _SchematicControl As Object
    Public Property SchematicControl As Object
        Get
            Return _SchematicControl
        End Get
        Set(value As Object)
            _SchematicControl = value
        End Set
    End Property
    ''' <summary>
    ''' Untyped auto property, so it is Object; its backing field _PlanControl is read directly by
    ''' ActiveDoc.
    ''' </summary>
    Public Property PlanControl
    ''' <summary>
    ''' Falls back to __doc when no host is set, so inserting can target a document that was
    ''' assigned directly.
    ''' </summary>
    Public ReadOnly Property ActiveDoc() As vdDocument
        Get
            If Not _SchematicControl Is Nothing Then
                Return _SchematicControl.ActiveDoc
            ElseIf Not _PlanControl Is Nothing Then
                Return _PlanControl.ActiveDoc
            Else
                Return __doc
            End If
        End Get
    End Property
    ''' <summary>
    ''' Gives Nothing for unknown names and for blocks with an empty or NaN box. Unlike the Block
    ''' property, it does not reject a zero width-plus-height box.
    ''' </summary>
    Friend Function getBlockByName(name As String) As MiviTro.Professional.vdPrimaries.vdBlock
        Dim bl As MiviTro.Professional.vdPrimaries.vdBlock = SymbolsDocumentComponent.Document.Blocks.FindName(name)
        If bl Is Nothing OrElse bl.BoundingBox.IsEmpty OrElse bl.BoundingBox.IsNaN Then
            Return Nothing
        Else
            Return bl
        End If
    End Function
    Friend Function getBlockImagebyName(name As String) As Image
        Dim bl As MiviTro.Professional.vdPrimaries.vdBlock = getBlockByName(name)
        If Not bl Is Nothing Then
            Return Library.getBlockImagebyBlock(bl, 50)
        Else
            Return Nothing
        End If
    End Function
    Public __doc As vdDocument
    Public SelectionCategory As String
    ''' <summary>
    ''' Opens the library. If the first layer lacks the FixedTextV2 marker, each block's Texts flag
    ''' is cleared and then set to True if the block holds a multiline text entity. The marker is
    ''' then set and the file saved, so this pass runs once per library file.
    ''' InsertSymbolToActiveDocument and the edit handler later read the Texts flag.
    ''' </summary>
    Public Sub LoadSymbols()
        If Not VDFFile Is Nothing Then
            SymbolsDocumentComponent.Document.Open(VDFFile)


            If ((SymbolsDocumentComponent.Document.Layers(CInt("0"))).XProperties("FixedTextV2") Is Nothing) Then
                For Each bl_ In SymbolsDocumentComponent.Document.Blocks
                    Dim bl = CType(bl_, MiviTro.Professional.vdPrimaries.vdBlock)
                    ' Cleared first so a block that no longer contains text loses a stale flag.
                    bl.XProperties("Texts") = Nothing
                    For Each ent As MiviTro.Professional.vdPrimaries.vdFigure In bl.Entities
                        If TypeOf ent Is MiviTro.Professional.vdFigures.vdMText Then
                            bl.XProperties("Texts") = True
                            Exit For
                        End If
                    Next
                Next

                SymbolsDocumentComponent.Document.Layers(CInt("0")).XProperties("FixedTextV2") = True
                SymbolsDocumentComponent.Document.SaveAs(VDFFile)
            End If


        End If

    End Sub
    ''' <summary>
    ''' Any visible wait form is closed before a new one is shown. The library is opened only while
    ''' the document has no filename, so loading the control again does not reopen it. Selecting a
    ''' category raises SelectedIndexChanged, which fills the list.
    ''' </summary>
    Private Sub OpenSymbol_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Functions._GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
            Functions._GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
        End If

        Functions._GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()
        If SymbolsDocumentComponent.Document.FileName.Length <= 0 Then

            LoadSymbols()

        End If
        If Not SelectionCategory Is Nothing Then
            ComboBox1.SelectedItem = SelectionCategory
        Else
            If ComboBox1.SelectedItem Is Nothing Then
                ComboBox1.SelectedIndex = 0
            End If
        End If
        If Functions._GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
            Functions._GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
        End If
    End Sub

    ''' <summary>
    ''' Enter reruns the filter with the current search text; Handled stops further key processing.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ComboBox1_SelectedIndexChanged(Nothing, Nothing)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Under a plan host the menu does not open at all. With no selection only Create New is
    ''' enabled; with a selection, every item is. The mode items are then forced on, so
    ''' import/export (frame mode) or insert-from-drawing and sync (otherwise) work with nothing
    ''' selected.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        If PlanControl IsNot Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        If ListView1.SelectedIndices.Count = 0 Then
            For Each item In ContextMenuStrip1.Items
                item.enabled = False
            Next
            CreateNewToolStripMenuItem.Enabled = True
        Else
            For Each item In ContextMenuStrip1.Items
                item.enabled = True
            Next
        End If

        If _frame Then
            ExportToolStripMenuItem.Enabled = True
            ImportToolStripMenuItem.Enabled = True
        Else
            InsertSymbolsFromDrawingFileToolStripMenuItem.Enabled = True
            SyncSymbolsWithProjectToolStripMenuItem.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' After confirmation, the block is removed from the library and the file is saved at once. The
    ''' list item is removed only after the save succeeds, so on any error the list stays unchanged.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If ListView1.SelectedIndices.Count = 0 Then
            Return
        ElseIf MessageBox.Show("Warning: Deleting this item is permanent and cannot be undone. Do you wish to continue?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Dim bk As MiviTro.Professional.vdPrimaries.vdBlock = ListView1.SelectedItems(0).Tag

        Try
            bk.Deleted = True
            SymbolsDocumentComponent.Document.Blocks.RemoveItem(bk)
            SymbolsDocumentComponent.Document.SaveAs(VDFFile)
            ListView1.SelectedItems.Item(0).Remove()
        Catch ex As Exception
            MessageBox.Show("Error deleting item: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Renaming writes the Name property, not the block name, so lookups by block name are
    ''' unaffected. Items in the list always have a Name property, because the list builder requires
    ''' one.
    ''' </summary>
    Private Sub ToolStripTextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBox1.KeyDown
        If ListView1.SelectedItems.Count = 0 Or underSymbolSelect Then
            Return
        End If
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Dim bk As MiviTro.Professional.vdPrimaries.vdBlock = ListView1.SelectedItems(0).Tag
            bk.XProperties.FindName("Name").PropValue = ToolStripTextBox1.Text
            SymbolsDocumentComponent.Document.SaveAs(VDFFile)
            If ComboBox1.SelectedIndex = 0 Then
                ' Same text layout as the list builder uses under the first combo entry.
                ListView1.SelectedItems(0).Text = bk.XProperties.FindName("Category").PropValue & vbNewLine & bk.XProperties.FindName("Name").PropValue
            Else
                ListView1.SelectedItems(0).Text = ToolStripTextBox1.Text
            End If
            ContextMenuStrip1.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The underSymbolSelect guard matters here. The selection handler sets
    ''' ToolStripComboBox1.SelectedItem, which raises this event; without the guard, merely
    ''' selecting a symbol would rewrite and save its category.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        If ListView1.SelectedItems.Count = 0 Or underSymbolSelect Then
            Return
        End If
        Dim bk As MiviTro.Professional.vdPrimaries.vdBlock = ListView1.SelectedItems(0).Tag
        bk.XProperties.FindName("Category").PropValue = ToolStripComboBox1.SelectedItem
        SymbolsDocumentComponent.Document.SaveAs(VDFFile)
        ' If a specific category filter is active and the new category differs, the item leaves
        ' the view. Under the first entry, only its text is refreshed.
        If ComboBox1.SelectedIndex > 0 AndAlso ComboBox1.SelectedItem <> ToolStripComboBox1.SelectedItem Then
            ListView1.SelectedItems(0).Remove()
        ElseIf ComboBox1.SelectedIndex = 0 Then
            ListView1.SelectedItems(0).Text = ToolStripComboBox1.SelectedItem & vbNewLine & bk.XProperties.FindName("Name").PropValue
        End If
        ContextMenuStrip1.Hide()
    End Sub
    ''' <summary>
    ''' True only while ListView1_SelectedIndexChanged copies the block's name and category into the
    ''' menu fields.
    ''' </summary>
    Dim underSymbolSelect As Boolean = False
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        underSymbolSelect = True
        If ListView1.SelectedItems.Count > 0 Then
            Dim bk As MiviTro.Professional.vdPrimaries.vdBlock = ListView1.SelectedItems(0).Tag
            ToolStripTextBox1.Text = bk.XProperties.FindName("Name").PropValue
            ToolStripComboBox1.SelectedItem = bk.XProperties.FindName("Category").PropValue
        End If
        underSymbolSelect = False
    End Sub


    ''' <summary>
    ''' Opens the builder modally on the selected block. In frame mode it also passes the project's
    ''' custom attributes, the block's stored FrameAttributes JSON parsed as a string dictionary
    ''' (Nothing if unparsable), and the page data. After a save, the same-named block in the active
    ''' drawing is refreshed from the library.
    ''' </summary>
    Private Sub EditSymbolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditSymbolToolStripMenuItem.Click
        Dim S As New SymbolBuilder
        S.VDFFile = VDFFile
        S.SaveToBlock = [Block]
        S.FromFrame = _frame
        S.SymbolLibControl = Me

        If _frame Then
            Dim main = Functions._ActiveMain()
            If Not main Is Nothing AndAlso Not main._schematics_control._ptr_root.LocalCustomAttributes Is Nothing Then
                S.LocalCustomAttributes = main._schematics_control._ptr_root.LocalCustomAttributes
            End If

            If Not Block Is Nothing Then
                If Not Block.XProperties Is Nothing Then
                    Dim xProp = Block.XProperties.FindName("FrameAttributes")
                    If Not xProp Is Nothing AndAlso TypeOf xProp.PropValue Is String Then
                        Try
                            S.FrameAttributes = JsonSerializer.Deserialize(Of Dictionary(Of String, String))(xProp.PropValue.ToString())
                        Catch ex As Exception
                            S.FrameAttributes = Nothing
                        End Try
                    End If
                End If
            End If

            S.ActivePage = ActivePage
            S.Pages = Pages
        End If

        S.ShowDialog(Me)
        ' Drops the dialog's reference to the project attribute collection before the dialog is
        ' disposed.
        S.LocalCustomAttributes = Nothing
        If S.Saved Then
            ' The builder saved to the file, so the in-memory library must be reopened before the
            ' list and the drawing are refreshed from it.
            SymbolsDocumentComponent.Document.Open(VDFFile)
            ComboBox1_SelectedIndexChanged(ComboBox1, e)
            If Not ActiveDoc Is Nothing Then
                Dim bl_loaded_to_active_doc = ActiveDoc.Blocks.FindName(S.SaveToBlock.Name)
                ' The Dirty label is what lets ReBuildDirtyBlock proceed; it returns early for any
                ' other label.
                If Not bl_loaded_to_active_doc Is Nothing Then bl_loaded_to_active_doc.Label = "Dirty"
                Dim bl_from_symbols_doc = SymbolsDocumentComponent.Document.Blocks.FindName(S.SaveToBlock.Name)
                ReBuildDirtyBlock(bl_loaded_to_active_doc, bl_from_symbols_doc)

                ' Label recheck runs only for non-frame symbols, when the Texts flag is set on
                ' either the drawing copy or the library copy.
                If _frame = False AndAlso (Not bl_loaded_to_active_doc Is Nothing AndAlso Not bl_from_symbols_doc Is Nothing) AndAlso (bl_loaded_to_active_doc.XProperties("Texts") IsNot Nothing Or bl_from_symbols_doc.XProperties("Texts") IsNot Nothing) Then
                    SchematicControl._ptr_root._check_for_block_labels(bl_loaded_to_active_doc)
                    ActiveDoc.Redraw()
                End If

            End If

        End If
        S.Dispose()

    End Sub
    ''' <summary>
    ''' Acts only when both blocks exist and bb is labeled Dirty. Undo recording is off during the
    ''' rebuild, and PushEnable/PopEnable must stay paired. Clearing the label at the end makes
    ''' repeated calls do nothing.
    ''' </summary>
    Public Sub ReBuildDirtyBlock(bb As vdBlock, originalBlock As vdBlock)

        If bb Is Nothing OrElse originalBlock Is Nothing Then Return
        If Not bb.Label = "Dirty" Then Return
        Dim doc = bb.Document
        doc.UndoHistory.PushEnable(False)
        ' Needs the target document to hold a VDDIM_DEFAULT block with at least one entity. Its
        ' first entity's layer receives every rebuilt figure.
        Dim sdl As vdLayer = bb.Document.Blocks.FindName("VDDIM_DEFAULT").Entities(0).Layer

        bb.Entities.RemoveAll()
        For Each ent As vdFigure In originalBlock.Entities
            Dim fig As vdFigure = ent.Clone(doc)
            bb.Entities.Add(fig)
            ' Figures take their color from the insert, not from the library copy.
            fig.PenColor.ByBlock = True
            fig.Layer = sdl
        Next

        ' A full replacement, so properties removed in the library also disappear from the drawing
        ' block.
        bb.XProperties.RemoveAll()
        For Each xp As vdXProperty In originalBlock.XProperties
            bb.XProperties.Add(xp.Clone)
        Next

        bb.Origin = originalBlock.Origin
        bb.Label = ""
        bb.Update()

        bb.Document.Redraw()

        doc.UndoHistory.PopEnable()


    End Sub

    Public BuilderSelector As SymbolsLibrary

    ''' <summary>
    ''' Makes sure the active document holds a block with this name, cloning the library block if
    ''' needed. Multiline texts are hidden when the Texts flag is set. The block is then rebuilt if
    ''' Dirty and an interactive insert command starts. On success it returns the ref argument as
    ''' given, not a new insert. On failure it returns Nothing, and exceptions reset the host's
    ''' underSymbolFunction flag.
    ''' </summary>
    Public Function InsertSymbolToActiveDocument(name As String, ref As vdInsert) As vdInsert
        Try
            Dim blk As MiviTro.Professional.vdPrimaries.vdBlock = ActiveDoc.Blocks.FindName(name)
            Dim newSymbolBlock As MiviTro.Professional.vdPrimaries.vdBlock = SymbolsDocumentComponent.Document.Blocks.FindName(name)
            If blk Is Nothing Then
                ' Cloned into the active document so the copy belongs to it before being added.
                Dim bl_t As MiviTro.Professional.vdPrimaries.vdBlock = newSymbolBlock.Clone(ActiveDoc)
                If Not bl_t.XProperties("Texts") Is Nothing Then
                    For Each ent As MiviTro.Professional.vdPrimaries.vdFigure In bl_t.Entities
                        If TypeOf ent Is MiviTro.Professional.vdFigures.vdMText Then
                            ent.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                        End If
                    Next
                End If

                ActiveDoc.Blocks.Add(bl_t)
                blk = ActiveDoc.Blocks.FindName(name)

            Else

                ' An existing drawing block also gets its texts hidden, so new and reused blocks
                ' look the same.
                If Not blk.XProperties("Texts") Is Nothing Then
                    For Each ent As MiviTro.Professional.vdPrimaries.vdFigure In blk.Entities
                        If TypeOf ent Is MiviTro.Professional.vdFigures.vdMText Then
                            ent.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                        End If
                    Next
                End If

            End If

            ReBuildDirtyBlock(blk, newSymbolBlock)

            If blk.BoundingBox.IsNaN OrElse blk.BoundingBox.IsEmpty Then
                Return Nothing
            End If

            If Not _SchematicControl Is Nothing Then
                _SchematicControl.AddCustomBlock(blk)
            End If
            ' Declared as Object so the angle can later hold the string "USER" instead of a
            ' number.
            Dim sx As Object = 1.0
            Dim sy As Object = 1.0
            Dim a As Object = 0.0
            ' A schematic host gets a uniform scale that makes the block 2.5 units tall. Example:
            ' a block 10 units high gives sx = sy = 2.5 / 10 = 0.25. The 4.0 stays only if the
            ' lookup returns Nothing.
            If Not _SchematicControl Is Nothing Then
                sx = 4.0
                sy = 4.0
                Dim b As MiviTro.Professional.vdPrimaries.vdBlock = ActiveDoc.Blocks.FindName(name)
                If Not b Is Nothing Then
                    sy = (2.5 / b.BoundingBox.Height)
                    sx = sy
                End If

            End If
            ' Rotation is asked for when the Rotate box is checked, unless a schematic host is
            ' attached and not in drawing mode.
            If Not (_SchematicControl IsNot Nothing AndAlso Not _SchematicControl.DrawingMode) AndAlso CheckBoxRotate.Checked Then
                a = "USER"
            End If
            If Not ActiveDoc Is Nothing Then
                Try
                    If ActiveDoc.CommandAction.CmdInsert(name, "USER", sx, sy, a) = True Then
                        Return ref
                    End If
                Catch ex As Exception
                    If Not SchematicControl Is Nothing Then SchematicControl.underSymbolFunction = False
                    Return Nothing
                End Try
            End If
        Catch ex As Exception
            If Not SchematicControl Is Nothing Then SchematicControl.underSymbolFunction = False
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Same flow as editing, but with no target block and no stored frame attributes. After a save,
    ''' only the library and the list are refreshed, since no drawing block exists yet.
    ''' </summary>
    Private Sub CreateNewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateNewToolStripMenuItem.Click
        Dim S As New SymbolBuilder
        S.VDFFile = VDFFile
        S.SymbolLibControl = Me
        S.FromFrame = _frame

        If _frame Then
            Dim main = Functions._ActiveMain()
            If Not main Is Nothing AndAlso Not main._schematics_control._ptr_root.LocalCustomAttributes Is Nothing Then
                S.LocalCustomAttributes = main._schematics_control._ptr_root.LocalCustomAttributes
            End If
            S.ActivePage = ActivePage
            S.Pages = Pages
        End If

        S.ShowDialog(Me)
        S.LocalCustomAttributes = Nothing
        If S.Saved Then
            SymbolsDocumentComponent.Document.Open(VDFFile)
            ComboBox1_SelectedIndexChanged(sender, e)
        End If
        S.Dispose()


    End Sub

    ''' <summary>
    ''' A drag starts only for a selected symbol with a usable box. The payload is the SelectedItems
    ''' collection, and exceptions are swallowed.
    ''' </summary>
    Private Sub ListView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles ListView1.ItemDrag
        Try
            If [Block] Is Nothing Then Exit Sub
            ListView1.DoDragDrop(ListView1.SelectedItems, DragDropEffects.Move)
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Confirms the choice by closing the hosting selector dialog with OK. BuilderSelector takes
    ''' precedence over ForSelectionLibrary. A symbol with an unusable box gives an error message
    ''' instead.
    ''' </summary>
    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick

        If ListView1.SelectedItems.Count > 0 Then
            If Block Is Nothing Then
                MessageBox.Show("Symbol error", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If Not BuilderSelector Is Nothing Then
                BuilderSelector.DialogResult = DialogResult.OK
                BuilderSelector.Close()
            ElseIf ForSelection Then
                ForSelectionLibrary.DialogResult = DialogResult.OK
                ForSelectionLibrary.Close()
            End If


        End If

    End Sub
    ''' <summary>
    ''' For each library block with a non-empty Category, every project block with the same block
    ''' name and its own non-empty Name and Category is replaced: entities are cloned onto layer
    ''' "0", properties and origin copied. Unlike ReBuildDirtyBlock, no Dirty label is needed and
    ''' undo is not suspended.
    ''' </summary>
    Public Sub SyncSymbolsWithProject()
        Dim doc = ProjectDoc
        Dim libDoc = SymbolsDocumentComponent.Document
        If doc IsNot Nothing Then
            For Each blb As vdBlock In libDoc.Blocks
                If blb.XProperties("Category") IsNot Nothing AndAlso blb.XProperties("Category").ToString.Length > 0 Then

                    For Each bl As vdBlock In doc.Blocks
                        If bl.XProperties("Name") IsNot Nothing AndAlso bl.XProperties("Name").ToString.Length > 0 AndAlso bl.XProperties("Category") IsNot Nothing AndAlso bl.XProperties("Category").ToString.Length > 0 AndAlso blb.Name = bl.Name Then
                            bl.Entities.RemoveAll()
                            bl.XProperties.RemoveAll()
                            For Each f As vdFigure In blb.Entities
                                Dim fig As vdFigure = f.Clone(doc)
                                bl.Entities.Add(fig)
                                fig.Layer = doc.Layers.FindName("0")
                            Next
                            For Each xP As vdXProperty In blb.XProperties
                                Dim pr As New vdXProperty
                                pr.Name = xP.Name
                                ' gPoint values are copied into a new gPoint so the drawing block
                                ' does not share a point object with the library; other values are
                                ' assigned directly.
                                If TypeOf xP.PropValue Is gPoint Then
                                    pr.PropValue = New gPoint(CType(xP.PropValue, gPoint))
                                Else
                                    pr.PropValue = xP.PropValue
                                End If
                                bl.XProperties.Add(pr)
                            Next
                            bl.Origin = blb.Origin
                            bl.Update()
                        End If

                    Next
                End If

            Next
            doc.Redraw()
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation and shows a wait cursor while the project is synced.
    ''' </summary>
    Private Sub SyncSymbolsWithProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SyncSymbolsWithProjectToolStripMenuItem.Click
        If MessageBox.Show("Please confirm", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        SyncSymbolsWithProject()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the library file byte for byte to the chosen path, overwriting any existing file.
    ''' </summary>
    Private Sub ExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToolStripMenuItem.Click
        Dim fd As New SaveFileDialog
        fd.Filter = "eom lib vdml file|*.vdml"
        fd.FileName = "export.vdml"
        If fd.ShowDialog = DialogResult.OK Then
            IO.File.Copy(VDFFile, fd.FileName, True)
            MessageBox.Show("Export completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Opens the chosen file in a temporary component and clones each of its blocks into the
    ''' library. The library is then saved and the list rebuilt.
    ''' </summary>
    Private Sub ImportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportToolStripMenuItem.Click
        Dim fd As New OpenFileDialog
        fd.Filter = "eom lib vdml file|*.vdml"
        If fd.ShowDialog = DialogResult.OK Then
            Dim cmp As New vdDocumentComponent
            cmp.Document.Open(fd.FileName)
            For Each bl As vdBlock In cmp.Document.Blocks
                SymbolsDocumentComponent.Document.Blocks.AddItem(bl.Clone(SymbolsDocumentComponent.Document))
            Next
            cmp.Dispose()
            SymbolsDocumentComponent.Document.SaveAs(VDFFile)
            ComboBox1_SelectedIndexChanged(Nothing, Nothing)
            MessageBox.Show("Import completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' When True and no BuilderSelector is set, a double-click closes ForSelectionLibrary with OK.
    ''' </summary>
    Public ForSelection As Boolean
    Public ForSelectionLibrary As SymbolsLibrary

    ''' <summary>
    ''' Frame mode hides the replace and scale options and relabels the grid. The category choices
    ''' come from ComboBox1's items. With Replace checked, each incoming block whose Name and
    ''' Category both equal a library block's values is matched to it. The matched library block is
    ''' queued for removal, and the incoming block takes its block name and Price.
    ''' </summary>
    Private Sub InsertSymbolsFromDrawingFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertSymbolsFromDrawingFileToolStripMenuItem.Click
        Dim sff As New SymbolsFromFile
        sff.Doc = SymbolsDocumentComponent.Document
        sff.Frame = _frame
        If sff.Frame = True Then
            sff.CheckBoxReplace.Visible = False
            sff.CheckBoxScale.Visible = False
            sff.Label1.Visible = False
            sff.NumericUpDown1.Visible = False
            sff.DataGridView1.Columns(1).HeaderText = "Frame"
            sff.DataGridView1.Columns(2).HeaderText = "Name"
            sff.DataGridView1.Columns(3).Visible = False
            sff.DataGridView1.Columns(4).ReadOnly = True
            sff.Text = "Import frame"
        End If

        For Each cat As String In ComboBox1.Items
            sff.ColumnCategory.Items.Add(cat.Clone)
        Next
        If sff.ShowDialog(Me) = DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            Dim ddl As New List(Of vdBlock)
            If sff.CheckBoxReplace.Checked Then
                For Each bl As vdBlock In sff.Blocks
                    If bl.XProperties("Name") IsNot Nothing AndAlso bl.XProperties("Name").ToString.Length > 0 AndAlso bl.XProperties("Category") IsNot Nothing AndAlso bl.XProperties("Category").ToString.Length > 0 Then
                        For Each xbl As vdBlock In sff.Doc.Blocks
                            If xbl.XProperties("Name") IsNot Nothing AndAlso xbl.XProperties("Name").ToString.Length > 0 AndAlso xbl.XProperties("Category") IsNot Nothing AndAlso xbl.XProperties("Category").ToString.Length > 0 Then
                                If bl.XProperties("Name").ToString = xbl.XProperties("Name").ToString AndAlso bl.XProperties("Category").ToString = xbl.XProperties("Category").ToString Then
                                    ddl.Add(xbl)
                                    ' Taking the library block's name is what lets
                                    ' SyncSymbolsWithProject, which compares block names, push the
                                    ' new geometry into project blocks.
                                    bl.Name = xbl.Name
                                    If xbl.XProperties("Price") IsNot Nothing Then
                                        bl.XProperties("Price") = xbl.XProperties("Price")
                                    End If
                                End If
                            End If

                        Next
                    End If
                Next
            End If
            If ddl.Count > 0 Then
                ' Cancelling here leaves the library untouched, since nothing has been removed or
                ' added yet.
                If MessageBox.Show("Symbols with the same name and category were found in the current library. Continue to replace them?" & vbNewLine & vbNewLine & "* This action cannot be undone!", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = MsgBoxResult.Cancel Then
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                For Each bl As vdBlock In ddl
                    sff.Doc.Blocks.RemoveItem(bl)
                Next
            End If
            For Each bl As vdBlock In sff.Blocks
                sff.Doc.Blocks.Add(bl)
            Next
            ' sff.Doc is the library document, so this writes the library file; the list and then
            ' the project are refreshed from it.
            sff.Doc.SaveAs(VDFFile)
            ComboBox1_SelectedIndexChanged(sender, e)
            SyncSymbolsWithProject()
            Cursor = Cursors.Default
        End If

    End Sub
End Class
