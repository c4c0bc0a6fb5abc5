' Provides a dialog for choosing where a group is supplied from: a distribution board, and then a
' way on it, an end-of-switchboard entry or a tie entry. The constructor stores the board list and
' filters it. Load selects the first board, which fills the way list through the board selection
' handler. The Select button packs the choice into a SupplySelection, passes it to the callback
' and closes the form. The find box re-runs the filter. The toolbar button zooms the schematic to
' the chosen board and highlights it. The shared highlight field on the schematics control is
' cleared whenever the lists or the selection change, and again on close.
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports ElectricalOMCommon

Partial Public Class SupplySelectionX

    ''' <summary>
    ''' Returns extra tie entries for a board. When it is Nothing, no tie entries are listed and the
    ''' way list is never widened.
    ''' </summary>
    Public TieWays As Func(Of GroupOM, List(Of TieWayItem))

    ''' <summary>
    ''' Way-list entry for a tie. Its text is fixed at construction and is what the list box shows.
    ''' </summary>
    Public Class TieWayItem
        Public Board As SwitchBoardOM
        Public Between As TieConnection

        Private _text As String
        Public Sub New(board As SwitchBoardOM, between As TieConnection, text As String)
            Me.Board = board
            Me.Between = between
            Me._text = text
        End Sub

        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class

    Protected _callback As Action(Of SupplySelection)
    Protected _group As GroupOM
    Private _root As RootContainer
    Private _treeview As ElectricalOMCommon.Tree.TreeView
    Public _undercall As Boolean

    Public BoardsOnly As Boolean

    ''' <summary>
    ''' Unfiltered board source, kept so FilterList can rebuild the list from scratch on every
    ''' change to the find text.
    ''' </summary>
    Public AllDbs As IEnumerable

    ''' <summary>
    ''' Result passed to the callback. _index stays -1 unless a WayInformation was picked, and the
    ''' tie fields stay Nothing unless a TieWayItem was picked.
    ''' </summary>
    Public Class SupplySelection
        Public _supply As GroupOM
        Public _index As Integer = -1
        Public _way_info As WayInformation
        Public _tie_to As SwitchBoardOM
        Public _tie As TieConnection
    End Class

    ''' <summary>
    ''' Fills the way list in this order: free ways, then the end-of-switchboard entry, then tie
    ''' entries.
    ''' </summary>
    Protected Sub _populate_ways_list_box()
        Dim _db As GroupOM = DirectCast(DistributionBoards.SelectedItem, DistributionBoardItem)._distribution_board
        Ways.Items.Clear()
        ' Only ways returned by _indexes_available for the negated single-phase flag of the group
        ' are listed, so a board's full ways never appear.
        For Each row As WayInformation In _db._indexes_available(Not _group._single_ph)
            Ways.Items.Add(row)
        Next
        If TypeOf _db Is SwitchBoardOM Then
            Dim t = DirectCast(_db, CircuitOM).TreeNode
            If t.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim db As DistributionBoard = t
                ' Plain switchboards only: busbar trunking systems and sections get no end entry.
                If db.isSwitchboard AndAlso Not db.BusBarTrunkingSystem AndAlso Not db.BusBarTrunkingSection Then
                    ' Index -1 marks this entry as not a numbered way, and its phase comes from
                    ' the board colour.
                    Dim temp = New WayInformation(-1, _group._single_ph, element._phase_from_color(db.Color), False, Nothing)
                    temp._end_swb = True
                    Ways.Items.Add(temp)
                End If
            End If
        End If
        If Not TieWays Is Nothing Then
            For Each t In TieWays(_db)
                Ways.Items.Add(t)
            Next
            _widen_for_ways()
        End If
    End Sub

    ''' <summary>
    ''' Grows the form when the widest way text does not fit. For example, a widest text of 200 plus
    ''' a 17 scrollbar plus 8 padding gives 225; with a client width of 180 the form grows by 45.
    ''' </summary>
    Private Sub _widen_for_ways()

        Dim desiredWidth As Integer = 0
        For Each item In Ways.Items
            desiredWidth = Math.Max(desiredWidth, TextRenderer.MeasureText(item.ToString(), Ways.Font).Width)
        Next

        Dim extra As Integer = desiredWidth + SystemInformation.VerticalScrollBarWidth + 8 - Ways.ClientSize.Width

        If extra > 0 Then
            Dim oldSplitter As Integer = SplitContainer2.SplitterDistance

            Me.Width += extra

            ' Resizing the form can move the splitter, so it is put back so the extra width
            ' reaches the way list.
            SplitContainer2.SplitterDistance = oldSplitter
        End If
    End Sub

    ''' <summary>
    ''' Exits early until the root, its schematics control and document, the group and the board
    ''' source are all set. The constructor sets these before its first call.
    ''' </summary>
    Public Sub FilterList(Optional init As Boolean = False)
        If AllDbs Is Nothing OrElse _root Is Nothing OrElse _root._schematics_control Is Nothing OrElse _root._doc Is Nothing OrElse _group Is Nothing Then
            Return
        End If
        DistributionBoards.BeginUpdate()
        Ways.BeginUpdate()
        DistributionBoards.Items.Clear()
        Ways.Items.Clear()
        ToolStripButtonSelect.Enabled = False
        _root._schematics_control.__tmp__selected__figure__supply_selection = Nothing
        For Each b In AllDbs
            If Not b Is Nothing Then
                Dim add As Boolean = True
                Dim t As DistributionBoard = Nothing
                Dim gom As CircuitOM = TryCast(b, CircuitOM)
                ' Only DB tree nodes of kind 0 that are not switchboards face the free-way test.
                ' Every other non-null item starts out included.
                If gom IsNot Nothing AndAlso gom IsNot Nothing AndAlso gom.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    t = gom.TreeNode
                    If t IsNot Nothing AndAlso t.kind = 0 Then
                        If Not t.isSwitchboard Then
                            add = False
                            ' Empty ways are fixed only on the first fill, before the free-way
                            ' test counts them.
                            If init Then
                                FixDBEmpties(t)
                            End If
                            ' The loop only checks whether at least one free way exists. A board
                            ' with none is dropped.
                            For Each way As WayInformation In b._indexes_available(Not _group._single_ph())
                                add = True
                                Exit For
                            Next
                        End If
                    End If
                End If
                ' The text match ignores case and only applies when a DB node was found, so items
                ' without one are never hidden by the find text.
                If ToolStripTextBoxFind.Text.Length > 0 AndAlso t IsNot Nothing AndAlso Not t.Description.ToLower.Contains(ToolStripTextBoxFind.Text.ToLower) Then
                    add = False
                End If
                If add Then
                    DistributionBoards.Items.Add(New DistributionBoardItem(DirectCast(b, GroupOM)))
                End If
            End If
        Next
        DistributionBoards.EndUpdate()
        Ways.EndUpdate()
        _root._doc.Redraw(True)
    End Sub

    Protected Sub _populate_distribution_boards_list_box(_distribution_boards As IEnumerable)
        AllDbs = _distribution_boards
        FilterList(True)
    End Sub

    Public Class DistributionBoardItem

        Public _distribution_board As GroupOM

        Public Sub New(_distribution_board As GroupOM)
            Me._distribution_board = _distribution_board
        End Sub

        ''' <summary>
        ''' A single source shows its supply text. A board shows "parent -&gt; description" when its
        ''' parent is a supply or another board, otherwise just its description.
        ''' </summary>
        Public Overrides Function ToString() As String
            If TypeOf _distribution_board Is SingleSourceOM Then
                Return CType(DirectCast(_distribution_board, CircuitOM).TreeNode, supply).Text
            Else
                Dim db = DirectCast(_distribution_board, CircuitOM).TreeNode
                If TypeOf (db.Parent) Is supply Then
                    Return CType(db.Parent, supply).Text & " -> " & CType(db, DistributionBoard).Description
                ElseIf TypeOf (db.Parent) Is DistributionBoard Then
                    Return CType(db.Parent, DistributionBoard).Description & " -> " & CType(db, DistributionBoard).Description
                End If
                Return CType(db, DistributionBoard).Description
            End If
        End Function
    End Class

    Protected Sub _set_default_distribution_boards_selection()
        If DistributionBoards.Items.Count > 0 Then
            DistributionBoards.SelectedIndex = 0
        End If
    End Sub

    Protected Sub _set_default_way_selection()
        If Ways.Items.Count > 0 Then
            Ways.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The callback is stored after the list is filled. Nothing in the fill uses it.
    ''' </summary>
    Public Sub New(_callback As Action(Of SupplySelection), _distribution_boards As IEnumerable, _group As GroupOM, _root As RootContainer)
        InitializeComponent()

        Me._root = _root
        Me._treeview = _root.TreeView

        Me._group = _group
        _populate_distribution_boards_list_box(_distribution_boards)
        Me._callback = _callback
    End Sub

    Private Sub _supply_selection_load_handler(sender As Object, e As EventArgs) Handles MyBase.Load
        If BoardsOnly Then
            SplitContainer2.Panel2Collapsed = True
        Else
            ' Leaves 120 pixels for the way panel. With BoardsOnly that panel is collapsed
            ' instead.
            SplitContainer2.SplitterDistance = Me.Width - 120
        End If
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
        ' Selecting the first board fires the selection handler, which fills and selects the ways.
        _set_default_distribution_boards_selection()
    End Sub

    Public Sub _distribution_boards_selection_handler(sender As Object, e As EventArgs) Handles DistributionBoards.SelectedIndexChanged
        ToolStripButtonSelect.Enabled = (DistributionBoards.SelectedItem IsNot Nothing)
        _root._schematics_control.__tmp__selected__figure__supply_selection = Nothing
        If Not DistributionBoards.SelectedItem Is Nothing Then
            ' With BoardsOnly the way list stays empty and disabled, but Select is still enabled.
            Ways.Enabled = Not BoardsOnly
            SelectButton.Enabled = True
            If Not BoardsOnly Then
                _populate_ways_list_box()
                _set_default_way_selection()
            End If
        Else
            Ways.Enabled = False
            SelectButton.Enabled = False
        End If
    End Sub

    Private Sub _select_button_clicked_handler(sender As Object, e As EventArgs) Handles SelectButton.Click
        If Not DistributionBoards.SelectedItem Is Nothing Then
            Dim _selection = New SupplySelection
            Dim way As TieWayItem = TryCast(Ways.SelectedItem, TieWayItem)
            Dim info As WayInformation = TryCast(Ways.SelectedItem, WayInformation)
            _selection._supply = DirectCast(DistributionBoards.SelectedItem, DistributionBoardItem)._distribution_board
            If Not way Is Nothing Then
                ' A tie entry without a connection sets the target board. One with a connection
                ' sets only the connection.
                _selection._tie_to = If(way.Between Is Nothing, way.Board, Nothing)
                _selection._tie = way.Between
            ElseIf Not info Is Nothing Then
                ' The end-of-switchboard entry also arrives here, giving _index -1 with _way_info
                ' set.
                _selection._index = info._index
                _selection._way_info = info
            End If
            ' Set before the callback, so anything reading it during the callback already sees
            ' True.
            _undercall = True
            _callback(_selection)
            Me.Close()
        End If
    End Sub

    Private Sub SupplySelectionX_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' Clears the highlight and drops references. Any exception here is swallowed so closing
        ' does not fail.
        Try
            _root._schematics_control.__tmp__selected__figure__supply_selection = Nothing
            _root._doc.Redraw(True)
            _root = Nothing
            _treeview = Nothing
            _group = Nothing
            Ways.Items.Clear()
            DistributionBoards.Items.Clear()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBoxFind_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBoxFind.TextChanged
        FilterList()
    End Sub

    Private Sub ToolStripButtonSelect_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSelect.Click
        If DistributionBoards.SelectedItem IsNot Nothing Then
            _root._schematics_control.__tmp__selected__figure__supply_selection = Nothing
            Dim _item As DistributionBoardItem = DirectCast(DistributionBoards.SelectedItem, DistributionBoardItem)
            ' Redraw is suspended while the layer is switched and the tree is zoomed, then
            ' restored from the saved state.
            Dim saved = _root.DisableRedraw()
            For Each candidate As LayersItem In _root._layers_box.Items
                ' Switches to the layer holding the board, but only if it is not already selected,
                ' which avoids a needless change.
                If candidate.Tag Is _item._distribution_board.Layer(False) Then
                    If _root._layers_box.SelectedItem IsNot candidate Then
                        _root._layers_box.SelectedItem = candidate
                    End If
                    Exit For
                End If
            Next
            _treeview.ZoomToNode(DirectCast(_item._distribution_board, CircuitOM).TreeNode, True)
            _root._schematics_control.__tmp__selected__figure__supply_selection = _item._distribution_board.Internal
            _root.EnableRedraw(saved, True)
            _root._doc.Redraw(True)
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter
        'https://stackoverflow.com/questions/7957999/help-integrating-datagridview-to-toolstrip
        If Application.OpenForms.Count() > 0 Then
            ' Activates the form when the mouse enters the toolbar, so a click on an inactive
            ' window reaches its buttons instead of only activating the form.
            Me.Activate()
            ToolStrip1.Focus()
        End If
    End Sub
End Class
