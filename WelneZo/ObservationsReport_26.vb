' Builds a report that shows two observation datasets in two detail sub-reports with summary
' labels in group footers. SetObservations binds the data and SetSummary fills the summary labels;
' both take effect only if called before the report generates its document. During printing,
' BeforePrint handlers color legend labels from integer ARGB parameters and color each row's cell
' from the "ObservationColor" column. When the "Rectified" parameter is False, the report-level
' handler hides the rectified cells and labels, then resizes neighbouring cells and footers. The
' RectifiedSet flag ensures this resizing happens at most once per report instance.
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI

Partial Public Class ObservationsReport_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrPanel7 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrTable4 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents GroupFooter2 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents XrPanel5 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabel42 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel43 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel44 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel45 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel52 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel53 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel54 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel55 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel56 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel57 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel62 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel63 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel64 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel65 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel66 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_8ca5cbcf_b060_4962_9bcf_cca98a612837 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_135189e2_4157_443c_9dcd_4b0b8d23fdcc As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_bdf553b0_bdc8_4916_9843_db1824506e3d As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_7156d46d_8f4c_4286_8ae9_7be29694a1fb As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_d889f645_600c_4291_b170_e656e5173bf2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_b46b589b_9d25_4305_acb5_78dfdf061bc1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_019a7af6_b94f_498e_8da3_62602136f5fc As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_b9544dfb_823d_408e_b0f5_09e821c81a49 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_fac1dbf4_87d0_4719_a153_3774533a3d31 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_cdf648eb_d54f_467a_a324_486aead36645 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents object_c9619403_e728_4a26_b14f_43b53d3a093c As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents RTC1C2 As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel

    ''' <summary>
    ''' Stores each dataset in its field and binds one detail band to that dataset's "Observations"
    ''' table: c1c2 feeds DetailReport and c3fi feeds DetailReport1.
    ''' </summary>
    Public Sub SetObservations(c1c2 As ObservationsDataSet, c3fi As ObservationsDataSet)
        Me.ObservationsDataSet1 = c1c2
        Me.DetailReport.DataSource = c1c2
        Me.DetailReport.DataMember = "Observations"

        Me.ObservationsDataSet2 = c3fi
        Me.DetailReport1.DataSource = c3fi
        Me.DetailReport1.DataMember = "Observations"
    End Sub

    ''' <summary>
    ''' The rectified strings go to XrLabel4 and XrLabelRectP. When "Rectified" is False, the report
    ''' BeforePrint hides both labels, so their text is set but never shown.
    ''' </summary>
    Public Sub SetSummary(result1 As String, result2 As String, c1 As String, c2 As String, c3 As String, fi As String, rectified_c1_c2 As String, rectified_c3_fi As String)
        _set_text(XrLabel21, result1)
        _set_text(XrLabel22, result2)

        _set_text(XrLabel54, c1)
        _set_text(XrLabel52, c2)
        _set_text(XrLabel4, rectified_c1_c2)

        _set_text(XrLabel17, c3)
        _set_text(XrLabel19, fi)
        _set_text(XrLabelRectP, rectified_c3_fi)
    End Sub


    ''' <summary>
    ''' Clears the expression bindings first so that a designer-defined binding expression cannot
    ''' replace the assigned text when the report prints.
    ''' </summary>
    Private Shared Sub _set_text(label As XRLabel, value As String)
        label.ExpressionBindings.Clear()
        label.Text = value
    End Sub

    ''' <summary>
    ''' The handler name does not match the control: it colors XrLabel65. The integer is read as
    ''' ARGB, so -65536 (0xFFFF0000) gives opaque red, while 255 gives alpha 0, which is transparent
    ''' blue. CType throws if the parameter value cannot convert to Integer.
    ''' </summary>
    Private Sub XrLabel2_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel65.BeforePrint
        Dim bc As Color = Color.FromArgb(CType(Parameters("C1Color").Value, Integer))
        XrLabel65.BackColor = bc
    End Sub

    ''' <summary>
    ''' Same as above for XrLabel63, using the "C2Color" parameter.
    ''' </summary>
    Private Sub XrLabel5_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel63.BeforePrint
        Dim bc As Color = Color.FromArgb(CType(Parameters("C2Color").Value, Integer))
        XrLabel63.BackColor = bc
    End Sub

    Private Sub XrLabel10_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel10.BeforePrint
        Dim bc As Color = Color.FromArgb(CType(Parameters("C3Color").Value, Integer))
        XrLabel10.BackColor = bc
    End Sub

    Private Sub XrLabel8_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel8.BeforePrint
        Dim bc As Color = Color.FromArgb(CType(Parameters("FIColor").Value, Integer))
        XrLabel8.BackColor = bc
    End Sub

    ''' <summary>
    ''' Runs once per detail row and colors this cell from the current row's "ObservationColor"
    ''' value, which is converted implicitly to an ARGB integer.
    ''' </summary>
    Private Sub XrTableCell6_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrTableCell6.BeforePrint
        Dim val As Object = GetCurrentRow()
        XrTableCell6.BackColor = Color.FromArgb(XrTableCell6.Report.GetCurrentColumnValue("ObservationColor"))
        ' For a color without a known name, Color.Name returns the ARGB value as hex text. A
        ' stored value of 0 therefore gives "0", and that fully transparent black falls back to
        ' white.
        If XrTableCell6.BackColor.Name = "0" Then
            XrTableCell6.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Records that the non-rectified layout has already been applied. Without it, a repeated
    ''' BeforePrint on the same instance would widen the cells and shrink the footers a second time.
    ''' </summary>
    Private RectifiedSet As Boolean

    Private Sub ObservationsReport_BeforePrint(sender As Object, e As CancelEventArgs) Handles Me.BeforePrint
        ' Runs only when "Rectified" is False and the layout has not been adjusted yet.
        If Me.Parameters("Rectified").Value = False AndAlso
                Not RectifiedSet Then
            'Hide all report stuff
            RectifiedHeader.Visible = False
            RectifiedValue.Visible = False
            XrTableCell18.Visible = False
            XrTableCell13.Visible = False

            ' The width freed by the hidden rectified column is taken from RectifiedHeader. For
            ' example, if extra is 80, XrTableCell2 and XrTableCell5 grow by 80, and XrTableCell3
            ' and XrTableCell6 are set to exactly 80.
            Dim extra As Single = RectifiedHeader.WidthF
            XrTableCell2.WidthF += extra
            XrTableCell5.WidthF += extra
            XrTableCell3.WidthF = extra
            XrTableCell6.WidthF = extra

            ' The cells in the other table rows widen by the same amount.
            XrTableCell11.WidthF += extra
            XrTableCell12.WidthF += extra
            XrTableCell16.WidthF += extra
            XrTableCell17.WidthF += extra

            XrLabelRect.Visible = False
            XrLabelRectP.Visible = False
            XrLabel35.Visible = False
            XrLabel34.Visible = False

            ' Both the panel and its footer band shrink by one label height so the hidden
            ' rectified line leaves no blank space. For example, a 25-high label takes a 100-high
            ' panel down to 75.
            XrPanel4.HeightF -= XrLabelRectP.HeightF
            GroupFooter1.HeightF -= XrLabelRectP.HeightF

            XrLabel5.Visible = False
            XrLabel4.Visible = False
            XrLabel3.Visible = False
            XrLabel2.Visible = False
            ' Same collapse for the second group footer, sized by XrLabel4's height.
            XrPanel5.HeightF -= XrLabel4.HeightF
            GroupFooter2.HeightF -= XrLabel4.HeightF

            RectifiedSet = True
        End If

    End Sub

End Class
