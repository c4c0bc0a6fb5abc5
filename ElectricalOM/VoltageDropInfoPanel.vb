Imports ElectricalOMCommon

''' <summary>
''' The voltage-drop tab of a project window: the selected circuit's or board's description and its
''' voltage drop in percent, the circuit's own, the part up to it from the supply, and the total,
''' per line L1, L2, L3 and as reported. The line captions follow the project's phase colours.
''' </summary>
Public Class VoltageDropInfoPanel
    Inherits UserControl

    Public _main As main
    Public _tabpage As TabPage

    Public TextBox As New TextBox With {.Dock = DockStyle.Top, .Multiline = True, .ReadOnly = True, .Height = 48}
    Private ReadOnly _grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    Public Sub New()
        _grid.Columns.Add("part", "")
        _grid.Columns.Add("L1", "L1")
        _grid.Columns.Add("L2", "L2")
        _grid.Columns.Add("L3", "L3")
        _grid.Columns.Add("report", "%")
        Me.Controls.Add(_grid)
        Me.Controls.Add(TextBox)
        setlang()
    End Sub

    Public Sub setlang()
        If lang = "_en" Then
            _grid.Columns("part").HeaderText = "Voltage drop (%)"
        Else
            _grid.Columns("part").HeaderText = "Πτώση τάσης (%)"
        End If
    End Sub

    ''' <summary>Colours the L1, L2, L3 captions as the scheme colours the phases.</summary>
    Public Sub SetColorScheme(scheme As Electrical2OMeditionFunctions.EnumColorScheme)
        Dim colors() As Color
        If scheme = Electrical2OMeditionFunctions.EnumColorScheme.RedYellowBlue Then
            colors = {Color.Red, Color.Goldenrod, Color.Blue}
        Else
            colors = {Color.Sienna, Color.Black, Color.Gray}
        End If
        _grid.EnableHeadersVisualStyles = False
        For i As Integer = 0 To 2
            _grid.Columns(i + 1).HeaderCell.Style.ForeColor = colors(i)
        Next
    End Sub

    ''' <summary>Shows the voltage drops of a circuit or board; any other node empties the table.</summary>
    Public Sub FillVDResults(node As Tree.TreeNode)
        _grid.Rows.Clear()
        Dim el As element = TryCast(node, element)
        If el Is Nothing Then Return
        TextBox.Text = el.Description
        Dim en As Boolean = (lang = "_en")
        _grid.Rows.Add(If(en, "Circuit", "Κύκλωμα"), el.VD_L1_CIRCUIT_REPORT, el.VD_L2_CIRCUIT_REPORT, el.VD_L3_CIRCUIT_REPORT, el.VD_CIRCUIT_REPORT)
        _grid.Rows.Add(If(en, "Up to the circuit", "Έως το κύκλωμα"), el.VD_L1_SUPPLY_REPORT, el.VD_L2_SUPPLY_REPORT, el.VD_L3_SUPPLY_REPORT, el.VD_SUPPLY_REPORT)
        _grid.Rows.Add(If(en, "Total", "Συνολική"), el.VD_L1_TOTAL_REPORT, el.VD_L2_TOTAL_REPORT, el.VD_L3_TOTAL_REPORT, el.VD_TOTAL_REPORT)
    End Sub
End Class
