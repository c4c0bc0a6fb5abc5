' Common contract for a schematic element, joining cloning and figure removal from ExposedOM with
' undo state and ordering from ComparableBaseOM. On top it adds the element's layer, figure and
' grips, visibility, lookups of its root container and tree view, and hooks around undo and redo.
Imports MiviTro.Professional

Namespace Primitives
Public Interface BaseOM
    Inherits ExposedOM, ComparableBaseOM

    ''' <summary>The element's position (its Origin), so that element(False) reads and sets it.</summary>
    Default Property Indexer(hspot As Boolean) As MiviTro.Geometry.gPoint

    ''' <summary>
    ''' _post_op defaults to False, so a plain Layer read or write passes False.
    ''' </summary>
    Shadows Property Layer(Optional ByVal _post_op As Boolean = False) As vdPrimaries.vdLayer
    ''' <summary>
    ''' A plain Sub: neither this interface nor the two it inherits derive from IDisposable, so a
    ''' BaseOM reference cannot go in a Using block.
    ''' </summary>
    Sub Dispose()
    ''' <summary>The element's graphic (its figure on the schematic).</summary>
    Property Internal As Object

    Sub Undocument()
    Sub AddFigure()
    Sub Cleanup(ByVal group As LayoutOM)

    Sub DrawGrips()
    Sub RemoveGrips()

    Sub Update()
    Sub _make_invisible()
    Sub _make_visible()
    Function _obtain_root_container() As RootContainer
    Function _obtain_tree_view() As ElectricalOMCommon.Tree.TreeView
    Sub _check_undo_ecs_matrix()
    Sub _check_undo_layer()
    Sub _prepare_for_undo_redo()
    Sub _finish_undo_redo()
    Function _add_undo_item(ByVal _item As ElectricalOMCommon.Undo.IUndoRedo)
    Function _has_replacement_undo() As Boolean
    Function _has_replacement_redo() As Boolean

    Delegate Sub _pCallback()
    WriteOnly Property QuickDisplacement As Object
End Interface
End Namespace
