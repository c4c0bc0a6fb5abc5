Namespace Layouts
    Partial Public Class ExtendedSourceToGroup(Of SourceType As {New, Class, Primitives.FeederOM}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})

        ''' <summary>
        ''' Last step after a node is added. The derived layouts do their own wiring and end here;
        ''' a plain extended group has nothing more to do.
        ''' </summary>
        Protected Overridable Sub _added_post_op_finally(ByVal node As ElectricalOMCommon.Tree.TreeNode)
        End Sub

        ''' <summary>
        ''' Lays out the spare at _index. Only leveled layouts move anything; a flat group has no
        ''' lower levels to reposition.
        ''' </summary>
        Protected Overridable Sub _do_layout_for_spare(ByVal _index As Integer)
        End Sub

        ''' <summary>
        ''' Step after a spare label is updated; a flat group has nothing to follow up.
        ''' </summary>
        Protected Overridable Sub _post_update_spare_label()
        End Sub

    End Class
End Namespace
