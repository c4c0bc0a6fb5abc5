Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form


    Private Sub RelayCurves_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Location is in the parent's coordinates: 6 px right of the panel and 50 px below its
        ' top, so a panel with Right 400 and Top 100 puts the button at (406, 150). It is set once
        ' here and does not follow later panel moves.
        ButtonRelayCurves = New Button With {.Text = "Relay details...", .Size = New Size(110, 23), .Location = New Point(PanelRelay.Right + 6, PanelRelay.Top + 50)}
        ButtonRelayCurves.UseVisualStyleBackColor = True

        ' The button goes on the panel's parent, not inside the panel, so it sits beside it.
        ' PanelRelay must already have a parent when Load runs.
        PanelRelay.Parent.Controls.Add(ButtonRelayCurves)
        ' Matches the panel's visibility at load time.
        ButtonRelayCurves.Visible = PanelRelay.Visible

        ' Runs ju on every visibility change of the panel.
        AddHandler PanelRelay.VisibleChanged, Sub() ju()
        AddHandler ButtonRelayCurves.Click, AddressOf ButtonRelayCurves_Click


    End Sub

    ' The relay-details button shows and hides with the relay panel.
    Private Sub ju()
        ButtonRelayCurves.Visible = PanelRelay.Visible
    End Sub

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths


    ''' <summary>
    ''' A device binder resolves to its family binder, and a family binder is returned as is.
    ''' Anything else, including Nothing, gives Nothing, so callers must check the result.
    ''' </summary>
    Private Function RelayFamilyBinder() As DeviceFamelyXBinder
        If TypeOf _x Is DeviceInXBinder Then
            Return CType(_x, DeviceInXBinder).DeviceFamelyXBinder
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            Return CType(_x, DeviceFamelyXBinder)
        Else
            Return Nothing
        End If
    End Function
End Class
