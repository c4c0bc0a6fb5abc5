''' <summary>
''' The meter tails of a supply: the two cable runs (cable code, installation method, length,
''' size) and the resistance and reactance each adds, three-phase and single-phase, with the
''' combo boxes of cables and the length field the supply editor fills. The supply editor copies
''' these values to and from the supply's meterTails* fields and adds R and X to the loop.
''' </summary>
Public Class MeterTails
    Inherits Form

    Public supply As ElectricalOMCommon.supply

    Public cableCode1 As String
    Public cableCode2 As String
    Public cablelength1 As Double
    Public cablelength2 As Double
    Public Method1 As String
    Public Method2 As String
    Public cableS1 As Double
    Public cableS2 As Double

    Public R1 As Double
    Public X1 As Double
    Public R2 As Double
    Public X2 As Double
    Public R1_1ph As Double
    Public X1_1ph As Double
    Public R2_1ph As Double
    Public X2_1ph As Double

    ''' <summary>Combo position to cable code (table cables only).</summary>
    Public MTCableCodes As New Hashtable
    ''' <summary>Cable code (or, for the aluminium service cables, the shown text) to combo position.</summary>
    Public MTCableCodesIndexes As New Hashtable
    ''' <summary>Cable code to its row in the cable table.</summary>
    Public MTCableRealIndexes As New Hashtable

    Public ComboBox1 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public ComboBox3 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public TextBox1 As New TextBox
    Public Label1 As New Label With {.AutoSize = True}

    Public Sub New()
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        ComboBox1.Width = 300
        ComboBox3.Width = 300
        panel.Controls.AddRange(New Control() {ComboBox1, ComboBox3, Label1, TextBox1})
        Me.Controls.Add(panel)
    End Sub
End Class
