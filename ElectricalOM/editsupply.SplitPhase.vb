' Adds a split-phase choice to the transformer phase combobox for a type-1, non-DC supply, and
' reshapes the form when that choice is picked. _loadSplitPhase must run first: it stores the
' original captions and width, offers the option, restores a saved selection and applies the UI.
' _offerSplitPhase adds or removes the fourth combobox item according to ComboBox4, and
' _applySplitPhaseUi relabels the fault-current boxes, recomputes fault values on a toggle and
' restores the stored texts.
Imports DevExpress.XtraReports.UI.XtraReport
Imports DevExpress.XtraSpreadsheet.Model
Imports ElectricalOM.ElectricalSplashScreen
Imports ElectricalOMCommon
Imports ElectricalOM.Electrical2OMeditionFunctions
Imports MathNet.Numerics
Imports System.Drawing.Drawing2D
Imports ElectricalOM.TextBoxNumeric


Partial Public Class editsupply
    Inherits System.Windows.Forms.Form

    Public WithEvents TextBoxIsc3ph As TextBox

    Public Function getVoltsForImaxLN() As Double
        If _splitPhaseSelected() Then
            ' In split phase the line-to-neutral voltage is half the L1-L2 value, so 240 V gives
            ' 120 V.
            getVoltsForImaxLN = NumericUpDown3.Value / 2
        Else
            getVoltsForImaxLN = getVoltsForImax()
        End If
    End Function

    Private Function _splitPhaseSelected() As Boolean
        ' Index 3 exists only after _offerSplitPhase has appended the split-phase item, so the
        ' count check comes before the selection test.
        Return supply IsNot Nothing AndAlso supply.type = 1 AndAlso Not supply._TransformerDC AndAlso
            ComboBoxPhase.Items.Count > 3 AndAlso ComboBoxPhase.SelectedIndex = 3
    End Function
    Private Function _splitPhaseOffered() As Boolean
        Return supply IsNot Nothing AndAlso supply.type = 1 AndAlso Not supply._TransformerDC AndAlso
            (ComboBox4.SelectedIndex = 3 OrElse ComboBox4.SelectedIndex = 4)
    End Function

    Private Sub _loadSplitPhase()
        If supply IsNot Nothing AndAlso supply.type = 1 AndAlso Not supply._TransformerDC Then
            ' _applySplitPhaseUi restores these captions when split phase is turned off. Capturing
            ' the width also makes _spIpWidth non-negative, and _applySplitPhaseUi does nothing
            ' until it is.
            _spIpWidth = GroupBoxIp.Width
            _spIpText = GroupBoxIp.Text
            _spIpnText = GroupBoxIpn.Text
            _spEfText = GroupBoxEF.Text
            _spLabel9Text = Label9.Text
            _spVoltsText = Label25.Text
            _offerSplitPhase()
            If supply._SplitPhase AndAlso ComboBoxPhase.Items.Count > 3 Then ComboBoxPhase.SelectedIndex = 3
            _applySplitPhaseUi()
        End If
    End Sub
    Private Sub _offerSplitPhase() 'add or remove split phase option to transformer phase combobox
        'offer additional split phase option, if short circuit option is unknown or  calculate
        If supply IsNot Nothing AndAlso supply.type = 1 AndAlso Not supply._TransformerDC Then
            If _splitPhaseOffered() Then
                If ComboBoxPhase.Items.Count = 3 Then
                    ComboBoxPhase.Items.Add(SplitPhaseItem)
                    ' The width is the text width plus the scroll bar width plus an 8-pixel
                    ' margin. The combobox only grows here and never shrinks.
                    Dim provideWidth As Integer = TextRenderer.MeasureText(SplitPhaseItem, ComboBoxPhase.Font).Width + SystemInformation.VerticalScrollBarWidth + 8
                    If ComboBoxPhase.Width < provideWidth Then ComboBoxPhase.Width = provideWidth
                End If
            ElseIf ComboBoxPhase.Items.Count > 3 Then
                ' The selection moves to index 0 first, so it never points at the item being
                ' removed.
                If ComboBoxPhase.SelectedIndex = 3 Then ComboBoxPhase.SelectedIndex = 0
                ComboBoxPhase.Items.RemoveAt(3)
            End If
        End If
    End Sub
    Private Sub _applySplitPhaseUi()
        If _spIpWidth < 0 Then Exit Sub
        Dim isSplitPhase As Boolean = _splitPhaseSelected()
        ' A negative _spApplied means nothing has been applied yet, so the first call does not
        ' count as a switch and loaded fault values stay as they are.
        Dim switchingSplitPhase As Boolean = _spApplied >= 0 AndAlso _spApplied <> If(isSplitPhase, 1, 0)
        _spApplied = If(isSplitPhase, 1, 0)
        ' Fault values are recomputed only on a real toggle while load_flag is 1. In split phase
        ' they are calculated when ComboBox4 is at index 4; otherwise they are derived from L1-L2,
        ' falling back to rerunning TextBox_change on non-zero fields.
        If switchingSplitPhase AndAlso load_flag = 1 Then
            If isSplitPhase AndAlso ComboBox4.SelectedIndex = 4 Then
                _calcSplitPhaseFaults()
            ElseIf isSplitPhase Then
                If Not _deriveSplitPhaseFromLL() Then
                    If _kA(TextBoxIsc1ph) > 0 Then TextBox_change(TextBoxIsc1ph, EventArgs.Empty)
                    If _kA(TextBoxIef) > 0 Then TextBox_change(TextBoxIef, EventArgs.Empty)
                End If
            Else
                If _kA(TextBoxIsc1ph) > 0 Then TextBox_change(TextBoxIsc1ph, EventArgs.Empty)
                If _kA(TextBoxIef) > 0 Then TextBox_change(TextBoxIef, EventArgs.Empty)
            End If
        End If
        _refreshSplitPhaseLNFlag()
        _refreshSplitPhaseLNVolts(isSplitPhase)
        If isSplitPhase Then
            PanelXo.Visible = False
        ElseIf switchingSplitPhase Then
            PanelXo.Visible = (ComboBox4.SelectedIndex = 4 OrElse ComboBox4.SelectedIndex = 5)
        End If
        Dim isEN As Boolean = lang = "_en"
        GroupBoxIpn.Visible = isSplitPhase
        If isSplitPhase Then
            ' GroupBoxIp shrinks so that it ends 7 pixels left of the now visible GroupBoxIpn.
            GroupBoxIp.Width = GroupBoxIpn.Left - GroupBoxIp.Left - 7
            GroupBoxIp.Text = If(isEN, "Prospective Short Circuit Current L1-L2", "Προσδοκώμενο ρεύμα βλάβης L1-L2")
            GroupBoxIpn.Text = If(isEN, "Prospective Short Circuit Current L-N", "Προσδοκώμενο ρεύμα βλάβης L-N")
            GroupBoxEF.Text = _spEfText & " L-E"
            ' For 240 V this reads 240/120V L1-N-L2.
            Label9.Text = If(isEN, "Split-phase: ", "Διφασικό με μεσαίο ουδέτερο: ") & CStr(NumericUpDown3.Value) & "/" & CStr(NumericUpDown3.Value / 2) & "V L1-N-L2"
            Label25.Text = "L1-L2 (V)"
            GroupBoxShortCircuitSetting.Visible = False 'hide advanced settings for grounding impedance
            RadioButtonAdvanced.Checked = True
        Else
            GroupBoxIp.Width = _spIpWidth
            GroupBoxIp.Text = _spIpText
            GroupBoxIpn.Text = _spIpnText
            GroupBoxEF.Text = _spEfText
            Label9.Text = _spLabel9Text
            Label25.Text = _spVoltsText
            ' Leaving split phase shows the grounding-impedance settings again only when ComboBox4
            ' is at index 3.
            GroupBoxShortCircuitSetting.Visible = (ComboBox4.SelectedIndex = 3) 'grounding impedance - advanced
        End If
    End Sub

End Class
