' Relabels the report's demand-load header cells according to the global core regulation setting.
' Each BeforePrint handler runs just before its cell renders and reads GlobalData.CoreRegulation
' at that moment. Only when the value is NATASA does it overwrite the cell text; under any other
' value the cell keeps the text it already has.
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon

Partial Public Class ADMDReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Friend WithEvents XrTableCell68 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell69 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell95 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell97 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell94 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell96 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents GroupHeader2 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents XrControlStyle1 As DevExpress.XtraReports.UI.XRControlStyle

    Private Sub XrTableCell68_BeforePrint(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles XrTableCell68.BeforePrint
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NATASA Then
            ' The handler edits the field XrTableCell68 itself rather than sender, casting it to
            ' XRFieldEmbeddableControl to set Text.
            CType(XrTableCell68, XRFieldEmbeddableControl).Text = "Demand load (A)"
        End If
    End Sub

    Private Sub XrTableCell69_BeforePrint(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles XrTableCell69.BeforePrint
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NATASA Then
            ' The kVA unit separates this column from the ampere column set just above.
            CType(XrTableCell69, XRFieldEmbeddableControl).Text = "Demand load (kVA)"
        End If
    End Sub

    ''' <summary>
    ''' This handler follows the same pattern for the column that adds spare capacity to the demand
    ''' load.
    ''' </summary>
    Private Sub XrTableCell73_BeforePrint(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles XrTableCell73.BeforePrint
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NATASA Then
            CType(XrTableCell73, XRFieldEmbeddableControl).Text = "Demand + Spare load (kVA)"
        End If
    End Sub

End Class
