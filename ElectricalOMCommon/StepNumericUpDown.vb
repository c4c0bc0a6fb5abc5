Imports System.Windows.Forms
''' <summary>
''' A value box that moves between the device's fixed setting values — hand it a
''' <see cref="RelayValueSet"/> and its up/down buttons walk the set, so it shows
''' only the values the device offers; without one, it steps as a normal box.
''' </summary>
Public Class StepNumericUpDown
    Inherits NumericUpDown

    ''' <summary>The device's fixed setting values; nothing, and the box is a normal one.</summary>
    Public Property ValueSet As RelayValueSet

    Public Overrides Sub UpButton()
        If _valueSet Is Nothing Then MyBase.UpButton() : Return
        ' The set's value is rounded and clamped before assignment, since Value throws outside
        ' Minimum..Maximum.
        Value = Within(_valueSet.NextUp(CDbl(Value)))
    End Sub

    Public Overrides Sub DownButton()
        If _valueSet Is Nothing Then MyBase.DownButton() : Return
        Value = Within(_valueSet.NextDown(CDbl(Value)))
    End Sub

    Protected Overrides Sub ValidateEditText()
        ' a typed setting is rounded to the nearest value the device offers
        MyBase.ValidateEditText()
        If _valueSet Is Nothing Then Return
        Dim nearest As Decimal = Within(_valueSet.Nearest(CDbl(Value)))
        If nearest <> Value Then Value = nearest
    End Sub

    Private Function Within(ByVal v As Double) As Decimal
        ' Rounds to DecimalPlaces (to even on ties), e.g. 0.125 with 2 places gives 0.12.
        Dim d As Decimal = Math.Round(CDec(v), DecimalPlaces)
        If d < Minimum Then Return Minimum
        If d > Maximum Then Return Maximum
        Return d
    End Function
End Class
