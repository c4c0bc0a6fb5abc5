' Every public member except _install_closed_coupler calls _check_undo first and only then
' delegates, so that check always comes before the change or lookup. The grip-selection members
' unpack a selection array, reading element 1 as an Int32 and element 2 as a UInt32 and never
' reading element 0, and pass both to the matching underscore-prefixed helper. The rest forward to
' the base class or to Internal.
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports System.Drawing
Imports PelmeRa.VDFTypes

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

        ''' <summary>
        ''' Calls the base overload with feeder side One and a fixed 0, so this overload never
        ''' targets another side; lindex and the label properties go by reference and may come back
        ''' changed.
        ''' </summary>
        Public Overridable Overloads Sub RemoveGEMCReader(index As Int32, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            _check_undo()
            MyBase.RemoveGEMCReader(index, lindex, VDFTypes.FeederSide.One, 0, _label_properties)
        End Sub
        ''' <summary>
        ''' The array needs at least three elements, or indexing throws IndexOutOfRangeException;
        ''' CUInt throws OverflowException for a negative element 2 such as -1.
        ''' </summary>
        Public Overridable Overloads Sub RemoveDeviceAt(_grip_selection() As Object)
            _check_undo()
            _RemoveDeviceAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Overloads Sub RemoveExternalDeviceAt(_grip_selection() As Object)
            _check_undo()
            _RemoveExternalDeviceAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Overloads Sub ChangeDeviceLabelOrientationAt(_grip_selection() As Object)
            _check_undo()
            _ChangeDeviceLabelOrientationAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Overloads Sub ChangeExternalDeviceLabelOrientationAt(_grip_selection() As Object)
            _check_undo()
            _ChangeExternalDeviceLabelOrientationAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overrides Overloads Function DeviceLabelLocation(_grip_selection() As Object) As Object
            _check_undo()
            Return _DeviceLabelLocation(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Function
        Public Overrides Overloads Function ExternalDeviceLabelLocation(_grip_selection() As Object) As Object
            _check_undo()
            Return _ExternalDeviceLabelLocation(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Function
#Region "Boxes"
#End Region

        ''' <summary>
        ''' Skips _check_undo, unlike the other members here.
        ''' </summary>
        Public Sub _install_closed_coupler() Implements Primitives.SwitchBoardOM._install_closed_coupler
            Internal._make_coupler_closed()
        End Sub

#Region "Box Override"
#End Region
#Region "vdgroup"
#End Region

    End Class

End Namespace
