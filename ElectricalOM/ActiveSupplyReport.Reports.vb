Imports DevExpress.XtraReports.UI

''' <summary>
''' The layout of the main supply report, whose designer file is not among the sources, written plainly
''' from its data set (ActiveSupplyDataSet): the project line, then the supply row's captions and values,
''' the earthing notes (XrLabel48/49, shown by the class's handler when the row has notes) and the loads
''' panel (XrPanelLoads, hidden by the reports tab on a parallel supply's page).
''' </summary>
Partial Public Class ActiveSupplyReport

    Public Sub New()
        DataMember = "supply"
        Dim header As New PageHeaderBand With {.HeightF = 60}
        header.Controls.AddRange({Field("[Labels.Project_label]", 0, 0, 650, 30), Field("[Labels.Report_label]", 0, 32, 650, 20, True)})
        Dim detail As New DetailBand
        detail.Controls.Add(Field("[title1_label]", 0, 0, 650, 20, True))
        ' Caption and value of each line of the supply details.
        Dim rows = {({"[description_label]", "[description]"}), ({"[supply_method_label]", "[supply_method]"}), ({"[phase_voltage_label]", "[phase_voltage]"}),
                    ({"[earthing_system_label]", "[earthing_system]"}), ({"[fault_current_3ph_label]", "[Isc3ph]"}), ({"[fault_current_1ph_label]", "[Isc1ph]"}),
                    ({"'Ze'", "[Ze]"}), ({"[main_pd_label]", "[main_pd]"}), ({"[main_cable_label]", "[main_cable]"}), ({"[main_bonding_label]", "[main_bonding]"}),
                    ({"[voltage_drop_limit_label]", "[voltage_drop_limit]"}), ({"[premises_label]", "[premises]"}), ({"[pd_suppler_label]", "[pd_supplier]"})}
        Dim y As Single = 24
        For Each r In rows
            detail.Controls.AddRange({Field(r(0), 0, y, 250, 30), Field(r(1), 260, y, 390, 30)})
            y += 32
        Next
        XrLabel48 = Field("'Notes for earthing'", 0, y, 250, 30)
        XrLabel49 = Field("[notes_for_earthing]", 260, y, 390, 30)
        detail.Controls.AddRange({XrLabel48, XrLabel49})
        y += 32
        XrPanelLoads = New XRPanel With {.LocationFloat = New DevExpress.Utils.PointFloat(0, y), .SizeF = New SizeF(650, 66)}
        XrPanelLoads.Controls.AddRange({Field("[ib_label]", 0, 0, 250, 20), Field("[L1_TXT] + ': ' + [ib_l1] + '  ' + [L2_TXT] + ': ' + [ib_l2] + '  ' + [L3_TXT] + ': ' + [ib_l3]", 260, 0, 390, 20),
                                        Field("[total_label]", 0, 22, 250, 20), Field("[kva_total] + ' kVA  ' + [kw_total] + ' kW  ' + [kvar_total] + ' kVAr'", 260, 22, 390, 20)})
        detail.Controls.Add(XrPanelLoads)
        detail.HeightF = y + 70
        Dim footer As New PageFooterBand With {.HeightF = 20}
        footer.Controls.Add(Field("[Labels.License_label]", 0, 0, 650, 18))
        Bands.AddRange(New Band() {header, detail, footer})
    End Sub

    Private Shared Function Field(expression As String, x As Single, y As Single, w As Single, h As Single, Optional bold As Boolean = False) As XRLabel
        Dim label As New XRLabel With {.LocationFloat = New DevExpress.Utils.PointFloat(x, y), .SizeF = New SizeF(w, h), .Multiline = True,
            .Font = New DevExpress.Drawing.DXFont("Arial", 9, If(bold, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXFontStyle.Regular))}
        label.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", expression))
        Return label
    End Function
End Class
