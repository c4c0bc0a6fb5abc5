Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports CustomVDFObjects.Plan
Imports System.ComponentModel

''' <summary>
''' Property-grid wrapper for a frame figure. Beyond the base item, it only hides Figure from the
''' grid.
''' </summary>
Public Class FrameFigure
    Inherits BasePropertyFigureItem

    ''' <summary>
    ''' Instanciates a FrameFigure object out of figure "f"
    ''' </summary>
    ''' <param name="f">The figure base</param>
    Public Sub New(ByVal f As vdFigure)
        _fig = f
    End Sub

<Browsable(False)> _
Public Overrides ReadOnly Property Figure() As vdFigure
        Get
            Return MyBase.Figure
        End Get
    End Property

End Class
