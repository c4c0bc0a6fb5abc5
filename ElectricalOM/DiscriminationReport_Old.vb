' A DevExpress report whose table layout changes with the requested protection view, and which
' labels one cell with the short-circuit case in use. SetVisibilities removes cells from four
' table rows. A BeforePrint handler reads flags from GlobalData and appends a matching label to
' the cell's text.
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon

Public Class DiscriminationReport_Old

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Earth fault takes precedence. If both flags are true, only the earth-fault deletions run. If
    ''' both are false, no cells are removed.
    ''' </summary>
    Public Sub SetVisibilities(ShowOverCurrent As Boolean, showearthfault As Boolean)
        If showearthfault = True Then
            Me.XrTableRow3.DeleteCell(Me.XrTableCell11)
            Me.XrTableRow3.DeleteCell(Me.XrTableCell12)
            Me.XrTableRow3.DeleteCell(Me.XrTableCell16)
            Me.XrTableRow5.DeleteCell(Me.XrTableCell17)
            Me.XrTableRow5.DeleteCell(Me.XrTableCell18)
            Me.XrTableRow5.DeleteCell(Me.XrTableCell19)
            Me.XrTableRow11.DeleteCell(Me.XrTableCell33)
            Me.XrTableRow11.DeleteCell(Me.XrTableCell34)
            Me.XrTableRow12.DeleteCell(Me.XrTableCell36)
            Me.XrTableRow12.DeleteCell(Me.XrTableCell37)
        Else
            If ShowOverCurrent = True Then
                Me.XrTableRow3.DeleteCell(Me.XrTableCell15)
                Me.XrTableRow5.DeleteCell(Me.XrTableCell20)
                Me.XrTableRow11.DeleteCell(Me.XrTableCell35)
                Me.XrTableRow12.DeleteCell(Me.XrTableCell38)
            End If
        End If

    End Sub

    Private Sub XrTableCell34_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrTableCell34.BeforePrint
        If Me.XrTableCell34.Text IsNot Nothing Then
            ' The flags are tested in order, so only the first true one adds a suffix. If none is
            ' true, the text is left unchanged.
            If GlobalData.EnergySelectivity_Imax_Start = True Then
                Me.XrTableCell34.Text += " (Max Isc Origin)"
            ElseIf GlobalData.EnergySelectivity_Imax_End = True Then
                Me.XrTableCell34.Text += " (Max Isc Incomer)"
            ElseIf GlobalData.EnergySelectivity_Imin_End = True Then
                Me.XrTableCell34.Text += " (Min Isc Incomer)"
            End If
        End If
    End Sub
End Class
