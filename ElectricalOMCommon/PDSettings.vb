' Builds a panel of setting editors for one protective device's list of setting containers and
' keeps them in step with the curve view. init clears the old children and stores the settings,
' curve instance and selector. It then adds an optional ZSI checkbox, one editor per container and
' an adjustable RCD editor, and sizes the panel and itself from the children's heights and
' bottoms. clearSettings breaks each child editor's back-references before disposing it. DeviceIn,
' the ZSI handler and SetIr read the stored settings, so they need init to have run with a
' non-empty list, and UpdateSettings and UpdateActiveSetting only restyle editors that are already
' placed.
Imports ElectricalOMCommon.DeviceIn
Imports ElectricalOMCommon.DeviceIn.DeviceSetting

Public Class PDSettings

    Private _pds As pdselector2
    Private _settings As List(Of DeviceSettingContainer)
    Private _ci As CurveViewer.CurveInstance

    ''' <summary>Holds back layout and painting of the control while its children are rebuilt.</summary>
    Private Shared Sub SuspendPaint(c As Control)
        c.SuspendLayout()
    End Sub

    ''' <summary>Lets the control lay out and paint again; refresh repaints it at once.</summary>
    Private Shared Sub ResumePaint(c As Control, refresh As Boolean)
        c.ResumeLayout(True)
        If refresh Then c.Refresh()
    End Sub

    Friend WithEvents ZSI As CheckBox
    Friend WithEvents infoZSI As PictureBox

    ''' <summary>
    ''' Dispays only the coordination device
    ''' </summary>
    ''' <param name="box"></param>
    ''' <param name="heading"></param>
    ''' <param name="colour"></param>
    Friend Sub InitStartingCurve(box As Windows.Forms.Control, heading As String, colour As Drawing.Color)
        SuspendPaint(Me)
        ' InitH keeps the first height this control ever had (-1 means not yet captured), so later
        ' calls can shrink back to it and never go below it.
        If InitH = -1 Then
            InitH = Height
        End If
        ' Clearing the editors and then the stored references means DeviceIn throws until init
        ' runs again.
        clearSettings()
        ClearPDselector()
        Label1.Text = heading
        Label3.BackColor = colour
        Panel.Controls.Add(box)
        box.Width = Panel.Width
        box.Left = 0
        box.Top = 5

        box.Anchor = AnchorStyles.Left + AnchorStyles.Top + AnchorStyles.Right
        Panel.Height = box.Bottom + 10
        Height = Math.Max(InitH, Panel.Top + Panel.Height + 5)

        ResumePaint(Me, True)
        If Parent IsNot Nothing Then Parent.Refresh()
    End Sub

    Public ReadOnly Property PdSelector As pdselector2
        Get
            Return _pds
        End Get
    End Property

    Public Sub clearSettings()
        Panel.SuspendLayout()
        ' The controls are copied to an array first because disposing a child removes it from
        ' Panel.Controls, which would break iteration over the live collection.
        For Each ctrl As Windows.Forms.Control In Panel.Controls.Cast(Of Windows.Forms.Control).ToArray
            ' Each editor type holds its own references to the curve instance, selector and
            ' containers; these are set to Nothing before Dispose so the disposed editors no
            ' longer point at them.
            If TypeOf ctrl Is PDSettingRelay Then
                DirectCast(ctrl, PDSettingRelay)._ci = Nothing
                DirectCast(ctrl, PDSettingRelay)._pds = Nothing
            ElseIf TypeOf ctrl Is PDSettingRelayDigital Then
                If DirectCast(ctrl, PDSettingRelayDigital).Settings IsNot Nothing Then
                    For Each p In DirectCast(ctrl, PDSettingRelayDigital).Settings
                        p._pds = Nothing
                        p._DeviceSettingContainer = Nothing
                        p._ci = Nothing
                        p.Settings = Nothing
                    Next
                End If
                DirectCast(ctrl, PDSettingRelayDigital).Settings = Nothing
                DirectCast(ctrl, PDSettingRelayDigital)._pds = Nothing
                DirectCast(ctrl, PDSettingRelayDigital)._DeviceSettingContainer = Nothing
                DirectCast(ctrl, PDSettingRelayDigital)._ci = Nothing
            ElseIf TypeOf ctrl Is PDSetting Then
                DirectCast(ctrl, PDSetting)._pds = Nothing
                DirectCast(ctrl, PDSetting)._DeviceSettingContainer = Nothing
            End If
            ctrl.Dispose()
        Next

        Panel.Controls.Clear()
        ' Setting the WithEvents fields to Nothing detaches their Click and CheckedChanged
        ' handlers from the disposed controls.
        ZSI = Nothing
        infoZSI = Nothing
        Panel.ResumeLayout()
    End Sub

    Public Sub ClearPDselector()
        _pds = Nothing
        _settings = Nothing
        _ci = Nothing
    End Sub

    Public ReadOnly Property DeviceSettings As List(Of DeviceSettingContainer)
        Get
            Return _settings
        End Get
    End Property

    Public ReadOnly Property CurveInstance As CurveViewer.CurveInstance
        Get
            Return _ci
        End Get
    End Property

    Public ReadOnly Property DeviceIn As DeviceIn
        'as settings change always the same devise and PDselector?! hmmm too dangerous but easier
        Get
            ' Only the first container's selected setting decides the device, so every container
            ' in the list is assumed to belong to that same device.
            If _settings Is Nothing OrElse _settings.Count <= 0 Then Throw New Exception("Settings not assigned to a protective device or settings not found")
            Return _settings.First.Selected.DeviceIn
        End Get
    End Property

    Dim InitH As Double = -1

    Public Sub Clear()
        clearSettings()
        Label1.Text = ""
        Label3.BackColor = Drawing.Color.Transparent
    End Sub

    'zsi info click
    Public Sub infoZSI_CLICK(sender As Object, e As EventArgs) Handles infoZSI.Click
        MessageBox.Show("Zone Sequence Interlocking Scheme - Logic selectivity" & vbCrLf & vbCrLf &
                        "Both, upstream and downstream devices must be of the same manufacturer and be able to support the relevant ZSI facility." & vbCrLf & vbCrLf &
                        "It is highly recommended to consult the manufacturer before applying the ZSI scheme!", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Sub ZSI_CheckChanged(sender As Object, e As EventArgs) Handles ZSI.CheckedChanged
        ' The checkbox is created and given its Checked value in init before it is added to Panel,
        ' so this guard stops that initial value from being written back through SetZSI.
        If ZSI.Parent Is Nothing Then Exit Sub
        DeviceIn.SetZSI(ZSI.Checked, _settings)
        If CurveInstance IsNot Nothing Then CurveInstance.CurveViewer.ActiveDoc.Redraw(True)
    End Sub

    Public Sub init(ByVal settings As List(Of DeviceSettingContainer), ci As CurveViewer.CurveInstance, pdselector As pdselector2)
        SuspendPaint(Me)
        If InitH = -1 Then
            InitH = Height
        End If
        ' The form goes back to its first height and the panel to almost nothing, so the size
        ' computed at the end comes only from the new editors.
        Height = InitH
        Panel.Height = 2
        clearSettings()
        _ci = ci
        _pds = pdselector
        Dim dy As Integer = 0
        ' Starting without a checkbox means a device that does not allow ZSI leaves no
        ' CheckedChanged handler behind.
        ZSI = Nothing

        If ci IsNot Nothing Then
            SetHeading(ci, settings)
            Label3.BackColor = ci.Color
        Else
            Label1.Text = "Settings"
        End If
        _settings = settings
        If settings IsNot Nothing Then
            Dim top As Double = 0
            ' The first container borrows the curve's device if it has none, because ZSIAllowed is
            ' read from it before the loop fills in the rest.
            If settings.Count > 0 AndAlso settings(0).DeviceIn Is Nothing AndAlso ci IsNot Nothing Then settings(0)._din = ci.DeviceIn
            If settings.Count > 0 AndAlso settings(0).DeviceIn.ZSIAllowed Then
                ZSI = New CheckBox()
                ZSI.Checked = DeviceIn.GetZSI(settings)
                ZSI.Name = "checkboxZSI"
                ZSI.Text = "ZSI - Logic selectivity"
                ZSI.FlatStyle = FlatStyle.Popup
                ZSI.AutoSize = True

                infoZSI = New PictureBox
                infoZSI.Image = My.Resources.INFO16
                infoZSI.SizeMode = PictureBoxSizeMode.StretchImage
                Panel.Controls.Add(ZSI)
                Panel.Controls.Add(infoZSI)

                infoZSI.Size = New System.Drawing.Size(16, 16)
                infoZSI.Left = Me.ZSI.Width + 15
                infoZSI.Tag = "OK"
                ZSI.Tag = "OK"
                infoZSI.Top = 8
                ZSI.Top = 8
                infoZSI.Cursor = Cursors.Hand
                ' dy starts negative because each editor adds its own height before being placed.
                ' With the ZSI row, an editor 100 high gives dy = -75 + 105 = 30 and a top of 35,
                ' below the 30-pixel ZSI strip. Without it, -110 + 105 = -5 gives a top of 0.
                dy = -75
                Panel.Height = 30

            Else
                dy = -110
            End If

            ' Only the first LC setting keeps its I2t checkbox and Ir override box visible; later
            ' LC settings for the same device hide both.
            Dim IR_ShownThis_Relay = False
            Dim DigitalSettings As New List(Of PDSettingRelayDigital)
            For Each dev_set In settings
                If dev_set.DeviceIn Is Nothing AndAlso ci IsNot Nothing Then dev_set._din = ci.DeviceIn
                Dim pictureBox As Windows.Forms.Control = Nothing
                If TypeOf dev_set.Selected Is DeviceSettingRelay Then
                    ' Digital relay editors all share the DigitalSettings list; their vertical
                    ' positions are reset after the loop.
                    If DeviceIn IsNot Nothing AndAlso DeviceIn.DeviceFamelyParent.DigitalRelay Then
                        pictureBox = New PDSettingRelayDigital(dev_set, DigitalSettings, ci, pdselector)
                        DigitalSettings.Add(pictureBox)

                    Else
                        pictureBox = New PDSettingRelay(dev_set, ci, pdselector)
                        ' A plain relay editor pulls dy back by 60 and sets top to 80, so later
                        ' PDSetting editors are placed at dy + 80 instead of dy + 5.
                        dy -= 60
                        top = 80
                    End If

                Else
                    ' Containers whose selected setting has only one value get no editor at all.
                    If dev_set.Selected.SettingValues.Count > 1 Then
                        pictureBox = New PDSetting(dev_set, Me)
                        Dim hideI2t As Boolean = False
                        If dev_set.Selected.SettingType = SettingTypes.LC Then
                            If IR_ShownThis_Relay Then
                                hideI2t = True
                                DirectCast(pictureBox, PDSetting).CheckBoxI2t.Visible = False
                                DirectCast(pictureBox, PDSetting).NumericUpDownOverwriteIr.Visible = False
                            End If
                            IR_ShownThis_Relay = True
                        End If

                        ' The I2t checkbox is only offered when the setting has an I2t value that
                        ' is not always on. It stays hidden for relay-type devices and for LC
                        ' settings already hidden above.
                        If dev_set.Selected.I2T > 0 AndAlso Not dev_set.Selected.I2tAlways Then
                            If dev_set.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
                                DirectCast(pictureBox, PDSetting).CheckBoxI2t.Visible = False
                            ElseIf Not hideI2t Then
                                DirectCast(pictureBox, PDSetting).CheckBoxI2t.Visible = True
                            End If
                        End If

                        ' An IARMS setting can only be edited when the curve belongs to a tree
                        ' node that is the viewer's selected circuit.
                        If dev_set.Selected.SettingType = SettingTypes.IARMS AndAlso ci IsNot Nothing Then
                            pictureBox.Enabled = TypeOf ci.Element Is Tree.TreeNode AndAlso ci.Element Is ci.CurveViewer.SelectedCircuit
                        End If
                    End If
                End If
                If pictureBox IsNot Nothing Then
                    pictureBox.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                    dy += pictureBox.Height + 5
                    Panel.Controls.Add(pictureBox)
                    pictureBox.Width = Panel.Width
                    pictureBox.Top = dy + 5
                    If top > 0 AndAlso TypeOf pictureBox Is PDSetting Then pictureBox.Top = dy + top
                    pictureBox.Left = 0
                End If
            Next

            ' Digital relay editors are restacked in list order, each 5 pixels below the previous
            ' one's bottom, starting from where the first was placed.
            For i = 1 To DigitalSettings.Count - 1
                DigitalSettings(i).Top = DigitalSettings(i - 1).Bottom + 5
            Next
        End If

        ' The RCD editor goes 5 pixels below the lowest child already in the panel, so it always
        ' ends up last.
        If ci IsNot Nothing AndAlso ci.HasRCDAdjustable Then
            'set location to be last else to top or whatever
            Dim top As Integer = 0
            For Each ctrl As Windows.Forms.Control In Panel.Controls
                top = Math.Max(top, ctrl.Bottom)
            Next
            Dim rcdadj As New PDSettingRCDAdjustable(ci)
            Panel.Controls.Add(rcdadj)
            rcdadj.Width = Panel.Width
            rcdadj.Left = 0
            rcdadj.Top = top + 5
            rcdadj.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        End If

        dy = 0
        ' The panel is given the larger of two estimates: the sum of all child heights plus 130,
        ' or the lowest bottom plus 5. For children 30 and 100 high ending at 38 and 140, the sum
        ' is 230 and the panel becomes max(260, 145) = 260.
        Dim maxHeightSettings As Integer = 0
        For Each ctrl As Windows.Forms.Control In Panel.Controls
            maxHeightSettings += ctrl.Height
        Next
        maxHeightSettings += 100
        Dim maxHeight As Integer = 0
        For Each ctrl As Windows.Forms.Control In Panel.Controls
            maxHeight = Math.Max(maxHeight, ctrl.Bottom)
        Next
        Panel.Height = Math.Max(maxHeightSettings + 30, maxHeight + 5)
        Me.Height = Math.Max(maxHeightSettings, Panel.Top + maxHeight + 5)

        ResumePaint(Me, True)
        If Parent IsNot Nothing Then Parent.Refresh()
    End Sub

    Friend Sub SetHeading(ci As CurveViewer.CurveInstance, settings As List(Of DeviceSettingContainer))
        ' The heading has two lines: manufacturer and device type, then family and rating. The
        ' rating is the RCD rating when the curve has an adjustable RCD.
        Label1.Text = ci.DeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & " | " & ci.DeviceIn.DeviceFamelyParent.DeviceType.Name & vbNewLine
        Label1.Text &= ci.DeviceIn.DeviceFamelyParent.Name & " | " & If(ci.HasRCDAdjustable, ci.RCDIn.ToString, ci.DeviceIn.RatingForReport(settings)) & " A" & vbNewLine
    End Sub

    ''' <summary>
    ''' Every setting label is greyed first; only the PDSetting whose rectangle is the viewer's
    ''' active setting is turned lime. This needs _ci to be set whenever an editor has a rectangle.
    ''' </summary>
    Public Sub UpdateActiveSetting()
        For Each ctrl As Windows.Forms.Control In Panel.Controls
            If TypeOf ctrl Is PDSetting Then
                Dim settingControl As PDSetting = ctrl
                settingControl.LabelSetting.BackColor = Drawing.Color.Gray
                settingControl.PictureBoxInfo.BackColor = Drawing.Color.Gray
                If Not settingControl.VdRect Is Nothing AndAlso settingControl.VdRect Is _ci.CurveViewer.ActiveSetting Then
                    settingControl.LabelSetting.BackColor = Drawing.Color.Lime
                    settingControl.PictureBoxInfo.BackColor = Drawing.Color.Lime
                End If
            ElseIf TypeOf ctrl Is PDSettingRelay Then
                Dim relayControl As PDSettingRelay = ctrl
                relayControl.LabelSetting.BackColor = Drawing.Color.Gray

            End If
        Next
    End Sub

    ''' <summary>
    ''' Containers that control others push their selected index to each editor whose ControledBy
    ''' equals the controller's position in _settings. The index is clamped to the dependent's last
    ''' value: controller index 4 and a dependent with 3 values gives index 2. Each PDSetting then
    ''' refreshes itself on its own turn in panel order.
    ''' </summary>
    Public Sub UpdateSettings()
        For Each ctrl As Windows.Forms.Control In Panel.Controls
            If TypeOf ctrl Is PDSetting Then
                Dim controllingSetting As PDSetting = ctrl
                If controllingSetting.DeviceSettingContainer.ControlingSettings IsNot Nothing AndAlso controllingSetting.DeviceSettingContainer.ControlingSettings.Count > 0 Then
                    For Each otherControl In Panel.Controls
                        If TypeOf otherControl Is PDSetting Then
                            Dim dependentSetting As PDSetting = otherControl
                            If dependentSetting.DeviceSettingContainer.ControledBy = _settings.IndexOf(controllingSetting.DeviceSettingContainer) Then
                                If dependentSetting.DeviceSettingContainer.Selected.SettingValues.Count - 1 < controllingSetting.DeviceSettingContainer.Selected.SelectedSettingIndex Then
                                    dependentSetting.DeviceSettingContainer.Selected.SelectedSettingIndex = dependentSetting.DeviceSettingContainer.Selected.SettingValues.Count - 1               'select the perevious
                                Else
                                    dependentSetting.DeviceSettingContainer.Selected.SelectedSettingIndex = controllingSetting.DeviceSettingContainer.Selected.SelectedSettingIndex
                                End If
                            End If
                        End If
                    Next
                End If
                controllingSetting.UpdateSetting()
            End If
        Next

    End Sub

    ''' <summary>
    ''' DeviceIn throws if no settings are stored, so this must follow a successful init.
    ''' </summary>
    Public Sub SetIr()

        If PdSelector IsNot Nothing Then
            PdSelector.TextBoxIr.Text = Me.DeviceIn.getIr(DeviceSettings, False, False)
        End If

    End Sub

End Class
