' Builds the records tab of an emergency lighting inspection in code: a grid of labelled editors
' for the system and maintenance contacts, and three toolbar-plus-grid sections for the
' modification, test and fault record lists. init loads the certificate's Records2025 object into
' the editors by reflection on property names, binds each grid straight to the model's lists, and
' then applies the lock state. Grid edits land in the model as they happen, while FillCertificate
' copies the scalar editors and check boxes back. Row actions go through one shared toolbar
' builder, and every action that changes data reports through the _changed callback given to init.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.IO
Imports System.Reflection
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.My
Imports ElectricalOMCommon.My.Resources
Imports DevExpress.XtraSpellChecker

''' <summary>
''' The Records tab: the system details (14) plus the 15/16/17 record
''' schedules, built in code in the device-list style.
''' </summary>
Public Class EmergencyLightingControl_3_Records2025
    Inherits UserControl

    ''' <summary>
    ''' Both stay Nothing until init runs and are cleared again by Close; each toolbar action and
    ''' picker returns early while _cert is Nothing.
    ''' </summary>
    Private _cert As EmergencyLighting3_Inspection
    Private _records As EmergencyLightingRecords2025

    ' System-details editors keyed by their EmergencyLightingRecords2025
    ' property name, so init/Fill stay one loop and the model stays the
    ' single place the fields are defined.
    Private ReadOnly _edits As New Dictionary(Of String, TextEdit)()

    ''' <summary>
    ''' The two combo boxes are not in _edits, so the reflection loops skip them and init and
    ''' FillCertificate copy them by hand.
    ''' </summary>
    Private _mode As ComboBoxEdit
    Private _automatic As ComboBoxEdit

    Private _gridModifications As GridControl
    Private _gridTests As GridControl
    Private _gridFaults As GridControl
    Private _excludeModifications As CheckEdit
    Private _excludeTests As CheckEdit
    Private _excludeFaults As CheckEdit
    ''' <summary>
    ''' Tracks whether the competent person's signature is printed; the file path travels beside it
    ''' in _competentSignFile.
    ''' </summary>
    Private _competentSignUse As CheckEdit
    Private _competentSignFile As String

    ''' <summary>
    ''' Height in pixels of each editor row; group heights are worked out as rows times this plus
    ''' fixed allowances.
    ''' </summary>
    Private Const _row_height = 36
    Private Const _buttons_height = 34

    ''' <summary>
    ''' Callback from init that tells the owner the records were edited; invoked with ?. so a
    ''' missing callback is ignored.
    ''' </summary>
    Private _changed As Action

    Sub New()
        _build()
    End Sub

    ''' <summary>
    ''' Stacks the three groups top to bottom in one auto-sizing single-column table and sizes this
    ''' control to fit it. Group heights are set by hand, because anchored groups do not size
    ''' themselves.
    ''' </summary>
    Private Sub _build()
        SuspendLayout()

        Dim t As New TableLayoutPanel With {
            .ColumnCount = 1,
            .Dock = DockStyle.Top,
            .AutoSize = True,
            .Padding = New Padding(4)
        }
        t.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))

        ' 14. SYSTEM DETAILS
        Dim group_details = _group("14. SYSTEM DETAILS")
        ' Four columns: label, editor, right-aligned label, editor.
        Dim t_details = _table(4)

        _row(t_details, "System manufacturer", _edit("SystemManufacturer"),
             "Contact phone number", _edit("SystemManufacturerPhone"))
        _row(t_details, "System installer", _edit("SystemInstaller"),
             "Contact phone number", _edit("SystemInstallerPhone"))
        ' Picking a competent person also carries their phone number and
        ' signature, straight from the engineers list rather than retyping.
        _row(t_details, "Competent person responsible for verification and annual tests",
             _engineer_edit("CompetentPersonName", Sub(engineer)
                                                       _edits("CompetentPersonPhone").Text = _phone(engineer)

                                                       ' The signature path comes from the picked
                                                       ' engineer's SignatureFile column, passed through
                                                       ' CertificateBase.getRelativeFilePath; an engineer
                                                       ' without one gives "" from _field.
                                                       _competentSignFile = CertificateBase.getRelativeFilePath(_field(engineer, "SignatureFile"))
                                                       Try
                                                           ' The box follows the file; a failing path check
                                                           ' leaves it as it was.
                                                           _competentSignUse.Checked = File.Exists(_competentSignFile)
                                                       Catch ex As Exception
                                                       End Try
                                                   End Sub),
             "Phone number", _edit("CompetentPersonPhone"))
        ' Created after the row above, whose callback only touches it on a click, by which time it
        ' exists.
        _competentSignUse = New CheckEdit() With {.Text = "Use signature", .AutoSize = True}
        ' The empty label and blank LabelControl fill columns 2 and 3, so the check box sits alone
        ' in the row.
        _row(t_details, "Signature of the competent person",
             _competentSignUse, "",
             New LabelControl())
        _row(t_details, "Responsible person", _edit("ResponsiblePerson"),
             "Date the system was commissioned", _edit("DateCommissioned"))

        _mode = New ComboBoxEdit() With {.Dock = DockStyle.Fill}
        ' The fixed list is offered, but the combo still accepts typed text, and init/Fill copy
        ' the raw Text.
        _mode.Properties.Items.AddRange(EmergencyLightingRecords2025.ModesOfOperation)
        _row(t_details, "Details of system mode of operation", _mode,
             "Other (details)", _edit("ModeOfOperationOther"))

        _automatic = New ComboBoxEdit() With {.Dock = DockStyle.Fill}
        _automatic.Properties.Items.AddRange({"Y", "N"})
        _row(t_details, "Duration of system (hours)", _edit("DurationHours"),
             "Is automatic test system fitted?", _automatic)

        group_details.Controls.Add(t_details)
        ' Seven rows here give 7 * 36 + 40 = 292 pixels; the 40 covers the group caption and
        ' padding.
        group_details.Height = t_details.RowCount * _row_height + 40
        t.Controls.Add(group_details)

        ' 15. DETAILS OF ADDITIONS OR MODIFICATIONS
        _excludeModifications = New CheckEdit() With {.Text = "Exclude", .AutoSize = True}
        _gridModifications = _grid()
        t.Controls.Add(_grid_group(
            "15. DETAILS OF ADDITIONS OR MODIFICATIONS TO THE SYSTEM OR THE " &
            "PREMISES SINCE ORIGINAL INSTALLATION",
            _gridModifications, 170, _excludeModifications, Nothing,
            Function() New EmergencyLightingModification()))

        ' 16 has wizard (Create 5-year schedule)
        _excludeTests = New CheckEdit() With {.Text = "Exclude", .AutoSize = True}
        _gridTests = _grid()

        ' Insert a blank 5-year test schedule for the user to fill.
        Dim wizard_image As Image = Nothing
        ' A failed image lookup leaves wizard_image as Nothing, and _tool then shows the button as
        ' text only.
        Try
            wizard_image = DevExpress.Images.ImageResourceCache.Default _
                .GetImage("images/miscellaneous/wizard_16x16.png")
        Catch ex As Exception
        End Try

        ' Passing Nothing for image_key makes _tool use the image given here, not the device list
        ' resources.
        Dim wizard = _tool("5-Y", Nothing, Sub() _create_schedule(Nothing, EventArgs.Empty), wizard_image)
        wizard.ToolTipText = "Create the 5-year test schedule of Figure M.2." & vbCrLf &
            "The commissioning test, then for each year eleven monthly tests " &
            "and the annual test, added after the existing rows."

        t.Controls.Add(_grid_group(
            "16. INSPECTION AND TEST RECORD   (C = Commissioning and verification test, " &
            "M = Monthly test, A = Annual test; the annual five-year test also includes " &
            "the photometric verification)", _gridTests, 380, _excludeTests,
            wizard, Function() New EmergencyLightingTestRecord()))

        ' 17. FAULT ACTION RECORD
        Dim group_faults = _group("17. FAULT ACTION RECORD")
        ' Unlike the other grid groups, this one places a contact table above its toolbar and
        ' grid, so it is built by hand instead of through _grid_group.
        Dim t_faults = New TableLayoutPanel With {.ColumnCount = 1, .Dock = DockStyle.Fill}
        t_faults.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))

        Dim t_maintenance = _table(4)
        _row(t_maintenance, "Equipment supplier (for replacement parts)", _edit("EquipmentSupplierName"),
             "Phone number", _edit("EquipmentSupplierPhone"))
        _row(t_maintenance, "Maintenance engineer (competent person)",
             _engineer_edit("MaintenanceEngineerName",
                            Sub(engineer) _edits("MaintenanceEngineerPhone").Text = _phone(engineer)),
             "Phone number", _edit("MaintenanceEngineerPhone"))
        _row(t_maintenance, "Responsible person (site control)", _edit("ResponsiblePersonContactName"),
             "Phone number", _edit("ResponsiblePersonContactPhone"))

        ' Three contact rows give 3 * 36 + 8 = 116 pixels for the top row of this table.
        t_faults.RowStyles.Add(New RowStyle(SizeType.Absolute, t_maintenance.RowCount * _row_height + 8))
        t_faults.Controls.Add(t_maintenance)

        _excludeFaults = New CheckEdit() With {.Text = "Exclude", .AutoSize = True}
        _gridFaults = _grid()

        t_faults.RowStyles.Add(New RowStyle(SizeType.Absolute, _buttons_height))
        t_faults.Controls.Add(_buttons(_gridFaults,
                                       Function() New EmergencyLightingFaultRecord(),
                                       _excludeFaults, Nothing))

        t_faults.RowStyles.Add(New RowStyle(SizeType.Absolute, 220))
        t_faults.Controls.Add(_gridFaults)
        group_faults.Controls.Add(t_faults)
        ' Adds the same parts as the row styles above: 116 + 34 + 220 + 40 = 410 pixels.
        group_faults.Height = t_maintenance.RowCount * _row_height + 8 + _buttons_height + 220 + 40

        t.Controls.Add(group_faults)

        Controls.Add(t)

        ' The outer table auto-sizes with its content, and this keeps the control's own height
        ' equal to it so a scrolling parent sees the full length.
        AddHandler t.SizeChanged, Sub()
                                      Height = t.Bottom + t.Margin.Bottom
                                  End Sub

        ResumeLayout(False)
        ' Set once here as well, since the first layout may finish before the handler gets a size
        ' change.
        Height = t.Bottom + t.Margin.Bottom
    End Sub

    ''' <summary>
    ''' Anchored left, right and top so the group stretches across the width; callers always set its
    ''' Height.
    ''' </summary>
    Private Function _group(caption As String) As GroupControl
        Return New GroupControl() With {
            .Text = caption, .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top,
                .Margin = New Padding(3, 3, 3, 9)}
    End Function

    ''' <summary>
    ''' Column widths follow position: column 0 is fixed at 300, other even columns at 170, odd
    ''' columns share the rest as percentages. With 4 columns that gives 300, 50%, 170, 50%.
    ''' </summary>
    Private Function _table(columns As Integer) As TableLayoutPanel
        Dim t As New TableLayoutPanel With {
            .ColumnCount = columns, .Dock = DockStyle.Fill, .Padding = New Padding(4)
            }

        For i = 0 To columns - 1
            t.ColumnStyles.Add(If(i = 0,
                New ColumnStyle(SizeType.Absolute, 300),
                If(i Mod 2 = 0,
                   New ColumnStyle(SizeType.Absolute, 170),
                   New ColumnStyle(SizeType.Percent, 50))))
        Next

        Return t
    End Function

    ''' <summary>
    ''' against_box right-aligns the text with a 4-pixel gap, so a second-column label sits against
    ''' the editor it names.
    ''' </summary>
    Private Function _label(text As String, Optional against_box As Boolean = False) As LabelControl
        Dim l As New LabelControl() With {
            .Text = text, .AutoSizeMode = LabelAutoSizeMode.None, .Dock = DockStyle.Fill
            }
        l.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        l.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center

        If against_box Then
            l.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
            l.Padding = New Padding(0, 0, 4, 0)
        End If

        Return l
    End Function

    ''' <summary>
    ''' Appends one fixed-height row of two label/editor pairs. The editors are undocked and
    ''' anchored left and right, so they stretch across their cell but keep their own height,
    ''' centred in the 36-pixel row.
    ''' </summary>
    Private Sub _row(t As TableLayoutPanel, label1 As String, edit1 As Control,
                     label2 As String, edit2 As Control)
        t.RowCount += 1
        t.RowStyles.Add(New RowStyle(SizeType.Absolute, _row_height))

        Dim row = t.RowCount - 1
        t.Controls.Add(_label(label1), 0, row)
        t.Controls.Add(edit1, 1, row)
        t.Controls.Add(_label(label2, True), 2, row)
        t.Controls.Add(edit2, 3, row)

        edit1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        edit2.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        edit1.Dock = DockStyle.None
        edit2.Dock = DockStyle.None
    End Sub

    ''' <summary>
    ''' The name must be a public property of EmergencyLightingRecords2025 that accepts a string.
    ''' init and FillCertificate look it up with GetProperty and would fail on Nothing for an
    ''' unknown name.
    ''' </summary>
    Private Function _edit(name As String) As TextEdit
        Dim value As New TextEdit() With {.Dock = DockStyle.Fill}
        _edits(name) = value

        Return value
    End Function

    ''' <summary>
    ''' An engineer's name shown as a button edit: clicking it opens the
    ''' engineers list, and picked fills the engineer's other details.
    ''' </summary>
    Private Function _engineer_edit(name As String, picked As Action(Of DataSetUKForms.EngineersRow)) As ButtonEdit
        ' The user can also type a name freely; the button only offers a shortcut to pick one.
        Dim value As New ButtonEdit() With {.Dock = DockStyle.Fill}
        value.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard

        ' The picked callback runs after the name is set and before _changed, so the dependent
        ' fields are filled by the time the owner is told.
        AddHandler value.ButtonClick, Sub()
                                          Dim engineer = _pick_engineer()
                                          If engineer IsNot Nothing Then
                                              value.Text = _field(engineer, "FullName")
                                              If picked IsNot Nothing Then picked(engineer)
                                              _changed?.Invoke()
                                          End If
                                      End Sub

        ' Stored in _edits as well (ButtonEdit derives from TextEdit), so the name is loaded and
        ' saved with the other details.
        _edits(name) = value

        Return value
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no certificate, the certificate is locked, or the dialog is
    ''' not confirmed with OK; callers treat all three the same.
    ''' </summary>
    Private Function _pick_engineer() As DataSetUKForms.EngineersRow
        If _cert Is Nothing OrElse _cert.IsLocked Then Return Nothing

        Using frm_cer As New EngineersList() With {.ActSelection = True}
            If frm_cer.ShowDialog(Me) = DialogResult.OK Then
                Return frm_cer.GetSelection()
            End If
        End Using

        Return Nothing
    End Function

    ''' <summary>
    ''' Gives "" for a missing row, a column the table lacks, or a DB null, so callers never test
    ''' for DBNull.
    ''' </summary>
    Private Shared Function _field(row As DataRow, column As String) As String
        If row Is Nothing OrElse Not row.Table.Columns.Contains(column) _
            OrElse row.IsNull(column) Then Return ""
        Return CStr(row(column))
    End Function

    ''' <summary>
    ''' The phone number filed against an engineer, else the mobile number.
    ''' </summary>
    Private Shared Function _phone(engineer As DataSetUKForms.EngineersRow) As String
        ' Whitespace-only counts as empty here, so a Tel of "  " falls through to Mobile, which
        ' may itself be "".
        Dim phone = _field(engineer, "Tel")
        If Not String.IsNullOrWhiteSpace(phone) Then Return phone

        Return _field(engineer, "Mobile")
    End Function

    ''' <summary>
    ''' Makes a grid column a button edit which picks an engineer from
    ''' the engineers list, filling the column with the full name.
    ''' </summary>
    Private Sub _engineer_column(grid As GridControl, field As String)
        ' Does nothing if the view has no such column, so it must run after _bind has populated
        ' the columns. It replaces the memo editor _bind gave that column.
        Dim view As GridView = grid.MainView
        Dim column = view.Columns(field)
        If column Is Nothing Then Return

        Dim repository As New RepositoryItemButtonEdit() With {
            .TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        }
        AddHandler repository.ButtonClick,
        Sub()
            ' The handle is taken before the modal dialog, which can move focus; it is checked
            ' again before writing the name.
            Dim focused = view.FocusedRowHandle
            ' Closing the editor first keeps the open cell editor from writing its old text over
            ' the picked name.
            view.CloseEditor()

            Dim engineer = _pick_engineer()
            If engineer Is Nothing OrElse Not view.IsValidRowHandle(focused) Then Return

            view.SetRowCellValue(focused, column, _field(engineer, "FullName"))
        End Sub

        grid.RepositoryItems.Add(repository)
        column.ColumnEdit = repository
    End Sub

    ''' <summary>
    ''' Sorting, filtering and grouping are switched off so row handles match list positions. _add,
    ''' _focus and _copy_value_below rely on that.
    ''' </summary>
    Private Function _grid() As GridControl
        Dim g As New GridControl() With {.Dock = DockStyle.Fill}
        Dim view As New GridView(g)

        g.MainView = view
        g.ViewCollection.Add(view)
        view.OptionsView.ShowGroupPanel = False
        view.OptionsView.RowAutoHeight = True
        view.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.True
        view.OptionsCustomization.AllowSort = False
        view.OptionsCustomization.AllowFilter = False
        view.OptionsCustomization.AllowGroup = False

        Return g
    End Function

    ''' <summary>
    ''' Toolbar icons are borrowed from the device list form's resources so both toolbars look
    ''' alike.
    ''' </summary>
    Private Shared ReadOnly _device_list_resources As New ComponentResourceManager(GetType(EmergencyLighting_DeviceList))
    Private Shared ReadOnly _toolbar_color As Color = Color.FromArgb(222, 222, 222)
    ''' <summary>
    ''' Row clipboard shared by every instance of this control, keyed by item type, so rows copied
    ''' on one certificate can be pasted into another grid of the same type.
    ''' </summary>
    Private Shared ReadOnly _clip As New Dictionary(Of Type, List(Of Object))

    ''' <summary>
    ''' An image_key replaces any image passed in, even with Nothing when the lookup fails. A button
    ''' left without an image is shown as text only.
    ''' </summary>
    Private Shared Function _tool(text As String, image_key As String, click As Action,
                                  Optional image As Image = Nothing) As ToolStripButton
        Dim tool As New ToolStripButton With {.Text = text, .AutoToolTip = False, .Image = image}

        If image_key IsNot Nothing Then
            Try
                tool.Image = TryCast(_device_list_resources.GetObject(image_key), Image)
            Catch ex As Exception
            End Try
        End If

        If tool.Image Is Nothing Then tool.DisplayStyle = ToolStripItemDisplayStyle.Text

        AddHandler tool.Click, Sub() click()

        Return tool
    End Function

    ''' <summary>
    ''' The grid toolbar, in the style of the device list toolbar.
    ''' </summary>
    Private Function _buttons(grid As GridControl, make As Func(Of Object),
                              exclude As CheckEdit, extra As ToolStripButton) As TableLayoutPanel
        ' System render mode with a fixed grey back colour, so toolbar and exclude box share one
        ' band.
        Dim toolbar As New ToolStrip() With {
            .Dock = DockStyle.Fill,
            .GripStyle = ToolStripGripStyle.Hidden,
            .Stretch = True,
            .RenderMode = ToolStripRenderMode.System,
            .BackColor = _toolbar_color
        }

        ' Each action is handed the grid and looks up its bound list when clicked, so the buttons
        ' keep working after init rebinds the data.
        toolbar.Items.AddRange({
            _tool("Add row", "ToolStripButton_Add.Image", Sub() _add(grid, make())),
            _tool("Remove selected", "ToolStripButton_Remove.Image", Sub() _remove(grid)),
            _tool("Move Up", "ToolStripButton_MoveUp.Image", Sub() _move(grid, -1)),
            _tool("Move Down", "ToolStripButton_MoveDown.Image", Sub() _move(grid, 1)),
            New ToolStripSeparator(),
            _tool("Copy", "ToolStripButtonCopy.Image", Sub() _copy(grid)),
            New ToolStripSeparator(),
            _tool("Export", "ToolStripButton1.Image", Sub() _export(grid)),
            New ToolStripSeparator(),
            _tool("Copy value below", Nothing, Sub() _copy_value_below(grid)),
            New ToolStripSeparator(),
            _tool("Clip copy rows", Nothing, Sub() _clip_copy(grid)),
            _tool("Clip paste rows", Nothing, Sub() _clip_paste(grid)),
            New ToolStripSeparator(),
            _tool("Clear list", Nothing, Sub() _clear(grid))
        })

        If extra IsNot Nothing Then
            toolbar.Items.Add(New ToolStripSeparator())
            toolbar.Items.Add(extra)
        End If

        ' Commit the grid's edit before a toolbar button acts.
        For Each item As ToolStripItem In toolbar.Items
            ' MouseDown comes before Click, so a value still in the cell editor is posted to the
            ' row before the action reads or changes the list.
            AddHandler item.MouseDown, Sub()
                                           Dim _it = Sub()
                                                         Dim grid_view As GridView = grid.MainView

                                                         grid_view.CloseEditor()
                                                         grid_view.UpdateCurrentRow()
                                                     End Sub

                                           _it()
                                       End Sub
        Next

        ' The toolbar takes the spare width, and the exclude box gets an auto-sized column at the
        ' right end.
        Dim t As New TableLayoutPanel With {.ColumnCount = 2, .RowCount = 1, .Dock = DockStyle.Fill, .Margin = New Padding(0), .BackColor = _toolbar_color}
        exclude.BackColor = Color.Transparent
        t.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))
        t.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        t.Controls.Add(toolbar, 0, 0)
        exclude.Anchor = AnchorStyles.Left
        t.Controls.Add(exclude, 1, 0)

        Return t
    End Function

    ''' <summary>
    ''' Wraps _buttons and the grid in a captioned group. The group height is toolbar + grid + 40;
    ''' for the modifications grid that is 34 + 170 + 40 = 244.
    ''' </summary>
    Private Function _grid_group(caption As String, grid As GridControl, height As Integer,
                                 exclude As CheckEdit, extra As ToolStripButton, make As Func(Of Object)) As GroupControl
        Dim g = _group(caption)

        Dim t As New TableLayoutPanel With {.ColumnCount = 1, .Dock = DockStyle.Fill}
        t.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))

        t.RowStyles.Add(New RowStyle(SizeType.Absolute, _buttons_height))
        t.Controls.Add(_buttons(grid, make, exclude, extra))

        t.RowStyles.Add(New RowStyle(SizeType.Absolute, height))
        t.Controls.Add(grid)
        g.Controls.Add(t)

        g.Height = _buttons_height + height + 40

        Return g
    End Function

    ''' <summary>
    ''' Must run before any other public member does real work. _bind creates the columns, and only
    ''' then can the engineer and test type editors be attached. Locking comes last so it also
    ''' covers the editors made here.
    ''' </summary>
    Public Sub init(cert As EmergencyLighting3_Inspection, changed As Action)
        _cert = cert
        _changed = changed
        _records = cert.Records2025

        For Each kv In _edits
            ' Reads each registered property by its name.
            kv.Value.Text = CStr(GetType(EmergencyLightingRecords2025).GetProperty(kv.Key).GetValue(_records))
        Next

        _mode.Text = _records.ModeOfOperation
        _automatic.Text = _records.AutomaticTestSystem

        _excludeModifications.Checked = _records.ExcludeModifications
        _excludeTests.Checked = _records.ExcludeTestRecord
        _excludeFaults.Checked = _records.ExcludeFaultRecord

        ' Binding wraps the model's own lists, so grid adds, removals and edits change the
        ' certificate's data directly.
        _bind(_gridModifications, _records.Modifications)
        _bind(_gridTests, _records.TestRecords)
        _bind(_gridFaults, _records.FaultRecords)

        _engineer_column(_gridModifications, "CarriedOutBy")

        ' A test's passed, repair-notified and safeguarding-notified names
        ' are picked from the engineers list too.
        _engineer_column(_gridTests, "PassedName")
        _engineer_column(_gridTests, "RepairNotifiedName")
        _engineer_column(_gridTests, "SafeguardingNotifiedName")

        _competentSignFile = _records.CompetentPersonSign_File
        _competentSignUse.Checked = _records.CompetentPersonSign_use

        ' The test type column carries a dropdown of the distinct test
        ' types of the 5-year schedule, and types any other on the
        ' keyboard.
        Dim test_types As New RepositoryItemComboBox()
        ' The choices come from the distinct TestType values of the 5-year schedule, so the
        ' dropdown and the wizard offer the same types.
        test_types.Items.AddRange(
            EmergencyLightingRecords2025.FiveYearSchedule().Select(Function(x) x.TestType).Distinct().ToArray())

        _gridTests.RepositoryItems.Add(test_types)

        Dim test_type_column = CType(_gridTests.MainView, GridView).Columns("TestType")
        ' Replaces the memo editor _bind set on that column; without the column the types are not
        ' offered.
        If test_type_column IsNot Nothing Then test_type_column.ColumnEdit = test_types

        SetLock(cert.IsLocked)
    End Sub

    ''' <summary>
    ''' BindingList wraps the given list and does not copy it. Every column gets one shared
    ''' multi-line editor so long text wraps within the row.
    ''' </summary>
    Private Sub _bind(Of T)(grid As GridControl, list As List(Of T))
        grid.DataSource = New BindingList(Of T)(list)

        Dim view As GridView = grid.MainView
        view.PopulateColumns()

        Dim cell_edit As New RepositoryItemMemoEdit()
        grid.RepositoryItems.Add(cell_edit)
        For Each col As GridColumn In view.Columns
            col.ColumnEdit = cell_edit
        Next

        ' Cell edits report through CellValueChanged, and row additions and removals through
        ' ListChanged below.
        AddHandler view.CellValueChanged, Sub() _changed?.Invoke()
        ' A move is a remove plus an insert, so it reports twice. Clear raises a Reset, which this
        ' filter ignores, and _clear reports it itself.
        AddHandler CType(grid.DataSource, IBindingList).ListChanged, Sub(s As Object, e As ListChangedEventArgs)
                                                                          If e.ListChangedType = ListChangedType.ItemAdded OrElse
                                                                             e.ListChangedType = ListChangedType.ItemDeleted Then
                                                                              _changed?.Invoke()
                                                                          End If
                                                                      End Sub
    End Sub

    Public Sub SetLock(locked As Boolean)
        ' The grids and the detail editors are made read-only here; the toolbar actions and
        ' engineer pickers check _cert.IsLocked themselves.
        For Each g In {_gridModifications, _gridTests, _gridFaults}
            CType(g.MainView, GridView).OptionsBehavior.Editable = Not locked
        Next
        For Each edit In _edits.Values
            edit.Properties.ReadOnly = locked
        Next
        _mode.Properties.ReadOnly = locked
        _automatic.Properties.ReadOnly = locked
        For Each c In {_excludeModifications, _excludeTests, _excludeFaults, _competentSignUse}
            c.Properties.ReadOnly = locked
        Next
    End Sub

    ''' <summary>
    ''' Returns quietly before init or after Close. Grid rows need no copying because the grids
    ''' already edit the model's lists, so closing their editors is enough to post pending cell
    ''' text.
    ''' </summary>
    Public Sub FillCertificate(cert As EmergencyLighting3_Inspection)
        If _records Is Nothing Then Return

        For Each g In {_gridModifications, _gridTests, _gridFaults}
            CType(g.MainView, GridView).CloseEditor()
        Next

        For Each kv In _edits
            ' The reverse of the loop in init, writing each editor's Text back to the property of
            ' the same name.
            GetType(EmergencyLightingRecords2025).GetProperty(kv.Key).SetValue(_records, kv.Value.Text)
        Next

        _records.ModeOfOperation = _mode.Text
        _records.AutomaticTestSystem = _automatic.Text

        _records.ExcludeModifications = _excludeModifications.Checked
        _records.ExcludeTestRecord = _excludeTests.Checked
        _records.ExcludeFaultRecord = _excludeFaults.Checked

        ' The path is saved even when the box is unchecked, so the file is kept if the box is
        ' ticked again later.
        _records.CompetentPersonSign_File = _competentSignFile
        _records.CompetentPersonSign_use = _competentSignUse.Checked
    End Sub

    ''' <summary>
    ''' Detaches the model; after this each toolbar action and FillCertificate returns early because
    ''' _cert and _records are Nothing.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        _records = Nothing
        _changed = Nothing

        For Each g In {_gridModifications, _gridTests, _gridFaults}
            If g IsNot Nothing Then g.DataSource = Nothing
        Next
    End Sub

    ''' <summary>
    ''' The item is made by the group's factory. Since row handles equal list positions, RowCount -
    ''' 1 focuses the new last row.
    ''' </summary>
    Private Sub _add(grid As GridControl, item As Object)
        If _cert Is Nothing OrElse _cert.IsLocked Then Return

        Dim g As GridView = grid.MainView
        g.CloseEditor()

        CType(grid.DataSource, IBindingList).Add(item)
        g.FocusedRowHandle = g.RowCount - 1
    End Sub

    Private Sub _remove(grid As GridControl)
        If _cert Is Nothing OrElse _cert.IsLocked Then Return

        Dim grid_view As GridView = grid.MainView
        grid_view.CloseEditor()

        ' Nothing is asked when no row is selected; after OK the deletion goes through the bound
        ' list and reports through ListChanged.
        If grid_view.SelectedRowsCount = 0 Then Return
        If MessageBox.Show("Continue remove selected?", "Warning",
                           MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Return

        grid_view.DeleteSelectedRows()
    End Sub

    ''' <summary>
    ''' Converts the focused handle into a position in the bound list. It gives -1 when focus is not
    ''' on a data row, which _move and _copy treat as nothing to do.
    ''' </summary>
    Private Shared Function _focused_index(grid As GridControl) As Integer
        Dim grid_view As GridView = grid.MainView
        Return If(grid_view.IsDataRow(grid_view.FocusedRowHandle),
                  grid_view.GetDataSourceRowIndex(grid_view.FocusedRowHandle), -1)
    End Function

    Private Shared Sub _focus(grid As GridControl, index As Integer)
        Dim g As GridView = grid.MainView
        g.FocusedRowHandle = g.GetRowHandle(index)
    End Sub

    ''' <summary>
    ''' The item type must have a public parameterless Clone; GetMethod returns Nothing otherwise,
    ''' and the Invoke call fails.
    ''' </summary>
    Private Shared Function _clone(item As Object) As Object
        Return item.GetType().GetMethod("Clone", Type.EmptyTypes).Invoke(item, Nothing)
    End Function

    Private Sub _move(grid As GridControl, by As Integer)
        If _cert Is Nothing OrElse _cert.IsLocked Then Return

        CType(grid.MainView, GridView).CloseEditor()

        Dim list As IBindingList = grid.DataSource
        Dim index = _focused_index(grid)

        ' Moves only when the target stays in range. At index 2 with by = -1 in a list of 5, the
        ' item moves to index 1 and focus follows; at index 0, 0 - 1 < 0, so nothing happens.
        If index >= 0 AndAlso index + by >= 0 AndAlso index + by < list.Count Then
            Dim item = list(index)
            list.RemoveAt(index)
            list.Insert(index + by, item)

            _focus(grid, index + by)
        End If
    End Sub

    Private Sub _copy(grid As GridControl)
        If _cert Is Nothing OrElse _cert.IsLocked Then Return

        CType(grid.MainView, GridView).CloseEditor()

        Dim list As IBindingList = grid.DataSource
        Dim index = _focused_index(grid)

        If index >= 0 Then
            ' The copy is added at the end of the list, not next to its source, and focus moves to
            ' it.
            list.Add(_clone(list(index)))

            _focus(grid, list.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Allowed on a locked certificate, since it only reads the grid. Any failure in the dialog or
    ''' export is shown as a message and not raised.
    ''' </summary>
    Private Sub _export(grid As GridControl)
        CType(grid.MainView, GridView).CloseEditor()

        Try
            Dim sfd As New SaveFileDialog() With {.Filter = "Excel file|*.xls"}

            If sfd.ShowDialog(Me) = DialogResult.OK Then
                grid.ExportToXls(sfd.FileName)
                If MessageBox.Show("Open the file?", "Message",
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    OpenFileWebSiteProccess(sfd.FileName)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub _copy_value_below(grid As GridControl)
        If _cert Is Nothing OrElse _cert.IsLocked Then Return

        Dim grid_view As GridView = grid.MainView
        grid_view.CloseEditor()

        ' A negative handle means no data row is focused.
        If grid_view.FocusedRowHandle < 0 OrElse grid_view.FocusedColumn Is Nothing Then Return

        Dim value = grid_view.FocusedValue

        ' Fills every row after the focused one in that column. Focused on row 1 of 4, rows 2 and
        ' 3 get its value; the rows above are left alone.
        For row = grid_view.FocusedRowHandle + 1 To grid_view.RowCount - 1
            grid_view.SetRowCellValue(row, grid_view.FocusedColumn, value)
        Next
    End Sub

    ''' <summary>
    ''' Copies all rows into an internal clipboard, scoped to the data
    ''' type the grid holds.
    ''' </summary>
    Private Sub _clip_copy(grid As GridControl)
        ' Not gated by the lock, since it only reads the rows.
        CType(grid.MainView, GridView).CloseEditor()

        Dim list As IBindingList = grid.DataSource
        If list.Count = 0 Then Return

        ' The rows are cloned at copy time, so later edits in the grid do not change what gets
        ' pasted. Copying from an empty list leaves the old clipboard entry in place.
        _clip(list(0).GetType()) = list.Cast(Of Object)().Select(AddressOf _clone).ToList()
    End Sub

    Private Sub _clip_paste(grid As GridControl)
        If _cert Is Nothing OrElse _cert.IsLocked Then Return

        CType(grid.MainView, GridView).CloseEditor()

        Dim list As IBindingList = grid.DataSource
        ' The grid's element type is read from the BindingList's generic argument, so rows only
        ' paste into a grid holding the same type they were copied from.
        Dim item_type = grid.DataSource.GetType().GetGenericArguments().FirstOrDefault()
        Dim clipped As List(Of Object) = Nothing

        If item_type IsNot Nothing AndAlso _clip.TryGetValue(item_type, clipped) Then
            For Each item In clipped
                ' Cloned again on each paste, so pasting twice gives independent rows and not
                ' shared objects.
                list.Add(_clone(item))
            Next
        End If
    End Sub

    Private Sub _clear(grid As GridControl)
        If _cert Is Nothing OrElse _cert.IsLocked Then Return

        Dim grid_view As GridView = grid.MainView
        Dim list As IBindingList = grid.DataSource

        ' An empty list returns before the confirmation is shown.
        If list.Count = 0 Then Return
        If MessageBox.Show("Please confirm. This action cannot be undone!", "Message",
                           MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Return

        grid_view.CloseEditor()
        list.Clear()

        ' Reported by hand, because Clear raises a Reset, which the ListChanged handler in _bind
        ' does not pass on.
        _changed?.Invoke()
    End Sub

    ''' <summary>
    ''' Adds the blank 5-year test schedule to the "Inspection and test
    ''' record" grid, after the existing rows - the user fills the
    ''' figures, date, result and signatures.
    ''' </summary>
    Private Sub _create_schedule(sender As Object, e As EventArgs)
        ' Confirmation is only asked when rows already exist; an empty grid gets the schedule
        ' straight away.
        If _cert Is Nothing OrElse _cert.IsLocked Then Return

        CType(_gridTests.MainView, GridView).CloseEditor()

        ' The cast holds because init bound TestRecords to this grid as a BindingList of
        ' EmergencyLightingTestRecord.
        Dim list = CType(_gridTests.DataSource, BindingList(Of EmergencyLightingTestRecord))

        If list.Count > 0 AndAlso MessageBox.Show(
            "Add the 5-year test schedule after the existing rows?", "Message",
             MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Return

        ' Each schedule row is appended in order after the existing rows; every addition raises
        ' ItemAdded and so reports a change.
        For Each item In EmergencyLightingRecords2025.FiveYearSchedule()
            list.Add(item)
        Next
    End Sub

End Class
