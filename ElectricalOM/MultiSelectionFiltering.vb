''' <summary>
''' A dialog of check boxes whose Tag values name members of
''' CircuitDetailsDataGrids.EnumFilterSelectSimilarType: OK or Cancel sets DialogResult and closes
''' the form, and the caller then reads the ticked members through getSelections.
''' </summary>
Public Class MultiSelectionFiltering
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Function getSelections() As List(Of CircuitDetailsDataGrids.EnumFilterSelectSimilarType)
        Dim oFilterSelects As List(Of CircuitDetailsDataGrids.EnumFilterSelectSimilarType) = New List(Of CircuitDetailsDataGrids.EnumFilterSelectSimilarType)()
        ' Only controls placed directly on the form are scanned, so check boxes inside a panel or
        ' group box are not collected, and the list follows Controls order.
        For Each oCtr As Control In Me.Controls
            If TypeOf (oCtr) Is CheckBox Then
                Dim cb As CheckBox = CType(oCtr, CheckBox)
                If cb.Checked Then
                    ' Enum.Parse needs the Tag text to match a member name, case-sensitively, or a
                    ' numeric value; an unmatched name throws ArgumentException, and a Tag of
                    ' Nothing fails on ToString.
                    Dim oAdd As CircuitDetailsDataGrids.EnumFilterSelectSimilarType = CType([Enum].Parse(GetType(CircuitDetailsDataGrids.EnumFilterSelectSimilarType), cb.Tag.ToString()), CircuitDetailsDataGrids.EnumFilterSelectSimilarType)
                    oFilterSelects.Add(oAdd)
                End If
            End If
        Next
        ' When nothing is ticked, the result is an empty list, not Nothing.
        Return oFilterSelects
    End Function
End Class
