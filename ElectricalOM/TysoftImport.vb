' Unpacks the zip archive named by the public file field into a new temporary folder, reads
' certificate.easycert from it through TysoftImportFunctions.Import, and lists each returned DB in
' this form's tree with a phase prefix. One click handler then copies the chosen imported node and
' its direct children into the active main project tree. Depending on the target and button, it
' becomes a main panel under an empty Supply, a child or filled spare slot under a circuit, or a
' same-phase replacement for a circuit; Button3 instead turns the selected circuit into a
' switchboard incomer. validateClick must pass before any change, and each change sits inside
' BeginUndo/EndUndo and RaiseStartPastingTree/RaiseStopPastingTree while schematic redraw is
' switched off.
Imports System.IO.Compression
Imports ElectricalOMCommon
Imports PelmeRa.Primitives

Public Class TysoftImport
    ''' <summary>
    ''' Path of the zip archive; it must be set before the form loads, because Load opens it with
    ''' ZipFile.OpenRead.
    ''' </summary>
    Public [file] As String

    Private Sub TysoftImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Closing any visible wait form first means ShowWaitForm is never called while one is
        ' already open.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        _MainForm.SplashScreenManager1.ShowWaitForm()
        PDimportFunctions.SetWaitFormText("")

        Try
            ' Each load extracts into its own subfolder, named from getGUID(False), under the temp
            ' directory, so files from an earlier import are not read back here.
            Dim tempDir As String = TempDirectory() + getGUID(False) + "\"
            If Not IO.Directory.Exists(tempDir) Then IO.Directory.CreateDirectory(tempDir)

            Using archive As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(Me.file)
                For Each entry As IO.Compression.ZipArchiveEntry In archive.Entries
                    ' Entries with an empty Name are directory entries, whose FullName ends in a
                    ' slash; they are skipped, and folders are created from the file paths
                    ' instead.
                    If Not String.IsNullOrEmpty(entry.Name) Then
                        Dim destinationPath As String = IO.Path.GetFullPath(IO.Path.Combine(tempDir, entry.FullName))
                        ' The resolved path must start with the resolved temp folder, so entries
                        ' with ".." segments or rooted names are skipped. For example, "../x.txt"
                        ' resolves to tempDir's parent and fails the test. Case is ignored because
                        ' Windows paths are case-insensitive.
                        If Not destinationPath.StartsWith(IO.Path.GetFullPath(tempDir), StringComparison.OrdinalIgnoreCase) Then Continue For
                        Dim directoryName As String = IO.Path.GetDirectoryName(destinationPath)
                        If Not String.IsNullOrEmpty(directoryName) AndAlso Not IO.Directory.Exists(directoryName) Then
                            IO.Directory.CreateDirectory(directoryName)
                        End If
                        ' Overwrite is True, so a later entry with the same path replaces the
                        ' earlier file instead of throwing.
                        entry.ExtractToFile(destinationPath, True)
                    End If
                Next
            End Using
            ' Only certificate.easycert at the archive root is read. Any exception from extraction
            ' or import goes to the Catch below, and the tree keeps whatever nodes were already
            ' added.
            Dim DBs As List(Of DB) = TysoftImportFunctions.Import(tempDir + "certificate.easycert")
            For Each importedDB In DBs
                ' The phase goes into the displayed text. For example, a DB whose type is 3 and
                ' whose Text is "DB1" shows as "[3Ph] DB1".
                importedDB.Text = "[" & importedDB.type & "Ph] " & importedDB.Text
                TreeView1.Nodes.Add(importedDB)
            Next
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs after both success and the Catch, since the Catch shows a message and does not
        ' rethrow.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()

    End Sub

    ''' <summary>
    ''' Shows a warning and returns False unless both trees have a selection. The split board button
    ''' also needs a DB target. Button1 rejects an element that is not a DB, but accepts non-element
    ''' nodes such as a Supply. Button2 and Button3 need only the two selections.
    ''' </summary>
    Public Function validateClick(ByVal sender As Object) As Boolean
        Dim _main As main = _ActiveMain()
        If TreeView1.SelectedNode Is Nothing Then
            MessageBox.Show("Please select a Tysoft item first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        If _main.TreeView1.SelectedNode Is Nothing Then
            MessageBox.Show("Please select a circuit first. For the main panel/switch please create a source first and select it.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If sender Is ButtonAddAsSplitBoard Then
            If Not TypeOf _main.TreeView1.SelectedNode Is DB Then
                MessageBox.Show("Please select a distribution circuit to connect this item to", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        ElseIf sender Is Button1 Then
            ' A node that is not an element, such as a Supply, passes here, so Button1 can also
            ' place a main panel under a source.
            If TypeOf _main.TreeView1.SelectedNode Is element AndAlso Not TypeOf _main.TreeView1.SelectedNode Is DB Then
                MessageBox.Show("Please select a distribution circuit to connect this item to", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shared by four buttons; sender picks the action. validateClick has already checked the
    ''' selection test below, so it only repeats that check.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, ButtonAddAsSplitBoard.Click
        If Not validateClick(sender) Then Exit Sub
        If TreeView1.SelectedNode Is Nothing Then Exit Sub

        Dim _main As main = _ActiveMain()
        ' The token from DisableRedraw is handed back to EnableRedraw at the end. Every path
        ' without an exception reaches that call, so the schematic redraws once after all changes.
        Dim redrawToken As Guid = _main._schematics_control._ptr_root.DisableRedraw()
        _main.Cursor = Cursors.WaitCursor
        Me.Cursor = Cursors.WaitCursor

        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        _MainForm.SplashScreenManager1.ShowWaitForm()
        PDimportFunctions.SetWaitFormText("")

        ' A Supply target with an imported DB always takes the main panel path, whichever button
        ' was pressed.
        If TypeOf _main.TreeView1.SelectedNode Is Supply AndAlso TypeOf TreeView1.SelectedNode Is DB Then

            ' Only a source with no children accepts a panel; a second one is refused.
            If _main.TreeView1.SelectedNode.Nodes.Count = 0 Then
                Dim isMainSwitch As Boolean = False
                Dim selSupply As Supply = _main.TreeView1.SelectedNode
                Dim Data As DB = _main.copy_any(TreeView1.SelectedNode, False, False)
                ' The source and the panel must share the same phase type; on a mismatch nothing
                ' is added, and no undo step is opened.
                If Not selSupply.type = Data.type Then
                    MessageBox.Show("Phase inconsistency error. Please make sure the source and main panel have the same phase!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    isMainSwitch = MessageBox.Show("Is Main Switch?", "Tysoft Import", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes

                    ' A main switch hides its conductor now. Its useCPD is cleared after the
                    ' children are added and before ApplyCalcs, so the calculations see the final
                    ' setting.
                    If isMainSwitch Then Data._HideConductor = True
                    Dim undoID2 As Integer = _main.BeginUndo("Tysoft Import Add Selected: " & TreeView1.SelectedNode.Text, True, False)
                    _main.TreeView1.RaiseStartPastingTree()
                    selSupply.Nodes.Add(Data)
                    Dim nodeLayout As LayoutOM
                    nodeLayout = Data.Tag
                    ' Undo tracking on the layout stays off, and compact mode on, while children
                    ' are added in bulk; tracking comes back on only after ApplyCalcs. Data.Tag
                    ' must hold a LayoutOM here.
                    nodeLayout._undo_active = False
                    nodeLayout.CompactedMode = True
                    ' Only the direct children of the imported node are walked; each is copied
                    ' with copy_any and appended in order.
                    For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                        Dim i As element = _main.copy_any(node, False, False)
                        Data.Nodes.Add(i)
                    Next
                    If isMainSwitch Then Data.useCPD = False
                    PDimportFunctions.ApplyCalcs(Data, _main, True, False, False)
                    nodeLayout._undo_active = True
                    ' Selecting and expanding the new panel happens before pasting stops, so it is
                    ' part of the same undo step.
                    _main.TreeView1.SelectedNode = Data
                    Data.Expand()
                    _main.TreeView1.RaiseStopPastingTree()
                    _main.EndUndo(undoID2)
                End If
            Else
                MessageBox.Show("Only one main panel is allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        ElseIf TypeOf _main.TreeView1.SelectedNode Is element Then
            Dim ee As element = _main.TreeView1.SelectedNode
            If sender Is Button3 Then
                ' The incomer board is built from the selected circuit ee, not from the imported
                ' node. The board takes ee's description, phase type, cable and installation
                ' fields, and its isolating switch rating comes from ee.Inn. The imported
                ' selection supplies only the text of the undo label.
                Dim newDB As New DB
                newDB._isSwitchBoard = True
                newDB._PlanPrefix = ee._PlanPrefix
                newDB._Description = ee._Description
                newDB._type = ee.type
                newDB._kind = "0"
                newDB._PDSCId = ee._PDSCId
                newDB._use_isolating_switch = True
                newDB._isolating_switch_ampare = ee.Inn
                newDB.cable_code = ee.cable_code
                newDB.CableActualCode = ee.cable_code
                newDB.cable = ee.cable
                newDB.cable_core = ee.cable_core
                newDB.s1 = ee.s1
                newDB.s1_index = ee.s1_index
                newDB.s2 = ee.s2
                newDB._length = ee._length
                newDB.s2_index = ee.s2_index
                newDB._CableShortDiscription = ee._CableShortDiscription
                newDB._CableSymbolization = ee._CableSymbolization
                newDB.CPC_Installation = ee.CPC_Installation
                newDB.install_method = ee.install_method
                newDB.install_method_code = ee.install_method_code
                newDB.InstallationMethodComply = ee.InstallationMethodComply
                newDB.InstallMethodNum = ee.InstallMethodNum
                newDB._MethodCode = ee._MethodCode
                newDB.MethodCategory = ee.MethodCategory
                ' Test rows are cloned with newDB as their owner, so the new board does not share
                ' row objects with ee, which is removed below.
                If Not ee.MobileEOM_Test Is Nothing Then
                    newDB.MobileEOM_Test = New List(Of DBRow)
                    For Each t In ee.MobileEOM_Test
                        newDB.MobileEOM_Test.Add(t.Clone(newDB, Nothing, True))
                    Next
                End If


                ' Index and Parent must be read before ee.Remove(), because afterwards ee no
                ' longer sits in the tree.
                Dim ix As Integer = ee.Index
                Dim parentNode As ElectricalOMCommon.Tree.TreeNode = ee.Parent
                Dim prevTag As Object = ee.ExtendedTag

                Dim undoID3 As Integer = _main.BeginUndo("Tysoft Import Add Split Board Incomer Selected: " & TreeView1.SelectedNode.Text, True, False)
                _main.TreeView1.RaiseStartPastingTree()

                ' For a switchboard parent, the circuit add/remove handler is off only for the
                ' removal. It is switched back on before the insert, so the insert is handled
                ' normally.
                If TypeOf parentNode Is DB AndAlso TryCast(parentNode, DB).isSwitchboard Then
                    parentNode.ExtendedTag._disable_circuit_add_remove_handler = True
                End If
                ee.Remove()
                If TypeOf parentNode Is DB AndAlso TryCast(parentNode, DB).isSwitchboard Then
                    parentNode.ExtendedTag._disable_circuit_add_remove_handler = False
                End If

                ' Inserting at the saved index keeps the slot. For example, if ee was the third
                ' child (Index 2), newDB becomes the third child.
                parentNode.Nodes.Insert(ix, newDB)
                PDimportFunctions.ApplyCalcs(newDB, _main, True, True, False)
                _main.TreeView1.SelectedNode = newDB
                newDB.Expand()
                _main.TreeView1.RaiseStopPastingTree()
                _main.EndUndo(undoID3)

            Else

                Dim newElement As element = _main.copy_any(TreeView1.SelectedNode, False, False)

                If sender Is Button2 Then
                    ' Replacement is allowed only between circuits of the same phase type. Before
                    ' taking ee's place, newElement is given the old circuit through
                    ' _element_mirror, and its kind is set to "0".
                    If ee.type = newElement.type Then
                        newElement._element_mirror(ee)
                        newElement.kind = "0"

                        Dim ix As Integer = ee.Index
                        Dim parentNode As ElectricalOMCommon.Tree.TreeNode = ee.Parent
                        Dim prevTag As Object = ee.ExtendedTag

                        Dim undoID5 As Integer = _main.BeginUndo("Tysoft Insert Replace Selected: " & TreeView1.SelectedNode.Text, True, False)
                        _main.TreeView1.RaiseStartPastingTree()

                        ' Same handler suppression around the removal as in the incomer path
                        ' above.
                        If TypeOf parentNode Is DB AndAlso TryCast(parentNode, DB).isSwitchboard Then
                            parentNode.ExtendedTag._disable_circuit_add_remove_handler = True
                        End If
                        ee.Remove()
                        If TypeOf parentNode Is DB AndAlso TryCast(parentNode, DB).isSwitchboard Then
                            parentNode.ExtendedTag._disable_circuit_add_remove_handler = False
                        End If

                        parentNode.Nodes.Insert(ix, newElement)
                        Dim nodeLayout As LayoutOM = Nothing
                        If TypeOf newElement Is DB Then
                            nodeLayout = newElement.Tag
                            nodeLayout._undo_active = False
                            nodeLayout.CompactedMode = True
                        End If
                        ' Imported children are copied under the replacement, then ApplyCalcs runs
                        ' on each child rather than on newElement itself, unlike the other paths.
                        For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                            Dim i As element = _main.copy_any(node, False, False)
                            newElement.Nodes.Add(i)
                        Next
                        For Each j As element In newElement.Nodes
                            PDimportFunctions.ApplyCalcs(j, _main, True, False, False)
                        Next
                        If Not nodeLayout Is Nothing Then nodeLayout._undo_active = True
                        newElement.Expand()
                        _main.TreeView1.RaiseStopPastingTree()
                        _main.EndUndo(undoID5)
                    Else
                        MessageBox.Show("Phase must be the same", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                ElseIf sender Is Button1 OrElse sender Is ButtonAddAsSplitBoard Then
                    ' A split board is a DB with a hidden conductor and an isolating switch; its
                    ' useCPD is cleared later, after its children are added.
                    If sender Is ButtonAddAsSplitBoard AndAlso TypeOf newElement Is DB Then
                        CType(newElement, DB)._HideConductor = True
                        CType(newElement, DB)._use_isolating_switch = True
                    End If
                    Dim undoID2 As Integer = _main.BeginUndo("Tysoft Add to Selected: " & TreeView1.SelectedNode.Text, True, False)
                    _main.TreeView1.RaiseStartPastingTree()
                    ' validateClick ensures ee is a DB whenever it is an element on these buttons,
                    ' so an imported switchboard is simply appended under it.
                    If TypeOf newElement Is DB AndAlso TryCast(newElement, DB).isSwitchboard Then
                        ee.Nodes.Add(newElement)
                        Dim nodeLayout As LayoutOM
                        nodeLayout = newElement.Tag
                        nodeLayout._undo_active = False
                        nodeLayout.CompactedMode = True
                        For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                            Dim i As element = _main.copy_any(node, False, False)
                            newElement.Nodes.Add(i)
                        Next
                        If sender Is ButtonAddAsSplitBoard AndAlso TypeOf newElement Is DB Then
                            CType(newElement, DB).useCPD = False
                        End If
                        PDimportFunctions.ApplyCalcs(newElement, _main, True, True, False)
                        nodeLayout._undo_active = True
                    Else
                        ' Any other import takes the first spare not occupied by a switchboard and
                        ' reuses its position. For example, with children circuit, spare, spare,
                        ' the new element is inserted at index 1 and the first spare is removed.
                        Dim foundSpare As spare = Nothing
                        For Each node2 As element In ee.Nodes
                            If TypeOf node2 Is spare AndAlso Not CType(node2, spare).OccupiedBySwitchboard Then
                                foundSpare = node2
                                Exit For
                            End If
                        Next

                        If Not foundSpare Is Nothing Then
                            Dim index = foundSpare.Index
                            ee.Nodes.Remove(foundSpare)
                            ee.Nodes.Insert(index, newElement)
                            Dim nodeLayout As LayoutOM = Nothing
                            If TypeOf newElement Is DB Then
                                nodeLayout = newElement.Tag
                                nodeLayout._undo_active = False
                                nodeLayout.CompactedMode = True
                            End If
                            For Each node2 As TreeNode In TreeView1.SelectedNode.Nodes
                                Dim i As element = _main.copy_any(node2, False, False)
                                newElement.Nodes.Add(i)
                            Next
                            If sender Is ButtonAddAsSplitBoard AndAlso TypeOf newElement Is DB Then
                                CType(newElement, DB).useCPD = False
                            End If
                            PDimportFunctions.ApplyCalcs(newElement, _main, True, True, False)
                            newElement.Expand()
                            If Not nodeLayout Is Nothing Then nodeLayout._undo_active = True
                        ElseIf ee.TreeNodeType = element.EnumTreeNodeType.EnumDB AndAlso TryCast(ee, DB).isSwitchboard Then
                            ee.Nodes.Add(newElement)
                            Dim nodeLayout As LayoutOM = Nothing
                            If TypeOf newElement Is DB Then
                                nodeLayout = newElement.Tag
                                nodeLayout._undo_active = False
                                nodeLayout.CompactedMode = True
                            End If
                            For Each node2 As TreeNode In TreeView1.SelectedNode.Nodes
                                Dim i As element = _main.copy_any(node2, False, False)
                                newElement.Nodes.Add(i)
                            Next
                            If sender Is ButtonAddAsSplitBoard AndAlso TypeOf newElement Is DB Then
                                CType(newElement, DB).useCPD = False
                            End If
                            PDimportFunctions.ApplyCalcs(newElement, _main, True, True, False)
                            newElement.Expand()
                            If Not nodeLayout Is Nothing Then nodeLayout._undo_active = True
                        End If
                    End If
                    _main.TreeView1.RaiseStopPastingTree()
                    _main.EndUndo(undoID2)
                End If
            End If
        End If

        ' Redraw is restored with the token from the start, then updatecalcs runs over the main
        ' project once for the whole operation.
        _main._schematics_control._ptr_root.EnableRedraw(redrawToken, True)
        _main.updatecalcs(False)
        _main.Cursor = Cursors.Default
        Me.Cursor = Cursors.Default

        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
    End Sub

    Private Sub TysoftImport_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub
End Class
