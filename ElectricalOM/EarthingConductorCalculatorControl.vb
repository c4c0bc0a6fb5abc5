' Switches four label captions to English when lang is "_en"; otherwise the labels keep their
' existing text.
Imports ElectricalOMCommon

Public Class EarthingConductorCalculatorControl

    Friend Sub SetLang()
        If lang = "_en" Then
            Label4.Text = "Protective conductors terminal"
            Label3.Text = "Protective conductors (cpc)"
            Label5.Text = "Earthing conductor"
            Label7.Text = "Means of Earthing"
        End If
    End Sub
End Class
