' Holds a tree view and a root container object, with no behavior of its own.
Imports ElectricalOMCommon.Tree

Public Class ProjectResources
    Public _tree_view As TreeView
    Public _root_container As Object
End Class
