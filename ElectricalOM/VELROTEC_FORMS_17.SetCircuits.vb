Imports ElectricalOMCommon

Partial Public Class VELROTEC_FORMS_17
    Inherits Form

    ''' <summary>
    ''' Schedule columns of the three board pages, in the order of their boxes TextBox(firstBox) to
    ''' TextBox(firstBox + 16): Panel_99 from 109, Panel_999 from 400, Panel_9999 from 501.
    ''' </summary>
    Private Shared ReadOnly CircuitColumns17() As String = {"no", "desc", "cable", "ref", "num", "s1", "s2", "tmax", "bsen", "family", "inn", "ka", "ma", "time", "zsmeasured", "zsmax", "vd"}

    ''' <summary>
    ''' Paints one circuit row of a board page: circuit is the running circuit number and
    ''' circuitPart the share of a split board's circuit; line is the row on the page. The O1/O2
    ''' cable legends are written once per page, at the page's legend boxes, while o1Legend and
    ''' o2Legend are still True.
    ''' </summary>
    Private Sub SetCircuits(ByVal circuit As Double, ByVal circuitPart As Double, ByVal line As Integer, ByVal MoveUp As Double, ByVal p As Panel, ByVal firstBox As Integer, ByRef gr As Graphics, ByVal el As element, ByRef o1Legend As Boolean, ByRef o2Legend As Boolean)
        Dim cols(CircuitColumns17.Length - 1) As Control
        For c As Integer = 0 To cols.Length - 1
            Dim found() As Control = p.Controls.Find("TextBox" & (firstBox + c), False)
            If found.Length > 0 Then cols(c) = found(0)
        Next
        If cols(0) Is Nothing Then Exit Sub
        ' Spares are printed only as the print-spaces option allows.
        If CType(el, Tree.TreeNode).Name.StartsWith("Spare") AndAlso Not printSpare(el) Then Exit Sub

        Dim pitch As Single = 15.25
        Dim y As Single = CSng(cols(0).Top + line * pitch + MoveUp)
        ' A split board's circuits are numbered afresh within their group, as on the 16th edition
        ' pages.
        Dim number As Double = If(el.isFromSplit, circuitPart, circuit)

        If el.isFirstFromSplit Then
            gr.DrawLine(New Pen(Color.Black, 2), 43, y - 2, 1090, y - 2)
            gr.DrawString(el.FromSplitDBParentText, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, If(el.FromSplitDBParentTextDirectionLeft, 25, 1090), y - 5, New StringFormat(StringFormatFlags.DirectionVertical))
        End If

        DrawCircuitRow(gr, el, number, CircuitColumns17, cols, y, pitch, Supply.systima_paroxis_index)

        ' The cable legend goes to the first two legend labels of the page (Label42/43 on
        ' Panel_99, Label52/44 on Panel_999), once per page.
        Dim cable As String = VELROTEC_CircuitCells.CircuitCell("cable", el, Supply.systima_paroxis_index)
        If TextBoxOtherCable.Text.Length = 0 AndAlso (cable = "O1" Or cable = "O2") Then
            Dim legend() As String = If(p Is Panel_99, {"Label42", "Label43"}, {"Label52", "Label44"})
            Dim pos() As Control = p.Controls.Find(legend(If(cable = "O1", 0, 1)), False)
            If pos.Length > 0 Then
                If cable = "O1" AndAlso o1Legend Then
                    gr.DrawString("O1-XLPE Μονοπολικό, αθωράκιστο", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, pos(0).Left, pos(0).Top)
                    o1Legend = False
                ElseIf cable = "O2" AndAlso o2Legend Then
                    gr.DrawString("O2-XLPE Πολυπολικό, αθωράκιστο", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, pos(0).Left, pos(0).Top)
                    o2Legend = False
                End If
            End If
        End If
    End Sub

End Class
