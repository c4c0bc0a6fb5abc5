' Prints the circuit tree, copies tree nodes by type, merges split distribution boards into their
' parents for VELROTEC certificate tables, and checks the study before reports are built. print
' and ShowAnyWarningMessageForReportsContinue both read this form's ActiveSupply and TreeView1.
' copy_any is the shared copier. ModifyDBsForVELROTECTables walks boards recursively and calls
' putSplitDBsInDB for each board it merges. putSplitDBsInDB then builds flagged copies through
' copy_any, which are inserted into the parent board's Nodes. _copy_any_handler answers the tree's
' own copy request, passing every copy flag as False.
Imports System.CodeDom.Compiler
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraSpreadsheet.Commands
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports JalnoRix
Imports MathNet.Numerics.Distributions
Imports GARVAVIKConnectionCore.Connections
Imports MiviTro.Geometry
Imports MiviTro.SpatialIndex
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports Control = System.Windows.Forms.Control
Partial Public Class main
    Inherits Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "Variables"

#End Region

    ''' <summary>
    ''' Previews the whole tree view through a DevExpress TreeViewLink. It refuses when there is no
    ''' active supply or the supply has no children.
    ''' </summary>
    Friend Sub print()
        If ActiveSupply Is Nothing OrElse ActiveSupply.Nodes.Count = 0 Then
            MessageBox.Show("Nothing to print...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        Dim ps As PrintingSystem = New PrintingSystem

        Dim link As New TreeViewLink(ps) '''2021.11.16
        link.TreeView = TreeView1 '''2021.11.16

        ' A placeholder link is added so that index 0 exists, and is then replaced by the tree
        ' link, so CreateDocument runs on the tree link alone.
        ps.Links.Add(New DevExpress.XtraPrinting.Link)
        ps.Links(0) = link
        ' Expanding before the document is built makes collapsed child circuits part of the preview.
        ActiveSupply.Expand()
        ps.Links(0).CreateDocument()
        ' The preview is owned by this form. The cursor is reset before Show because Show opens
        ' the preview without waiting for it to close.
        ps.PreviewFormEx.Owner = Me
        Me.Cursor = Cursors.Default
        ps.PreviewFormEx.Show()

    End Sub


    ''' <summary>
    ''' Answers the tree's _NeedCopy request by node type, with every flag False and no names
    ''' copied. A node of any other type leaves _out as it was passed in.
    ''' </summary>
    Public Sub _copy_any_handler(ByVal obj As TreeNode, ByRef _out As TreeNode) Handles _TreeView1._NeedCopy
        If obj.TreeNodeType = TreeNode.EnumTreeNodeType.power_supply Then
            _out = copy_supply(obj, False, False, Nothing, False)
        ElseIf obj.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
            _out = copy_db(obj, False, False, False, False, Nothing, False, Nothing, Nothing, Nothing, 0)
        ElseIf obj.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
            _out = copy_element(obj, False, False, Nothing, False)
        ElseIf obj.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
            _out = copy_spare(obj, False)
        End If
    End Sub


    ''' <summary>
    ''' Returns Nothing for a null node or for a type other than supply, board, element or spare.
    ''' AllNodes reaches only copy_supply and copy_db; element and spare copies take copy_with_names
    ''' alone.
    ''' </summary>
    Public Function copy_any(ByVal obj As TreeNode, Optional AllNodes As Boolean = True, Optional copy_with_names As Boolean = False) As TreeNode
        If obj Is Nothing Then Return Nothing
        Dim _out As TreeNode = Nothing

        If obj.TreeNodeType = TreeNode.EnumTreeNodeType.power_supply Then
            _out = copy_supply(obj, AllNodes, True, Nothing, copy_with_names)
        ElseIf obj.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
            _out = copy_db(obj, AllNodes, copy_with_names, False, True, Nothing, False, Nothing, Nothing, Nothing, 0)
        ElseIf obj.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
            _out = copy_element(obj, copy_with_names, True, Nothing, False)
        ElseIf obj.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
            _out = copy_spare(obj, copy_with_names)
        End If
        Return _out
    End Function

    ''' <summary>
    ''' Appends to list a full, named copy of each board, element and spare child of SPLITDB, marked
    ''' with that split board's type, description and side. It then recurses into nested split
    ''' boards, so their copies follow all direct ones. DB and Is17th are only handed on to the
    ''' recursion. Example: children A, S1 (split) and B with direction Left give A (first), S1
    ''' copy, B (last), then S1's children with direction Right.
    ''' </summary>
    Private Sub putSplitDBsInDB(ByRef list As List(Of element),
                                DB As db,
                                SPLITDB As db,
                                DyrectionLeft As Boolean,
                                Is17th As Boolean)

        Dim is_first As Boolean = True

        Dim i As Integer = SPLITDB.Index
        For Each n As TreeNode In SPLITDB.Nodes
            n.Tag = Nothing
            n.ExtendedTag = Nothing

            If n.TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse n.TreeNodeType = TreeNode.EnumTreeNodeType.element OrElse n.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
                i += 1

                ' The copy is converted to element, so a copied board or spare must also be an
                ' element or the conversion fails.
                Dim splitCopy As element = copy_any(n, True, True)
                splitCopy.parentTypeForSplitDB = SPLITDB.type
                splitCopy.isFromSplit = True
                splitCopy.isFirstFromSplit = is_first
                splitCopy.FromSplitDBParentText = SPLITDB.Description
                splitCopy.FromSplitDBParentTextDirectionLeft = DyrectionLeft
                ' Only the very last child of SPLITDB can get isLastFromSplit. If that child is of
                ' another type, no copy in the list is marked last.
                If SPLITDB.Nodes.Item(SPLITDB.Nodes.Count - 1) Is n Then
                    splitCopy.isLastFromSplit = True
                Else
                    splitCopy.isLastFromSplit = False
                End If
                ' is_first stays True until a child is actually copied, so skipped node types
                ' never take the first mark.
                is_first = False
                list.Add(splitCopy)
            End If
        Next
        'now check for db's inside SPLITDB
        For Each n As TreeNode In SPLITDB.Nodes
            n.Tag = Nothing
            n.ExtendedTag = Nothing
            If n.TreeNodeType = TreeNode.EnumTreeNodeType.db AndAlso CType(n, db).isSplitDB Then
                ' The side flips at each nested split board and the flip carries over to later
                ' siblings. Consecutive nested split boards therefore alternate: the first
                ' opposite to the parent, the second the same, and so on.
                DyrectionLeft = Not DyrectionLeft
                putSplitDBsInDB(list, DB, n, DyrectionLeft, Is17th)
            End If

        Next
    End Sub
    ''' <summary>
    ''' For a board saved as active, merges copies of qualifying child boards into its Nodes,
    ''' records the board in toArr and its name in dbnamesAdded, then recurses into its other child
    ''' boards. Originals of merged boards stay in Nodes and are also listed in mergedDBs. Boards
    ''' not saved as active are left untouched, and the result is 0 in every case.
    ''' </summary>
    Private Function ModifyDBsForVELROTECTables(db As db,
                                           ByRef toArr As List(Of db),
                                           DyrectionLeft As Boolean,
                                           Is17th As Boolean,
                                           ByRef dbnamesAdded As List(Of String),
                                           ByRef mergedDBs As List(Of db))
        If db.IsActiveSaved Then
            Dim StartWithDyrectionLeft As Boolean = DyrectionLeft
            ' Each merged list is a key of its own, mapped to the position where its copies are
            ' inserted.
            Dim addedAt As New Dictionary(Of List(Of element), Integer)
            Dim index As Integer = 0
            Dim processedSplitDBsList As New List(Of db)

            For Each ee As element In db.Nodes
                ee.Tag = Nothing
                ee.ExtendedTag = Nothing
                ' index is ee's 1-based position, which as a 0-based insert position lies just
                ' after ee. Example: for X, S, Y with S giving 2 copies, S records 2, index
                ' becomes 4 and Y reaches 5. Inserting at 2 and 3 gives X, S, c1, c2, Y.
                index += 1
                If TypeOf ee Is db Then
                    If CType(ee, db).isSplitDB OrElse CType(ee, db).CheckHideConductorForVELROTEC() Then
                        Dim doForSplitDBs As Boolean = True
                        ' A split board marked ExcludeFromVELROTEC is left in place. A board that only
                        ' hides its conductor is merged even if it is not split.
                        If CType(ee, db).isSplitDB AndAlso CType(ee, db).ExcludeFromVELROTEC Then
                            doForSplitDBs = False
                        End If
                        If doForSplitDBs Then
                            Dim list As New List(Of element)
                            processedSplitDBsList.Add(CType(ee, db))
                            putSplitDBsInDB(list, db, CType(ee, db), DyrectionLeft, Is17th)
                            addedAt.Add(list, index)
                            ' Later offsets are shifted by the length of the merged list, which
                            ' also holds copies from nested split boards.
                            index += list.Count
                            ' Each merged board flips the side for the next merged board at this
                            ' level.
                            DyrectionLeft = Not DyrectionLeft
                            mergedDBs.Add(CType(ee, db))
                        End If
                    End If
                End If
            Next
            ' Recorded offsets already count earlier lists, so the lists must be inserted in the
            ' order they were recorded.
            For Each ll As List(Of element) In addedAt.Keys
                Dim index0 As Integer = addedAt(ll)
                For Each p As TreeNode In ll
                    ' In 17th mode the copies go right after their board; otherwise they are
                    ' appended to the end of the board in list order.
                    If Is17th Then
                        db.Nodes.Insert(index0, p)
                    Else
                        db.Nodes.Add(p)
                    End If

                    index0 += 1
                Next
            Next
            toArr.Add(db)
            ' The name list keeps a board whose name was already handled from being visited again.
            dbnamesAdded.Add(db.Name)
            'just check for other extra dbs in this db
            For Each p As element In db.Nodes
                ' Inserted board copies are not in processedSplitDBsList, so they are visited here
                ' unless their name is already listed. Every child call starts from the opposite
                ' of the side this call started with.
                If TypeOf p Is db AndAlso Not processedSplitDBsList.Contains(p) AndAlso Not dbnamesAdded.Contains(p.Name) Then
                    ModifyDBsForVELROTECTables(p, toArr, Not StartWithDyrectionLeft, Is17th, dbnamesAdded, mergedDBs)
                End If
            Next
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Returns True only when the tree has nodes, the active supply is a top-level node with
    ''' children, and the user does not decline a warning prompt. Messages are in English when lang
    ''' is "_en" and in Greek otherwise.
    ''' </summary>
    Public Function ShowAnyWarningMessageForReportsContinue(Optional velrotec As Form = Nothing) As Boolean

        If TreeView1.Nodes.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please insert circuits first by right clicking on the input panel", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                MessageBox.Show("Θα πρέπει πρώτα να εισαχθούν κυκλώματα με δεξί κλικ στο περιβάλλον εισαγωγής", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
            Return False
        End If

        If ActiveSupply Is Nothing Then
            If lang = "_en" Then
                MessageBox.Show("No active supply found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                MessageBox.Show("Δεν βρέθηκε κεντρική παροχή σε λειτουργία", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
            Return False
        Else
            Dim supplyHasCircuits As Boolean = False
            ' Passes only if the active supply has children.
            For Each node As TreeNode In TreeView1.Nodes
                If node Is ActiveSupply AndAlso node.Nodes.Count > 0 Then
                    supplyHasCircuits = True
                    Exit For
                End If
            Next
            If Not supplyHasCircuits Then
                If lang = "_en" Then
                    MessageBox.Show("Please insert circuits to the active supply by right clicking on it", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Else
                    MessageBox.Show("Θα πρέπει πρώτα να εισαχθούν κυκλώματα στην κεντρική παροχή που βρίσκεται σε λειτουργία με δεξί κλικ πάνω της", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                End If
                Return False
            Else

                ' Recomputes before the warning counts are read, so the prompts reflect the
                ' current study.
                Me.CheckUpdateCalcs()

                ' Critical warnings take precedence; the general warning prompt shows only when
                ' there are none.
                If Me.total_count_warnings_critical > 0 Then
                    If lang = "_en" Then
                        If MessageBox.Show("The study has critical warnings!" & vbCrLf & vbCrLf & "It is recommended to correct them before continuing." & vbCrLf & vbCrLf & "Continue?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.No Then
                            Return False
                        End If
                    Else
                        If MessageBox.Show("Υπάρχουν κρίσιμες προειδοποιήσεις στο Έργο!" & vbCrLf & vbCrLf & "Συστήνετε να διορθωθούν όλες πριν συνεχίσετε." & vbCrLf & vbCrLf & " Συνέχεια;", "Μήνυμα", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.No Then
                            Return False
                        End If
                    End If
                    ' After the user continues past critical warnings, RadioButton1 and
                    ' PictureBox1 are disabled on the certificate form. An VELROTEC_FORMS_17 form in
                    ' EICR mode is left unchanged.
                    If Not velrotec Is Nothing Then
                        Dim show As Boolean = True
                        If TypeOf velrotec Is VELROTEC_FORMS_17 Then
                            If CType(velrotec, VELROTEC_FORMS_17).EICR Then
                                show = False
                            End If
                        End If
                        If show Then
                            If TypeOf velrotec Is VELROTEC_FORMS Then
                                With CType(velrotec, VELROTEC_FORMS)
                                    .RadioButton1.Enabled = False
                                    .PictureBox1.Enabled = False
                                End With
                            ElseIf TypeOf velrotec Is VELROTEC_FORMS_17 Then
                                With CType(velrotec, VELROTEC_FORMS_17)
                                    .RadioButton1.Enabled = False
                                    .PictureBox1.Enabled = False
                                End With
                            End If
                        End If
                    End If
                ElseIf Me.total_count_total_warnings > 0 Then
                    If lang = "_en" Then
                        If MessageBox.Show("The study has warnings!" & vbCrLf & vbCrLf & "Continue?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.No Then
                            Return False
                        End If
                    Else
                        If MessageBox.Show("Υπάρχουν προειδοποιήσεις στο Έργο!" & vbCrLf & vbCrLf & "Συνέχεια;", "Μήνυμα", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.No Then
                            Return False
                        End If

                    End If
                End If
                ' Reached when there were no warnings or the user chose to continue.
                Return True
            End If

        End If

    End Function

End Class
