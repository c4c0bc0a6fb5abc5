Imports DevExpress.XtraNavBar
Imports ElectricalOMCommon.DrawingFunctions

Public Class SymbolArrayProperties

    Private _Plan As PlanDesign
    Public Sub New(p As PlanDesign)
        InitializeComponent()
        _Plan = p
    End Sub

    ''' <summary>
    ''' Se activa el cambio del eje X del array de elementos.
    ''' </summary>
    Private Sub NumericUpDownX_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownX.ValueChanged
        ' Designer Minimum of 1 keeps at least one copy across.
        ACTION_RECTARRAY_X = NumericUpDownX.Value
    End Sub

    ''' <summary>
    ''' Se activa el cambio del eje Y del array de elementos.
    ''' </summary>
    Private Sub NumericUpDownY_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownY.ValueChanged
        ' Same minimum of 1 applies down.
        ACTION_RECTARRAY_Y = NumericUpDownY.Value
    End Sub

    ''' <summary>
    ''' Función que activa o desactiva la opcíón de mostrar el cableado durante la ejecución del array
    ''' </summary>
    Friend Sub CheckBoxWiring_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxWiring.CheckedChanged
        ' The main window's wiring-properties group shows only while Wiring is checked.
        _Plan.NavBarGroupWireProperites.Visible = CheckBoxWiring.Checked
        ' Expanding alongside showing opens its contents as soon as it appears.
        _Plan.NavBarGroupWireProperites.Expanded = CheckBoxWiring.Checked
    End Sub

End Class
