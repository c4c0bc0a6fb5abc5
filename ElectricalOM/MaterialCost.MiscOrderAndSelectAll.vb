' Handles the miscellaneous-items grid on the material cost form: moving a row down, duplicating a
' row, and checking or unchecking column 7 on every row through a select-all checkbox. Moving down
' swaps the cell values and Tags with the next row, then calls RearrangeXmlMiscNodes so the XML
' order follows the grid. Bulk writes from select-all are skipped while ignorecheckevents is set.
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Data.Common
Imports System.Management
Imports ElectricalOMCommon
Imports System.Security.Cryptography
Imports Newtonsoft.Json

Partial Public Class MaterialCost
    Inherits System.Windows.Forms.Form

#Region "Other"

    Private Sub btnDownMisc_Click(sender As Object, e As EventArgs) Handles btnDownMisc.Click
        If DataGridMisc.SelectedRows.Count <> 0 Then
            Dim i As Integer = DataGridMisc.SelectedRows(0).Index()

            ' The last row cannot move down; with 5 rows, index 4 is left alone.
            If i <> DataGridMisc.Rows.Count - 1 Then

                'change the index order!!

                Dim row As DataGridViewRow = DataGridMisc.Rows(i)
                Dim k As Integer
                k = i + 1

                ' Only columns 0 to 8 are saved, so the swap loop below relies on the grid having
                ' exactly nine columns.
                Dim tempVal As Object() = {
                row.Cells(0).Value,
                row.Cells(1).Value,
                row.Cells(2).Value,
                row.Cells(3).Value,
                row.Cells(4).Value,
                row.Cells(5).Value,
                row.Cells(6).Value,
                row.Cells(7).Value,
                    row.Cells(8).Value
                }
                For j As Integer = 0 To row.Cells.Count - 1
                    row.Cells(j).Value = DataGridMisc.Rows(k).Cells(j).Value
                    DataGridMisc.Rows(k).Cells(j).Value = tempVal(j)
                Next

                ' The Tag is swapped as well, so whatever is attached to each row stays with its
                ' values.
                Dim rowTag As Object = row.Tag
                row.Tag = DataGridMisc.Rows(k).Tag
                DataGridMisc.Rows(k).Tag = rowTag

                ' This runs only after both rows are fully swapped, so the XML is rebuilt from the
                ' final grid order.
                RearrangeXmlMiscNodes()

                ' Selection follows the moved row, so repeated clicks keep moving the same item
                ' down.
                DataGridMisc.ClearSelection()
                DataGridMisc.Rows(k).Selected = True
                DataGridMisc.CurrentCell = DataGridMisc.Rows(k).Cells(0)
            End If
        End If
    End Sub

    Private Sub btnDuplicateMisc_Click(sender As Object, e As EventArgs) Handles btnDuplicateMisc.Click

        'only evaluate the first selected material (there should only be 1)
        If DataGridMisc.SelectedRows.Count <> 0 Then
            Dim row As DataGridViewRow = DataGridMisc.SelectedRows(0)
            Dim NewGuid As String = getGUID(False)
            ' Column 3 is not copied, and the copy gets a new GUID rather than the source's, along
            ' with the source row's index.
            AddLocalMiscItem(row.Cells(0).Value?.ToString, row.Cells(1).Value?.ToString, row.Cells(2).Value?.ToString, row.Cells(4).Value?.ToString, CDec(row.Cells(5).Value), CDec(row.Cells(6).Value), CBool(row.Cells(7).Value), NewGuid, row.Index)
        End If

    End Sub

    Private Sub cbxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckedChanged
        If cbxSelectAll.Checked = True Then
            ToolTip1.SetToolTip(cbxSelectAll, "Uncheck to deselect all items")
        Else
            ToolTip1.SetToolTip(cbxSelectAll, "Check to select all items")
        End If

        ' This flag lets code set the checkbox without overwriting every row's column 7.
        If Not ignorecheckevents Then

            If cbxSelectAll.Checked = True Then
                For Each objRow As DataGridViewRow In DataGridMisc.Rows
                    objRow.Cells(7).Value = True
                Next
            ElseIf cbxSelectAll.Checked = False Then
                For Each objRow As DataGridViewRow In DataGridMisc.Rows
                    objRow.Cells(7).Value = False
                Next
            End If
        End If

    End Sub

    Private Sub cbxSelectAll_CheckStateChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckStateChanged
        ' An indeterminate box counts as checked, so setting Checked to False makes it unchecked
        ' and raises CheckedChanged.
        If cbxSelectAll.CheckState = CheckState.Indeterminate Then
            cbxSelectAll.Checked = False
        End If
    End Sub

#End Region

End Class
