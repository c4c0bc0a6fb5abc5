Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Professional.Constants
Imports PelmeRa.VDFTypes
Imports PelmeRa.VDF_X_IO
Imports MiviTro.Actions
Imports Microsoft.VisualBasic.FileIO
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.CollectionObjects
Imports MiviTro.Professional.ThirdLevelCollections
Imports MiviTro.Professional.ControlCollections
Imports MiviTro.Professional.ThirdPartyPublicMembers
Imports PrimitivesOM = PelmeRa.Primitives
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports ElectricalOMCommon
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Layouts.Helper
Imports PelmeRa.OE
Imports PelmeRa.Groups
Imports ElectricalOMCommon.Tree
Imports Wintellect.PowerCollections

Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, PrimitivesOM.FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements PrimitivesOM.LayoutOM

        Private Function __retrieve_number_of_modules(Optional _side As FeederSide = FeederSide.One) As UInt32
            Return _retrieve_number_of_modules(_side)
        End Function

        ''' <summary>
        ''' Adds an element in the last position of the level at the side determined automatically.
        ''' </summary>
        ''' <param name="where">Atom to add.</param>
        ''' <remarks>Elements need to be attached to the parent TreeNode element before adding.
        ''' </remarks>
        Public Overrides Function AddInternal(ByVal where As PrimitivesOM.CircuitOM) As UInt32
            _check_undo()
            Dim _result As UInt32 = MyBase.AddInternal(where)
            ' Terminal and preparation are skipped while copying, but the initial layout
            ' always runs.
            If Not Copying Then
                where.Terminal(Nothing, Nothing)
                where.Internal._preparations()
            End If

            _SendForInitialLayout(where)
            Return _result
        End Function

        ''' <summary>
        ''' Adds an element at the given index position. calculates automatically which side it belongs to.
        ''' </summary>
        ''' <param name="where">Atom to add</param>
        ''' <param name="idx">Index position to be added in.</param>
        ''' <remarks>Elements need to be attached to the parent TreeNode element before adding.
        ''' </remarks>
        Public Overrides Sub AddInternal(ByVal where As PrimitivesOM.CircuitOM, ByVal idx As UInt32)
            _check_undo()
            MyBase.AddInternal(where, idx)
            If Not Copying Then
                where.Terminal(Nothing, Nothing)
                where.Internal._preparations()
            End If

            _SendForInitialLayout(where, idx)
        End Sub
        ''' <summary>
        ''' Removes an element determining automatically the side it belongs to and readjust the diagram padding
        ''' </summary>
        ''' <param name="where">Atom to be removed.</param>
        ''' <param name="idx">Where to remove.</param>
        ''' <remarks>Regrows the layout, resets the breadth, runs the layout or calls HandleAdjustment at the end of the procedure.
        ''' </remarks>
        Public Overrides Sub _Remove(ByVal where As PrimitivesOM.CircuitOM, ByVal idx As UInt32, Optional dispose As Boolean = True) Implements Primitives.LayoutOM._Remove
            _check_undo()
            MyBase._Remove(where, idx, dispose)
            If TypeOf where Is PrimitivesOM.SwitchBoardOM Then
                Dim _root_container As RootContainer = _obtain_root_container()
                ' Sections are re-evaluated unless the root container is changing its active
                ' supply. An orphan switchboard action forces them to be re-evaluated anyway.
                ' Nothing happens without a root container.
                If _root_container IsNot Nothing AndAlso (Not _root_container._changing_active_supply OrElse _root_container.UnderOrphanSwitchboardAction) Then
                    DirectCast(where, PrimitivesOM.SwitchBoardOM)._condition_for_sections()
                End If
            End If
            Dim _spotSide As FeederSide = _side(idx)
            If _condition_for_regrow_on_removal(where) AndAlso (Not Small3ph OrElse Not GlobalData.UnderOpenCloseSwitch) Then
                Regrow()
            ElseIf Me.CheckTwoSidesSmall3ph() Then
                Me.SetBreadth(0, False)
            ElseIf _determine_run_layout_after_removal(where) Then
                _RunLayout(_spotSide, True)
            Else
                HandleAdjustment(_spotSide)
            End If

        End Sub

        Public Function CheckTwoSidesSmall3ph() As Boolean
            ' True only for a Small3ph session node that is not a switchboard and whose kind
            ' is not "0".
            If Me.Small3ph AndAlso Me.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.session AndAlso Not DirectCast(Me.TreeNode, DistributionBoard).isSwitchboard AndAlso DirectCast(Me.TreeNode, DistributionBoard).kind <> "0" Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Cuts an element, determining automatically the side it belongs to, disconnecting it from the document so that it can be pasted in another document
        ''' </summary>
        ''' <param name="where">Atom to be cut from layout.</param>
        ''' <remarks>Regrows the layout, runs the layout or calls HandleAdjustment at the end of the procedure.
        ''' </remarks>
        Public Overridable Sub CutInternal(ByVal where As PrimitivesOM.CircuitOM) Implements Primitives.LayoutOM.CutInternal
            _check_undo()
            ' Index and side are taken before the base cut, while the atom is still in its
            ' list. Unlike _Remove, the regrow here is not suppressed for Small3ph during an
            ' open/close switch.
            Dim _index As Integer = _index_of(where)
            Dim _spotSide As FeederSide = _side(_index)
            MyBase.CutInternal(where, _index)

            If _condition_for_regrow_on_removal(where) Then
                Regrow()
            Else
                If _determine_run_layout_after_removal(where) Then
                    _RunLayout(_spotSide, True)
                Else
                    HandleAdjustment(_spotSide)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Cuts an element in the given index position, disconnecting it from the document, so that it can be pasted in other document
        ''' </summary>
        ''' <param name="where">Atom to be cut from layout</param>
        ''' <param name="_index">Index of the element to be cut.</param>
        ''' <remarks>Regrows the layout, runs the layout or calls HandleAdjustment at the end of the procedure.
        ''' </remarks>
        Public Overridable Sub CutInternal(ByVal where As PrimitivesOM.CircuitOM, ByVal _index As UInt32) Implements Primitives.LayoutOM.CutInternal
            _check_undo()
            MyBase.CutInternal(where, _index)
            ' The side comes from the caller's index, so the index must be the one the atom
            ' held before the cut.
            Dim _spotSide As FeederSide = _side(_index)
            If _condition_for_regrow_on_removal(where) Then
                Regrow()
            ElseIf _determine_run_layout_after_removal(where) Then
                _RunLayout(_side(_index), True)
            Else
                HandleAdjustment(_spotSide)
            End If

        End Sub

        ''' <summary>
        ''' The NoLayout variants do no layout or padding work. The caller must follow them with
        ''' a layout run, Regrow or HandleAdjustment.
        ''' </summary>
        Public Overridable Function _AddNoLayout(ByVal where As PrimitivesOM.CircuitOM) As UInt32 Implements PrimitivesOM.LayoutOM._AddNoLayout
            _check_undo()
            Return MyBase.AddInternal(where)
        End Function

        Public Overridable Sub _AddNoLayout(ByVal where As PrimitivesOM.CircuitOM, ByVal idx As UInt32) Implements PrimitivesOM.LayoutOM._AddNoLayout
            _check_undo()
            MyBase.AddInternal(where, idx)
        End Sub

        Public Overridable Sub _RemoveNoLayout(where As PrimitivesOM.CircuitOM, Optional dispose As Boolean = True) Implements PrimitivesOM.LayoutOM._RemoveNoLayout
            _check_undo()
            MyBase._Remove(where, dispose)
        End Sub

        ''' <summary>
        ''' Removes an element of the diagram but without having to run any procedure for layout and padding adjustment.
        ''' </summary>
        ''' <param name="where">Element to remove</param>
        ''' <param name="index">Index position of the element to remove.</param>
        ''' <remarks>It should never be used alone without being wrapped with a procedure to adjust the layout of the model. </remarks>
        Public Overridable Sub _RemoveNoLayout(where As PrimitivesOM.CircuitOM, index As UInt32, Optional dispose As Boolean = True) Implements PrimitivesOM.LayoutOM._RemoveNoLayout
            _check_undo()
            MyBase._Remove(where, index, dispose)
        End Sub

        Public Overridable Sub _PasteNoLayout(where As PrimitivesOM.CircuitOM) Implements PrimitivesOM.LayoutOM._PasteNoLayout
            _check_undo()
            MyBase._Paste(where)
        End Sub

        Public Overridable Sub _PasteNoLayout(where As PrimitivesOM.CircuitOM, idx As UInt32) Implements PrimitivesOM.LayoutOM._PasteNoLayout
            _check_undo()
            MyBase._Paste(where, idx)
        End Sub

        Public Sub _CutNoLayout(where As PrimitivesOM.CircuitOM) Implements PrimitivesOM.LayoutOM._CutNoLayout
            _check_undo()
            MyBase.CutInternal(where)
        End Sub

        Public Sub _CutNoLayout(where As PrimitivesOM.CircuitOM, index As UInt32) Implements PrimitivesOM.LayoutOM._CutNoLayout
            _check_undo()
            MyBase.CutInternal(where, index)
        End Sub

        Public Property _Origin As gPoint Implements PrimitivesOM.LayoutOM._Origin
            Get
                ' Unlike Origin, this accessor always passes False and has no equality check.
                Return MyBase.Origin(False)
            End Get
            Set(ByVal value As gPoint)
                MyBase.Origin(False) = value
            End Set
        End Property

        Public Overrides Sub CableSymbolization(Optional redraw As Boolean = True, Optional for_refresh As Boolean = False)
            If Not Copying Then
                ' The base is told not to redraw, so the single Update below redraws after the
                ' group has been notified.
                MyBase.CableSymbolization(False, for_refresh)
                If Group IsNot Nothing Then
                    Group._db_cable_change(Me)
                End If
                Update()
            End If
        End Sub

        Private Function _own_label_text() As String
            ' Falls back to the rectangle's label when there is no direct label. If neither
            ' can be read it returns Nothing.
            Try
                If Internal._label_one Is Nothing Then
                    Return Internal._label_rectangle._label_one.TextString
                End If
                Return Internal._label_one.TextString
            Catch
                Return Nothing
            End Try
        End Function

        Protected Function _obtain_special_device_three() As VDFTypes.Device
            Return New VDFTypes.PowerSource.SpecialDeviceThree("E2C278988EB584B86D73D366", "Meter")
        End Function

        Protected Function _obtain_special_device_four() As VDFTypes.Device
            Dim _main As supply = TreeNode
            Dim _answer As VDFTypes.Device

            Dim _corrected_text As String = ""
            ' Example: a single 25 mm² cable gives "Meter Tails" then "25mm²". Two in parallel
            ' give "2x25mm²" on the second line.
            If _main.CableSelectionMeterTail.Parallel = 1 Then
                _corrected_text = "Meter Tails" & vbCrLf & _main.CableSelectionMeterTail.S & "mm²"
            Else
                _corrected_text = "Meter Tails" & vbCrLf & _main.CableSelectionMeterTail.Parallel & "x" & _main.CableSelectionMeterTail.S & "mm²"
            End If
            ' Three-phase layouts use a different meter-tail block from all other phases.
            If Me.Phase = ElectricalOMCommon.Elements.Phase.ThreePhases Then
                _answer = New VDFTypes.PowerSource.SpecialDeviceFour("4C1ED2C23E68193AD45BA890", _corrected_text)
            Else
                _answer = New VDFTypes.PowerSource.SpecialDeviceFour("585C70BAE1E05317C5120FA2", _corrected_text)
            End If

            Return _answer
        End Function
        Protected Overridable Sub _remove_special_device_one(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)

            ' The ByRef outputs let a caller reinstall the device with the same label index
            ' and properties.
            Source.RemoveSpecialDeviceOne(_lindex, _label_properties)

        End Sub

    End Class
End Namespace
