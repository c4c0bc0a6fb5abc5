' Binds a group of checkboxes and text boxes to the attributes of one settings XML element of a
' DeviceInXBinder, chosen by setting type, and copies the same attributes between binders. init
' clears every control while _x is Nothing, so any change handler that fires while clearing or
' loading returns early. It points _x at the element only after all fields are loaded, and from
' then on each user edit is written straight back into the XML. The shared Copy walks five setting
' types and hands each one present in the source to CopyStepSetting, which overwrites or adds nine
' attributes on the target element.
Imports System.Windows.Forms

Public Class StepSettingEditor
    ''' <summary>
    ''' The element that edits are written to. While it is Nothing, every change handler does
    ''' nothing.
    ''' </summary>
    Public _x As System.Xml.Linq.XElement
    Public Sub init(ByVal x As DeviceInXBinder, ByVal settingType As DeviceIn.DeviceSetting.SettingTypes)
        ' Unbinding before the resets below keeps them from writing False or empty text into the
        ' previously bound element.
        _x = Nothing
        UseStep.Checked = False
        CheckBoxHasOff.Checked = False
        CheckBoxENDOFF.Checked = False

        StepMin.Text = ""
        StepMax.Text = ""
        StepValue.Text = ""
        StepMinTol.Text = ""
        StepMaxTol.Text = ""
        Ending.Text = ""

        ' With no binder, or no settings element for this type, the controls stay cleared and _x
        ' stays Nothing, so later edits are not stored anywhere.
        If x Is Nothing Then Return
        Dim ec As System.Xml.Linq.XElement = x.GetSettings(settingType)
        If ec Is Nothing Then Return

        If ec.Attribute("UseStep") IsNot Nothing Then
            ' CBool reads the "True"/"False" text that the handlers write with Boolean.ToString.
            ' Text that is neither a Boolean word nor a number raises an exception here.
            UseStep.Checked = CBool(ec.Attribute("UseStep").Value)
        End If
        If ec.Attribute("HasOff") IsNot Nothing Then
            CheckBoxHasOff.Checked = CBool(ec.Attribute("HasOff").Value)
        End If
        If ec.Attribute("EndOff") IsNot Nothing Then
            CheckBoxENDOFF.Checked = CBool(ec.Attribute("EndOff").Value)
        End If
        If ec.Attribute("StepMin") IsNot Nothing Then
            StepMin.Text = ec.Attribute("StepMin").Value
        End If
        If ec.Attribute("StepMax") IsNot Nothing Then
            StepMax.Text = ec.Attribute("StepMax").Value
        End If
        If ec.Attribute("StepValue") IsNot Nothing Then
            StepValue.Text = ec.Attribute("StepValue").Value
        End If
        If ec.Attribute("StepMinTol") IsNot Nothing Then
            StepMinTol.Text = ec.Attribute("StepMinTol").Value
        End If
        If ec.Attribute("StepMaxTol") IsNot Nothing Then
            StepMaxTol.Text = ec.Attribute("StepMaxTol").Value
        End If
        If ec.Attribute("Ending") IsNot Nothing Then
            Ending.Text = ec.Attribute("Ending").Value
        End If
        ' Binding last means the loads above do not echo back into the XML. An attribute missing
        ' from the element is only created once the user edits that control.
        _x = ec

    End Sub
    ''' <summary>
    ''' Each of the types LC, LT, SC, ST and IC is copied only when the source has a settings
    ''' element for it, and only if the target has one too. Other setting types are not copied.
    ''' </summary>
    Public Shared Sub Copy(ByVal fromX As DeviceInXBinder, ByVal toX As DeviceInXBinder)
        Dim settingType As DeviceIn.DeviceSetting.SettingTypes
        settingType = DeviceIn.DeviceSetting.SettingTypes.LC
        If fromX.GetSettings(settingType) IsNot Nothing Then
            CopyStepSetting(fromX, toX, settingType)
        End If
        settingType = DeviceIn.DeviceSetting.SettingTypes.LT
        If fromX.GetSettings(settingType) IsNot Nothing Then
            CopyStepSetting(fromX, toX, settingType)
        End If
        settingType = DeviceIn.DeviceSetting.SettingTypes.SC
        If fromX.GetSettings(settingType) IsNot Nothing Then
            CopyStepSetting(fromX, toX, settingType)
        End If
        settingType = DeviceIn.DeviceSetting.SettingTypes.ST
        If fromX.GetSettings(settingType) IsNot Nothing Then
            CopyStepSetting(fromX, toX, settingType)
        End If
        settingType = DeviceIn.DeviceSetting.SettingTypes.IC
        If fromX.GetSettings(settingType) IsNot Nothing Then
            CopyStepSetting(fromX, toX, settingType)
        End If


    End Sub
    ''' <summary>
    ''' For each of the nine attributes present on the source, the target value is overwritten or
    ''' the attribute is added. Attributes missing on the source are left as they are on the target,
    ''' not removed. Example: source has only UseStep="True" and target has StepMin="5", so the
    ''' target ends with StepMin="5" and UseStep="True".
    ''' </summary>
    Public Shared Sub CopyStepSetting(ByVal fromX As DeviceInXBinder, ByVal toX As DeviceInXBinder, settingType As DeviceIn.DeviceSetting.SettingTypes)

        Dim fromEC As System.Xml.Linq.XElement = fromX.GetSettings(settingType)
        Dim toEC As System.Xml.Linq.XElement

        toEC = toX.GetSettings(settingType)
        ' No settings element is created on the target. If either side lacks one, the call does
        ' nothing.
        If fromEC Is Nothing OrElse toEC Is Nothing Then Return


        If fromEC.Attribute("UseStep") IsNot Nothing Then
            If toEC.Attribute("UseStep") Is Nothing Then
                toEC.Add(New System.Xml.Linq.XAttribute("UseStep", fromEC.Attribute("UseStep").Value))
            Else
                toEC.Attribute("UseStep").Value = fromEC.Attribute("UseStep").Value
            End If
        End If
        If fromEC.Attribute("HasOff") IsNot Nothing Then
            If toEC.Attribute("HasOff") Is Nothing Then
                toEC.Add(New System.Xml.Linq.XAttribute("HasOff", fromEC.Attribute("HasOff").Value))
            Else
                toEC.Attribute("HasOff").Value = fromEC.Attribute("HasOff").Value
            End If
        End If
        If fromEC.Attribute("EndOff") IsNot Nothing Then
            If toEC.Attribute("EndOff") Is Nothing Then
                toEC.Add(New System.Xml.Linq.XAttribute("EndOff", fromEC.Attribute("EndOff").Value))
            Else
                toEC.Attribute("EndOff").Value = fromEC.Attribute("EndOff").Value
            End If
        End If
        If fromEC.Attribute("StepMin") IsNot Nothing Then
            If toEC.Attribute("StepMin") Is Nothing Then
                toEC.Add(New System.Xml.Linq.XAttribute("StepMin", fromEC.Attribute("StepMin").Value))
            Else
                toEC.Attribute("StepMin").Value = fromEC.Attribute("StepMin").Value
            End If
        End If
        If fromEC.Attribute("StepMax") IsNot Nothing Then
            If toEC.Attribute("StepMax") Is Nothing Then
                toEC.Add(New System.Xml.Linq.XAttribute("StepMax", fromEC.Attribute("StepMax").Value))
            Else
                toEC.Attribute("StepMax").Value = fromEC.Attribute("StepMax").Value
            End If
        End If
        If fromEC.Attribute("StepValue") IsNot Nothing Then
            If toEC.Attribute("StepValue") Is Nothing Then
                toEC.Add(New System.Xml.Linq.XAttribute("StepValue", fromEC.Attribute("StepValue").Value))
            Else
                toEC.Attribute("StepValue").Value = fromEC.Attribute("StepValue").Value
            End If
        End If
        If fromEC.Attribute("StepMinTol") IsNot Nothing Then
            If toEC.Attribute("StepMinTol") Is Nothing Then
                toEC.Add(New System.Xml.Linq.XAttribute("StepMinTol", fromEC.Attribute("StepMinTol").Value))
            Else
                toEC.Attribute("StepMinTol").Value = fromEC.Attribute("StepMinTol").Value
            End If
        End If
        If fromEC.Attribute("StepMaxTol") IsNot Nothing Then
            If toEC.Attribute("StepMaxTol") Is Nothing Then
                toEC.Add(New System.Xml.Linq.XAttribute("StepMaxTol", fromEC.Attribute("StepMaxTol").Value))
            Else
                toEC.Attribute("StepMaxTol").Value = fromEC.Attribute("StepMaxTol").Value
            End If
        End If
        If fromEC.Attribute("Ending") IsNot Nothing Then
            If toEC.Attribute("Ending") Is Nothing Then
                toEC.Add(New System.Xml.Linq.XAttribute("Ending", fromEC.Attribute("Ending").Value))
            Else
                toEC.Attribute("Ending").Value = fromEC.Attribute("Ending").Value
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the state as "True" or "False", the form init reads back with CBool.
    ''' </summary>
    Private Sub CheckBoxUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseStep.CheckedChanged
        If _x Is Nothing Then Return

        If _x.Attribute("UseStep") Is Nothing Then
            _x.Add(New System.Xml.Linq.XAttribute("UseStep", UseStep.Checked.ToString))
        Else
            _x.Attribute("UseStep").Value = UseStep.Checked.ToString
        End If
    End Sub
    ''' <summary>
    ''' One handler serves six text boxes by using the sender's control Name as the attribute name.
    ''' Each box's Name must therefore equal the attribute init reads, and renaming a control
    ''' changes which attribute it writes. Because sender is typed Object, .Name and .Text are
    ''' resolved by late binding at run time.
    ''' </summary>
    Private Sub TextBoxMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StepMax.TextChanged, StepMin.TextChanged, StepMinTol.TextChanged, StepValue.TextChanged,
    StepMaxTol.TextChanged, Ending.TextChanged
        If _x Is Nothing Then Return

        ' Cleared text is stored as an empty attribute value; the attribute is never removed.
        If _x.Attribute(sender.Name.ToString) Is Nothing Then
            _x.Add(New System.Xml.Linq.XAttribute(sender.Name.ToString, sender.Text.ToString))
        Else
            _x.Attribute(sender.Name.ToString).Value = sender.Text.ToString
        End If
    End Sub

    ''' <summary>
    ''' Same add-or-update pattern as UseStep, for the HasOff attribute.
    ''' </summary>
    Private Sub CheckBoxHasOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHasOff.CheckedChanged
        If _x Is Nothing Then Return

        If _x.Attribute("HasOff") Is Nothing Then
            _x.Add(New System.Xml.Linq.XAttribute("HasOff", CheckBoxHasOff.Checked.ToString))
        Else
            _x.Attribute("HasOff").Value = CheckBoxHasOff.Checked.ToString
        End If
    End Sub

    ''' <summary>
    ''' Writes the attribute EndOff, the name init reads and Copy transfers, which differs from the
    ''' control's name.
    ''' </summary>
    Private Sub CheckBoxENDOFF_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxENDOFF.CheckedChanged
        If _x Is Nothing Then Return

        If _x.Attribute("EndOff") Is Nothing Then
            _x.Add(New System.Xml.Linq.XAttribute("EndOff", CheckBoxENDOFF.Checked.ToString))
        Else
            _x.Attribute("EndOff").Value = CheckBoxENDOFF.Checked.ToString
        End If
    End Sub
End Class
