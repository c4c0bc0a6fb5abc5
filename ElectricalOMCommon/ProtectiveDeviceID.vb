''' <summary>
''' Loads an element's protective-device identification settings into this control's text boxes and
''' checkboxes. It covers the protective device and the earth-fault device, plus the incomer device,
''' incomer earth-fault device and isolating switch when the element is a DB. Each section follows
''' the same pattern. When the device is in use, it shows a description and loads the ID, the use-ID
''' flag, the custom-description flag and the custom text. Otherwise it disables those four editable
''' controls. Init must run before the controls hold meaningful values.
''' </summary>
Public Class ProtectiveDeviceID
    ''' <summary>
    ''' Set by Init to the element whose values the controls display.
    ''' </summary>
    Private _element As element

    Public Sub Init(element As element)
        _element = element

        If _element.useCPD Then
            ' Description and rating are joined with a space and suffixed with "A", so description
            ' "X" with rating 32 shows "X 32A". The rating is computed from the device settings,
            ' while the earth-fault line below uses Inn_RCD directly.
            Me.TextBoxPD.Text = _element.DeviceInSC.DescriptionWithManufacturer & " " & _element.DeviceInSC.RatingForReport(_element.DeviceSettings) & "A"
            Me.TextBoxPD_ID.Text = _element.PDID
            Me.CheckBoxUsePD.Checked = _element.PDIDUse
            Me.CheckBoxDescrPD.Checked = _element.PDCustomUse
            Me.TextBoxCustomPD.Text = _element.PDCustom
        Else
            Me.TextBoxPD_ID.Enabled = False
            Me.TextBoxCustomPD.Enabled = False
            Me.CheckBoxUsePD.Enabled = False
            Me.CheckBoxDescrPD.Enabled = False
        End If

        If _element.use_rcd Then
            Me.TextBoxEF.Text = _element.DeviceInRCD.DescriptionWithManufacturer & " " & _element.Inn_RCD & "A"
            Me.TextBoxEF_ID.Text = _element.EFID
            Me.CheckBoxUseEF.Checked = _element.EFIDUse
            Me.CheckBoxDescrEF.Checked = _element.EFCustomUse
            Me.TextBoxCustomEF.Text = _element.EFCustom
        Else
            Me.TextBoxEF_ID.Enabled = False
            Me.TextBoxCustomEF.Enabled = False
            Me.CheckBoxUseEF.Enabled = False
            Me.CheckBoxDescrEF.Enabled = False
        End If

        ' Incomer and isolator fields exist only on db, so the node type is checked before the
        ' implicit cast below, which would fail at run time if the element were not a db.
        If _element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            Dim dbelement As db = _element
            If dbelement.useIncomerSC Then
                Me.TextBoxPDIncomer.Text = dbelement.DeviceInIncomerSC.DescriptionWithManufacturer & " " & dbelement.DeviceInIncomerSC.RatingForReport(dbelement.DeviceSettingsIncomer) & "A"
                Me.TextBoxPDIncomer_ID.Text = dbelement.PDInID
                Me.CheckBoxUseIncomerPD.Checked = dbelement.PDInIDUse
                Me.CheckBoxDescrIncomerPD.Checked = dbelement.PDInCustomUse
                Me.TextBoxCustomIncomerPD.Text = dbelement.PDInCustom
            Else
                Me.TextBoxPDIncomer_ID.Enabled = False
                Me.TextBoxCustomIncomerPD.Enabled = False
                Me.CheckBoxUseIncomerPD.Enabled = False
                Me.CheckBoxDescrIncomerPD.Enabled = False
            End If

            If dbelement.useIncomerEarth Then
                Me.TextBoxEFIncomer.Text = dbelement.DeviceInIncomerRCD.DescriptionWithManufacturer & " " & dbelement._IncomerInn_RCD & "A"
                Me.TextBoxEFIncomer_ID.Text = dbelement.EFInID
                Me.CheckBoxUseIncomerEF.Checked = dbelement.EFInIDUse
                Me.CheckBoxDescrIncomerEF.Checked = dbelement.EFInCustomUse
                Me.TextBoxCustomIncomerEF.Text = dbelement.EFInCustom
            Else
                Me.TextBoxEFIncomer_ID.Enabled = False
                Me.TextBoxCustomIncomerEF.Enabled = False
                Me.CheckBoxUseIncomerEF.Enabled = False
                Me.CheckBoxDescrIncomerEF.Enabled = False
            End If

            If dbelement.use_isolating_switch Then
                ' The isolator description comes from SwitchDescriptions rather than from a device
                ' description plus rating.
                Me.TextBoxIsolator.Text = dbelement.SwitchDescriptions(True)
                Me.TextBoxIsolator_ID.Text = dbelement.ISOLID
                Me.CheckBoxUseIsol.Checked = dbelement.IsolIDUse
                Me.CheckBoxDescrIsol.Checked = dbelement.IsolCustomUse
                Me.TextBoxCustomIsol.Text = dbelement.IsolCustom
            Else
                Me.TextBoxIsolator_ID.Enabled = False
                Me.TextBoxCustomIsol.Enabled = False
                Me.CheckBoxUseIsol.Enabled = False
                Me.CheckBoxDescrIsol.Enabled = False
            End If
        Else
            ' Cropping the height at the separator label hides the incomer and isolator section
            ' for non-DB elements.
            Me.Height = Me.LabelLine.Location.Y 'LABEL E LINEA PER SEPARARE
            ' The hidden controls are also disabled, so they stay inert even if the control is
            ' later resized to show them.
            Me.TextBoxPDIncomer_ID.Enabled = False
            Me.TextBoxEFIncomer_ID.Enabled = False
            Me.TextBoxIsolator_ID.Enabled = False

            Me.TextBoxCustomIncomerPD.Enabled = False
            Me.CheckBoxUseIncomerPD.Enabled = False
            Me.CheckBoxDescrIncomerPD.Enabled = False

            Me.TextBoxCustomIncomerEF.Enabled = False
            Me.CheckBoxUseIncomerEF.Enabled = False
            Me.CheckBoxDescrIncomerEF.Enabled = False

            Me.TextBoxCustomIsol.Enabled = False
            Me.CheckBoxUseIsol.Enabled = False
            Me.CheckBoxDescrIsol.Enabled = False
        End If

    End Sub

End Class
