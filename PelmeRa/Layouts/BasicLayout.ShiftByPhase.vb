' Trims and shifts phase-indexed arrays, and collects conductors from the groups below this layout
' into a box. The phases none, R and S move one slot; every other phase uses the "ways" helpers,
' or trims three slots when resizing. _add_conductors_below asks the root container for the groups
' below this layout and drops switchboards that are non-central or in manual mode, together with
' their subtrees. Each remaining group then runs _add_conductors_below_internal, which passes its
' non-null conductors to Algo.
Option Explicit On
Imports System.Math
Imports System.Runtime.Serialization
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Collections.Immutable

Namespace Layouts

    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM, ISerializable

        Protected Sub _resize_by_phase(container As BasicContainer(Of CircuitOM), phase As ElectricalOMCommon.Elements.Phase)
            ' For example, a container of length 12 shrinks to 11 for phase R but to 9 for any
            ' phase outside none, R and S.
            If phase = ElectricalOMCommon.Elements.Phase.none OrElse phase = ElectricalOMCommon.Elements.Phase.R OrElse phase = ElectricalOMCommon.Elements.Phase.S Then
                container._resize(container.Length - 1)
            Else
                container._resize(container.Length - 3)
            End If
        End Sub

        Public Sub _shift_down_by_phase(array As Array, index As UInt32, phase As ElectricalOMCommon.Elements.Phase)
            If phase = ElectricalOMCommon.Elements.Phase.none OrElse phase = ElectricalOMCommon.Elements.Phase.R OrElse phase = ElectricalOMCommon.Elements.Phase.S Then
                ' The array's full length is passed as the bound, so the shift covers the whole
                ' array from index onward.
                Groups.Arrays._shift_array_down(array, array.Length, index)
            Else
                Groups.Arrays._shift_ways_down(array, array.Length, index)
            End If
        End Sub

        ''' <summary>
        ''' Single-slot phases open one entry at index; other phases open a whole way.
        ''' </summary>
        Protected Sub _shift_up_by_phase(array As Array, index As UInt32, phase As ElectricalOMCommon.Elements.Phase)
            If phase = ElectricalOMCommon.Elements.Phase.none OrElse phase = ElectricalOMCommon.Elements.Phase.R OrElse phase = ElectricalOMCommon.Elements.Phase.S Then
                Groups.Arrays._shift_array_up(array, index, Nothing)
            Else
                Groups.Arrays._shift_ways_up(array, index, Nothing)
            End If
        End Sub

        Public Overridable Sub _add_conductors_below_internal(_box As MiviTro.Geometry.Box) Implements LayoutOM._add_conductors_below_internal
            For Each cnd As Object In ConductorArray
                ' Empty conductor slots are skipped, so Algo only receives real conductors.
                If cnd Is Nothing Then Continue For
                Algo._add_conductor_internal(cnd, _box)
            Next
        End Sub

        Public Overridable Sub _add_conductors_below(_box As MiviTro.Geometry.Box) Implements LayoutOM._add_conductors_below
            ' Without a root container there are no groups below, and the box is left unchanged.
            Dim rootContainer = _obtain_root_container()
            If rootContainer IsNot Nothing Then
                Dim belowGroups = rootContainer._below_groups_restricted(Me)
                Dim excludedGroups As New List(Of CircuitOM)
                For Each k In belowGroups
                    Dim cr As CircuitOM = CType(k, CircuitOM)
                    Dim scr As SwitchBoardOM = TryCast(cr, SwitchBoardOM)
                    ' The excluded switchboard's own below groups are excluded with it; CType
                    ' throws if any below group is not a CircuitOM.
                    If scr IsNot Nothing AndAlso (Not scr._is_central OrElse cr.IsManualMode) Then
                        excludedGroups.Add(cr)
                        Dim belowSwitchboard = rootContainer._below_groups_restricted(cr)
                        For Each k2 In belowSwitchboard
                            excludedGroups.Add(CType(k2, CircuitOM))
                        Next
                    End If
                Next
                For Each k As Object In belowGroups
                    ' Me is skipped even if returned, and the call on Object k is resolved
                    ' late-bound at run time.
                    If k IsNot Me AndAlso Not excludedGroups.Contains(CType(k, CircuitOM)) Then
                        k._add_conductors_below_internal(_box)
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
