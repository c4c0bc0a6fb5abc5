' Describes a candidate way position for a circuit and renders it as text: an add-at-end choice, a
' spare's own text, or a way number followed by its phase.
Imports ElectricalOMCommon.Elements
Imports PelmeRa.VDFTypes

Namespace Groups

Public Class WayInformation
    Public _spare As ElectricalOMCommon.element
    Public _index As Integer
    Public _single_ph As Boolean
    Public _phase As Phase
    Public _single_phase_asking_for_possition As Boolean
    Public _end_swb As Boolean = False

    Public Sub New(_index As Integer, _single_ph As Boolean, _phase As Phase, _single_phase_asking_for_possition As Boolean, _spare As ElectricalOMCommon.element)
        Me._index = _index
        Me._single_ph = _single_ph
        Me._phase = _phase
        Me._single_phase_asking_for_possition = _single_phase_asking_for_possition
        Me._spare = _spare
    End Sub

    ''' <summary>
    ''' When a spare is set its next_way replaces the given way text; ToString reaches this only
    ''' with no spare set.
    ''' </summary>
    Protected Function _single_phase_string(_way_string As String) As String
        If _spare IsNot Nothing Then
            Return _spare.next_way.ToString & "." & ElectricalOMCommon.element._string_from_phase(_phase)
        End If
        Return _way_string.ToString & "." & ElectricalOMCommon.element._string_from_phase(_phase)
    End Function

    ''' <summary>
    ''' Always formats the phase as L1L2L3, whatever _phase holds.
    ''' </summary>
    Protected Function _three_phase_string(_way_string As String) As String
        If _spare IsNot Nothing Then
            Return _spare.next_way.ToString & "." & ElectricalOMCommon.element._string_from_phase(Phase.L1L2L3)
        End If
        Return _way_string.ToString & "." & ElectricalOMCommon.element._string_from_phase(Phase.L1L2L3)
    End Function
    Public Overrides Function ToString() As String
        ' Adding at the end outranks a spare; with neither set the way and phase are shown.
        If _end_swb Then
            Return "Add to end"
        ElseIf _spare IsNot Nothing Then
            Return _spare.Text
        End If
        ' For index 4 on a single-phase way the text is 4 and a dot, followed by the phase string
        ' of _phase.
        If _single_ph Then
            Return _single_phase_string(_index.ToString)
        End If
        Return _three_phase_string(_index.ToString)
    End Function

End Class

End Namespace ' namespace PelmeRa.Groups
