Imports ElectricalOMCommon

Partial Public Class main

#Region "schematic display of the selected circuit (tree context menu)"
    ''' <summary>The circuit drawn for the selected tree node, or Nothing.</summary>
    Private Function _selected_circuit_om() As CircuitOM
        If TreeView1.SelectedNode Is Nothing Then Return Nothing
        Return TryCast(TreeView1.SelectedNode.ExtendedTag, CircuitOM)
    End Function

    ''' <summary>"Restore to schematic": shows again the selected circuit hidden in normal mode.</summary>
    Private Sub restore_to_schematic(sender As Object, e As EventArgs)
        Dim circuit = _selected_circuit_om()
        If circuit Is Nothing Then Exit Sub
        _schematics_control._ptr_root._restore_to_schematic(circuit)
        is_save()
    End Sub

    ''' <summary>"Force display": shows the selected circuit of a compacted board.</summary>
    Private Sub forcedisplay(sender As Object, e As EventArgs)
        Dim circuit = _selected_circuit_om()
        If circuit Is Nothing Then Exit Sub
        _schematics_control._ptr_root._force_display_to_schematic(circuit)
        is_save()
    End Sub

    ''' <summary>"Force display" for the circuits of a multiple tree selection.</summary>
    Private Sub forcedisplay_multiple(circuits As List(Of CircuitOM))
        If circuits Is Nothing OrElse circuits.Count = 0 Then Exit Sub
        _schematics_control._ptr_root._force_display_to_schematic_multi(circuits)
        is_save()
    End Sub
#End Region

    ''' <summary>
    ''' Tells that the ring ties between the named switchboards are calculated only by the
    ''' advanced (network matrix) calculations, which are off.
    ''' </summary>
    Private Sub MostraMessaggioErrore(warning_names As String)
        If lang = "_en" Then
            MessageBox.Show("Ring ties (" & warning_names & ") are calculated only with the advanced calculations." & vbCrLf & "Enable the advanced calculations in the options.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        Else
            MessageBox.Show("Οι βρόχοι (" & warning_names & ") υπολογίζονται μόνο με τους προχωρημένους υπολογισμούς." & vbCrLf & "Ενεργοποιήστε τους προχωρημένους υπολογισμούς στις επιλογές.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub

End Class
