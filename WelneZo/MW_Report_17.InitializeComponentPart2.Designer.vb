Partial Public Class MW_Report_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        XrLabel141.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrLabel142.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel142.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel142.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P3_RCD_5Idn_time")})
        XrLabel142.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel142.LocationFloat = New DevExpress.Utils.PointFloat(679.9999!, 104.0002!)
        XrLabel142.Name = "XrLabel142"
        XrLabel142.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel142.SizeF = New System.Drawing.SizeF(39.99997!, 23.00008!)
        XrLabel142.StylePriority.UseBackColor = False
        XrLabel142.StylePriority.UseBorders = False
        XrLabel142.StylePriority.UseFont = False
        XrLabel142.StylePriority.UseTextAlignment = False
        XrLabel142.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel137
        '
        XrLabel137.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel137.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel137.LocationFloat = New DevExpress.Utils.PointFloat(507.9999!, 104.0002!)
        XrLabel137.Name = "XrLabel137"
        XrLabel137.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel137.SizeF = New System.Drawing.SizeF(21.99979!, 23.0!)
        XrLabel137.StylePriority.UseBorders = False
        XrLabel137.StylePriority.UseFont = False
        XrLabel137.StylePriority.UseTextAlignment = False
        XrLabel137.Text = "ms"
        XrLabel137.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel138
        '
        XrLabel138.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel138.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel138.LocationFloat = New DevExpress.Utils.PointFloat(329.9998!, 104.0002!)
        XrLabel138.Name = "XrLabel138"
        XrLabel138.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel138.SizeF = New System.Drawing.SizeF(135.9968!, 23.0!)
        XrLabel138.StylePriority.UseBorders = False
        XrLabel138.StylePriority.UseFont = False
        XrLabel138.StylePriority.UseTextAlignment = False
        XrLabel138.Text = "Disconnection time at lΔn:"
        XrLabel138.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel139
        '
        XrLabel139.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel139.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel139.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P3_RCD_Idn_time")})
        XrLabel139.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel139.LocationFloat = New DevExpress.Utils.PointFloat(468.0!, 104.0002!)
        XrLabel139.Name = "XrLabel139"
        XrLabel139.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel139.SizeF = New System.Drawing.SizeF(39.99997!, 23.00008!)
        XrLabel139.StylePriority.UseBackColor = False
        XrLabel139.StylePriority.UseBorders = False
        XrLabel139.StylePriority.UseFont = False
        XrLabel139.StylePriority.UseTextAlignment = False
        XrLabel139.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel136
        '
        XrLabel136.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel136.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel136.LocationFloat = New DevExpress.Utils.PointFloat(329.9998!, 85.00005!)
        XrLabel136.Name = "XrLabel136"
        XrLabel136.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel136.SizeF = New System.Drawing.SizeF(164.0002!, 19.00014!)
        XrLabel136.StylePriority.UseBorders = False
        XrLabel136.StylePriority.UseFont = False
        XrLabel136.StylePriority.UseTextAlignment = False
        XrLabel136.Text = "RCD operation (if applicable):"
        XrLabel136.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel105
        '
        XrLabel105.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel105.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel105.LocationFloat = New DevExpress.Utils.PointFloat(308.0!, 194.0001!)
        XrLabel105.Name = "XrLabel105"
        XrLabel105.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel105.SizeF = New System.Drawing.SizeF(143.0001!, 22.99998!)
        XrLabel105.StylePriority.UseBorders = False
        XrLabel105.StylePriority.UseFont = False
        XrLabel105.StylePriority.UseTextAlignment = False
        XrLabel105.Text = "Earth fault loop impedance:"
        XrLabel105.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel106
        '
        XrLabel106.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel106.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel106.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Instrument_Zs")})
        XrLabel106.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel106.LocationFloat = New DevExpress.Utils.PointFloat(453.0001!, 194.0001!)
        XrLabel106.Name = "XrLabel106"
        XrLabel106.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel106.SizeF = New System.Drawing.SizeF(184.0!, 23.00014!)
        XrLabel106.StylePriority.UseBackColor = False
        XrLabel106.StylePriority.UseBorders = False
        XrLabel106.StylePriority.UseFont = False
        XrLabel106.StylePriority.UseTextAlignment = False
        XrLabel106.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel107
        '
        XrLabel107.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel107.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel107.LocationFloat = New DevExpress.Utils.PointFloat(7.996897!, 193.9999!)
        XrLabel107.Name = "XrLabel107"
        XrLabel107.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel107.SizeF = New System.Drawing.SizeF(112.0031!, 22.99998!)
        XrLabel107.StylePriority.UseBorders = False
        XrLabel107.StylePriority.UseFont = False
        XrLabel107.StylePriority.UseTextAlignment = False
        XrLabel107.Text = "Insulation resistance:"
        XrLabel107.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel108
        '
        XrLabel108.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel108.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel108.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Instrument_InsulationResistance")})
        XrLabel108.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel108.LocationFloat = New DevExpress.Utils.PointFloat(120.0!, 194.0001!)
        XrLabel108.Name = "XrLabel108"
        XrLabel108.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel108.SizeF = New System.Drawing.SizeF(184.0!, 23.0!)
        XrLabel108.StylePriority.UseBackColor = False
        XrLabel108.StylePriority.UseBorders = False
        XrLabel108.StylePriority.UseFont = False
        XrLabel108.StylePriority.UseTextAlignment = False
        XrLabel108.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel103
        '
        XrLabel103.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel103.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel103.LocationFloat = New DevExpress.Utils.PointFloat(524.9998!, 168.0001!)
        XrLabel103.Name = "XrLabel103"
        XrLabel103.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel103.SizeF = New System.Drawing.SizeF(33.99994!, 22.99998!)
        XrLabel103.StylePriority.UseBorders = False
        XrLabel103.StylePriority.UseFont = False
        XrLabel103.StylePriority.UseTextAlignment = False
        XrLabel103.Text = "RCD:"
        XrLabel103.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel104
        '
        XrLabel104.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel104.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel104.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Instrument_RCD")})
        XrLabel104.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel104.LocationFloat = New DevExpress.Utils.PointFloat(560.9999!, 168.0!)
        XrLabel104.Name = "XrLabel104"
        XrLabel104.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel104.SizeF = New System.Drawing.SizeF(182.0526!, 22.99998!)
        XrLabel104.StylePriority.UseBackColor = False
        XrLabel104.StylePriority.UseBorders = False
        XrLabel104.StylePriority.UseFont = False
        XrLabel104.StylePriority.UseTextAlignment = False
        XrLabel104.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel101
        '
        XrLabel101.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel101.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel101.LocationFloat = New DevExpress.Utils.PointFloat(275.0!, 168.0002!)
        XrLabel101.Name = "XrLabel101"
        XrLabel101.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel101.SizeF = New System.Drawing.SizeF(58.99997!, 22.99998!)
        XrLabel101.StylePriority.UseBorders = False
        XrLabel101.StylePriority.UseFont = False
        XrLabel101.StylePriority.UseTextAlignment = False
        XrLabel101.Text = "Continuity:"
        XrLabel101.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel102
        '
        XrLabel102.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel102.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel102.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Instrument_Continuily")})
        XrLabel102.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel102.LocationFloat = New DevExpress.Utils.PointFloat(334.9999!, 168.0!)
        XrLabel102.Name = "XrLabel102"
        XrLabel102.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel102.SizeF = New System.Drawing.SizeF(184.0!, 23.00014!)
        XrLabel102.StylePriority.UseBackColor = False
        XrLabel102.StylePriority.UseBorders = False
        XrLabel102.StylePriority.UseFont = False
        XrLabel102.StylePriority.UseTextAlignment = False
        XrLabel102.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel97
        '
        XrLabel97.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel97.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel97.LocationFloat = New DevExpress.Utils.PointFloat(6.000041!, 168.0!)
        XrLabel97.Name = "XrLabel97"
        XrLabel97.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel97.SizeF = New System.Drawing.SizeF(81.99995!, 22.99998!)
        XrLabel97.StylePriority.UseBorders = False
        XrLabel97.StylePriority.UseFont = False
        XrLabel97.StylePriority.UseTextAlignment = False
        XrLabel97.Text = "Multifunctional:"
        XrLabel97.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel99
        '
        XrLabel99.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel99.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel99.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Instrument_Multifactional")})
        XrLabel99.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel99.LocationFloat = New DevExpress.Utils.PointFloat(87.99999!, 168.0!)
        XrLabel99.Name = "XrLabel99"
        XrLabel99.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel99.SizeF = New System.Drawing.SizeF(184.0!, 23.0!)
        XrLabel99.StylePriority.UseBackColor = False
        XrLabel99.StylePriority.UseBorders = False
        XrLabel99.StylePriority.UseFont = False
        XrLabel99.StylePriority.UseTextAlignment = False
        XrLabel99.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel96
        '
        XrLabel96.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel96.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel96.LocationFloat = New DevExpress.Utils.PointFloat(5.996883!, 150.0001!)
        XrLabel96.Name = "XrLabel96"
        XrLabel96.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel96.SizeF = New System.Drawing.SizeF(132.0031!, 17.00011!)
        XrLabel96.StylePriority.UseBorders = False
        XrLabel96.StylePriority.UseFont = False
        XrLabel96.StylePriority.UseTextAlignment = False
        XrLabel96.Text = "Instrument Serial No(s):"
        XrLabel96.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel94
        '
        XrLabel94.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel94.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel94.LocationFloat = New DevExpress.Utils.PointFloat(566.0001!, 55.00017!)
        XrLabel94.Name = "XrLabel94"
        XrLabel94.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel94.SizeF = New System.Drawing.SizeF(17.99997!, 22.99998!)
        XrLabel94.StylePriority.UseBorders = False
        XrLabel94.StylePriority.UseFont = False
        XrLabel94.StylePriority.UseTextAlignment = False
        XrLabel94.Text = "Ω"
        XrLabel94.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel95
        '
        XrLabel95.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel95.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel95.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "MethodOfFaultProtection")})
        XrLabel95.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel95.LocationFloat = New DevExpress.Utils.PointFloat(473.9999!, 55.00009!)
        XrLabel95.Name = "XrLabel95"
        XrLabel95.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel95.SizeF = New System.Drawing.SizeF(92.00018!, 23.0!)
        XrLabel95.StylePriority.UseBackColor = False
        XrLabel95.StylePriority.UseBorders = False
        XrLabel95.StylePriority.UseFont = False
        XrLabel95.StylePriority.UseTextAlignment = False
        XrLabel95.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel119
        '
        XrLabel119.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel119.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel119.LocationFloat = New DevExpress.Utils.PointFloat(5.996863!, 31.00014!)
        XrLabel119.Multiline = True
        XrLabel119.Name = "XrLabel119"
        XrLabel119.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel119.SizeF = New System.Drawing.SizeF(232.0031!, 22.99988!)
        XrLabel119.StylePriority.UseBorders = False
        XrLabel119.StylePriority.UseFont = False
        XrLabel119.StylePriority.UseTextAlignment = False
        XrLabel119.Text = "Necessary inspections have been undertaken:"
        XrLabel119.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel92
        '
        XrLabel92.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel92.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel92.LocationFloat = New DevExpress.Utils.PointFloat(329.9999!, 46.0001!)
        XrLabel92.Multiline = True
        XrLabel92.Name = "XrLabel92"
        XrLabel92.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel92.SizeF = New System.Drawing.SizeF(144.0!, 32.00006!)
        XrLabel92.StylePriority.UseBorders = False
        XrLabel92.StylePriority.UseFont = False
        XrLabel92.StylePriority.UseTextAlignment = False
        XrLabel92.Text = "Maximum measured earth fault loop impedance Zs:"
        XrLabel92.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel88
        '
        XrLabel88.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel88.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel88.LocationFloat = New DevExpress.Utils.PointFloat(719.9999!, 55.00002!)
        XrLabel88.Name = "XrLabel88"
        XrLabel88.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel88.SizeF = New System.Drawing.SizeF(25.99997!, 22.99998!)
        XrLabel88.StylePriority.UseBorders = False
        XrLabel88.StylePriority.UseFont = False
        XrLabel88.StylePriority.UseTextAlignment = False
        XrLabel88.Text = "MΩ"
        XrLabel88.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel90
        '
        XrLabel90.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel90.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel90.LocationFloat = New DevExpress.Utils.PointFloat(594.0!, 55.00002!)
        XrLabel90.Name = "XrLabel90"
        XrLabel90.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel90.SizeF = New System.Drawing.SizeF(63.99988!, 22.99997!)
        XrLabel90.StylePriority.UseBorders = False
        XrLabel90.StylePriority.UseFont = False
        XrLabel90.StylePriority.UseTextAlignment = False
        XrLabel90.Text = "Live - Earth:"
        XrLabel90.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel91
        '
        XrLabel91.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel91.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel91.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Insulation_LE")})
        XrLabel91.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel91.LocationFloat = New DevExpress.Utils.PointFloat(657.9999!, 55.00002!)
        XrLabel91.Name = "XrLabel91"
        XrLabel91.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel91.SizeF = New System.Drawing.SizeF(62.0!, 23.00008!)
        XrLabel91.StylePriority.UseBackColor = False
        XrLabel91.StylePriority.UseBorders = False
        XrLabel91.StylePriority.UseFont = False
        XrLabel91.StylePriority.UseTextAlignment = False
        XrLabel91.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel87
        '
        XrLabel87.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel87.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel87.LocationFloat = New DevExpress.Utils.PointFloat(720.0!, 23.00011!)
        XrLabel87.Name = "XrLabel87"
        XrLabel87.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel87.SizeF = New System.Drawing.SizeF(25.99997!, 22.99998!)
        XrLabel87.StylePriority.UseBorders = False
        XrLabel87.StylePriority.UseFont = False
        XrLabel87.StylePriority.UseTextAlignment = False
        XrLabel87.Text = "MΩ"
        XrLabel87.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel85
        '
        XrLabel85.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel85.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel85.LocationFloat = New DevExpress.Utils.PointFloat(594.0001!, 23.00011!)
        XrLabel85.Name = "XrLabel85"
        XrLabel85.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel85.SizeF = New System.Drawing.SizeF(63.99988!, 22.99998!)
        XrLabel85.StylePriority.UseBorders = False
        XrLabel85.StylePriority.UseFont = False
        XrLabel85.StylePriority.UseTextAlignment = False
        XrLabel85.Text = "Live - Live:"
        XrLabel85.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel86
        '
        XrLabel86.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel86.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel86.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Insulation_LL")})
        XrLabel86.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel86.LocationFloat = New DevExpress.Utils.PointFloat(657.9999!, 23.00011!)
        XrLabel86.Name = "XrLabel86"
        XrLabel86.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel86.SizeF = New System.Drawing.SizeF(62.0!, 23.00008!)
        XrLabel86.StylePriority.UseBackColor = False
        XrLabel86.StylePriority.UseBorders = False
        XrLabel86.StylePriority.UseFont = False
        XrLabel86.StylePriority.UseTextAlignment = False
        XrLabel86.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel84
        '
        XrLabel84.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel84.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel84.LocationFloat = New DevExpress.Utils.PointFloat(594.0001!, 6.000168!)
        XrLabel84.Name = "XrLabel84"
        XrLabel84.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel84.SizeF = New System.Drawing.SizeF(137.9999!, 14.99979!)
        XrLabel84.StylePriority.UseBorders = False
        XrLabel84.StylePriority.UseFont = False
        XrLabel84.StylePriority.UseTextAlignment = False
        XrLabel84.Text = "Insulation resistance:"
        XrLabel84.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel81
        '
        XrLabel81.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel81.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel81.LocationFloat = New DevExpress.Utils.PointFloat(565.9999!, 23.00008!)
        XrLabel81.Name = "XrLabel81"
        XrLabel81.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel81.SizeF = New System.Drawing.SizeF(17.99997!, 22.99998!)
        XrLabel81.StylePriority.UseBorders = False
        XrLabel81.StylePriority.UseFont = False
        XrLabel81.StylePriority.UseTextAlignment = False
        XrLabel81.Text = "Ω"
        XrLabel81.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel82
        '
        XrLabel82.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel82.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel82.LocationFloat = New DevExpress.Utils.PointFloat(459.9998!, 23.00008!)
        XrLabel82.Name = "XrLabel82"
        XrLabel82.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel82.SizeF = New System.Drawing.SizeF(43.99997!, 22.99998!)
        XrLabel82.StylePriority.UseBorders = False
        XrLabel82.StylePriority.UseFont = False
        XrLabel82.StylePriority.UseTextAlignment = False
        XrLabel82.Text = "or    R2:"
        XrLabel82.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel83
        '
        XrLabel83.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel83.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel83.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "r2")})
        XrLabel83.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel83.LocationFloat = New DevExpress.Utils.PointFloat(503.9998!, 23.00008!)
        XrLabel83.Name = "XrLabel83"
        XrLabel83.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel83.SizeF = New System.Drawing.SizeF(62.0!, 23.00008!)
        XrLabel83.StylePriority.UseBackColor = False
        XrLabel83.StylePriority.UseBorders = False
        XrLabel83.StylePriority.UseFont = False
        XrLabel83.StylePriority.UseTextAlignment = False
        XrLabel83.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel80
        '
        XrLabel80.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel80.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel80.LocationFloat = New DevExpress.Utils.PointFloat(435.9999!, 23.00008!)
        XrLabel80.Name = "XrLabel80"
        XrLabel80.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel80.SizeF = New System.Drawing.SizeF(17.99997!, 22.99998!)
        XrLabel80.StylePriority.UseBorders = False
        XrLabel80.StylePriority.UseFont = False
        XrLabel80.StylePriority.UseTextAlignment = False
        XrLabel80.Text = "Ω"
        XrLabel80.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel79
        '
        XrLabel79.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel79.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel79.LocationFloat = New DevExpress.Utils.PointFloat(329.9999!, 23.00008!)
        XrLabel79.Name = "XrLabel79"
        XrLabel79.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel79.SizeF = New System.Drawing.SizeF(43.99997!, 22.99998!)
        XrLabel79.StylePriority.UseBorders = False
        XrLabel79.StylePriority.UseFont = False
        XrLabel79.StylePriority.UseTextAlignment = False
        XrLabel79.Text = "R1+R2:"
        XrLabel79.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel77
        '
        XrLabel77.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel77.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel77.LocationFloat = New DevExpress.Utils.PointFloat(6.000082!, 110.0001!)
        XrLabel77.Multiline = True
        XrLabel77.Name = "XrLabel77"
        XrLabel77.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel77.SizeF = New System.Drawing.SizeF(232.0031!, 23.00001!)
        XrLabel77.StylePriority.UseBorders = False
        XrLabel77.StylePriority.UseFont = False
        XrLabel77.StylePriority.UseTextAlignment = False
        XrLabel77.Text = "Polarity satisfactory:"
        XrLabel77.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel78
        '
        XrLabel78.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel78.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel78.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Test_Polarity")})
        XrLabel78.Font = New System.Drawing.Font("Arial", 10.0!)
        XrLabel78.LocationFloat = New DevExpress.Utils.PointFloat(238.0032!, 110.0001!)
        XrLabel78.Name = "XrLabel78"
        XrLabel78.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel78.SizeF = New System.Drawing.SizeF(38.0!, 23.00008!)
        XrLabel78.StylePriority.UseBackColor = False
        XrLabel78.StylePriority.UseBorders = False
        XrLabel78.StylePriority.UseFont = False
        XrLabel78.StylePriority.UseTextAlignment = False
        XrLabel78.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel75
        '
        XrLabel75.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel75.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel75.LocationFloat = New DevExpress.Utils.PointFloat(6.000041!, 84.00011!)
        XrLabel75.Multiline = True
        XrLabel75.Name = "XrLabel75"
        XrLabel75.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel75.SizeF = New System.Drawing.SizeF(232.0032!, 22.00008!)
        XrLabel75.StylePriority.UseBorders = False
        XrLabel75.StylePriority.UseFont = False
        XrLabel75.StylePriority.UseTextAlignment = False
        XrLabel75.Text = "Protective bonding satisfactory:"
        XrLabel75.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel76
        '
        XrLabel76.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel76.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel76.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Test_ProtectiveBonding")})
        XrLabel76.Font = New System.Drawing.Font("Arial", 10.0!)
        XrLabel76.LocationFloat = New DevExpress.Utils.PointFloat(238.0032!, 84.00014!)
        XrLabel76.Name = "XrLabel76"
        XrLabel76.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel76.SizeF = New System.Drawing.SizeF(38.0!, 23.00008!)
        XrLabel76.StylePriority.UseBackColor = False
        XrLabel76.StylePriority.UseBorders = False
        XrLabel76.StylePriority.UseFont = False
        XrLabel76.StylePriority.UseTextAlignment = False
        XrLabel76.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel25
        '
        XrLabel25.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel25.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel25.LocationFloat = New DevExpress.Utils.PointFloat(6.000041!, 57.99993!)
        XrLabel25.Multiline = True
        XrLabel25.Name = "XrLabel25"
        XrLabel25.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel25.SizeF = New System.Drawing.SizeF(232.0!, 20.00006!)
        XrLabel25.StylePriority.UseBorders = False
        XrLabel25.StylePriority.UseFont = False
        XrLabel25.StylePriority.UseTextAlignment = False
        XrLabel25.Text = "Earth continuity satisfactory:"
        XrLabel25.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel26
        '
        XrLabel26.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel26.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel26.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Test_EarthContinuity")})
        XrLabel26.Font = New System.Drawing.Font("Arial", 10.0!)
        XrLabel26.LocationFloat = New DevExpress.Utils.PointFloat(238.0!, 57.99989!)
        XrLabel26.Name = "XrLabel26"
        XrLabel26.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel26.SizeF = New System.Drawing.SizeF(38.0!, 23.00003!)
        XrLabel26.StylePriority.UseBackColor = False
        XrLabel26.StylePriority.UseBorders = False
        XrLabel26.StylePriority.UseFont = False
        XrLabel26.StylePriority.UseTextAlignment = False
        XrLabel26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel98
        '
        XrLabel98.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel98.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel98.LocationFloat = New DevExpress.Utils.PointFloat(329.9998!, 6.000168!)
        XrLabel98.Name = "XrLabel98"
        XrLabel98.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel98.SizeF = New System.Drawing.SizeF(106.0!, 14.99979!)
        XrLabel98.StylePriority.UseBorders = False
        XrLabel98.StylePriority.UseFont = False
        XrLabel98.StylePriority.UseTextAlignment = False
        XrLabel98.Text = "Circuit resistance:"
        XrLabel98.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel100
        '
        XrLabel100.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel100.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel100.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "r1r2")})
        XrLabel100.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel100.LocationFloat = New DevExpress.Utils.PointFloat(373.9999!, 23.00008!)
        XrLabel100.Name = "XrLabel100"
        XrLabel100.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel100.SizeF = New System.Drawing.SizeF(62.0!, 23.00008!)
        XrLabel100.StylePriority.UseBackColor = False
        XrLabel100.StylePriority.UseBorders = False
        XrLabel100.StylePriority.UseFont = False
        XrLabel100.StylePriority.UseTextAlignment = False
        XrLabel100.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel120
        '
        XrLabel120.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel120.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel120.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Test_Necessary")})
        XrLabel120.Font = New System.Drawing.Font("Arial", 10.0!)
        XrLabel120.LocationFloat = New DevExpress.Utils.PointFloat(238.0!, 31.0001!)
        XrLabel120.Name = "XrLabel120"
    End Sub
End Class
