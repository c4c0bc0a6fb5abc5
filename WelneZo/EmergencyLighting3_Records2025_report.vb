' Builds the 2025 emergency lighting records pages of an inspection report, using DevExpress
' report bands. The first band is always added and holds a warning panel, the system details grid
' with an optional signature image, an optional modifications table and a failure-action panel. It
' is followed by optional test-record and fault-record bands, each bound to a list and printing
' one row per item. Layout works by passing a running vertical position through the helpers: each
' one places controls at that position and returns the position below them. Each added band takes
' the next report level, so callers must pass the returned level on to whatever is added after
' these pages.
Imports DevExpress.Drawing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon
Imports System
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq

''' <summary>
''' Emergency Lighting Inspection Form (2025) records page for the report
''' </summary>
Public NotInheritable Class EmergencyLighting3_Records2025_report
	''' <summary>
	''' Adds the records page and returns the next available level.
	''' </summary>
	Public Shared Function AddTo(ByVal report As XtraReport, ByVal c As EmergencyLighting3_Inspection, ByVal level As Integer) As Integer
		' An instance exists only to hold the inspection's colour for section headings; _add
		' returns the first level not yet used.
		Return New EmergencyLighting3_Records2025_report(c)._add(report, c, level)
	End Function

	' local redefinitions
	Private Const _width As Single = 748, _section_gap As Single = 5, _row_height As Single = 25, _signature_extra As Single = 20

	Private Shared ReadOnly _panel As Color = Color.FromArgb(218, 218, 218), _header_gray As Color = Color.FromArgb(224, 224, 224)
	Private Shared ReadOnly _data As New DXFont("Arial", 8), _text As New DXFont("Arial", 9.75F), _bold As New DXFont("Arial", 9.75F, DXFontStyle.Bold), _section_font As New DXFont("Arial", 10, DXFontStyle.Bold)

	''' <summary>
	''' Background colour of section heading labels, taken from the inspection so the headings match
	''' it.
	''' </summary>
	Private ReadOnly _color As Color

	Private Sub New(ByVal c As EmergencyLighting3_Inspection)
		_color = c.Color
	End Sub


	''' <summary>
	''' Levels are assigned in order: with level 2 and no exclusions, the bands get 2, 3 and 4, and
	''' 5 is returned.
	''' </summary>
	Private Function _add(ByVal report As XtraReport, ByVal c As EmergencyLighting3_Inspection, ByVal level As Integer) As Integer
		Dim e = c.Records2025
		' A one-element data source makes this detail band print exactly once.
		Dim d = New DetailReportBand() With {.DataSource = New Object() {c}}
		d.PageBreak = PageBreak.BeforeBand
		d.Level = level
		Dim x = New DetailBand()
		Dim y As Single = 0

		y = _panel_text(x, y,
		"WARNING" & vbCrLf &
		"Full duration tests involve discharging the batteries, so the emergency lighting systems will not be fully functional until the batteries have had time to recharge. For this reason, always carry out testing at times of minimal risk, or only test alternate luminaires at any one time.", True)


		y = _section(x, y + _section_gap, "14. SYSTEM DETAILS")

		' Filled by _table through its ByRef argument, so the signature row can be resized
		' afterwards.
		Dim t As XRTable = Nothing
		' Row 3 is the signature row: its cells stay blank, and _signature may place a picture in
		' cell 1.
		Dim details = New String(,) {
			{"System manufacturer", e.SystemManufacturer, "Contact phone number", e.SystemManufacturerPhone},
			{"System installer", e.SystemInstaller, "Contact phone number", e.SystemInstallerPhone},
			{"Competent person responsible for verification and annual tests", e.CompetentPersonName, "Phone number", e.CompetentPersonPhone},
			{"Signature", "", "", ""},
			{"Responsible person", e.ResponsiblePerson, "Date the system was commissioned", e.DateCommissioned},
			{"Details of system mode of operation", e.ModeOfOperationReport, "Duration of system", Nothing},
			{Nothing, Nothing, Nothing, Nothing}                                    'To be overwritten. Put here to enable us to omit the line if necessary.
		}
		' A DurationHours of "3" gives "3 hours"; a null or whitespace value leaves the cell blank
		' instead of showing " hours".
		details(5, 3) = If(String.IsNullOrWhiteSpace(e.DurationHours), "", e.DurationHours & " hours")
		details(6, 0) = "Is automatic test system fitted?"
		details(6, 1) = e.AutomaticTestSystem
		details(6, 2) = ""
		details(6, 3) = ""
		' The shares total 1.0 and act as relative cell weights; columns 0 and 2 are styled as
		' grey labels, and no row is treated as a header.
		y = _table(x, y, New Single() {0.27, 0.33, 0.17, 0.23}, details, False, New Boolean() {True, False, True, False}, t)

		' _signature grows the table by 20 but does not move y, so the returned amount must be
		' added here or the next section would overlap.
		y += _signature(t.Rows(3), e.CompetentPersonSign)

		If Not e.ExcludeModifications Then
			y = _section(x, y + _section_gap, "15. DETAILS OF ADDITIONS OR MODIFICATIONS TO THE SYSTEM OR THE PREMISES SINCE ORIGINAL INSTALLATION")
			' The column titles go in as row 0 so that _table styles them as the header.
			Dim rows As New List(Of String()) From {New String() {"Date", "Addition or modification", "Details", "Carried out by"}}
			For Each row In e.Modifications
				rows.Add(New String() {row.DateDone, row.Description, row.Details, row.CarriedOutBy})
			Next
			'empty rows for adding manually
			While rows.Count < 5
				rows.Add(New String() {"", "", "", ""})
			End While
			y = _table(x, y, New Single() {0.14, 0.3, 0.36, 0.2}, _array(rows), True)
		End If

		y = _section(x, y + _section_gap, "ACTION TO BE TAKEN ON FINDING A FAILURE")
		y = _panel_text(x, y,
		"•  The supplier of the system or a competent person should be contacted to rectify the fault." & vbCrLf &
		"•  A risk assessment of the failure should be conducted; this should evaluate the people who will be at increased risk and the level of that risk. Based on this data and, if necessary, advice from the Fire Authority, the appropriate action should be taken." & vbCrLf &
		"•  Action may be:" & vbCrLf &
		"      To warn occupants to be extra vigilant until the system is rectified" & vbCrLf &
		"      To initiate extra safety patrols" & vbCrLf &
		"      To issue torches as a temporary measure" & vbCrLf &
		"      In a high risk situation, to limit use of all or part of the building" & vbCrLf &
		vbCrLf &
		"Test programmes for identifying early failures can reduce the chances of failure of two adjacent luminaires at the same time.", False)

		' The band height is the accumulated layout height; controls marked CanGrow may still
		' stretch it when printed.
		x.HeightF = y
		d.Bands.Add(x)
		report.Bands.Add(d)
		' The first band has taken this level, so the optional bands start at the next one.
		level += 1

		'test record
		If Not e.ExcludeTestRecord Then
			' The field names are property names on each record object and are used in the row
			' bindings.
			_record(report, level, e.TestRecords, "16. INSPECTION AND TEST RECORD",
			"Test types: C = Commissioning and verification test, M = Monthly test, A = Annual test. The annual five-year test also includes the photometric verification.",
				New Single() {0.14, 0.18, 0.22, 0.23, 0.23},
				New String() {"Date of test", "Test type", $"Result - Test passed, no action needed{vbCrLf}Name", $"Result - Test failed, need for repair of system notified{vbCrLf}Name", $"Result - Test failed, need for safeguarding of premises notified{vbCrLf}Name"},
				New String() {"DateOfTest", "TestType", "PassedName", "RepairNotifiedName", "SafeguardingNotifiedName"},
				Nothing)
			level += 1
		End If

		'fault record
		If Not e.ExcludeFaultRecord Then
			' Row 0 is the contacts header; _record styles columns 0 and 3 as label cells.
			Dim contacts = New String(,) {
				{"Contact references", "Contact name", "Phone number", ""},
				{"Equipment supplier", e.EquipmentSupplierName, e.EquipmentSupplierPhone, "For replacement parts"},
				{"Maintenance engineer", e.MaintenanceEngineerName, e.MaintenanceEngineerPhone, "Competent person"},
				{"Responsible person", e.ResponsiblePersonContactName, e.ResponsiblePersonContactPhone, "Site control"}
			}

			_record(report, level, e.FaultRecords, "17. FAULT ACTION RECORD", Nothing,
				New Single() {0.13, 0.33, 0.33, 0.21},
				New String() {"Date of failure", "Action taken to safeguard the premises (details and signature)", "Action taken to rectify the system (details and signature)", "Date system repaired"},
				New String() {"DateOfFailure", "SafeguardAction", "RectifyAction", "DateRepaired"}, 'don't use expressions for signature columns as it limits us to strings
				contacts)
			level += 1
		End If

		Return level
	End Function

	''' <summary>
	''' Copies the rows into a rectangular array sized by the first row; the list must not be empty,
	''' and no row may be longer than the first.
	''' </summary>
	Private Shared Function _array(ByVal rows As List(Of String())) As String(,)
		Dim cells(rows.Count - 1, rows(0).Length - 1) As String
		For r = 0 To rows.Count - 1
			For c = 0 To rows(r).Length - 1
				cells(r, c) = rows(r)(c)
			Next c
		Next
		Return cells
	End Function

	''' <summary>
	''' Height is fixed at 23 for the returned position, even though CanGrow lets long titles grow
	''' when printed.
	''' </summary>
	Private Function _section(ByVal band As Band, ByVal y As Single, ByVal text As String) As Single
		Const h As Single = 23
		Dim controls = band.Controls
		Dim label = New XRLabel() With {.Text = text, .Font = _section_font, .BackColor = _color, .ForeColor = Color.White, .Borders = BorderSide.All, .BorderColor = Color.Black, .CanGrow = True, .WordWrap = True, .TextAlignment = TextAlignment.MiddleCenter}
		label.Padding = New PaddingInfo(2.0F, 2.0F, 0.0F, 0.0F, 96.0F)
		label.LocationF = New PointF(0, y)
		label.SizeF = New SizeF(_width, h)
		controls.Add(label)

		Return y + h
	End Function

	' pretty much duplication for line spacing and padding considerations
	Private Function _panel_text(ByVal band As Band, ByVal y As Single, ByVal text As String, ByVal bold As Boolean) As Single
		' Estimates height as 15 per vbCrLf-separated line plus one extra line per 130 characters,
		' plus 8 for padding; 3 lines totalling 200 characters give 15*(3+1)+8 = 68.
		Dim h = 15 * (text.Split(New String() {vbCrLf}, System.StringSplitOptions.None).Length + text.Length \ 130) + 8
		Dim controls = band.Controls
		Dim label = New XRLabel() With {.Text = text, .Multiline = True, .WordWrap = True, .CanGrow = True, .CanShrink = True, .Font = If(bold, _bold, _text), .BackColor = _panel, .Borders = BorderSide.All, .BorderColor = Color.Black, .Padding = New PaddingInfo(6.0F, 6.0F, 4.0F, 4.0F, 96.0F)}
		label.LocationF = New PointF(0, y)
		label.SizeF = New SizeF(_width, h)
		controls.Add(label)
		Return y + h
	End Function

	''' <summary>
	''' Sets the row to 45, draws the signature 2 units in from the cell edges, and grows the whole
	''' table by the same 20 so the rows still fit; the row is enlarged even when sign is Nothing.
	''' </summary>
	Private Shared Function _signature(ByVal row As XRTableRow, ByVal sign() As Byte) As Single
		row.HeightF = 45
		If sign IsNot Nothing Then
			' Copying into a new Bitmap lets the image outlive the stream and image that the Using
			' block disposes.
			Using s = New System.IO.MemoryStream(sign), img = Image.FromStream(s)
				row.Cells(1).Controls.Add(New XRPictureBox() With {
					.ImageSource = New ImageSource(New Bitmap(img)),
					.Sizing = ImageSizeMode.ZoomImage,
					.Borders = BorderSide.None,
					.LocationF = New PointF(2, 2),
					.SizeF = New SizeF(row.Cells(1).WidthF - 4, 41)
				})
			End Using
		End If
		With row.Table
			.HeightF += _signature_extra
		End With
		Return _signature_extra
	End Function

	''' <summary>
	''' Each row is _row_height tall, so the table height is 25 times the row count; shares, and
	''' labelColumns when given, need an entry for every column.
	''' </summary>
	Private Function _table(ByVal band As Band, ByVal y As Single, ByVal shares() As Single, ByVal cells(,) As String, ByVal header As Boolean, Optional ByVal labelColumns() As Boolean = Nothing, Optional ByRef made As XRTable = Nothing) As Single
		Dim table = New XRTable() With {.LocationF = New PointF(0, y), .Borders = BorderSide.All, .BorderColor = Color.Black, .Font = _data}
		table.BeginInit()
		For r = 0 To cells.GetLength(0) - 1
			Dim row = New XRTableRow() With {.HeightF = _row_height}
			For c = 0 To cells.GetLength(1) - 1
				' Only row 0 can be a header, and header styling takes precedence over label
				' styling.
				Dim isHeader = header AndAlso r = 0
				Dim isLabel = Not isHeader AndAlso labelColumns IsNot Nothing AndAlso labelColumns(c)
				row.Cells.Add(New XRTableCell() With {
					.Text = If(cells(r, c), ""),
					.Weight = shares(c),
					.WordWrap = True,
					.CanGrow = True,
					.Multiline = True,
					.Font = If(isHeader, _bold, If(isLabel, _text, _data)),
					.BackColor = If(isHeader, _header_gray, If(isLabel, _panel, Color.White)),
					.Borders = BorderSide.All,
					.BorderColor = Color.Black,
					.TextAlignment = If(isHeader, TextAlignment.MiddleCenter, TextAlignment.MiddleLeft),
					.Padding = New PaddingInfo(4.0F, 4.0F, 2.0F, 2.0F, 96.0F)
				})
			Next c
			table.Rows.Add(row)
		Next r
		' The size is set from the row count after the rows are built, so the returned position
		' matches the nominal row heights.
		table.SizeF = New SizeF(_width, _row_height * cells.GetLength(0))
		table.EndInit()
		band.Controls.Add(table)
		' Hands the built table back to callers that need to modify it.
		made = table
		Return y + table.SizeF.Height
	End Function

	''' <summary>
	''' Creates a detail report band bound to rows, whose template row prints once per list item; a
	''' list with no items prints only the header band.
	''' </summary>
	Private Sub _record(Of TRow)(ByVal report As XtraReport, ByVal level As Integer, ByVal rows As List(Of TRow), ByVal title As String, ByVal note As String, ByVal shares() As Single, ByVal headers() As String, ByVal fields() As String, ByVal contacts(,) As String)
		Dim r = New DetailReportBand() With {.DataSource = rows}
		r.PageBreak = PageBreak.BeforeBand
		r.Level = level

		' RepeatEveryPage reprints the title, note, contacts and column headers on each page a
		' long record list spills onto.
		Dim header = New GroupHeaderBand() With {.RepeatEveryPage = True}
		Dim y As Single = 0

		y = _section(header, y, title)

		If note IsNot Nothing Then
			y = _panel_text(header, y, note, False)
		End If

		If contacts IsNot Nothing Then
			y = _table(header, y, New Single() {0.25, 0.3, 0.2, 0.25}, contacts, True, New Boolean() {True, False, False, True})
		End If

		' Wraps the header captions as a one-row grid so _table gives them header styling.
		Dim header2(0, headers.Length - 1) As String
		For c = 0 To headers.Length - 1
			header2(0, c) = headers(c)
		Next c
		y = _table(header, y, shares, header2, True)

		header.HeightF = y
		r.Bands.Add(header)

		' The data cells have no top border, because the header table's bottom border or the
		' previous row's bottom border already draws that line.
		Dim cu = New DetailBand() With {.HeightF = _row_height},
			table = New XRTable() With {.LocationF = New PointF(0, 0), .Borders = BorderSide.Left Or BorderSide.Right Or BorderSide.Bottom, .BorderColor = Color.Black, .Font = _data}
		table.BeginInit()
		Dim row = New XRTableRow() With {.HeightF = _row_height}
		For c = 0 To fields.Length - 1
			Dim cell = New XRTableCell() With {.Weight = shares(c), .WordWrap = True, .CanGrow = True, .Multiline = True,
					.Padding = New PaddingInfo(4.0F, 4.0F, 2.0F, 2.0F, 96.0F), .Font = _data, .BackColor = Color.White, .TextAlignment = TextAlignment.MiddleLeft,
					.Borders = BorderSide.Left Or BorderSide.Right Or BorderSide.Bottom, .BorderColor = Color.Black}
			' The expression is evaluated for each bound record just before the cell prints.
			cell.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", $"[{fields(c)}]")) 'to coerce to string in XR designer
			row.Cells.Add(cell)
		Next c
		table.Rows.Add(row)
		table.SizeF = New SizeF(_width, _row_height)
		table.EndInit()
		cu.Controls.Add(table)

		r.Bands.Add(cu)
		' Must be added after its header and detail bands are in place, at the level set above.
		report.Bands.Add(r)
	End Sub

End Class
