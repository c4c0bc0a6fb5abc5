Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports PelmeRa.SchematicsNativeControl
Imports SchematicsControls
Imports MiviTro.Professional.vdObjects
Imports PelmeRa.ContainerObjects
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
<Serializable>
Public Class Frame

    Public _frame_size As String = "A4 Portrait"

    Public _show_frame As Boolean = False
    Public _frame_xpoint As Double = 0
    Public _frame_ypoint As Double = 0
    Public _custom_size_height As Integer = 297 'default is 297 mm
    Public _custom_size_width As Integer = 210 'default is 210 mm
    <NonSerialized>
    Public _frame_figure As vdInsert
    Public _blockName As String

    <NonSerialized>
    Public _LayerName As String
    'Scale title block
    '   When the window is too small to display an unscaled page, it can be scaled down.
    '   When the zoom is too large to display an unscaled page, it can be scaled down.
    <Runtime.Serialization.OptionalField>
    Public _scale_title_block As Boolean

    ''' <summary>
    ''' Each flag is a distinct power of two so they can be combined in _scale_with_frame.
    ''' </summary>
    Public Const ScaleWithSchedules As Integer = 1
    Public Const ScaleWithLegends As Integer = 2
    Public Const ScaleWithTexts As Integer = 4
    Public Const ScaleWithBlocks As Integer = 8
    Public Const ScaleWithOther As Integer = 16
    Public Const ScaleWithLabels As Integer = 32
    ''' <summary>
    ''' The order of flags should remain the same during versions, only the end is to be extended if new scale with setting is introduced.
    ''' That way deserializing works well with old data.
    ''' </summary>
    Public Shared ReadOnly ScaleWithFlags As Integer() = {ScaleWithSchedules, ScaleWithLegends, ScaleWithTexts, ScaleWithBlocks, ScaleWithOther, ScaleWithLabels}

    ''' <summary>
    ''' Data saved without this field loads as 0, meaning no scale-with flags are set.
    ''' </summary>
    <Runtime.Serialization.OptionalField>
    Public _scale_with_frame As Integer

    <Runtime.Serialization.OptionalField>
    Public _drafting As Boolean

    ''' <returns>Integer flag of either <c>ScaleWithSchedules</c>, <c>ScaleWithLegends</c>, <c>ScaleWithTexts</c>, <c>ScaleWithBlocks</c> or <c>ScaleWithOther</c>.</returns>
    Public Shared Function ScaleWithFlagOf(f As vdFigure) As Integer
        If TypeOf f Is CustomVDFObjects.Schematic.SchematicContentFigure Then
            ' Any content figure whose Kind is not exactly "Schedule" counts as a legend.
            If DirectCast(f, CustomVDFObjects.Schematic.SchematicContentFigure).Kind = "Schedule" Then
                Return ScaleWithSchedules
            Else
                Return ScaleWithLegends
            End If
        ElseIf TypeOf f Is vdText OrElse TypeOf f Is vdMText Then
            Return ScaleWithTexts
        ElseIf TypeOf f Is vdInsert Then
            Return ScaleWithBlocks
        Else
            Return ScaleWithOther
        End If
    End Function

    ''' <summary>
    ''' Custom size
    ''' </summary>
    ''' <remarks>Customs/User defined paper size is not always <em>Custom</em> and can be both</remarks>
    Public ReadOnly Property _is_custom_size As Boolean
        Get
            Return _frame_size IsNot Nothing AndAlso _frame_size = "Custom"
        End Get
    End Property

    Public Const TitleBlockInsertScale As Double = 1 / 4

    ''' <summary>
    ''' Scale factor applied to the page.
    ''' </summary>
    ''' <param name="_trackbar_value">trackBar Value of nuvSchUcSettings object</param>
    ''' <returns></returns>
    Public Shared Function PageScale(_trackbar_value As Integer) As Double
        If _trackbar_value > 1 Then
            ' Values of 1 or less give 1; 5 gives 1 + 5 / 10 = 1.5, and 2 gives 1.2.
            Return 1 + _trackbar_value / 10
        Else
            Return 1
        End If
    End Function

    Public Sub New(l As vdLayer, root As RootContainer)
        _LayerName = l.Name.Clone
        If root IsNot Nothing Then
            _scale_title_block = root._new_frames_scale_title_block
        End If
        _blockName = "_frame_box"

        Dim b As vdBlock = l.Document.Blocks.FindName(_blockName)
        If b Is Nothing Then
            b = CType(Library.SharedLibraryDocument(Library._frame_box).Blocks.FindName("_frame_box"), vdBlock).Clone(l.Document)
        End If
        ' Any exception here, including a Nothing root, is swallowed and the _frame_box block
        ' found above is used instead.
        Try

            Dim bb As vdBlock = Library.getDefaultFrameBlockShared(root._schematics_control._main.Options.DefaultFrameName)
            If bb IsNot Nothing Then
                b = bb
                If bb.XProperties("Category") IsNot Nothing Then
                    _frame_size = bb.XProperties("Category")
                    Dim b_bak As Boolean = root._schematics_control._main.underComboBoxPaperSize
                    ' The flag is raised while the selector is set from code, then restored to its
                    ' earlier value rather than cleared, so an outer caller that already set it
                    ' keeps it set.
                    root._schematics_control._main.underComboBoxPaperSize = True
                    root._schematics_control._main.ToolStripComboBoxPaperSize.SelectedItem = _frame_size
                    root._schematics_control._main.underComboBoxPaperSize = b_bak
                End If
            End If
        Catch ex As Exception
        End Try
        ' The chosen block is cloned into this document, so each frame gets its own block.
        b = b.Clone(l.Document)

        l.Document.Blocks.Add(b)
        ' The name is read back after the add so _blockName refers to the block stored in this
        ' document.
        _blockName = b.Name

        _frame_figure = New vdInsert(l.Document, b, New gPoint(_frame_xpoint, _frame_ypoint), 0, TitleBlockInsertScale, TitleBlockInsertScale, 1)
        _frame_figure.Layer = l
        ' The frame stays hidden until it is shown, matching _show_frame defaulting to False.
        _frame_figure.visibility = vdFigure.VisibilityEnum.Invisible
        _frame_figure.Update()
        ' Among the drawing's figures, on its page, so the page shows and prints it when it is on.
        l.Document.Model.Entities.AddItem(_frame_figure)
    End Sub

    Public Sub New(_cp As Frame)
        ' The source's _frame_size, _blockName and _LayerName must not be Nothing, since Clone is
        ' called on them.
        _frame_size = _cp._frame_size.Clone()
        _show_frame = _cp._show_frame
        _blockName = _cp._blockName.Clone()
        _LayerName = _cp._LayerName.Clone()
        _frame_xpoint = _cp._frame_xpoint
        _frame_ypoint = _cp._frame_ypoint
        _custom_size_height = _cp._custom_size_height
        _custom_size_width = _cp._custom_size_width
        _scale_title_block = _cp._scale_title_block
        _scale_with_frame = _cp._scale_with_frame
        _drafting = _cp._drafting
        If _cp._frame_figure IsNot Nothing Then
            ' The copy shares the same vdInsert as the source.
            _frame_figure = _cp._frame_figure
        End If
    End Sub

End Class

Friend Class FrameMoveUndoAction
    Inherits BaseUndoAction
    Public Sub New(frame As VDFTypes.FrameFigure, from_point As gPoint)
        _undo = Function() _undo_internal(frame, from_point)
    End Sub
    Private Function _undo_internal(frame As VDFTypes.FrameFigure, from_point As gPoint) As Boolean
        Dim _bak As gPoint = frame.Origin.Clone()
        frame.Origin = from_point
        frame.Update()
        ' Redo is built only on the first undo and captures the origin from before that undo, so
        ' redo returns the frame to where it was moved.
        If _redo Is Nothing Then _redo = Function() _undo_internal(frame, _bak)

        Return False
    End Function


End Class
