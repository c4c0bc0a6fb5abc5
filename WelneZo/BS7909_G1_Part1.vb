' UI class that loads seven Part 1 text values from a BS7909_G1 certificate into text boxes in
' Init and writes the box text back in Save, keeping the certificate in _cert between those calls.
Imports ElectricalOMCommon

Public Class BS7909_G1_Part1
    Public _cert As BS7909_G1
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub Close()
        _cert = Nothing
    End Sub

    ''' <summary>
    ''' Init must run before Save, and again after Close, because Save writes through _cert.
    ''' </summary>
    Public Sub Init(_c As BS7909_G1)
        _cert = _c
        txtEvent.Text = _cert.G1_Part1_Event
        txtVenueName.Text = _cert.G1_Part1_Venue_Name
        txtSubsection.Text = _cert.G1_Part1_Subsection
        txtIfYes.Text = _cert.G1_Part1_Subsection_If_Yes
        txtSupply.Text = _cert.G1_Part1_Supply
        txtMaxDemand.Text = _cert.G1_Part1_Max_Demand
        txtDistSchematic.Text = _cert.G1_Part1_Distribution_Schematic
    End Sub

    Public Sub Save()
        _cert.G1_Part1_Event = txtEvent.Text
        _cert.G1_Part1_Venue_Name = txtVenueName.Text
        _cert.G1_Part1_Subsection = txtSubsection.Text
        _cert.G1_Part1_Subsection_If_Yes = txtIfYes.Text
        _cert.G1_Part1_Supply = txtSupply.Text
        _cert.G1_Part1_Max_Demand = txtMaxDemand.Text
        _cert.G1_Part1_Distribution_Schematic = txtDistSchematic.Text
    End Sub
End Class
