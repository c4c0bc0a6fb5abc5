' Builds a wire object from the settings shown on this form and keeps the wire symbol and curve
' preference. getWire clones the given insert and polyline, then passes them to a new WireLine
' together with the checkbox, text and numeric values and the two direction choices. A symbol
' block is chosen through the plan's symbols library dialog and stored in the picture box Tag,
' which Block reads back. The curved-wire checkbox is loaded from the registry in the constructor
' and saved back whenever it changes.
Imports System.Drawing.Drawing2D
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Public Class WiringProperties
    Friend _Plan As PlanDesign
    Public SymbolsLibraryDialog As SymbolsLibrary

    Public Function getWire(ByVal ins As vdInsert, ByVal txt As vdMText, ByVal pl As vdPolyline, ByVal GroupName As String) As CustomVDFObjects.Plan.WireLine
        ' The wire gets its own copies of the insert and polyline, while txt is passed as given.
        pl = pl.Clone(Nothing)
        ins = ins.Clone(Nothing)

        Return New CustomVDFObjects.Plan.WireLine(_Plan.ActiveDoc, ins, txt, pl, GroupName, CheckBoxSymbolAtTheEnd.Checked, CheckBoxUseArrowAtEnd.Checked, TextBoxArrowText.Text, NumericUpDownArrowExtraLength.Value, NumericUpDownElevation.Value, NumericUpDownExtraLengthStart.Value, getStartDir, NumericUpDownEndExtraLength.Value, getEndDir)
    End Function

    Public Sub New(p As PlanDesign)

        ' This call is required by the designer.
        InitializeComponent()
        _Plan = p
        SymbolsLibraryDialog = p.SymbolsLibrary

        ' Index 0 selects Up in getStartDir and getEndDir.
        ComboBoxStartDir.SelectedIndex = 0
        ComboBoxEndDir.SelectedIndex = 0

        ' If the stored value differs from the current check state, CheckedChanged fires and
        ' writes the same value back to the registry.
        CheckBoxCurved.Checked = getPlan_wire_curveFromRegistry()
    End Sub

    Friend Function getStartDir() As CustomVDFObjects.Plan.WireLine.EnumWireDirection
        ' Only index 1 gives Down; any other index, including -1 when nothing is selected, gives
        ' Up.
        If ComboBoxStartDir.SelectedIndex = 1 Then
            Return CustomVDFObjects.Plan.WireLine.EnumWireDirection.Down
        Else
            Return CustomVDFObjects.Plan.WireLine.EnumWireDirection.Up
        End If
    End Function

    Friend Function getEndDir() As CustomVDFObjects.Plan.WireLine.EnumWireDirection
        If ComboBoxEndDir.SelectedIndex = 1 Then
            Return CustomVDFObjects.Plan.WireLine.EnumWireDirection.Down
        Else
            Return CustomVDFObjects.Plan.WireLine.EnumWireDirection.Up
        End If
    End Function

    Private Sub CheckBoxConductorPhasesSymbol_CheckedChanged(sender As Object, e As EventArgs)
        ' No block is chosen yet but the label group is enabled, so the symbol dialog opens as if
        ' the picture box had been clicked.
        If Block Is Nothing AndAlso GroupBoxLabel.Enabled Then 'did not chooses symbol but enabled panel
            PictureBoxSymbol_Click(Nothing, Nothing)
        End If
    End Sub

    Public ReadOnly Property Block As vdBlock
        Get
            ' Tag holds a block only after the dialog returned OK; anything else yields Nothing.
            If TypeOf PictureBoxSymbol.Tag Is vdBlock Then Return PictureBoxSymbol.Tag
            Return Nothing
        End Get
    End Property

    Private Sub PictureBoxSymbol_Click(sender As Object, e As EventArgs) Handles PictureBoxSymbol.Click
        SymbolsLibraryDialog.SymbolsLibraryControl1.ComboBox1.SelectedItem = Nothing
        SymbolsLibraryDialog.SymbolsLibraryControl1.LoadSymbols()
        SymbolsLibraryDialog.SymbolsLibraryControl1.SelectionCategory = "Wiring"
        ' On cancel, Image and Tag keep the previous symbol.
        If SymbolsLibraryDialog.ShowDialog() = DialogResult.OK Then
            PictureBoxSymbol.Image = SymbolsLibraryDialog.selectedImage
            PictureBoxSymbol.Tag = SymbolsLibraryDialog.selectedBlock
        End If
    End Sub

    Private Sub ButtonClearSymbol_Click(sender As Object, e As EventArgs) Handles ButtonClearSymbol.Click
        PictureBoxSymbol.Image = Nothing
        PictureBoxSymbol.Tag = Nothing
    End Sub

    Private Sub CheckBoxCurved_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCurved.CheckedChanged
        Try
            Dim key As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            ' The value is stored as the text "True" or "False", which CBool reads back later; any
            ' registry error is swallowed, so the setting simply isn't saved.
            key.SetValue("plan_wire_curve", CheckBoxCurved.Checked.ToString)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Function getPlan_wire_curveFromRegistry() As Boolean
        Try
            Dim key As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            If key.GetValue("plan_wire_curve") IsNot Nothing Then
                ' A missing value or any exception, such as text CBool cannot convert, gives
                ' False.
                Return CBool(key.GetValue("plan_wire_curve"))
            Else
                Return False
            End If
        Catch ex As Exception
        End Try

        Return False
    End Function
End Class
