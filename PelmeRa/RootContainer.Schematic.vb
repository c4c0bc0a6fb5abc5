' Part of RootContainer holding small choice and state holders, undo actions, an undo history that
' can be queried, and an iterator over the labels on a page layer. Each undo action takes a
' snapshot when it is built. Each Undo or Redo call first saves the current state and then puts
' back the saved one, so the two calls share one toggle and alternate between the two states.
' RootContainerUndoHistory scans the active session for action types, and a whole-container
' replacement counts as covering orderings as well.
Imports MiviTro.Generics
Imports MiviTro.Serialize
Imports ElectricalOMCommon.Undo
Imports MiviTro.Geometry
Imports MiviTro.Actions
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdCommandLine
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports ElectricalOMCommon
Imports ElectricalOMCommon.NodeMap
Imports DevExpress.XtraEditors
Imports MiviTro.Professional.ActionCollection
Imports System.Runtime.InteropServices
Imports MiviTro.Errors
Imports MiviTro.Professional.vdTables
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports MiviTro.Render
Imports ElectricalOMCommon.Properties
Imports GEMultiCubeDOF
Imports ElectricalOMCommon.Addons
Imports ElectricalOMCommon.LabelContent
Imports ElectricalOMCommon.Tree
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports GemBox.Spreadsheet
Imports DevExpress.XtraBars.Docking
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives.OMCircuit
Imports Wintellect.PowerCollections

Partial Class RootContainer
    Implements IUndoRedo, IUndoHistoryOwner

  '-------------------------------------------------------------------------------------

  Private Class TieChoice
    Public Fed As SwitchBoardOM
    Public OpenAt As SwitchBoardOM
    Public Reverse As Boolean
    ''' <summary>
    ''' -1 is the value kept when no slot index is passed to the constructor.
    ''' </summary>
    Public Slot As Integer = -1
    Public Ring As Boolean
    Public DeEnergise As Boolean
    Private _text As String

    ''' <summary>
    ''' Ring and DeEnergise are not set here, so they stay False until a caller assigns them.
    ''' </summary>
    Sub New(fed_board As SwitchBoardOM, text As String, Optional open_at As SwitchBoardOM = Nothing, Optional is_reverse As Boolean = False, Optional slot_index As Integer = -1)
      Fed = fed_board
      OpenAt = open_at
      Reverse = is_reverse
      Slot = slot_index
      _text = text
    End Sub

    Public Function CheckIfCanBeClosed() As Boolean
      Return True
    End Function

    Public Overrides Function ToString() As String
      Return _text
    End Function
  End Class 'TieChoice

  Private Class PastedSectionPlace
    Public Tie As TieConnection
    Public Offset As gPoint
    Public Upright As Boolean
  End Class 'PastedSectionPlace

  '-------------------------------------------------------------------------------------

  Protected Class OrderingAction
    Inherits BaseUndoAction

    Protected _groups_coord As ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM))
    Protected _root As RootContainer

    ''' <summary>
    ''' The parameters have no types, so they are late-bound. The snapshot stored is the result of
    ''' _clone rather than the dictionary that was passed in.
    ''' </summary>
    Sub New(root, groups_coord)
      MyBase.New()
      _root = root
      _groups_coord = groups_coord._clone()
    End Sub

    ''' <summary>
    ''' The root's current orderings are taken before _replace_orderings runs. Otherwise the stored
    ''' snapshot would equal what was just applied, and the next Undo or Redo would change nothing.
    ''' </summary>
    Protected Sub _apply_order()
      Dim old_coord As ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM)) = _groups_coord
      _groups_coord = _root._groups_coord._clone()
      _root._replace_orderings(old_coord)
    End Sub

    Public Overrides Function Undo() As Boolean
      _apply_order()
      Return Nothing
    End Function

    Public Overrides Function Redo() As Boolean
      _apply_order()
      Return Nothing
    End Function

  End Class 'OrderingAction

  Protected Class LayerOrderingAction
    Inherits BaseUndoAction

    Protected _groups_coord_set As OrderedSet(Of ComparableBaseOM)
    Public _layer As vdLayer
    Protected _root As RootContainer

    ''' <summary>
    ''' The layer is kept so that only this layer's ordering set is swapped, rather than the whole
    ''' dictionary.
    ''' </summary>
    Sub New(root, layer, groups_coord_set)
      MyBase.New()
      _root = root
      _layer = layer
      _groups_coord_set = groups_coord_set.Clone()
    End Sub

    ''' <summary>
    ''' If the root has no entry for the layer, the saved set becomes Nothing. That Nothing is what
    ''' the next toggle passes to _replace_orderings.
    ''' </summary>
    Protected Sub _apply_order()
      Dim old_set As OrderedSet(Of ComparableBaseOM) = _groups_coord_set
      If _root._groups_coord.ContainsKey(_layer) Then
        _groups_coord_set = _root._groups_coord(_layer).Clone()
      Else
        _groups_coord_set = Nothing
      End If
      _root._replace_orderings(_layer, old_set)
    End Sub

    Public Overrides Function Undo() As Boolean
      _apply_order()
      Return Nothing
    End Function

    Public Overrides Function Redo() As Boolean
      _apply_order()
      Return Nothing
    End Function

  End Class 'LayerOrderingAction

  Protected Class ViewCenteringAction
    Inherits BaseUndoAction

    Protected _extents As Box
    Protected _center As gPoint
    Protected _size As Double
    Protected _root As RootContainer

    ''' <summary>
    ''' Reads the view centre and view size of the active layout's render, which is the state this
    ''' action toggles.
    ''' </summary>
    Protected Sub _set_center()
      _center = _root._doc.ActiveLayOut.ActiveRender.ViewCenter.Clone()
      _size = _root._doc.ActiveLayOut.ActiveRender.ViewSize
    End Sub

    Sub New(root As RootContainer)
      MyBase.New()
      _root = root
      _set_center()
    End Sub

    ''' <summary>
    ''' The stored view is copied into locals first, because _set_center overwrites the fields with
    ''' the view currently shown.
    ''' </summary>
    Protected Sub _apply_recentering()
      Dim doc As vdDocument = _root.Document
      Dim center As gPoint = _center
      Dim size As Double = _size
      _set_center()
      doc.ActiveLayOut.ActiveRender.ViewCenter = center
      doc.ActiveLayOut.ActiveRender.ViewSize = size
    End Sub

    Public Overrides Function Undo() As Boolean
      _apply_recentering()
      Return Nothing
    End Function

    Public Overrides Function Redo() As Boolean
      _apply_recentering()
      Return Nothing
    End Function

  End Class 'ViewCenteringAction

  Protected Class RootContainerAction
    Inherits BaseUndoAction 'replacement

    Protected _original As RootContainer
    Protected _copy As RootContainer

    ''' <summary>
    ''' The ForUndo constructor builds a full copy of the container, which is the state to go back
    ''' to.
    ''' </summary>
    Sub New(_root_container As RootContainer)
      MyBase.New()
      _original = _root_container
      _copy = New RootContainer(_root_container, InitializationMethod.ForUndo)
    End Sub

    ''' <summary>
    ''' The order matters. A fresh copy of the current state is taken before _mirror overwrites
    ''' _original from the stored copy. _original stays the same object, and only its contents
    ''' change. The work is wrapped in _prepare_for_undo_redo and _finish_undo_redo.
    ''' </summary>
    Private Sub _apply_old_fields()
      _original._prepare_for_undo_redo()
      Dim temp_copy As RootContainer = _copy
      _copy = New RootContainer(_original, InitializationMethod.ForUndo)
      _original._mirror(temp_copy)
      _original._finish_undo_redo()
    End Sub

    Public Overrides Function Undo() As Boolean
      _apply_old_fields()
        Return Nothing
    End Function

    Public Overrides Function Redo() As Boolean
      _apply_old_fields()
        Return Nothing
    End Function

  End Class 'RootContainerAction

  Protected Class TiesAction
    Inherits BaseUndoAction

    Protected _root As RootContainer
    Protected _ties As List(Of TieConnection)
    Protected _states As List(Of TieConnection)

    Sub New(root As RootContainer)
      MyBase.New()
      _root = root
      _take()
    End Sub

    ''' <summary>
    ''' _ties holds the same TieConnection objects as the root list, while _states holds per-tie
    ''' copies made by the copy constructor. Together they let both list membership and each tie's
    ''' own state be restored.
    ''' </summary>
    Private Sub _take()
      _ties = New List(Of TieConnection)(_root._ties)
      _states = _ties.Select(Function(t) New TieConnection(t)).ToList()
    End Sub

    ''' <summary>
    ''' The old lists are kept in locals before _take saves the current ones. Index i in states
    ''' matches index i in ties because _states was built from _ties in the same order.
    ''' </summary>
    Private Sub _apply()
      Dim ties As List(Of TieConnection) = _ties
      Dim states As List(Of TieConnection) = _states
      _take()
      _root._ties.Clear()
      _root._ties.AddRange(ties)
      For i As Integer = 0 To ties.Count - 1
        ties(i)._mirror(states(i))
      Next
    End Sub

    Public Overrides Function Undo() As Boolean
      _apply()
      Return Nothing
    End Function

    Public Overrides Function Redo() As Boolean
      _apply()
      Return Nothing
    End Function

  End Class 'TiesAction
  '-----------------------------------------------------------------------------------------------------------

  Class RootContainerUndoHistory
    Inherits Groups.GroupsUndoHistory

    ''' <summary>
    ''' True when the active session holds a TiesAction.
    ''' </summary>
    Public Function _has_ties() As Boolean
      Return _has_t_of_session(Of TiesAction)()
    End Function
    

    ''' <summary>
    ''' Layers are compared by reference. The function has no declared return type, so it returns a
    ''' boxed Boolean.
    ''' </summary>
    Public Function _has_layer_orderings_internal(_layer As vdLayer)
      For Each o As Object In _ActiveSession
        Dim a As LayerOrderingAction = TryCast(o, LayerOrderingAction)
        If a IsNot Nothing AndAlso a._layer Is _layer Then Return True
      Next
      Return False
    End Function

    ''' <summary>
    ''' A RootContainerAction in the session makes this True whatever layer is asked about.
    ''' </summary>
    Public Function _has_layer_orderings(_layer As vdLayer)
      If _has_replacements() Then Return True
      Return _has_layer_orderings_internal(_layer)
    End Function

    ''' <summary>
    ''' As with layers, a replacement in the session is reported as an ordering change.
    ''' </summary>
    Public Function _has_orderings() As Boolean
      If _has_replacements() Then Return True
      Return _has_t_of_session(Of OrderingAction)()
    End Function

    Public Overrides Function _has_replacements() As Boolean
      Return _has_t_of_session(Of RootContainerAction)()
    End Function
  End Class 'RootContainerUndoHistory

  Private Class SwitchingState
    Public Wait As Object
    Public TreeHeld As Boolean
    ''' <summary>
    ''' -1 is the starting value until a row is recorded.
    ''' </summary>
    Public TopRow As Integer = -1
    Public Selected As System.Windows.Forms.TreeNode
    Public ZoomToNodeAllow As Boolean
    Public SkipTreeSelectEvent As Boolean
    Public ColourBox
    Public ColourDocument
  End Class 'SwitchingState

  Private Class OpenPointChoice
    Public Feeder As SwitchBoardOM
    Private _text As String

    Sub New(feeder_board As SwitchBoardOM, text As String)
      Feeder = feeder_board
      _text = text
    End Sub

    Public Function CheckIfCanBeClosed() As Boolean
      Return True
    End Function

    Public Overrides Function ToString() As String
      Return _text
    End Function
  End Class 'OpenPointChoice

  ''' <summary>
  ''' Each yielded triple holds the owner of the label, the label, and the shape it was found on.
  ''' Only figures that are not Nothing, not deleted, on the given layer and of type BaseShape are
  ''' looked at.
  ''' </summary>
  Private Iterator Function _page_element_labels(_layer As vdLayer) As IEnumerable(Of (BaseShape, vdMText, BaseShape))
    ' Reference equality means one vdMText shared by several owners is yielded only once, for the
    ' first owner found. For example, a label shared by a user device and a placeholder is yielded
    ' with the device, because devices are visited first.
    Dim seen As New HashSet(Of vdMText)(ReferenceEqualityComparer.Instance)
    For Each fig As vdFigure In _doc.Model.Entities
      If fig Is Nothing OrElse fig.Deleted OrElse fig.Layer IsNot _layer Then Continue For
      Dim shape As BaseShape = TryCast(fig, BaseShape)
      If shape Is Nothing Then Continue For
      Dim devices As List(Of Device) = shape.getUserDevices(True, True)
      If devices IsNot Nothing Then
        For Each dev As Device In devices
          If dev._label_one IsNot Nothing AndAlso seen.Add(dev._label_one) Then
            Yield (dev, dev._label_one, shape)
          End If
        Next
      End If
      ' A custom feeder yields its placeholders' labels and its label rectangle's label, in
      ' addition to the device labels above.
      Dim custom_feeder As CustomFeeder = TryCast(shape, CustomFeeder)
      If custom_feeder IsNot Nothing Then
        Dim place_holders As List(Of Device) = custom_feeder.getPlaceHolders()
        If place_holders IsNot Nothing Then
          For Each place_holder As Device In place_holders
            If place_holder._label_one IsNot Nothing AndAlso seen.Add(place_holder._label_one) Then
              Yield (place_holder, place_holder._label_one, shape)
            End If
          Next
        End If
        Dim rect As LabelRectangle = custom_feeder._label_rectangle
        If rect IsNot Nothing AndAlso rect._label_one IsNot Nothing AndAlso seen.Add(rect._label_one) Then
          Yield (rect, rect._label_one, shape)
        End If
      ElseIf TypeOf shape Is FinalCircuit AndAlso shape._label_one IsNot Nothing AndAlso seen.Add(shape._label_one) Then
        Yield (shape, shape._label_one, shape)
      End If
    Next
  End Function

End Class 'RootContainer
