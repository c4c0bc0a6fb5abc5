''' <summary>
''' Guide to choosing the type of an RCD by the residual current the load can produce (types AC, A,
''' F and B, IEC 60755 / IEC 62423): each type, what it detects and where it is used.
''' </summary>
Public Class RCDClassTypeGuide
    Inherits Form

    ''' <summary>
    ''' Rows are read-only, and users cannot add or delete them. AllCells row sizing works with the
    ''' WrapMode set in New, so a row with long text grows taller instead of being cut off.
    ''' </summary>
    Private ReadOnly _grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells,
        .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    ''' <summary>
    ''' AcceptButton and CancelButton both point at this button, so Enter and Esc run the same Click
    ''' handler that closes the guide.
    ''' </summary>
    Private WithEvents _close As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "RCD type guide"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(760, 360)
        _grid.Columns.Add("Type", "Type")
        _grid.Columns.Add("Detects", "Trips on residual current that is")
        _grid.Columns.Add("Use", "Typical use")
        ' The other two columns keep the default FillWeight of 100, so the Type column gets about
        ' 15/215 of the width, roughly 7%.
        _grid.Columns(0).FillWeight = 15
        _grid.Columns(0).DefaultCellStyle.Font = New Font(_grid.Font, FontStyle.Bold)
        _grid.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        _grid.Rows.Add("AC", "sinusoidal alternating", "Fixed resistive, capacitive and inductive loads with no electronics (heaters, lamps without electronic drivers).")
        _grid.Rows.Add("A", "as AC, and pulsating direct (with up to 6 mA smooth DC)", "Single-phase loads with electronics: IT equipment, LED drivers, induction hobs, appliances with rectifiers; the usual choice for socket circuits.")
        _grid.Rows.Add("F", "as A, and composite of mixed frequencies (with up to 10 mA smooth DC)", "Single-phase frequency-controlled loads: washing machines, heat pumps, air conditioners with inverters.")
        _grid.Rows.Add("B", "as F, and smooth direct, and alternating up to 1 kHz", "Three-phase frequency converters, EV charging points without their own DC fault detection, PV inverters without simple separation, medical equipment.")
        ' This row has blank Type and Detects cells and holds a note, not a fifth type.
        _grid.Rows.Add("", "", "An RCD upstream of a type B RCD must itself be type B (or the downstream equipment must not produce smooth DC residual current).")
        ' The grid is added before the button because WinForms docks from the end of the
        ' collection. The button takes the bottom strip first, and the fill grid gets what is
        ' left.
        Controls.Add(_grid)
        Controls.Add(_close)
        AcceptButton = _close
        CancelButton = _close
    End Sub

    Private Sub _close_Click(sender As Object, e As EventArgs) Handles _close.Click
        Close()
    End Sub
End Class
