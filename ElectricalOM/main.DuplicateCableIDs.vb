Option Strict On
Imports System.Drawing.Printing
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraBars.Docking2010.Views.WindowsUI
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ColorPick.Picker
Imports ElectricalOMCommon
Imports MiviTro.Actions.ActionUtility
Imports MiviTro.Generics
Imports extractinfotoExcel
Imports MiviTro.Geometry
Imports MiviTro.Professional.CADCommandLine
Imports MiviTro.Professional.ComponentOthers
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollectionss
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Serialize
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports JalnoRix

Imports CustomVDFObjects
Imports GARVAVIKConnectionCore
Imports DevExpress.Utils


Partial Public Class main
    Inherits Form
    Implements Undo.IUndoRedo
    Implements Undo.IUndoHistoryOwner


    ''' <summary>
    ''' Maps each element carrying a compared Cable ID to the warning text shown for it
    ''' when another element shares the same Cable ID. Entries exist only for
    ''' elements that share their Cable ID; the dictionary is empty (or Nothing) when the
    ''' check box is off or no duplicates exist.
    ''' </summary>
    Private Sub FindDuplicateCableIDs()
        ' The whole map is replaced on each call, so stale warnings for elements whose Cable ID
        ' changed disappear. The map is Nothing while the check is off.
        DuplicateCableIDWarnings = DuplicateCableIDTexts()
    End Sub

    ''' <summary>
    ''' Computes the element -> warning text map for every element carrying a compared Cable ID.
    ''' Takes into account only the current tree: hidden conductors and spare conductors are
    ''' excluded from the check. Returns Nothing when the check box is off.
    ''' </summary>
    Friend Function DuplicateCableIDTexts() As Dictionary(Of element, String)

        ' No map built for a check box left off.
        If Not DuplicateCableIDCheckOn() Then
            Return Nothing
        End If

        ' Group every element carrying a compared Cable ID by its trimmed string, ignoring case.
        Dim byID As New Dictionary(Of String, List(Of element))(StringComparer.OrdinalIgnoreCase)
        For Each root As Tree.TreeNode In TreeView1.Nodes
            CollectCableIDs(root, byID)
        Next

        Dim result As New Dictionary(Of element, String)
        For Each pair In byID
            ' A Cable ID held by only one element produces no entry, so elements with a unique
            ' Cable ID are absent from the result.
            If pair.Value.Count < 2 Then
                Continue For
            End If
            For Each el In pair.Value
                ' Each element gets its own text listing every other member of its group. The
                ' reference test keeps the element out of its own list. The text quotes this
                ' element's own trimmed Cable ID, which may differ in case from the others.
                result(el) = DuplicateCableIDText(el._CableID.Trim(), pair.Value.Where(Function(e) e IsNot el).ToList())
            Next
        Next
        Return result

    End Function

    ''' <summary>
    ''' True whenever the duplicate Cable ID check box is on.
    ''' </summary>
    Friend Function DuplicateCableIDCheckOn() As Boolean
        ' A missing check box counts as off, so callers never touch a Nothing control.
        Return Options.CheckBoxDuplicateCableIDs IsNot Nothing AndAlso Options.CheckBoxDuplicateCableIDs.Checked
    End Function

    ''' <summary>
    ''' Shared warning text for an element sharing a Cable ID with [others]. A bounded list of
    ''' owners (patent DB prefix plus description) keeps the text readable.
    ''' </summary>
    Friend Shared Function DuplicateCableIDText(id As String, others As List(Of element)) As String
        ' At most five owners are named. With 8 others, 5 are listed and the text ends "and 3
        ' more". With 3 others, remaining is 0 and no suffix is added.
        Dim shown As String = String.Join(", ", others.Take(5).Select(AddressOf CableIDOwnerText))
        Dim remaining As Integer = others.Count - Math.Min(others.Count, 5)
        ' Any language value other than "_en" gets the Greek text.
        If lang = "_en" Then
            Return "The cable ID """ & id & """ is also used by: " & shown &
                   If(remaining > 0, " and " & remaining & " more", "")
        End If
        Return "Ο αριθμός καλωδίου """ & id & """ χρησιμοποιείται και από: " & shown &
               If(remaining > 0, " και " & remaining & " ακόμη", "")
    End Function

    ''' <summary>
    ''' True when [el] carries a Cable ID the duplicate check compares: a non-blank Cable ID and not
    ''' an element of a kind that the warning ignores.
    ''' </summary>
    Private Shared Function HasComparedCableID(el As element) As Boolean
        Return IsCableIDComparedKind(el) AndAlso Not String.IsNullOrWhiteSpace(el._CableID)
    End Function

    ''' <summary>
    ''' True for elements the duplicate Cable ID check compares: every element except hidden
    ''' conductors and spare conductors, which are ignored.
    ''' </summary>
    Private Shared Function IsCableIDComparedKind(el As element) As Boolean
        ' The spare test applies only to conductor nodes. A group is still compared even when its
        ' TypeElement is spare. HideConductor excludes an element of either kind.
        Dim inSpare As Boolean = el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.conductor AndAlso el.TypeElement IsNot Nothing AndAlso el.TypeElement.IsSpare
        Return Not el.HideConductor AndAlso Not inSpare
    End Function

    ''' <summary>
    ''' Recursively collects every element carrying a compared Cable ID into [byID], grouped by its
    ''' trimmed string.
    ''' </summary>
    Private Sub CollectCableIDs(n As Tree.TreeNode, byID As Dictionary(Of String, List(Of element)))
        ' Only group and conductor nodes are cast to element. Other node types are not compared,
        ' but their children are still walked below.
        If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.group OrElse n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.conductor Then
            Dim el = CType(n, element)
            If HasComparedCableID(el) Then
                Dim id As String = el._CableID.Trim()
                Dim idEls As List(Of element) = Nothing
                If Not byID.TryGetValue(id, idEls) Then
                    idEls = New List(Of element)
                    byID.Add(id, idEls)
                End If
                idEls.Add(el)
            End If
        End If
        For Each c As Tree.TreeNode In n.Nodes
            CollectCableIDs(c, byID)
        Next
    End Sub

    ''' <summary>
    ''' Returns the duplicate Cable ID text for the element [edited] holding Cable ID [id] when
    ''' the duplicate check is on and another compared element carries the same Cable ID; Nothing
    ''' otherwise. Scans the whole current tree for other elements carrying the same Cable ID.
    ''' </summary>
    Friend Function DuplicateCableIDTextFor(id As String, edited As element) As String

        ' Check box off: no query at all.
        If Not (Options.CheckBoxDuplicateCableIDs IsNot Nothing AndAlso Options.CheckBoxDuplicateCableIDs.Checked) Then
            Return Nothing
        End If

        ' An element ignored by the check never carries a warning.
        If edited Is Nothing OrElse String.IsNullOrWhiteSpace(id) Then
            Return Nothing
        End If
        Dim inSpare As Boolean = edited.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.conductor AndAlso edited.TypeElement IsNot Nothing AndAlso edited.TypeElement.IsSpare
        If edited.HideConductor OrElse inSpare Then
            Return Nothing
        End If

        ' Collect the other compared elements carrying this Cable ID (ignoring case), stopping at the single
        ' extra owner that triggers the warning.
        id = id.Trim()
        Dim others As New List(Of element)
        ' The variable is declared before the lambda is assigned so the lambda can call itself for
        ' child nodes.
        Dim collect As Action(Of Tree.TreeNode) = Nothing
        collect = Sub(n)
                      ' Once one other owner is found, every remaining node returns at once. The
                      ' list therefore holds at most one element, and the text names a single
                      ' owner with no "more" suffix.
                      If others.Count > 0 Then
                          Return
                      End If
                      If (n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.group OrElse n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.conductor) Then
                          Dim el = CType(n, element)
                          If el IsNot edited AndAlso Not el.HideConductor AndAlso
                             el._CableID IsNot Nothing AndAlso String.Equals(el._CableID.Trim(), id, StringComparison.OrdinalIgnoreCase) AndAlso
                             Not (el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.conductor AndAlso el.TypeElement IsNot Nothing AndAlso el.TypeElement.IsSpare) Then
                              others.Add(el)
                              ' A match also skips that node's own children.
                              Return
                          End If
                      End If
                      For Each c As Tree.TreeNode In n.Nodes
                          collect.Invoke(c)
                      Next
                  End Sub
        For Each root As Tree.TreeNode In TreeView1.Nodes
            collect.Invoke(root)
        Next

        Return If(others.Count > 0, DuplicateCableIDText(id, others), Nothing)

    End Function

    ''' <summary>
    ''' Owner label shown by the duplicate Cable ID warning: the patent DB prefix and the
    ''' element's UkForms description.
    ''' </summary>
    Private Shared Function CableIDOwnerText(el As element) As String
        Dim prefix As String = el.getPatentDBFrefix()
        Dim description As String = el.DescriptionForUkForms()
        ' An empty or missing prefix leaves just the description, with no " / " separator.
        If Not String.IsNullOrEmpty(prefix) Then
            Return prefix & " / " & description
        End If
        Return description
    End Function

    ''' <summary>
    ''' Re-checks the duplicate Cable ID warnings after a Cable ID edit changed value. When
    ''' another supply uses the old or new Cable ID, every supply is recalculated, then the
    ''' calculations are updated and the schematic is redrawn.
    ''' </summary>
    Private Sub RecheckDuplicateCableIDs(oldValue As Object, newValue As Object)
        If Options.CheckBoxDuplicateCableIDs Is Nothing OrElse Not Options.CheckBoxDuplicateCableIDs.Checked Then
            Exit Sub
        End If

        ' A Nothing value is treated as an empty Cable ID.
        Dim oldId As String = If(CStr(oldValue), "").Trim()
        Dim newId As String = If(CStr(newValue), "").Trim()
        ' Edits that change only case or surrounding spaces leave the groups unchanged, so nothing
        ' is redone.
        If String.Equals(oldId, newId, StringComparison.OrdinalIgnoreCase) Then
            Exit Sub
        End If

        ' Mark the pending Cable ID edit undo step as needing updated calculations.
        If UndoObjectsHistory IsNot Nothing AndAlso UndoObjectsHistory.NextUndoDescription = "Cable ID edit" Then
            UndoObjectsHistory._mark_step_needs_update_calcs()
        End If

        ' Recalculate all supplies only when some supply other than the active one uses the old
        ' or new Cable ID. The active supply is refreshed by updatecalcs below.
        If _LocalActiveSupplyForCalcs IsNot Nothing Then
            For Each n As Tree.TreeNode In TreeView1.Nodes
                ' Only top-level nodes are tested. The first match triggers a single full
                ' recalculation and the scan stops.
                If n IsNot _LocalActiveSupplyForCalcs AndAlso UsesCableID(n, oldId, newId) Then
                    RecalculateAllSupplies()
                    Exit For
                End If
            Next
        End If

        ' This runs for every real ID change, whether or not all supplies were recalculated.
        updatecalcs(False)
        ' Repaint so the duplicate warning text drawn into cable labels is refreshed.
        RedrawSchematic()
    End Sub

    ''' <summary>
    ''' Marks the undo history and re-checks the duplicate Cable ID warnings after a grid edit
    ''' produced one or more Cable ID changes. True when some change was a real one, so the caller
    ''' can refresh the drawing.
    ''' </summary>
    Friend Function RecheckDuplicateCableIDsAfterGridEdit(edits As List(Of CableIDEdit)) As Boolean

        ' Nothing to do when the edits change no clashes.
        Dim valueChanged As Boolean
        If Not CableIDEditChangesClashes(edits, valueChanged) Then
            Return False
        End If

        ' Mark the current undo step as needing updated calculations.
        If UndoObjectsHistory IsNot Nothing Then
            ' Unlike the single-edit path, the current step is marked whatever its description.
            UndoObjectsHistory._mark_step_needs_update_calcs()
        End If

        ' Recalculate every supply when the edits call for it, then update the calculations.
        If valueChanged Then
            RecalculateAllSupplies()
        End If
        updatecalcs(False)

        ' No redraw happens here. The caller refreshes the drawing when this returns True.
        Return True

    End Function

End Class
