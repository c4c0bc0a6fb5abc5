''' <summary>
''' Tree view that lets outside code block the expand or collapse a double-click would cause, and
''' that restarts a label edit whenever the node's text changes while the edit is being set up. The
''' public double-click flag is shared state: callers set it before the expand or collapse fires,
''' and the override that cancels one clears it. Each instance carries its own GUID string as an
''' identifier.
''' </summary>
Public Class TreeViewEx
    Inherits Tree.TreeView
    Public bDoubleClick As Boolean = False
    Public ID As String = Guid.NewGuid().ToString()

    ''' <summary>
    ''' Δεν επιτρέπεται η ενσωματωμένη λειτουργία ανάπτυξης του κόμβου με doubleclick
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnBeforeExpand(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
        ' Only an Expand action is cancelled, and clearing the flag means a single setting
        ' suppresses just one expand.
        If bDoubleClick AndAlso e.Action = TreeViewAction.Expand Then
            e.Cancel = True
            bDoubleClick = False
            Return
        End If
        MyBase.OnBeforeExpand(e)
    End Sub

    ''' <summary>
    ''' Δεν επιτρέπεται η ενσωματωμένη λειτουργία απόκρυψης κόμβου με doubleclick
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnBeforeCollapse(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
        If bDoubleClick AndAlso e.Action = TreeViewAction.Collapse Then
            e.Cancel = True
            bDoubleClick = False
            Return
        End If
        MyBase.OnBeforeCollapse(e)
    End Sub

    ''' <summary>
    ''' Έλεγχος για αμέσως μετά το Enter.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnBeforeLabelEdit(e As NodeLabelEditEventArgs)
        Dim sHold As String = Nothing
        If (e.Node IsNot Nothing) Then
            sHold = e.Node.Text
        End If
        ' The base call may change the node text or cancel the edit, so the text saved before it
        ' is compared afterwards.
        MyBase.OnBeforeLabelEdit(e)

        Dim myNode As Tree.TreeNode = CType(e.Node, Tree.TreeNode)
        If (Not e.CancelEdit) AndAlso (myNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB OrElse myNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC) Then
            ' For DB and FC nodes, a text that differs from the element's Description is replaced
            ' by its PlanPrefix.
            If CType(e.Node, element).Description <> e.Node.Text Then
                e.Node.Text = CType(e.Node, element).PlanPrefix
            End If
        End If

        If (Not e.CancelEdit) AndAlso e.Node IsNot Nothing Then

            Dim sNew As String = e.Node.Text

            ' Appending an empty string makes Nothing compare as empty. Example: saved text "A"
            ' that now reads "P1" cancels this edit and starts a new one showing "P1".
            If (sHold + "" <> sNew + "") Then
                e.CancelEdit = True
                ' BeginEdit runs from a pool thread and is marshalled back through Invoke, so it
                ' is not started from inside the edit being cancelled.
                System.Threading.Tasks.Task.Run(Sub()
                                                    If Me.InvokeRequired Then
                                                        Me.Invoke(Sub()
                                                                      e.Node.BeginEdit()
                                                                  End Sub)
                                                    Else
                                                        e.Node.BeginEdit()
                                                    End If

                                                End Sub)
            End If
        End If

    End Sub

    Public Delegate Sub LabelEditDel(ByVal action As Object)
End Class
