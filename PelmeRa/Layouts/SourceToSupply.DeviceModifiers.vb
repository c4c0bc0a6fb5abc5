' Public entry points for editing devices on the switchboard: installing and removing devices on
' the board and at its external positions, moving their labels, and changing label orientation.
' Each public method calls _check_undo before any change and hands the work to the matching
' underscore method. Install calls pass device.Clone rather than the caller's object.
' Grip-selection overloads read element 1 of the array as the device index and element 2 as
' lindex. The label workers split the index at Atoms.Length: lower indices go to Source on its
' default side, and higher ones go, rebased, on FeederSide.Two.
#Region "Imports directives"
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports ElectricalOMCommon.Tree
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports MiviTro.Geometry

#End Region

Namespace Layouts

    'Revised Source to Supply switchboard
    'Each switchboard is connected directly to the supply section
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

#Region "Modifiers"
#Region "Install rcd,cpd on the feeder place point"
#End Region

#Region "Modifiers cpd,rcd,omd"
        ''' <summary>
        ''' As in every modifier here, _check_undo runs first and the worker receives device.Clone,
        ''' never the device argument itself.
        ''' </summary>
        Public Overridable Overloads Sub InstallExternalDevice(ByVal device As Device, ByVal index As Integer) Implements SwitchBoardOM.InstallExternalDevice
            _check_undo()
            _InstallExternalDevice(device.Clone, index)
        End Sub
        ''' <summary>
        ''' index picks the atom or supply and lindex the position along it; both reach
        ''' _InstallDeviceAt unchanged.
        ''' </summary>
        Public Overridable Sub InstallDeviceAt(ByVal device As Device, ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM.InstallDeviceAt
            _check_undo()
            _InstallDeviceAt(device.Clone, index, lindex)
        End Sub
        Public Overridable Sub InstallExternalDeviceAt(ByVal device As Device, ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM.InstallExternalDeviceAt
            _check_undo()
            _InstallExternalDeviceAt(device.Clone, index, lindex)
        End Sub
        ''' <summary>
        ''' Removal takes no device, only the same index and lindex pair used when installing.
        ''' </summary>
        Public Overridable Overloads Sub RemoveDeviceAt(ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM.RemoveDeviceAt
            _check_undo()
            _RemoveDeviceAt(index, lindex)
        End Sub
        Public Overridable Overloads Sub RemoveExternalDeviceAt(ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM.RemoveExternalDeviceAt
            _check_undo()
            _RemoveExternalDeviceAt(index, lindex)
        End Sub
        Public Overridable Sub InstallDeviceAt(ByVal device As Device, ByVal _grip_selection As Object())
            _check_undo()
            ' Element 2 is the position along the board. CInt and CUInt throw if the elements
            ' cannot be converted.
            _InstallDeviceAt(device.Clone, CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        ''' <summary>
        ''' Uses the same element layout as the grip-based InstallDeviceAt: element 0 is not read,
        ''' and elements 1 and 2 must convert to Integer and UInt32.
        ''' </summary>
        Public Overridable Sub InstallExternalDeviceAt(ByVal device As Device, ByVal _grip_selection As Object())
            _check_undo()
            _InstallExternalDeviceAt(device.Clone, CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        ''' <summary>
        ''' _MoveDeviceLabelAt also calls _check_undo, so on this path the check runs twice before
        ''' Source is reached.
        ''' </summary>
        Public Overrides Sub MoveDeviceLabelAt(ByVal _grip_selection As Object(), ByVal _cursor_pos As gPoint)
            _check_undo()
            _MoveDeviceLabelAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)), _cursor_pos)
        End Sub
        Public Overrides Sub MoveExternalDeviceLabelAt(ByVal _grip_selection As Object(), ByVal _cursor_pos As gPoint)
            _check_undo()
            _MoveExternalDeviceLabelAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)), _cursor_pos)
        End Sub
        '====================================================================================================
        'Change label orientation at
        '====================================================================================================
        Public Overridable Sub _ChangeExternalDeviceLabelOrientationAt(ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM._ChangeExternalDeviceLabelOrientationAt
            _check_undo()
            ' se_index is the atom count and the first index that belongs to the supply side.
            ' Example: with 4 atoms, index 6 calls Source with 2 and FeederSide.Two, while index 3
            ' calls it with 3 and no side argument.
            Dim se_index As UInt32 = Me.Atoms.Length
            ' Label edits route through Source with the same index split, but never rebuild
            ' supplies or request a layout.
            If index < se_index Then
                Me.Source.ChangeExternalDeviceLabelOrientationAt(index, lindex)
            Else
                Me.Source.ChangeExternalDeviceLabelOrientationAt(index - se_index, lindex, FeederSide.Two)
            End If
        End Sub
        ''' <summary>
        ''' Mirrors _ChangeExternalDeviceLabelOrientationAt for devices on the board rather than
        ''' external ones, with the same split at Atoms.Length.
        ''' </summary>
        Public Overridable Sub _ChangeDeviceLabelOrientationAt(ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM._ChangeDeviceLabelOrientationAt
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                Me.Source.ChangeDeviceLabelOrientationAt(index, lindex)
            Else
                Me.Source.ChangeDeviceLabelOrientationAt(index - se_index, lindex, FeederSide.Two)
            End If
        End Sub
        '=====================================================================================================
        'commands 
        '=======================================================================================================
        Public Overridable Sub _MoveExternalDeviceLabelAt(ByVal index As Integer, ByVal lindex As UInt32, ByVal _cursor_pos As gPoint) _
        Implements SwitchBoardOM._MoveExternalDeviceLabelAt
            ' _cursor_pos is passed as given on both sides, and only the index is rebased. With 2
            ' atoms, index 2 moves the label of supply-side entry 0.
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                Me.Source.MoveExternalDeviceLabelAt(index, lindex, _cursor_pos)
            Else
                Me.Source.MoveExternalDeviceLabelAt(index - se_index, lindex, _cursor_pos, FeederSide.Two)
            End If
        End Sub
        ''' <summary>
        ''' Uses the same split as the external variant; lindex and the cursor position reach Source
        ''' unchanged.
        ''' </summary>
        Public Overridable Sub _MoveDeviceLabelAt(ByVal index As Integer, ByVal lindex As UInt32, ByVal _cursor_pos As gPoint) Implements SwitchBoardOM._MoveDeviceLabelAt
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                Me.Source.MoveDeviceLabelAt(index, lindex, _cursor_pos)
            Else
                Me.Source.MoveDeviceLabelAt(index - se_index, lindex, _cursor_pos, FeederSide.Two)
            End If
        End Sub
#End Region

#End Region
    End Class


End Namespace
