' Panel of label display options for symbols on a PlanDesign.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Render
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.ActionTools
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports System.Windows.Forms
Imports CADLibrary.Forms
Imports CustomVDFObjects
Imports ElectricalOMCommon
Public Class SymbolLabelProperties

    Friend _Plan As PlanDesign

    ''' <summary>
    ''' Switching ThreeState off before clearing removes the indeterminate option, so later clicks
    ''' on the feeder, prefix and way boxes cycle only between checked and unchecked.
    ''' </summary>
    Friend Sub SetTwoChecks()
        CheckBoxFeeder.ThreeState = False
        CheckBoxShowPrefix.ThreeState = False
        CheckBoxWay.ThreeState = False

        CheckBoxFeeder.CheckState = CheckState.Unchecked
        CheckBoxShowPrefix.CheckState = CheckState.Unchecked
        CheckBoxWay.CheckState = CheckState.Unchecked
    End Sub


    Public Sub New(ByVal p As PlanDesign)
        InitializeComponent()
        _Plan = p
    End Sub


End Class
