' Dialog for editing the properties of one plan symbol (Fig) or of several at once (Figs) within
' Plan. On Load it builds tabs from sub-panels: a circuit panel always, a wiring panel when wires
' are involved, and general and label panels when other symbols are involved; tabs that do not
' apply are removed. For a single symbol the panels are filled from its current values, while for
' a list they are not filled. OK runs setProperties on the target or targets between two
' UnderSaveUndoAction calls, then refreshes the property grid and redraws the active document.
Imports CustomVDFObjects

Public Class SymbolProperties
    ''' <summary>
    ''' Fig is set when a single symbol is edited and Figs when a selection is edited; Load and OK
    ''' both test these to choose the mode.
    ''' </summary>
    Friend Plan As PlanDesign
    Friend Fig As Plan.BaseSymbol
    Friend Figs As List(Of Plan.BaseSymbol)
    ''' <summary>
    ''' The panel fields are created only in Load and only when relevant, so each may still be
    ''' Nothing afterwards; setProperties relies on wir existing for wires and on sgen and slp
    ''' existing together for other symbols.
    ''' </summary>
    Private sgen As SymbolGeneralProperties
    Private scir As SymbolCircuitProperties
    Private wir As WiringProperties
    Private slp As SymbolLabelProperties
    ''' <summary>
    ''' applies the values of the current form to the given symbol ...
    ''' </summary>
    Public Sub setProperties(b As Plan.BaseSymbol)
        ' Wires are checked first, so a WireLine never takes the general or label values even when
        ' sgen exists in a mixed selection.
        If TypeOf (b) Is Plan.WireLine Then
            Dim wire As Plan.WireLine = b
            wire.CurvedWiring = wir.CheckBoxCurved.Checked
            wire.Elevation = wir.NumericUpDownElevation.Value
            wire.EndLength = wir.NumericUpDownEndExtraLength.Value
            wire.StartLength = wir.NumericUpDownExtraLengthStart.Value
            ' When Fig is Nothing (multi-edit), an unselected combo (index -1) or an empty text
            ' box means "leave unchanged". When Fig is set, the value is always written, even if
            ' it is -1 or empty.
            If wir.ComboBoxEndDir.SelectedIndex >= 0 Or Fig IsNot Nothing Then wire.EndDirection = wir.ComboBoxEndDir.SelectedIndex
            If wir.ComboBoxStartDir.SelectedIndex >= 0 Or Fig IsNot Nothing Then wire.StartDirection = wir.ComboBoxStartDir.SelectedIndex
            wire.UseArrowAtEnd = wir.CheckBoxUseArrowAtEnd.Checked
            If wir.TextBoxArrowText.Text.Length > 0 Or Fig IsNot Nothing Then wire.ArrowText = wir.TextBoxArrowText.Text
            wire.ExtraLength = wir.NumericUpDownArrowExtraLength.Value
            wire.SymbolAtEnd = wir.CheckBoxSymbolAtTheEnd.Checked
        ElseIf sgen IsNot Nothing Then
            If sgen.TextBoxPrefix.Text.Length > 0 Or Fig IsNot Nothing Then b.LabelGeneral = sgen.TextBoxPrefix.Text
            ' In multi-edit, an Indeterminate checkbox stands for "keep each symbol's own value";
            ' only a definite Checked or Unchecked state is applied.
            If slp.CheckBoxShowPrefix.CheckState <> CheckState.Indeterminate Or Fig IsNot Nothing Then b.ShowCircuitPrefix = slp.CheckBoxShowPrefix.Checked
            If slp.CheckBoxWay.CheckState <> CheckState.Indeterminate Or Fig IsNot Nothing Then b.ShowWay = slp.CheckBoxWay.Checked
            If slp.CheckBoxFeeder.CheckState <> CheckState.Indeterminate Or Fig IsNot Nothing Then b.ShowFeeder = slp.CheckBoxFeeder.Checked
            b.Elevation = sgen.NumericUpDownElevation.Value
            b.InstallationPoints = sgen.NumericUpDownInstallPoints.Value
        End If
        ' Update runs for every symbol, including one that matched neither branch.
        b.Update()
    End Sub
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' The True call before the edits and the False call after them, both with the same label,
        ' bracket all changes from this dialog.
        UnderSaveUndoAction(Plan, True, "Symbol properties")
        ' A single Fig takes priority; Figs is used only when Fig is Nothing.
        If Fig Is Nothing Then
            If Figs IsNot Nothing Then
                For Each b In Figs
                    setProperties(b)
                Next
            End If
        Else
            setProperties(Fig)
        End If
        UnderSaveUndoAction(Plan, False, "Symbol properties")
        Plan.PropertyGrid.Refresh()
        Plan.ActiveDoc.Redraw(True)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SymbolProperties_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Fig IsNot Nothing OrElse Figs IsNot Nothing Then
            scir = New SymbolCircuitProperties(Plan)
            scir.ButtonSelect.Visible = False
            scir.CheckBoxAutoCreateCircuit.Visible = False
            scir.CheckBoxAutoSelect.Visible = False
            TabPage2.Controls.Add(scir)
            scir.PopulateCircuits()
            scir.Dock = DockStyle.Top
            ' In multi-edit, the scan decides which tabs are needed. A list with two wires and one
            ' lamp symbol sets both flags, so the wiring, general and label tabs all stay.
            If Figs IsNot Nothing AndAlso Figs.Count > 0 Then
                '---check if there are some wiring and symbols in the same list...
                Dim bwire = False
                Dim bsymbol As Boolean = False
                Dim last As String = Figs(0).NodeName
                For Each f In Figs
                    If TypeOf (f) Is Plan.WireLine Then
                        bwire = True
                    Else
                        bsymbol = True
                    End If
                    If f.NodeName <> f.NodeName AndAlso bsymbol And bwire Then
                        Exit For
                    End If
                Next
                If bwire Then
                    wir = New WiringProperties(Plan)
                    TabPage3.Controls.Add(wir)
                Else
                    TabControl1.TabPages.Remove(TabPage3)
                End If
                If bsymbol Then
                    sgen = New SymbolGeneralProperties(Plan)
                    TabPage1.Controls.Add(sgen)
                    slp = New SymbolLabelProperties(Plan)
                    TabPage1.Controls.Add(slp)
                    ' Stacks the label panel under the general panel with a 5 pixel gap. If sgen
                    ' has Top 0 and Height 120, slp gets Top 125.
                    slp.Top = sgen.Top + sgen.Height + 5
                Else
                    TabControl1.TabPages.Remove(TabPage1)
                End If
                ' The circuit panel is initialized only from the first item in the list.
                scir.SetElement(Figs(0))
            ElseIf Fig IsNot Nothing Then
                If TypeOf (Fig) Is Plan.WireLine Then
                    wir = New WiringProperties(Plan)
                    TabPage3.Controls.Add(wir)
                    wir.Dock = DockStyle.Top
                    Dim w As Plan.WireLine = Fig
                    wir.CheckBoxCurved.Checked = w.CurvedWiring
                    wir.NumericUpDownElevation.Value = w.Elevation
                    wir.NumericUpDownEndExtraLength.Value = w.EndLength
                    wir.NumericUpDownExtraLengthStart.Value = w.StartLength
                    ' The stored direction is used directly as the combo index, so the item order
                    ' in the combo must match the direction numbering that setProperties writes
                    ' back.
                    wir.ComboBoxEndDir.SelectedIndex = w.EndDirection
                    wir.ComboBoxStartDir.SelectedIndex = w.StartDirection
                    wir.CheckBoxUseArrowAtEnd.Checked = w.UseArrowAtEnd
                    wir.TextBoxArrowText.Text = w.ArrowText
                    wir.NumericUpDownArrowExtraLength.Value = w.ExtraLength
                    wir.CheckBoxSymbolAtTheEnd.Checked = w.SymbolAtEnd
                    wir.TextBoxPrefix.Text = w.LabelGeneral
                    ''--- check if the wire is attached to a symbol...
                    If w.EndSymbol IsNot Nothing Then wir.NumericUpDownEndExtraLength.Enabled = False 'no extra lengths if we have a symbol at the extremities
                    ' The start length is locked the same way when a symbol is attached at the
                    ' start.
                    If w.StartSymbol IsNot Nothing Then wir.NumericUpDownExtraLengthStart.Enabled = False
                    ' Editing a wire leaves sgen as Nothing, so only wiring values are applied.
                    TabControl1.TabPages.Remove(TabPage1)
                ElseIf TypeOf (Fig) Is Plan.GeneralSymbol Then
                    ''--- create the general tab for the symbol
                    sgen = New SymbolGeneralProperties(Plan)
                    TabPage1.Controls.Add(sgen)
                    ''------ put values
                    sgen.TextBoxPrefix.Text = CType(Fig, Plan.GeneralSymbol).LabelGeneral
                    sgen.NumericUpDownElevation.Value = Fig.Elevation
                    sgen.NumericUpDownInstallPoints.Value = Fig.InstallationPoints
                    slp = New SymbolLabelProperties(Plan)
                    ' On this single-symbol path, the checkboxes are then loaded with the symbol's
                    ' current flags.
                    slp.SetTwoChecks()
                    slp.CheckBoxShowPrefix.Checked = CType(Fig, Plan.GeneralSymbol).ShowCircuitPrefix
                    slp.CheckBoxFeeder.Checked = CType(Fig, Plan.GeneralSymbol).ShowFeeder
                    slp.CheckBoxWay.Checked = CType(Fig, Plan.GeneralSymbol).ShowWay
                    TabPage1.Controls.Add(slp)
                    slp.Top = sgen.Top + sgen.Height + 5
                    ' A Fig that is neither a WireLine nor a GeneralSymbol keeps both tabs
                    ' unfilled, and on OK it only gets Update.
                    TabControl1.TabPages.Remove(TabPage3)
                End If
                scir.SetElement(Fig)
            End If
        End If
        ' The label group box of the wiring panel is hidden in every mode where that panel exists.
        If wir IsNot Nothing Then
            wir.GroupBoxLabel.Visible = False
        End If
    End Sub
End Class
