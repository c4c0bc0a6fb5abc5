' Computes the box that encloses a switchboard's final circuits, and detaches the board's layout
' manager. Only the central switchboard gathers this box itself, while other boards forward the
' request to it. The gathered box joins the visible non-group circuits with whatever the left-side
' and right-side helpers add.
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives.Owner
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.Actions
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups.Groups

Imports PelmeRa.Elements.Functions
Imports PelmeRa.Algo
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Repeater
Imports Wintellect.PowerCollections
Imports PelmeRa.MT._Transform
Imports PelmeRa.Policy

Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

        Public Overrides Sub _post_reorientation(M As MiviTro.Geometry.Matrix) Implements Primitives.CircuitOM._post_reorientation
            MyBase._post_reorientation(M)
        End Sub

        ''' <summary>
        ''' Outside presentation mode, group circuits are skipped. Every other circuit's bounding
        ''' box counts only if it is shown under its group's compacted mode. In presentation mode
        ''' only the side helpers contribute.
        ''' </summary>
        Protected Function _retrieve_box_with_final_circuits() As Box
            Dim res As Box = New Box()
            Dim non_group_part As Box = New Box
            If Not _presentation_mode Then
                For Each _circuit As CircuitOM In _obtain_atoms_extended()
                    If TypeOf _circuit Is GroupOM Then
                    Else
                        Dim circuit As CircuitOM = _circuit
                        If Not PelmeRa.Elements.Functions._circuit_not_shown(circuit, circuit.Group.CompactedMode) Then
                            non_group_part.AddBox(_circuit.BoundingBox)
                        End If
                    End If
                Next
            End If
            ' The right side fills a separate empty box, which is merged in afterwards, so the
            ' result covers both sides and the visible circuits.
            _box_with_final_circuits_right(res)
            _box_with_final_circuits_left(non_group_part)
            non_group_part.AddBox(res)
            Return non_group_part
        End Function

        Protected Overrides Function _box_with_final_circuits() As Box Implements Primitives.SwitchBoardOM._box_with_final_circuits
            If _is_central Then
                Return _retrieve_box_with_final_circuits()
            Else
                ' A non-central board returns the central switchboard's box rather than computing
                ' its own.
                Return _obtain_central_switchboard()._box_with_final_circuits()
            End If
        End Function

        Property __disable_normal_disposal As Boolean

        Protected Sub _dispose_of_layout_manager()
            Dim sp As ExtendableOM
            ' Removal only runs when a layout manager is currently set, so calling this with none
            ' attached does nothing.
            If Not _layout_manager._val Is Nothing Then
                sp = TryCast(_layout_manager._val, ExtendableOM)
                _remove_as_layout_manager(_layout_manager._val, True)
            End If
        End Sub
    End Class
End Namespace
