' Helpers for mapping way numbers to circuits in a group's slot store and for flattening a drawing
' group into its circuits. Slots in a ways container come in triplets, and _find_element_from_way
' walks back inside a triplet to find the circuit covering an empty slot.
Imports ElectricalOMCommon.db
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Attributes
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Groups
Friend Class Functions

    ''' <summary>
    ''' Three-phase boards use three modules per way, so 4 ways give 12 modules; single-phase ways
    ''' map one to one.
    ''' </summary>
    Public Shared Function _number_of_ways_to_modules(_single_ph As Boolean, _number_of_ways As UInteger) As UInteger
        If _single_ph = False Then
            Return _number_of_ways * 3
        End If
        Return _number_of_ways
    End Function

    ''' <summary>
    ''' Reads slot idx+offset; an empty slot at a triplet start (slot mod 3 = 0), or in a
    ''' non-WaysContainer, gives Nothing. Otherwise it steps back up to two slots, returning a
    ''' circuit only if its phase is L1, L2, L3 or L1L2L3. idx is ByRef: for slot 5 with 5 and 4
    ''' empty, slot 3 is read and idx ends 2 lower.
    ''' </summary>
    Public Shared Function _find_element_from_way(ByRef idx As UInteger, offset As UInteger, _container As BasicContainer(Of CircuitOM)) As CircuitOM
        Dim _actual_store() As CircuitOM = _container.ActualStore
        If _actual_store.Length <= idx + offset Then Return Nothing
        Dim result As CircuitOM = _actual_store(idx + offset)
        Dim triple_tester As Integer = 0
        If TypeOf _container Is WaysContainer(Of CircuitOM) Then
            triple_tester = (idx + offset) Mod 3
        End If
        If result IsNot Nothing Then Return result
        If triple_tester = 0 Then Return Nothing
        If idx > 0 Then idx -= 1
        If triple_tester > 0 Then triple_tester -= 1
        result = _actual_store(idx + offset)
        If result IsNot Nothing Then
            Select Case result.Phase
                Case Phase.L1, Phase.L2, Phase.L3, Phase.L1L2L3
                    Return result
                Case Else
                    Return Nothing
            End Select
        End If
        If triple_tester = 0 Then Return Nothing
        If idx > 0 Then idx -= 1
        If triple_tester > 0 Then triple_tester -= 1
        result = _actual_store(idx + offset)
        If result IsNot Nothing Then
            Select Case result.Phase
                Case Phase.L1, Phase.L2, Phase.L3, Phase.L1L2L3
                    Return result
                Case Else
                    Return Nothing
            End Select
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Takes the circuit behind each non-null member through its late-bound ref; a feeder
    ''' contributes its owning group instead, so a group appears once per feeder it holds.
    ''' </summary>
    Protected Overloads Shared Sub _items_to_list(_vdgroup As MiviTro.Professional.vdPrimaries.vdGroup, _list As List(Of CircuitOM))
        Dim _circuit As CircuitOM
        For Each given As Object In _vdgroup
            If given Is Nothing Then Continue For
            _circuit = given.ref
            If TypeOf _circuit IsNot FeederOM Then
                'just keep it no need to bother
                _list.Add(_circuit)
            Else
                'keep the group
                _list.Add(CType(_circuit.Group, CircuitOM))
            End If
        Next

    End Sub

    Public Shared Function _store_vdgroup(group As GroupOM) As List(Of CircuitOM)
        Return Nothing
    End Function

End Class
End Namespace ' namespace PelmeRa.Groups
