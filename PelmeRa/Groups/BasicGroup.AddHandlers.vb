Namespace Groups

    ''' <summary>What a group does once, right after it has received its document.</summary>
    Public Delegate Sub [AddHandler]()

    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>A group (also one read from a file) registers itself and its groups below in the root container.</summary>
        Protected Sub BuildGroupAddHandler()
            _add_group_all_below()
        End Sub

        ''' <summary>A group made a root (_reset_ponce) only puts its coordinates on the page.</summary>
        Protected Sub BuildRootAddHandler()
            _add_coords_to_page()
        End Sub

        ''' <summary>A group laid out by another (_reset_ponce_non_floating) registers and puts its coordinates on the page.</summary>
        Protected Sub BuildLayoutAddHandler()
            _add_group_all_below()
            _add_coords_to_page()
        End Sub

        ''' <summary>A new group (default constructor) puts its coordinates on the page.</summary>
        Protected Sub BuildCoordAddHandler()
            _add_coords_to_page()
        End Sub

        ''' <summary>A group made for a document registers the groups below it on the page.</summary>
        Protected Sub BuildUpstreamAddHandler()
            _add_group_below_to_page()
        End Sub

        ''' <summary>A group rebuilt by redo registers itself again.</summary>
        Protected Sub BuildRedoAddHandler()
            _add_group_all_below()
        End Sub

        ''' <summary>A copy that replaces a group registers itself in its place.</summary>
        Protected Sub BuildReplaceAddHandler()
            _add_group_all_below()
        End Sub

    End Class

End Namespace
