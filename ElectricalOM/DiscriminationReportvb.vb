' Trims a DevExpress report layout by deleting table cells that depend on which protection type is
' shown, and adds a short-circuit current label to one cell before it prints, chosen from global
' selectivity flags.
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon

Public Class DiscriminationReportvb
    Public Sub SetVisibilities(ShowOverCurrent As Boolean, showearthfault As Boolean)
        ' Earth fault takes precedence, so when both flags are true only this branch runs, and
        ' when neither is true no cells are deleted.
        If showearthfault Then
            XrTableRow3.DeleteCell(XrTableCell11)
            XrTableRow3.DeleteCell(XrTableCell12)
            XrTableRow3.DeleteCell(XrTableCell16)

            XrTableRow5.DeleteCell(XrTableCell17)
            XrTableRow5.DeleteCell(XrTableCell18)
            XrTableRow5.DeleteCell(XrTableCell19)

            XrTableRow11.DeleteCell(XrTableCell33)
            XrTableRow11.DeleteCell(XrTableCell34)
            XrTableRow12.DeleteCell(XrTableCell36)
            XrTableRow12.DeleteCell(XrTableCell37)
        ElseIf ShowOverCurrent Then
            XrTableRow3.DeleteCell(XrTableCell15)
            XrTableRow5.DeleteCell(XrTableCell20)

            XrTableRow11.DeleteCell(XrTableCell35)
            XrTableRow12.DeleteCell(XrTableCell38)
        End If


    End Sub

    Private Sub XrTableCell34_BeforePrint(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles XrTableCell34.BeforePrint
        ' A cell whose Text is Nothing gets no suffix.
        If XrTableCell34.Text IsNot Nothing Then
            ' Imax_Start takes priority over both incomer flags, and Imax_End is checked before
            ' Imin_End. If no flag is set, the text is left unchanged.
            If GlobalData.EnergySelectivity_Imax_Start = True Then
                XrTableCell34.Text += " (Max Isc Origin)"
            Else
                If GlobalData.EnergySelectivity_Imax_End = True Then
                    XrTableCell34.Text += " (Max Isc Incomer)"
                ElseIf GlobalData.EnergySelectivity_Imin_End = True Then
                    XrTableCell34.Text += " (Min Isc Incomer)"
                End If
            End If
        End If
    End Sub

End Class
