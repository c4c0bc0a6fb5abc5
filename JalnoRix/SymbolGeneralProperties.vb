' Panel holding general settings for a symbol placed on a PlanDesign: its category, a prefix, an
' install point count and an elevation. Assigning Category at once shows or hides the circuit
' combo boxes on the plan's scir panel. The constructor must store the plan before Category is
' first assigned, because the setter reaches through _Plan.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Render
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.ActionTools
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports System.Windows.Forms
Imports CADLibrary.Forms
Imports ElectricalOMCommon

Public Class SymbolGeneralProperties

    Friend _Plan As PlanDesign
    Friend SymbolCatalog As SymbolsLibrary
    ''' <summary>
    ''' The setter does not check whether the value changed, so assigning the same category still
    ''' refreshes the combo boxes.
    ''' </summary>
    Friend Property Category As String
        Get
            Return _cat
        End Get
        Set(value As String)
            _cat = value
            RefreshCategories()
        End Set
    End Property
    Private _cat As String = ""
    Public Shared FinalCircuitCategories

    ''' <summary>
    ''' There are three cases. Distribution Circuits shows only the distribution board list. A
    ''' category found in BaseSymbol.FinalCircuitCategories shows both the board list and the final
    ''' circuit list. Any other value, including the empty default, hides both.
    ''' </summary>
    Private Sub RefreshCategories()
        If Category = "Distribution Circuits" Then
            _Plan.scir.ComboBoxDBs.Visible = True
            _Plan.scir.ComboBoxFC.Visible = False
        ElseIf CustomVDFObjects.Plan.BaseSymbol.FinalCircuitCategories.Contains(Category) Then
            _Plan.scir.ComboBoxDBs.Visible = True
            _Plan.scir.ComboBoxFC.Visible = True
        Else
            _Plan.scir.ComboBoxDBs.Visible = False
            _Plan.scir.ComboBoxFC.Visible = False
        End If
    End Sub
    Public Sub New(ByVal p As PlanDesign)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _Plan = p
        SymbolCatalog = p.SymbolsLibrary
    End Sub

    Friend Sub ResetSettings()
        TextBoxPrefix.Text = ""
        NumericUpDownInstallPoints.Value = 1
        NumericUpDownElevation.Value = 0
    End Sub

End Class
