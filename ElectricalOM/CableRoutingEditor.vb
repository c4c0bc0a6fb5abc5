' Shows a dialog that passes cable length, cross-section, existing routes and a feet flag to an
' embedded routing control on load, and reads the edited grid back as CableRoute objects. Callers
' set the Friend fields before showing the form, check DialogResult, then call getRoutes.
Imports System.Windows.Forms
Imports ElectricalOMCommon

Public Class CableRoutingEditor
    Friend csa, length As Double
    Friend Routes As List(Of CableRoute)
    Friend feet As Boolean
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CableRoutingEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load copies the fields into the control once, so values assigned after the form is shown
        ' never reach it.
        CableRoutingControl1.init(length, csa, Routes, feet)
    End Sub

    Private Sub CheckBoxEnable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEnable.CheckedChanged
        CableRoutingControl1.Enabled = CheckBoxEnable.Checked
        CheckBoxControlCables.Enabled = CheckBoxEnable.Checked
    End Sub

    Public Function getRoutes() As List(Of CableRoute)
        Dim gridRoutes As New List(Of CableRoute)
        For Each row As DataGridViewRow In CableRoutingControl1.dg.Rows
            If row IsNot Nothing AndAlso row.Index >= 0 Then
                Dim s1 As Double = 0
                ' TryParse leaves the value at 0 when the text fails to parse, so "abc" gives S1 =
                ' 0.
                Double.TryParse(row.Cells(1).Value.ToString, s1)
                Dim routeLength As Double = 0
                Double.TryParse(row.Cells(2).Value.ToString, routeLength)
                Dim multiplier As Double = 0
                Double.TryParse(row.Cells(3).Value.ToString, multiplier)
                ' Grid columns map in order: section, S1, length, multiplier, description, prefix;
                ' section, description and prefix are taken from the cell values as they stand.
                gridRoutes.Add(New CableRoute With {.Section = row.Cells(0).Value, .S1 = s1, .Length = routeLength, .Multiplier = multiplier, .Description = row.Cells(4).Value, .Prefix = row.Cells(5).Value})
            End If
        Next
        Return gridRoutes
    End Function
End Class
