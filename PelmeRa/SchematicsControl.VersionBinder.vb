' Holds helper types nested in the schematics control, a viewport host implementation, and an undo
' action for frame moves. SequenceMark works out its box and layer from a device or a figure when
' it can, and falls back to stored values otherwise. VersionBinder sends extension board types
' saved under two old assembly versions to fixed generic types and leaves every other type to
' default resolution. The viewport members answer host queries by scanning the active document's
' layers and the ViewportPages pairs, and open the viewport menu on a right click in drawing mode.
Imports ElectricalOMCommon
Imports PelmeRa.VDFTypes
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class SchematicsControl
    Inherits UserControl
    Implements ElectricalOMCommon.IViewportHost



#Region "Sequence Symbol"
    ''' <summary>
    ''' Box and Layer are fallback values, read only when Device or Owner yields nothing usable.
    ''' </summary>
    Public Class SequenceMark
        Public Device As PelmeRa.VDFTypes.BaseShape
        Public Owner As MiviTro.Professional.vdPrimaries.vdFigure
        Public Box As MiviTro.Geometry.Box
        Public Layer As MiviTro.Professional.vdPrimaries.vdLayer
        Public Number As Integer
        Public Hidden As Boolean
        ''' <summary>
        ''' Tries the device's sequence symbol box first, then the owner figure's non-empty _BoxDB,
        ''' and otherwise returns the stored Box. When Device is set but has no symbol box, Exit Try
        ''' skips Owner entirely, so the stored Box is returned. Any exception lands on the same
        ''' fallback.
        ''' </summary>
        Public Function CurrentBox() As MiviTro.Geometry.Box
            Try
                If Me.Device IsNot Nothing Then
                    Dim dev_box = PelmeRa.SchematicsControl.SequenceSymbolBox(Me.Device)
                    If dev_box Is Nothing Then Exit Try
                    Return dev_box
                ElseIf Me.Owner IsNot Nothing Then
                    ' Goes through CObj because the call binds late, so a figure without _BoxDB
                    ' fails at run time and is caught below.
                    Dim fig_box = CType(CObj(Me.Owner)._BoxDB, MiviTro.Geometry.Box)
                    If Not fig_box Is Nothing AndAlso
                            Not fig_box.IsEmpty Then
                        ' The result is a new Box instance built from the figure's box, not the
                        ' figure's own object.
                        Return New MiviTro.Geometry.Box(fig_box)
                    End If
                End If
            Catch ex As Exception

            End Try
            Return Me.Box
        End Function
        ''' <summary>
        ''' A live owner's current layer wins over the stored Layer, so a figure moved to another
        ''' layer is reported correctly.
        ''' </summary>
        Public Function CurrentLayer() As MiviTro.Professional.vdPrimaries.vdLayer
            If Me.Owner Is Nothing Then Return Me.Layer
            Return Me.Owner.Layer
        End Function

    End Class

    Public Class SequenceFault
        Public Point As MiviTro.Geometry.gPoint
        Public Layer As MiviTro.Professional.vdPrimaries.vdLayer
        Public Size As Double
        Public Up As MiviTro.Geometry.gPoint
        Public Lean As Integer
    End Class
#End Region

#Region "Version Binder"

    Public Class VersionBinder
        Inherits SerializationBinder


        Protected Shared Sub _replace(ByRef _str As String)

            Dim ReplaceWith =
                Function(found As Match)
                    Return Regex.Replace(found.ToString(), "PublicKeyToken=\w+", "PublicKeyToken=null")
                End Function

            _str = Regex.Replace(_str, "SchematicsVDF,[^,]+,[^,]+,[^,]*PublicKeyToken=\w+.*", ReplaceWith)
            _str = Regex.Replace(_str, "ElectricalOM,[^,]+,[^,]+,[^,]*PublicKeyToken=\w+.*", ReplaceWith)
            _str = Regex.Replace(_str, "ElectricalOMCommon,[^,]+,[^,]+,[^,]*PublicKeyToken=\w+.*", ReplaceWith)
            _str = Regex.Replace(_str, "PowerCollections,[^,]+,[^,]+,[^,]*PublicKeyToken=\w+.*", ReplaceWith)
            _str = Regex.Replace(_str, "CustomVDFObjects,[^,]+,[^,]+,[^,]*PublicKeyToken=\w+.*", ReplaceWith)
            _str = Regex.Replace(_str, "JalnoRix,[^,]+,[^,]+,[^,]*PublicKeyToken=\w+.*", ReplaceWith)

        End Sub

        Protected Function _find_assembly_version(assemblyName As String)
            Return assemblyName.Split(",")(1).Split("=")(1)
        End Function

        ''' <summary>
        ''' Exact string comparison, so any other version string, including a differently formatted
        ''' one, counts as not old.
        ''' </summary>
        Protected Function _old_assembly_version(_version As String) As Boolean
            Return _version = "2016.9.18.691" OrElse _version = "1.23.0.0"
        End Function

        ''' <summary>
        ''' Only "_1PhExtensionBoard" maps to the Container variant. Every other name maps to the
        ''' WaysContainerST3 variant.
        ''' </summary>
        Protected Function _old_extension_board_type(_type As String) As Type
            If (_type = "_1PhExtensionBoard") Then
                Return GetType(Layouts.BaseExtensionBoard(Of
                               Elements.BasicFeeder(Of VDFTypes.ExtensionFeeder,
                                                            VDFTypes.PolyLine),
                               Groups.Container(Of Primitives.CircuitOM)))
            Else
                Return GetType(Layouts.BaseExtensionBoard(Of
                               Elements.BasicFeeder(Of VDFTypes.ExtensionFeeder,
                                                            VDFTypes.PolyLine),
                               Groups.WaysContainerST3(Of Primitives.CircuitOM)))
            End If
        End Function

        ''' <summary>
        ''' Redirects only types whose name contains ExtensionBoard and whose assembly version is
        ''' one of the old ones. Returning Nothing lets the formatter fall back to its default type
        ''' resolution.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type

            Dim executingAssemblyName = System.Reflection.Assembly.GetExecutingAssembly.FullName
            Dim version = _find_assembly_version(assemblyName)

            If _old_assembly_version(version) AndAlso
                typeName.Contains("ExtensionBoard") Then

                ' Keeps the last dot segment, so "Ns.Layouts._1PhExtensionBoard" becomes
                ' "_1PhExtensionBoard".
                Dim type_name = typeName.Split(".").Last()
                Return _old_extension_board_type(type_name)

            End If


            Return Nothing

        End Function

    End Class

#End Region

    Class CustomMessagingHeader
        Public Property Name As String
        Public Property Value As String
    End Class

    Partial Private Class _VpPickState
        Public Page As MiviTro.Professional.vdPrimaries.vdLayer
        Public Frozen As New List(Of KeyValuePair(Of MiviTro.Professional.vdPrimaries.vdLayer, Boolean))()
        Public Visibility As New List(Of KeyValuePair(Of MiviTro.Professional.vdPrimaries.vdFigure, MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum))()
    End Class

    Public Enum EnumColoringMethod
        Normal = 0
        LoadTypes = 1
        EquipmentTag = 2
        Status = 3
    End Enum

#Region " _Viewports "

    ''' <summary>
    ''' Gives the same list for every page: the names of all present, non-deleted layers of the
    ''' active document, in collection order.
    ''' </summary>
    Private Function ViewportPartLayers(page As MiviTro.Professional.vdPrimaries.vdLayer) As IEnumerable(Of String) Implements ElectricalOMCommon.IViewportHost.ViewportPartLayers

        Dim list = New List(Of String)

        For Each layer As MiviTro.Professional.vdPrimaries.vdLayer In Me.ActiveDoc.Layers

            If layer Is Nothing OrElse
                layer.Deleted Then Continue For

            list.Add(layer.Name)

        Next

        Return list

    End Function

    ''' <summary>
    ''' Reverse lookup by reference through a linear scan of ViewportPages. A null or unknown page
    ''' gives "", which ViewportPageOfKey turns back into Nothing.
    ''' </summary>
    Private Function ViewportPageKey(page As MiviTro.Professional.vdPrimaries.vdLayer) As String Implements IViewportHost.ViewportPageKey
        If page Is Nothing Then Return ""

        For Each kvp In Me.ViewportPages()
            If kvp.Value Is page Then Return kvp.Key
        Next

        Return ""
    End Function

    Private Function ViewportPageOfKey(key As String) As MiviTro.Professional.vdPrimaries.vdLayer Implements IViewportHost.ViewportPageOfKey
        If String.IsNullOrEmpty(key) Then Return Nothing
        For Each kvp In Me.ViewportPages()
            If kvp.Key = key Then Return kvp.Value
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Viewports can start only in drawing mode.
    ''' </summary>
    Private Function ViewportCanStart() As Boolean Implements IViewportHost.ViewportCanStart
        Return Me.DrawingMode
    End Function

    ''' <summary>
    ''' Marks the main document as modified with "*". Failures, for example a missing _main, are
    ''' swallowed.
    ''' </summary>
    Private Sub ViewportContentChanged() Implements IViewportHost.ViewportContentChanged

        Try
            Me._main.IsSave = "*"
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns False when not in drawing mode, for any button other than right, or when no viewport
    ''' commands exist. Otherwise it returns whatever ShowMenu reports.
    ''' </summary>
    Private Function _viewport_mouse_up(e As MouseEventArgs) As Boolean

        If Not Me.DrawingMode OrElse
            e.Button <> MouseButtons.Right Then Return False

        Dim _cmds = Me._DrawingCommands.Viewports()
        If _cmds Is Nothing Then Return False

        Return _cmds.ShowMenu(e.Location)

    End Function

    Private Sub _export_viewport(vp As CustomVDFObjects.Plan.PlanViewport, exportDoc As MiviTro.Professional.vdObjects.vdDocument, layer As MiviTro.Professional.vdPrimaries.vdLayer)

        ElectricalOMCommon.ViewportCommands.ExportViewport(vp, exportDoc, layer)

    End Sub

#End Region

End Class

Public Class SchematicFrameMoveUndoAction
    Inherits ElectricalOMCommon.Undo.BaseUndoAction

    ''' <summary>
    ''' Copies from_point, so later changes to the caller's point do not move the undo target.
    ''' </summary>
    Public Sub New(control As SchematicsControl, layer As MiviTro.Professional.vdPrimaries.vdLayer, from_point As MiviTro.Geometry.gPoint)
        MyBase.New()
        Me._undo = Function() Me._undo_internal(control, layer, New gPoint(from_point))

    End Sub

    ''' <summary>
    ''' Finds the frame registered for the layer in the root's dictionary and moves it to to_point.
    ''' Before moving, it saves the current insertion point so that redo can return there.
    ''' </summary>
    Private Function _undo_internal(control As SchematicsControl, layer As MiviTro.Professional.vdPrimaries.vdLayer, to_point As MiviTro.Geometry.gPoint) As Boolean

        Dim root = control._ptr_root
        If root Is Nothing OrElse layer Is Nothing OrElse
            Not root._layers_frames_dictionary.ContainsKey(layer) Then Return False


        Dim frm = root._layers_frames_dictionary(layer)
        If frm Is Nothing OrElse frm._frame_figure Is Nothing Then Return False
        ' Must be read before _set_frame_position, otherwise it would hold the new position.
        Dim from_point = New gPoint(frm._frame_figure.InsertionPoint)

        SchematicsControl._set_frame_position(frm, to_point)


        ' Only the first undo creates the redo. Because redo calls this same method with _redo
        ' already set, it never replaces it.
        If Me._redo Is Nothing Then
            Me._redo = Function() Me._undo_internal(control, layer, from_point)
        End If
        control.ActiveDoc.Redraw(True)

        Return False

    End Function

End Class
