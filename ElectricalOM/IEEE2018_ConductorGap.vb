''' <summary>
''' The typical conductor gaps of IEEE 1584-2018 by class of equipment, with the enclosure size of
''' each class. Clicking a gap returns it in Res (mm); Res stays Nothing if the dialog closes
''' without a click.
''' </summary>
Public Class IEEE2018_ConductorGap
    Inherits Form

    Friend Res As String

    Friend WithEvents TableLayoutPanel1 As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 3, .AutoScroll = True, .CellBorderStyle = TableLayoutPanelCellBorderStyle.Single}

    ' Equipment class, gap (mm), enclosure height × width × depth (mm).
    Private Shared ReadOnly Rows As String()() = {
        New String() {"15kV Switchgear", "152", "1143 × 762 × 762"},
        New String() {"15kV MCC", "152", "914.4 × 914.4 × 914.4"},
        New String() {"5kV Switchgear", "104", "914.4 × 914.4 × 914.4"},
        New String() {"5kV Switchgear", "104", "1143 × 762 × 762"},
        New String() {"5kV MCC", "104", "660.4 × 660.4 × 660.4"},
        New String() {"Low-voltage switchgear", "32", "508 × 508 × 508"},
        New String() {"Shallow low-voltage MCCs and panelboards", "25", "355.6 × 304.8 × ≤203.2"},
        New String() {"Deep low-voltage MCCs and panelboards", "25", "355.6 × 304.8 × >203.2"},
        New String() {"Cable junction box", "13", "355.6 × 304.8 × ≤203.2 or 508 × 508 × 508"}}

    Public Sub New()
        Text = "IEEE2018 - Conductor Gaps"
        ShowInTaskbar = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(620, 330)
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 45.0!))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20.0!))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35.0!))
        AddRow(New Label With {.Text = "Equipment Class"}, New Label With {.Text = "Gap (mm)"}, New Label With {.Text = "Enclosure size (mm)"})
        For Each r In Rows
            Dim link As New LinkLabel With {.Text = r(1), .Tag = r(1)}
            AddHandler link.LinkClicked, AddressOf Gap_LinkClicked
            AddRow(New Label With {.Text = r(0)}, link, New Label With {.Text = r(2)})
        Next
        Controls.Add(TableLayoutPanel1)
    End Sub

    Private Sub AddRow(c0 As Control, c1 As Control, c2 As Control)
        Dim row As Integer = TableLayoutPanel1.RowCount
        TableLayoutPanel1.RowCount = row + 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        For Each c As Control In {c0, c1, c2}
            c.AutoSize = True
            c.Margin = New Padding(4)
        Next
        TableLayoutPanel1.Controls.Add(c0, 0, row)
        TableLayoutPanel1.Controls.Add(c1, 1, row)
        TableLayoutPanel1.Controls.Add(c2, 2, row)
    End Sub

    Private Sub Gap_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' The Tag, not the Text, gives the returned value (mm).
        Res = CStr(DirectCast(sender, LinkLabel).Tag)
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
