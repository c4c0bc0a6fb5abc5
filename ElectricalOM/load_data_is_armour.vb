''' <summary>
''' Holds armour resistance tables by conductor size for round-wire and strip armour and turns them
''' into per-size armour values on a cable record. SetISArmour reads the record's
''' armourCoefficientR, divides 1000 times it by each resistance, and stores one size-keyed table
''' for each core count, with five-core cables reusing the four-core column.
''' </summary>
Module load_data_is_armour

    ''' <summary>
    ''' Every resistance array is read by index against this list, so each array needs at least
    ''' these 19 entries, in the same size order.
    ''' </summary>
    Private ReadOnly Sizes As Double() = {1.5, 2.5, 4, 6, 10, 16, 25, 35, 50, 70, 95, 120, 150, 185, 240, 300, 400, 500, 630}

    Public ReadOnly IS7098RoundWire As ArmourResistance = New ArmourResistance With {
            .TwoCore = {6.71, 6.07, 5.45, 4.91, 4.25, 3.57, 3.0, 2.88, 2.47, 2.15, 1.53, 1.38, 1.26, 1.14, 0.791, 0.726, 0.627, 0.421, 0.376},
            .ThreeCore = {6.35, 5.73, 5.14, 4.63, 3.99, 2.89, 2.68, 2.52, 2.2, 1.49, 1.31, 1.17, 1.05, 0.767, 0.675, 0.619, 0.428, 0.379, 0.264},
            .FourCore = {5.82, 5.24, 4.69, 4.21, 3.62, 2.62, 2.29, 2.12, 1.93, 1.24, 1.12, 1.01, 0.737, 0.652, 0.59, 0.409, 0.377, 0.245, 0.214}}

    ''' <summary>
    ''' Zero entries mark sizes below 16 mm² that have no value for this armour type; SetISArmour
    ''' skips them.
    ''' </summary>
    Public ReadOnly IS7098Strip4Core As ArmourResistance = New ArmourResistance With {
            .TwoCore = {0, 0, 0, 0, 0, 4.32, 3.78, 3.49, 3.18, 2.59, 2.34, 2.11, 1.95, 1.72, 1.55, 1.37, 1.26, 1.04, 0.91},
            .ThreeCore = {0, 0, 0, 0, 0, 4.32, 3.78, 3.49, 3.18, 2.59, 2.34, 2.11, 1.95, 1.72, 1.55, 1.37, 1.26, 1.04, 0.91},
            .FourCore = {0, 0, 0, 0, 0, 4.32, 3.78, 3.49, 3.18, 2.59, 2.34, 2.11, 1.95, 1.72, 1.55, 1.37, 1.26, 1.04, 0.91}}


    Public ReadOnly IS1554RoundWire As ArmourResistance = New ArmourResistance With {
            .TwoCore = {6.37, 5.54, 4.83, 4.4, 3.86, 2.85, 2.77, 2.67, 2.26, 2.04, 1.41, 1.3, 1.19, 1.08, 0.749, 0.684, 0.464, 0.397, 0.274},
            .ThreeCore = {6.02, 5.22, 4.54, 4.14, 3.62, 2.67, 2.49, 2.35, 2.03, 1.41, 1.22, 1.11, 1.0, 0.733, 0.642, 0.586, 0.408, 0.359, 0.248},
            .FourCore = {5.52, 4.77, 4.14, 3.76, 2.84, 2.42, 2.14, 1.99, 1.39, 1.18, 1.05, 0.962, 0.703, 0.623, 0.563, 0.389, 0.361, 0.233, 0.203}}

    Public Sub SetISArmour(ch As Hashtable, resistances As ArmourResistance)
        ' The coefficient must already be on the record before this is called.
        Dim r = CDbl(ch("armourCoefficientR"))

        For Each item In {("armourSections2core", resistances.TwoCore),
                          ("armourSections3core", resistances.ThreeCore),
                          ("armourSections4core", resistances.FourCore),
                          ("armourSections5core", resistances.FourCore)}
            Dim ch2 As New Hashtable
            For i = 0 To Sizes.Length - 1
                ' Skipping zero resistances avoids dividing by zero, so those sizes are left out
                ' of the table.
                If item.Item2(i) > 0 Then
                    ' The value is r × 1000 / resistance, rounded to one decimal, so r = 1 with
                    ' 6.71 for 1.5 mm² two-core gives 149.0.
                    ch2.Add(Sizes(i), Math.Round(r * 1000 / item.Item2(i), 1))
                End If
            Next
            ' Assigning by index replaces any table already stored under that key, so repeated
            ' calls do not throw.
            ch(item.Item1) = ch2
        Next
    End Sub

    Public Class ArmourResistance
        Public TwoCore As Double()
        Public ThreeCore As Double()
        Public FourCore As Double()
    End Class
End Module
