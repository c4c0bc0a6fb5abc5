' Connects the main form to its tree view. It turns a tree element into a Base64 string through
' BinaryFormatter and back, and answers the tree's events for undo, recalculation and collapse, as
' well as its keyboard, mouse and tooltip handling. Serialization and deserialization are each
' wrapped in begin and finish calls on the schematics root, and the finish call has to run whether
' or not the stream step throws. The undo handlers pass the tree's requests to BeginUndo, EndUndo
' and the undo history, and hand results back through ByRef arguments. Several handlers share form
' flags such as ByPassTreeSelectCollapseExpand, DrawingModeEnabled and UnderCloasing, which decide
' whether selection, collapse and tooltip handling go ahead.
Imports VDF.Core
Imports ElectricalOMCommon.Tree
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports ElectricalOMCommon.Common
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Undo
Imports DevExpress.XtraPrinting.Native.WebClientUIControl
Imports WelneZo

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner

    ''' <summary>
    ''' Reads a string in the form getElementBase64String produces and copies the resulting node
    ''' onto element through _mirror. Any failure is swallowed and only written to the debug output,
    ''' so the caller gets no sign that element was left unchanged.
    ''' </summary>
    Public Sub SetElementPropertiesFromBase64String(ByVal base64 As String, ByVal element As ElectricalOMCommon.element)

        ' Tracks whether _begin_deserialization has run, so the catch block calls the finish step
        ' only when there is something to finish. An invalid Base64 string throws before this flag
        ' is set.
        Dim _deserialization_started As Boolean = False
        Try
            Dim bytes As Byte() = Convert.FromBase64String(base64)
            ' Opens deserialization mode on the schematics root; it must be paired with
            ' _finish_deserialization_internal on every path.
            _schematics_control._ptr_root._begin_deserialization()
            _deserialization_started = True

            Dim _templatedefault_file As String = ElectricalOMCommon.Directories.Dir.Templates.ToString & TreeView1.SelectedNode?.Tag

            Dim stream As MemoryStream = New MemoryStream(bytes)
            Dim BF As New BinaryFormatter

            Dim item = BF.Deserialize(stream)

            stream.Close()

            ' The finish step runs before the item is inspected, so the root leaves
            ' deserialization mode even when the item turns out not to be an element.
            _schematics_control._ptr_root._finish_deserialization_internal()
            _deserialization_started = False
            ' Anything that is not an element is dropped here without changing the caller's
            ' element.
            If TypeOf item Is ElectricalOMCommon.element Then
                ' Both flags are set to True on the deserialized copy, whatever they were when it
                ' was serialized.
                CType(item, ElectricalOMCommon.element).SaveTemplate = True
                CType(item, ElectricalOMCommon.element).DevicesAvailable = True
                ' Only floating elements whose tag is a CircuitOM get _forced_display switched on.
                If CType(item, ElectricalOMCommon.element).Floating Then
                    If TypeOf CType(item, ElectricalOMCommon.Tree.TreeNode).Tag Is CircuitOM Then
                        CType(CType(item, ElectricalOMCommon.Tree.TreeNode).Tag, CircuitOM)._forced_display = True
                    End If
                End If
                ' The deserialized node is mirrored onto the caller's element; item itself is not
                ' added anywhere in this method.
                element._mirror(CType(item, ElectricalOMCommon.Tree.TreeNode))

            End If

        Catch ex As Exception
            ' Without this, an exception between begin and finish would leave the root in
            ' deserialization mode.
            If _deserialization_started Then
                _schematics_control._ptr_root._finish_deserialization_internal()
            End If
            System.Diagnostics.Debug.WriteLine(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Returns the Base64 form of a copy of the node, or an empty string when copying or
    ''' serializing throws.
    ''' </summary>
    Public Function getElementBase64String(ByVal element As ElectricalOMCommon.Tree.TreeNode) As String
        Dim bLoaded As Boolean = False

        Dim BF As New BinaryFormatter()
        Dim filename As String
        filename = ElectricalOMCommon.Functions.TempDirectory & getGUID(False)

        Dim _base64 As String = ""

        With Me
            ' Serialization mode is closed after the Try block rather than inside it, and the
            ' catch swallows every exception, so the finish call runs on success and failure
            ' alike.
            ._schematics_control._ptr_root._begin_serialization()
            Try


                ' The device lists are attached to the value returned by copy_any, and that value
                ' is what gets serialized.
                Dim new_element = .copy_any(element, False, True)
                If TypeOf new_element Is ElectricalOMCommon.element Then
                    Dim bnot_save_devices As Boolean = False

                    ' AndAlso binds tighter than OrElse, so this reads as (switchboard db) OrElse
                    ' floating, and either one skips the device lists.
                    If TypeOf new_element Is ElectricalOMCommon.db AndAlso CType(new_element, ElectricalOMCommon.db).isSwitchboard OrElse CType(new_element, ElectricalOMCommon.element).Floating Then
                        bnot_save_devices = True
                    End If
                    If Not bnot_save_devices Then
                        CType(new_element, ElectricalOMCommon.element).SaveTemplate = True
                        ' The device lists come from the copy's Tag, which must be a CircuitOM
                        ' here; otherwise the cast throws into the catch and the method returns an
                        ' empty string.
                        CType(new_element, ElectricalOMCommon.element)._devices =
                            CType(new_element.Tag, PelmeRa.Primitives.CircuitOM).Devices
                        CType(new_element, ElectricalOMCommon.element)._external_devices =
                            CType(new_element.Tag, PelmeRa.Primitives.CircuitOM).ExternalDevices
                    End If

                End If

                Dim rootdxv_ As ElectricalOMCommon.Tree.TreeNode
                rootdxv_ = new_element
                Dim FileSaveTo = ElectricalOMCommon.Functions.TempDirectory() & getGUID(False)
                Dim _rootdxv_serializable As MemoryStream = New MemoryStream
                Dim _formatter_serializable As New BinaryFormatter
                _formatter_serializable.Serialize(_rootdxv_serializable, rootdxv_)
                ' ToArray returns every written byte regardless of the stream position, so no
                ' rewind is needed before encoding.
                _base64 = Convert.ToBase64String(_rootdxv_serializable.ToArray())

                bLoaded = True
                _rootdxv_serializable.Close()

                File.Delete(FileSaveTo)
            Catch ex As Exception
                bLoaded = False
            End Try
            ._schematics_control._ptr_root._finish_serialization()
        End With
        If bLoaded Then
            Return _base64
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Builds the insert menu for the selected node and opens it 50 pixels right of and 25 pixels
    ''' above the menu strip's top-left corner.
    ''' </summary>
    Public Sub ShowInsertMenu()
        prepare_menu(TreeView1.SelectedNode, True, False)
        ContextMenuStrip1.Show(MenuStrip1, New System.Drawing.Point(50, -25))
    End Sub

    ''' <summary>
    ''' Attached to the UK Forms tab's Enter event in SetUKFormAddin, so certificates are loaded
    ''' again each time that tab is entered.
    ''' </summary>
    Public Sub UKFormsEnter(sender As Object, e As EventArgs)
        UKForms.LoadCertificates()
    End Sub
    Public Sub _Initialize_Schematics_Control()
        ' A new project's drawing (an import's too) takes the data folder's symbol and frame libraries, as the repair helper's does; a read one took them as it was read.
        If OpenedRoot Is Nothing Then ElectricalOMCommon.Library._initialize_symbols(_schematics_control.vdfBaseControl.ActiveDocument, True, False)
        _schematics_control.InitializeSchema(Me, LayersComboBox, _TreeView1, _
            PropertyGrid, _symbols_library_control, _from_open_file, ElectricalOMCommon.Functions.ReportLicenseLabel(RegulationString(), False))
    End Sub

    Private Sub _TreeView1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles _TreeView1.KeyDown
        ' Every key press clears the bypass flag that BeforeCollapse may set, so handlers that
        ' read it later see it cleared.
        ByPassTreeSelectCollapseExpand = False
        If _schematics_control Is Nothing OrElse _schematics_control._ptr_root Is Nothing Then
            Return
        End If

        ' Any key pressed in the tree ends an orthogonal move on the drawing.
        _schematics_control._ptr_root._UnderOrthogonalMove = False

        ' In drawing mode, Escape and Shift are left alone here.
        If Not DrawingModeEnabled Then
            If e.KeyCode = Keys.Escape Then
                If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
                    _schematics_control.ClearMultiSelections(True)
                End If
            ElseIf e.KeyCode = Keys.ShiftKey Then
                ' Records that Shift is down for multiple selection on the root; nothing in this
                ' handler resets it.
                _schematics_control._ptr_root._shift_for_multi_press = True
            End If

        End If
    End Sub
    Private Sub _NeedsUpdateCalcsHandler() Handles _TreeView1.NeedsUpdateCalcs
        Me.updatecalcs(False)
    End Sub
    ''' <summary>
    ''' Only queues the circuit; _treat_circuits does the work later.
    ''' </summary>
    Public Sub _circuit_needs_special_treatment(ByVal _circuit As CircuitOM) Handles _TreeView1.NeedsSpecialTreatment
        _circuits_needing_special_treatment.Add(_circuit)
    End Sub
    ''' <summary>
    ''' Turns on undo for each queued circuit, then sets the queue to Nothing, so a new list has to
    ''' be in place before the next NeedsSpecialTreatment event is handled.
    ''' </summary>
    Protected Sub _treat_circuits()
        For Each _circuit_tobe_done In _circuits_needing_special_treatment
            _circuit_tobe_done._undo_active = True
        Next
        _circuits_needing_special_treatment = Nothing
    End Sub

    ''' <summary>
    ''' Hands the value from BeginUndo back through _undo_lock, and _NeedsEndUndoHandler passes such
    ''' a value to EndUndo.
    ''' </summary>
    Private Sub _NeedsBeginUndoHandler(ByVal description As String, ByVal updateCalcs As Boolean, ByRef _undo_lock As Integer) Handles _TreeView1.NeedsBeginUndo
        _undo_lock = Me.BeginUndo(description, updateCalcs, False)
    End Sub
    ''' <summary>
    ''' Same as the handler above, except that BeginUndo gets True as its last argument, for an undo
    ''' step that spans several events.
    ''' </summary>
    Private Sub _NeedsBeginUndoSpanningEventsHandler(ByVal description As String, ByVal updateCalcs As Boolean, ByRef _undo_lock As Integer) Handles _TreeView1.NeedsBeginUndoSpanningEvents
        _undo_lock = Me.BeginUndo(description, updateCalcs, True)
    End Sub
    Private Sub _NeedsEndUndoHandler(ByVal _undo_lock As Integer) Handles _TreeView1.NeedsEndUndo
        Me.EndUndo(_undo_lock)
    End Sub
    ''' <summary>
    ''' With no undo history, the tree is told nothing is in progress.
    ''' </summary>
    Private Sub _NeedsDoingSomethingInformation(ByRef _doing_something As Boolean) Handles _TreeView1.NeedsDoInformation
        If Me.UndoObjectsHistory IsNot Nothing Then
            _doing_something = Me.UndoObjectsHistory.Busy
        Else
            _doing_something = False
        End If
    End Sub
    ''' <summary>
    ''' Returns both whether an undo is running and the current undo session id in one call.
    ''' </summary>
    Private Sub _NeedsUndoInformationHandler(ByRef _under_undo As Boolean, ByRef _session_id As ULong) Handles _TreeView1.NeedsUndoInformation

        _under_undo = Me.underUndoInner
        _session_id = Me.UndoObjectsHistory._session_id
    End Sub
    Private Sub _NeedsUndoSessionIdHandler(ByRef _session_id As ULong) Handles _TreeView1.NeedsUndoSessionID

        _session_id = Me.UndoObjectsHistory._session_id
    End Sub
    Private Sub _NeedsUnderUndoInformationHandler(ByRef _under_undo As Boolean) Handles _TreeView1.NeedsUnderUndoInformation
        _under_undo = Me.underUndoInner
    End Sub
    Private Sub _NeedsObjectUndo(ByVal _object As IUndoRedo) Handles _TreeView1.NeedsUndoObject
        Me.UndoObjectsHistory.AddUndoItem(_object)
    End Sub

    ''' <summary>
    ''' Sets the bypass flag only for collapses that come neither from the user's collapse button
    ''' nor from a running recalculation.
    ''' </summary>
    Private Sub TreeView1_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles _TreeView1.BeforeCollapse
        'κρατάει τον κόμβο αυτοδυναμικού χωρίς κατάπτυξη

        If Not CollapseTreeFromUserButtonClick AndAlso Not underUpdateCalcs Then
            ByPassTreeSelectCollapseExpand = True
        End If

        If e.Node IsNot Nothing AndAlso TypeOf e.Node Is supply Then
            e.Cancel = True
        End If
        'έλεγχος αν το πατημένο κουτάκι είναι στη γενεαλογία του επιλεγμένου
        If Not e.Cancel AndAlso TreeView1.SelectedNode IsNot Nothing Then
            Dim _parent = TreeView1.SelectedNode.Parent
            ' Walks up from the selected node, and if the node being collapsed is one of its
            ' ancestors, selects that ancestor so the selection does not end up hidden. Example:
            ' with C selected under B under A, collapsing A selects A.
            Do Until _parent Is Nothing
                If _parent Is e.Node Then
                    If TreeView1.SelectedNode Is _parent Then
                        Exit Do
                    End If
                    ' Setting SelectedNode can run selection handlers that change the bypass flag,
                    ' so its value is saved and put back.
                    Dim _saved = Me.ByPassTreeSelectCollapseExpand
                    TreeView1.SelectedNode = _parent
                    Me.ByPassTreeSelectCollapseExpand = _saved
                    Return
                End If
                _parent = _parent.Parent
            Loop

        End If
    End Sub


    ''' <summary>
    ''' Clearing OLD_NODE when the mouse leaves the tree means the next hover starts with no
    ''' remembered node.
    ''' </summary>
    Private Sub TreeView1_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _TreeView1.MouseLeave
        ToolTipTree.Active = False

        OLD_NODE = Nothing
    End Sub
    ''' <summary>
    ''' Shows the right-click hint only while the tree is empty and turns it off otherwise. The
    ''' English text is used when the language code is "_en", and Greek otherwise; the MouseDown and
    ''' MouseHover handlers below repeat this logic.
    ''' </summary>
    Private Sub TreeView1_enterin(ByVal sender As Object, ByVal e As System.EventArgs) Handles _TreeView1.Enter
        If UnderCloasing Then
            Return
        End If
        If TreeView1.Nodes.Count = 0 Then
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                ToolTip2.ToolTipTitle = "Right click to insert/edit"
                ToolTip2.SetToolTip(TreeView1, "Right click to a selection to insert/edit circuits")
            Else
                ToolTip2.ToolTipTitle = "Δεξί click για εισαγωγή/διαμόρφωση"
                ToolTip2.SetToolTip(TreeView1, "Δεξί click σε μια επιλογή για εισαγωγή/διαμόρφωση κυκλωμάτων")
            End If
            ToolTip2.Active = True
        Else

            ToolTip2.Active = False
        End If
    End Sub

    Private Sub TreeView1_enterclick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _TreeView1.MouseDown

        ' Recorded before the closing check, so the double-click flag follows every mouse press
        ' even while the form is closing.
        _TreeView1.bDoubleClick = (e.Clicks > 1)

        If UnderCloasing Then
            Return
        End If
        'είναι άκυρο αφού πατηθεί με το ποντίκι το δέντρο να είναι σε απενεργοποίηση όλα τα imitate
        DrawingModeEnabled = False

        ' During label editing, a press does nothing beyond ending drawing mode.
        If underLabelEdit Then
            Return
        End If

        ' A right click clears multiple selections, brings the form to the front and hides the
        ' hint, and never reaches the empty-tree hint below.
        If e.Button = MouseButtons.Right Then 'Right was _clicked
            If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
                _schematics_control.ClearMultiSelections(True)
            End If

            Me.Activate()
            ToolTip2.Active = False
            Return
        End If
        If TreeView1.Nodes.Count = 0 Then
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                ToolTip2.ToolTipTitle = "Right click to insert/edit"
                ToolTip2.SetToolTip(TreeView1, "Right click to a selection to insert/edit circuits")
            Else
                ToolTip2.ToolTipTitle = "Δεξί click για εισαγωγή/διαμόρφωση"
                ToolTip2.SetToolTip(TreeView1, "Δεξί click σε μια επιλογή για εισαγωγή/διαμόρφωση κυκλωμάτων")
            End If
            ToolTip2.Active = True
        Else

            ToolTip2.Active = False
        End If
    End Sub
    ''' <summary>
    ''' Hovering over the tree shows or hides the same hint as entering it does.
    ''' </summary>
    Private Sub TreeView1_enterhover(ByVal sender As Object, ByVal e As EventArgs) Handles _TreeView1.MouseHover
        If UnderCloasing Then
            Return
        End If
        If TreeView1.Nodes.Count = 0 Then
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                ToolTip2.ToolTipTitle = "Right click to insert/edit"
                ToolTip2.SetToolTip(TreeView1, "Right click to a selection to insert/edit circuits")
            Else
                ToolTip2.ToolTipTitle = "Δεξί click για εισαγωγή/διαμόρφωση"
                ToolTip2.SetToolTip(TreeView1, "Δεξί click σε μια επιλογή για εισαγωγή/διαμόρφωση κυκλωμάτων")
            End If
            ToolTip2.Active = True
        Else
            ToolTip2.Active = False
        End If
    End Sub
End Class
