' Toolstrip combo box whose mouse-wheel events are discarded unless its drop-down list is open.
Imports System.Windows.Forms
Public Class ComboboxNoScrollToolStrip
    Inherits System.Windows.Forms.ToolStripComboBox

    Sub New()
        MyBase.New()
        AddHandler MyBase.ComboBox.MouseWheel, AddressOf ComboBox_MouseWheel
    End Sub

    Protected Sub ComboBox_MouseWheel(sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not MyBase.DroppedDown Then
            ' Marking the event handled stops the closed box from changing its selection.
            DirectCast(e, HandledMouseEventArgs).Handled = True
        End If
    End Sub

End Class
