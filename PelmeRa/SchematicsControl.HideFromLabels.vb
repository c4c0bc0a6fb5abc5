Partial Public Class SchematicsControl

    ''' <summary>
    ''' Hides the From labels of the receiver that _shape draws. A receiver hides its From labels
    ''' all together, so the index range only names the label the menu was opened on.
    ''' </summary>
    Public Sub _schematics_hide_db_from_label(_shape As Object, _from_index As Integer, _to_index As Integer)
        Dim _receiver = TryCast(_shape, VDFTypes.Receiver)
        If _receiver Is Nothing OrElse _from_index < 0 OrElse _to_index < _from_index Then Return
        ' ref is the circuit the receiver draws.
        Dim _circuit = TryCast(_receiver.ref, Primitives.CircuitOM)
        If _circuit IsNot Nothing Then _ptr_root.ShowHideFromLabel(_circuit, False)
    End Sub

    ''' <summary>Hides every From label of the circuit's receiver.</summary>
    Public Sub _schematics_hide_db_from_receiver(_circuit As Primitives.CircuitOM)
        _ptr_root.ShowHideFromLabel(_circuit, False)
    End Sub

    ''' <summary>
    ''' Once a label menu closes, the label it was opened on is no longer marked as hovered; the
    ''' next mouse move marks whatever label is under the cursor then.
    ''' </summary>
    Public Sub _zero_description_timer(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosedEventArgs)
        RootContainer._hovered_label = Nothing
        If ActiveDoc IsNot Nothing Then ActiveDoc.Redraw(False)
    End Sub

End Class
