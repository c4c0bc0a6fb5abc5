' Handles a tree selection by filling the editor form from the XML element stored in the selected
' node's Tag. It first resets every control to a neutral state, then shows the version, DC and HV
' values of the tree's root. It then branches on the element's local name (DeviceIn, DeviceFamely,
' DeviceType, Manufacture), wrapping the element in the matching binder held in _x, from which
' most controls are read. The Fill helpers each clear one grid and reload it from a child of the
' element's Settings element, and SetSettingsARMS writes the ARMS grid back into that XML. After
' filling, at most one pending copy or fix operation flagged elsewhere on the form is run.
Option Explicit On
Imports System.Xml.Linq
Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraRichEdit.Services
Imports ElectricalOMCommon.SharedLib
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.StartPanel

Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form


#Region "general events"
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Set for the whole filling pass and cleared only after every control is loaded, before
        ' any pending copy or fix operation below is started.
        underTreeSelect = True
        ComboBoxSpecificTripUnit.SelectedIndex = 0
        CheckBoxI2t.Checked = False
        CheckBoxi2tAlways.Checked = False
        CheckBoxI2tGround.Checked = False
        CheckBoxMakeSC_I_ForTM.Checked = False

        ' Each step editor is first given no binder, so nothing from the previous selection
        ' survives. Only a DeviceIn selection gives them a binder again further down.
        StepSettingEditorIr.init(Nothing, DeviceIn.DeviceSetting.SettingTypes.LC)
        StepSettingEditorTr.init(Nothing, DeviceIn.DeviceSetting.SettingTypes.LT)
        StepSettingEditorIsd.init(Nothing, DeviceIn.DeviceSetting.SettingTypes.SC)
        StepSettingEditorTsd.init(Nothing, DeviceIn.DeviceSetting.SettingTypes.ST)
        StepSettingEditorIi.init(Nothing, DeviceIn.DeviceSetting.SettingTypes.IC)
        ' Cleared so that a node whose Tag is not an XElement, or whose element name matches no
        ' branch, leaves _x as Nothing. The type checks after the branches then remove the
        ' discrimination tab and hide both panels.
        _x = Nothing
        CheckBoxUseBreakingTime.Checked = False
        CheckBoxAllowFineTune.Checked = False
        CheckBoxHAS_ARMS.Checked = False
        LabelId.Visible = False
        TextBoxId.Visible = False
        ButtonGenerateId.Visible = False
        LabelRating.Visible = False
        NumericUpDownRating.Visible = False
        NumericUpDown_gM.Visible = False
        CheckBoxUseDCBreakingCapacity.Visible = False
        GroupBoxBreakingCapacity.Visible = False
        GroupBoxBreakingCapacityDC.Visible = False
        TextBoxManufactureVersion.Enabled = False
        CheckBoxDC.Enabled = False
        CheckBoxHV.Enabled = False
        ' A Nothing node only hides the tab control. _x stays Nothing, so the tail of the method
        ' still runs on that empty state.
        If Not e.Node Is Nothing Then
            ' Only a root node (one with no parent) gets the manufacturer version, DC and HV
            ' controls enabled. For deeper nodes they show the root's values but stay disabled.
            If e.Node.Parent Is Nothing Then
                TextBoxManufactureVersion.Enabled = True
                CheckBoxDC.Enabled = True
                CheckBoxHV.Enabled = True
            End If
            Dim pathRoot = e.Node
            ' Climbs to the top of the tree so that every selection shows its manufacturer's
            ' values. For example, a device node three levels down still reads Version, DC and HV
            ' from the root node's Tag.
            While Not pathRoot.Parent Is Nothing
                pathRoot = pathRoot.Parent
            End While
            Dim manufactureX As New ManufactureXBinder(pathRoot.Tag)
            TextBoxManufactureVersion.Text = manufactureX.Version
            CheckBoxDC.Checked = manufactureX.DC
            CheckBoxHV.Checked = manufactureX.HV
            TabControl1.Visible = True
            If TypeOf e.Node.Tag Is XElement Then
                Dim x As XElement = e.Node.Tag
                ' A missing Hidden attribute is written into the XML as False, so merely selecting
                ' a node adds the attribute before CBool reads it through XAttribute's Boolean
                ' conversion.
                If x.Attribute("Hidden") Is Nothing Then
                    x.Add(New XAttribute("Hidden", False))
                End If
                CheckBoxHidden.Checked = CBool(x.Attribute("Hidden"))
                ' The Id box and generate button appear only when an Id attribute exists. The
                ' DeviceIn branch later makes the Id box and its label visible regardless.
                If Not x.Attribute("Id") Is Nothing Then
                    TextBoxId.Text = x.Attribute("Id").Value
                    TextBoxId.Visible = True
                    ButtonGenerateId.Visible = True
                End If
                If Not x.Attribute("Name") Is Nothing Then
                    TextBoxDescription.Text = x.Attribute("Name").Value
                End If
                ' Element names are compared as local names, so any XML namespace on the element
                ' does not affect which branch runs.
                If x.Name.LocalName = "DeviceIn"

                    ' The device binder is cast back out of _x for each read below. The five step
                    ' editors receive it with their own setting type: LC, LT, SC, ST and IC.
                    _x = New DeviceInXBinder(x)
                    StepSettingEditorIr.init(DirectCast(_x, DeviceInXBinder), DeviceIn.DeviceSetting.SettingTypes.LC)
                    StepSettingEditorTr.init(DirectCast(_x, DeviceInXBinder), DeviceIn.DeviceSetting.SettingTypes.LT)
                    StepSettingEditorIsd.init(DirectCast(_x, DeviceInXBinder), DeviceIn.DeviceSetting.SettingTypes.SC)
                    StepSettingEditorTsd.init(DirectCast(_x, DeviceInXBinder), DeviceIn.DeviceSetting.SettingTypes.ST)
                    StepSettingEditorIi.init(DirectCast(_x, DeviceInXBinder), DeviceIn.DeviceSetting.SettingTypes.IC)
                    ' A device's type lives three levels up and its family two levels up. The
                    ' stored integer is cast to the enum, and the enum member's name is the text
                    ' matched against the combo items. A missing attribute makes .Value throw on
                    ' Nothing.
                    Dim deviceTypeAsString As DeviceType.EnumDeviceInType = CInt(x.Parent.Parent.Parent.Attribute("Type").Value)
                    ComboBoxType.SelectedItem = deviceTypeAsString.ToString
                    ' The tripping combo is matched by the enum value's property description, not
                    ' by its member name.
                    Dim deviceTrippingTypeAsString As DeviceFamely.EnumTrippingType = CInt(x.Parent.Parent.Attribute("TrippingType").Value)
                    ComboBoxTrippingSettingType.SelectedItem = Functions.GetPropertyDescription(deviceTrippingTypeAsString)
                    ' The description shown for a device is its family's Name, which replaces the
                    ' device's own Name set above.
                    TextBoxDescription.Text = x.Parent.Parent.Attribute("Name").Value
                    TextBoxCompliance.Text = x.Parent.Parent.Attribute("Compliance").Value
                    ' The Rating string is converted implicitly to Decimal. NumericUpDown throws
                    ' ArgumentOutOfRangeException if the value lies outside its Minimum and
                    ' Maximum.
                    NumericUpDownRating.Value = x.Attribute("Rating").Value
                    NumericUpDown_gM.Value = DirectCast(_x, DeviceInXBinder).MotorR
                    ' The attachments tab is added back for devices and families, and removed for
                    ' types and manufacturers.
                    If Not TabControl1.TabPages.Contains(TabPageEditAttachments) Then TabControl1.TabPages.Add(TabPageEditAttachments)
                    TextBoxCreatedBy.Text = DirectCast(_x, DeviceInXBinder).CreatedBy
                    TextBoxCheckedBy.Text = DirectCast(_x, DeviceInXBinder).CheckedBy
                    CheckBoxChecked.Checked = DirectCast(_x, DeviceInXBinder).Checked
                    CheckBoxHAS_ARMS.Checked = DirectCast(_x, DeviceInXBinder).DeviceFamelyXBinder.HasARMS

                    ' Each helper reloads one grid from this device element. The earth-fault curve
                    ' is read from the family element instead, and attachments come from the
                    ' family binder, so a device shows its family's curve and files.
                    FillBreakingCapacities(x)
                    FillTimeAmpsCurveGridView(x)
                    FillLTEnergyGridView(x)
                    FillCLimitGridView(x)
                    FillSettingsCT(x)
                    FillSettingsLC(x)
                    FillSettingsLT(x)
                    FillSettingsSC(x)
                    FillSettingsST(x)
                    FillSettingsIC(x)
                    FillSettingsGC(x)
                    FillSettingsGT(x)
                    FillSettingsARMS(x)
                    FillEarthFaultCurve(x.Parent.Parent)
                    FillAttachments(_x.DeviceFamelyXBinder)
                    If Not x.Parent.Parent.Attribute("RCD_IDn") Is Nothing Then
                        NumericUpDownRCDmA.Value = x.Parent.Parent.Attribute("RCD_IDn").Value
                    End If

                    'Filling Fields
                    LabelId.Visible = True
                    TextBoxId.Visible = True
                    LabelRating.Visible = True
                    NumericUpDownRating.Visible = True
                    NumericUpDown_gM.Visible = True
                    GroupBoxBreakingCapacity.Visible = True
                    CheckBoxUseDCBreakingCapacity.Visible = True
                    ' The DC breaking-capacity group is shown only when the binder says DC
                    ' capacity is in use. The checkbox below mirrors the same flag.
                    GroupBoxBreakingCapacityDC.Visible = DirectCast(_x, DeviceInXBinder).UseDCBreakingCapacity
                    CheckBoxUseDCBreakingCapacity.Checked = DirectCast(_x, DeviceInXBinder).UseDCBreakingCapacity
                    CheckBoxDigitalRelay.Checked = DirectCast(_x, DeviceInXBinder).DeviceFamelyXBinder.DigitalRelay
                    CheckBoxIDMT.Checked = DirectCast(_x, DeviceInXBinder).DeviceFamelyXBinder.DigitalRelayIDMT
                    NumericUpDownRelayCurvesNum.Value = DirectCast(_x, DeviceInXBinder).DeviceFamelyXBinder.DigitalRelayCurveNum
                    NumericUpDownPrimaryCT.Value = DirectCast(_x, DeviceInXBinder).DeviceFamelyXBinder.DigitalRelayInitPrimaryCT
                    ComboBoxRelayType.SelectedIndex = DirectCast(_x, DeviceInXBinder).DeviceFamelyXBinder.RelayType
                    ComboBoxMCBCurveType.SelectedItem = DirectCast(_x, DeviceInXBinder).MCBCurveType
                    CheckBoxRCDAdjustable.Checked = DirectCast(_x, DeviceInXBinder).RCDAdjustable
                    TextBoxRCDType.Text = DirectCast(_x, DeviceInXBinder).RCDType
                    NumericUpDownRCDmA.Value = DirectCast(_x, DeviceInXBinder).RCD_IDn
                    CheckBoxFuse3036.Checked = DirectCast(_x, DeviceInXBinder).Fuse3036
                    CheckBoxAFD.Checked = DirectCast(_x, DeviceInXBinder).Afd
                    CheckBoxBDirect.Checked = DirectCast(_x, DeviceInXBinder).BiDir
                    CheckBoxEVRCD.Checked = DirectCast(_x, DeviceInXBinder).EVRCD
                    CheckBox5P.Checked = DirectCast(_x, DeviceInXBinder).P5
                    CheckBox3P.Checked = DirectCast(_x, DeviceInXBinder).P3
                    CheckBoxReflex.Checked = DirectCast(_x, DeviceInXBinder).Reflex
                    ComboBoxSpecificTripUnit.SelectedIndex = DirectCast(_x, DeviceInXBinder).MLogic
                    ' Both ground-fault flags default to False and are read only when Settings,
                    ' GCs and the attribute all exist. CBool accepts True or False text in any
                    ' case, as well as numeric strings.
                    CheckBoxGFMultiplierToRaring.Checked = False
                    If Not x.Element("Settings") Is Nothing AndAlso Not x.Element("Settings").Element("GCs") Is Nothing AndAlso Not x.Element("Settings").Element("GCs").Attribute("GC_Multiplier") Is Nothing Then CheckBoxGFMultiplierToRaring.Checked = CBool(x.Element("Settings").Element("GCs").Attribute("GC_Multiplier").Value)
                    CheckBoxGFAbsoluteRaring.Checked = False
                    If Not x.Element("Settings") Is Nothing AndAlso Not x.Element("Settings").Element("GCs") Is Nothing AndAlso Not x.Element("Settings").Element("GCs").Attribute("GC_Absolute") Is Nothing Then CheckBoxGFAbsoluteRaring.Checked = CBool(x.Element("Settings").Element("GCs").Attribute("GC_Absolute").Value)
                ElseIf x.Name.LocalName = "DeviceFamely"

                    ' A family's type attribute sits on its direct parent, one level up rather
                    ' than three as for a device.
                    _x = New DeviceFamelyXBinder(x)

                    Dim deviceTypeAsString As DeviceType.EnumDeviceInType = CInt(x.Parent.Attribute("Type").Value)
                    ComboBoxType.SelectedItem = deviceTypeAsString.ToString
                    TextBoxCompliance.Text = x.Attribute("Compliance").Value
                    ' Breaking time, non-tripping time and the fine-tune fields are filled only
                    ' for a family. The panels holding them are shown only for families (fine
                    ' tune) and for families or types (breaking time).
                    CheckBoxUseBreakingTime.Checked = DirectCast(_x, DeviceFamelyXBinder).UseBreakingTime
                    NumericUpDownBreakingTime.Value = DirectCast(_x, DeviceFamelyXBinder).BreakingTime
                    NumericUpDownNonTrippingTime.Value = DirectCast(_x, DeviceFamelyXBinder).NonTrippingTime
                    CheckBoxAllowFineTune.Checked = DirectCast(_x, DeviceFamelyXBinder).AllowFineTuneIr
                    CheckBoxHAS_ARMS.Checked = DirectCast(_x, DeviceFamelyXBinder).HasARMS
                    NumericUpDownFineTuneStep.Value = DirectCast(_x, DeviceFamelyXBinder).FineTuneIrStep
                    NumericUpDownMinIrMultFineTune.Value = DirectCast(_x, DeviceFamelyXBinder).FineTuneMinIrMult
                    CheckBoxMakeSC_I_ForTM.Checked = DirectCast(_x, DeviceFamelyXBinder).SCasINST
                    Dim deviceTrippingTypeAsString As DeviceFamely.EnumTrippingType = CInt(x.Attribute("TrippingType").Value)
                    ' For a family the combo is given the property description of the tripping
                    ' type, as it is for a device.
                    ComboBoxTrippingSettingType.SelectedItem = Functions.GetPropertyDescription(deviceTrippingTypeAsString)


                    ' As in the device branch, the attachments tab is restored before the family's
                    ' own attachments are loaded into it.
                    If Not TabControl1.TabPages.Contains(TabPageEditAttachments) Then TabControl1.TabPages.Add(TabPageEditAttachments)
                    TextBoxCreatedBy.Text = DirectCast(_x, DeviceFamelyXBinder).CreatedBy
                    TextBoxCheckedBy.Text = DirectCast(_x, DeviceFamelyXBinder).CheckedBy
                    CheckBoxChecked.Checked = DirectCast(_x, DeviceFamelyXBinder).Checked

                    TextBoxDiscriminationReferenceCatalog.Text = DirectCast(_x, DeviceFamelyXBinder).DiscriminationReferenceCatalog
                    ' A family loads only its time/amps curve and earth-fault curve here. The
                    ' settings grids are filled only when a DeviceIn element is selected.
                    FillTimeAmpsCurveGridView(x)
                    FillEarthFaultCurve(x)
                    FillAttachments(DirectCast(_x, DeviceFamelyXBinder))
                    CheckBoxDigitalRelay.Checked = DirectCast(_x, DeviceFamelyXBinder).DigitalRelay
                    CheckBoxIDMT.Checked = DirectCast(_x, DeviceFamelyXBinder).DigitalRelayIDMT
                    NumericUpDownRelayCurvesNum.Value = DirectCast(_x, DeviceFamelyXBinder).DigitalRelayCurveNum
                    NumericUpDownPrimaryCT.Value = DirectCast(_x, DeviceFamelyXBinder).DigitalRelayInitPrimaryCT
                    ComboBoxRelayType.SelectedIndex = DirectCast(_x, DeviceFamelyXBinder).RelayType
                    ComboBoxMCBCurveType.SelectedItem = DirectCast(_x, DeviceFamelyXBinder).MCBCurveType
                    CheckBoxRCDAdjustable.Checked = DirectCast(_x, DeviceFamelyXBinder).RCDAdjustable
                    TextBoxRCDType.Text = DirectCast(_x, DeviceFamelyXBinder).RCDType
                    NumericUpDownRCDmA.Value = DirectCast(_x, DeviceFamelyXBinder).RCD_IDn
                    CheckBoxFuse3036.Checked = DirectCast(_x, DeviceFamelyXBinder).Fuse3036
                    CheckBoxAFD.Checked = DirectCast(_x, DeviceFamelyXBinder).Afd
                    CheckBoxBDirect.Checked = DirectCast(_x, DeviceFamelyXBinder).BiDir
                    CheckBoxEVRCD.Checked = DirectCast(_x, DeviceFamelyXBinder).EVRCD
                    CheckBox5P.Checked = DirectCast(_x, DeviceFamelyXBinder).P5
                    CheckBox3P.Checked = DirectCast(_x, DeviceFamelyXBinder).P3
                    CheckBoxReflex.Checked = DirectCast(_x, DeviceFamelyXBinder).Reflex
                    ComboBoxSpecificTripUnit.SelectedIndex = DirectCast(_x, DeviceFamelyXBinder).Mlogic
                ElseIf x.Name.LocalName = "DeviceType"
                    ' A type node sets only the type combo from its own Type attribute. Every
                    ' other control keeps the reset values from the top of the method.
                    _x = New DeviceTypeXBinder(x)
                    Dim deviceTypeAsString As DeviceType.EnumDeviceInType = CInt(x.Attribute("Type").Value)
                    ComboBoxType.SelectedItem = deviceTypeAsString.ToString

                    If TabControl1.TabPages.Contains(TabPageEditAttachments) Then TabControl1.TabPages.Remove(TabPageEditAttachments)
                ElseIf x.Name.LocalName = "Manufacture"
                    ' A manufacturer node only gets its binder. Its version, DC and HV were
                    ' already shown by the root walk above, because a manufacturer node here is
                    ' its own path root.
                    _x = New ManufactureXBinder(x)
                    If TabControl1.TabPages.Contains(TabPageEditAttachments) Then TabControl1.TabPages.Remove(TabPageEditAttachments)
                End If
            End If
        Else
            TabControl1.Visible = False
        End If

        ' The discrimination tab exists only for families and devices.
        ' initTabPageDiscriminationTables is called after _x holds the new binder.
        If TypeOf _x Is DeviceFamelyXBinder Then

            If Not TabControl1.TabPages.Contains(TabPageDiscriminationTables) Then
                TabControl1.TabPages.Add(TabPageDiscriminationTables)
            End If
            initTabPageDiscriminationTables()
        ElseIf TypeOf _x Is DeviceInXBinder Then
            If Not TabControl1.TabPages.Contains(TabPageDiscriminationTables) Then
                TabControl1.TabPages.Add(TabPageDiscriminationTables)
            End If
            initTabPageDiscriminationTables()
        Else
            If TabControl1.TabPages.Contains(TabPageDiscriminationTables) Then
                TabControl1.TabPages.Remove(TabPageDiscriminationTables)
            End If
        End If


        ' FullPath joins the node texts from the root down with the TreeView's PathSeparator.
        If Not TreeView1.SelectedNode Is Nothing Then
            ToolStripLabelSelection.Text = TreeView1.SelectedNode.FullPath
        Else
            ToolStripLabelSelection.Text = ""
        End If
        PanelFineTune.Visible = TypeOf _x Is DeviceFamelyXBinder
        PanelBreakingTime.Visible = TypeOf _x Is DeviceFamelyXBinder OrElse TypeOf _x Is DeviceTypeXBinder
        underTreeSelect = False
        ' Only the first raised flag in this order is handled per selection. Each flag is cleared
        ' before its action runs, so if the action changes the selection, the nested AfterSelect
        ' does not start it a second time.
        If underOriginalTypeSelectionForDiscriminationTablesFix Then
            underOriginalTypeSelectionForDiscriminationTablesFix = False
            FixDiscrimination()
        ElseIf underOriginalTypeSelectionForCascadingFix Then
            underOriginalTypeSelectionForCascadingFix = False
            FixCascading()
        ElseIf underOriginalTypeSelectionForDiscriminationTablesCopy Then
            underOriginalTypeSelectionForDiscriminationTablesCopy = False
            CopyDiscrimination()
        ElseIf underCopyCascadingFromDevice Then
            underCopyCascadingFromDevice = False
            CopyCascadingValues()
        ElseIf underCopyLTCL Then
            underCopyLTCL = False
            CopyLTCL()
        End If
    End Sub

#End Region
#Region "ToTransfer"


    ''' <summary>
    ''' Reloads the ground-time grid. When Settings or GTs is missing, only the grid is cleared, and
    ''' the I2t ground checkbox keeps the False set by AfterSelect.
    ''' </summary>
    Public Sub FillSettingsGT(x As XElement)
        DataGridViewGT.Rows.Clear()
        If Not x.Element("Settings") Is Nothing AndAlso Not x.Element("Settings").Element("GTs") Is Nothing Then
            ' Without an I2t attribute the checkbox reads as off. Without I2t_multiplier the
            ' multiplier falls back to 1.
            If Not x.Element("Settings").Element("GTs").Attribute("I2t") Is Nothing Then
                CheckBoxI2tGround.Checked = CBool(x.Element("Settings").Element("GTs").Attribute("I2t").Value)

            Else
                CheckBoxI2tGround.Checked = False
            End If
            If Not x.Element("Settings").Element("GTs").Attribute("I2t_multiplier") Is Nothing Then
                NumericUpDownI2tGround.Value = CDec(x.Element("Settings").Element("GTs").Attribute("I2t_multiplier").Value)
            Else
                NumericUpDownI2tGround.Value = 1
            End If
            ' Every child of GTs becomes one row, whatever its name, with columns L, V, Tmin and
            ' Tmax in that order. A child lacking any of these attributes makes .Value throw.
            For Each xItem In x.Element("Settings").Element("GTs").Elements
                DataGridViewGT.Rows.Add(xItem.Attribute("L").Value, xItem.Attribute("V").Value, xItem.Attribute("Tmin").Value, xItem.Attribute("Tmax").Value)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same row layout as the other grids: each child of GCs gives L, V, Tmin and Tmax. The
    ''' GC_Multiplier and GC_Absolute flags on GCs are read by AfterSelect, not here.
    ''' </summary>
    Public Sub FillSettingsGC(x As XElement)
        DataGridViewGC.Rows.Clear()
        If Not x.Element("Settings") Is Nothing AndAlso Not x.Element("Settings").Element("GCs") Is Nothing Then
            For Each xItem In x.Element("Settings").Element("GCs").Elements
                DataGridViewGC.Rows.Add(xItem.Attribute("L").Value, xItem.Attribute("V").Value, xItem.Attribute("Tmin").Value, xItem.Attribute("Tmax").Value)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Instantaneous settings sit one level deeper than the others, under a single IC element
    ''' inside ICs. The Ii default box is emptied first, so a device without a Default attribute
    ''' does not show the previous device's value.
    ''' </summary>
    Public Sub FillSettingsIC(x As XElement)
        DataGridViewIC.Rows.Clear()
        ToolStripTextBoxIiDefault.Text = ""
        If Not x.Element("Settings") Is Nothing AndAlso Not x.Element("Settings").Element("ICs") Is Nothing Then
            ' If ICs exists but has no IC child, or IC lacks a Setting attribute, this line throws
            ' on Nothing.
            TextBoxICSettingName.Text = x.Element("Settings").Element("ICs").Element("IC").Attribute("Setting").Value
            For Each xItem In x.Element("Settings").Element("ICs").Element("IC").Elements
                DataGridViewIC.Rows.Add(xItem.Attribute("L").Value, xItem.Attribute("V").Value, xItem.Attribute("Tmin").Value, xItem.Attribute("Tmax").Value)
            Next
            ' Default is optional and is only copied when the IC element carries it.
            If Not x.Element("Settings").Element("ICs").Element("IC").Attribute("Default") Is Nothing Then ToolStripTextBoxIiDefault.Text = x.Element("Settings").Element("ICs").Element("IC").Attribute("Default").Value
        End If
    End Sub

    ''' <summary>
    ''' Each ARMS child of ARMSs becomes one row, in the same L, V, Tmin, Tmax column order as the
    ''' other grids.
    ''' </summary>
    Public Sub FillSettingsARMS(x As XElement)
        DataGridViewARMS.Rows.Clear()
        If Not x.Element("Settings") Is Nothing AndAlso Not x.Element("Settings").Element("ARMSs") Is Nothing Then
            For Each xItem In x.Element("Settings").Element("ARMSs").Elements
                DataGridViewARMS.Rows.Add(xItem.Attribute("L").Value, xItem.Attribute("V").Value, xItem.Attribute("Tmin").Value, xItem.Attribute("Tmax").Value)
            Next
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Writes the ARMS grid back into the device element, creating Settings and ARMSs when needed
    ''' and replacing every earlier ARMS entry.
    ''' </summary>
    Public Sub SetSettingsARMS(x As XElement)
        Dim sx As XElement
        ' Commits the cell being edited, so a value still being typed is included in the rows read
        ' below.
        DataGridViewARMS.EndEdit()
        ' An empty grid leaves the XML untouched, so any ARMSs already stored survive. Only a grid
        ' with rows replaces them.
        If DataGridViewARMS.Rows.Count <> 0 Then 'Could contain a previous Arms setting
            If x.Element("Settings") Is Nothing Then x.Add(New XElement("Settings"))
            If x.Element("Settings").Element("ARMSs") Is Nothing Then x.Element("Settings").Add(New XElement("ARMSs"))
            sx = x.Element("Settings").Element("ARMSs")
            ' RemoveAll drops both the children and the attributes of ARMSs before the grid rows
            ' are written back.
            sx.RemoveAll()
            For Each row As DataGridViewRow In DataGridViewARMS.Rows
                ' A row is written only when all four cells hold a value, so partly filled rows
                ' are skipped. For example, cells 10, 2, 0.1 and 0.2 give an ARMS element with
                ' L="10", V="2", Tmin="0.1" and Tmax="0.2".
                If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing AndAlso Not row.Cells(2).Value Is Nothing AndAlso Not row.Cells(3).Value Is Nothing Then sx.Add(New XElement("ARMS", New XAttribute("L", row.Cells(0).Value), New XAttribute("V", row.Cells(1).Value), New XAttribute("Tmin", row.Cells(2).Value), New XAttribute("Tmax", row.Cells(3).Value)))
            Next
        End If
    End Sub


End Class
