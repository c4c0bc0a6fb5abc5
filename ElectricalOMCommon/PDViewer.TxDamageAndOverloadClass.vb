' Adds a transformer damage curve dropdown and a motor overload panel to the PDViewer control, and
' sets up the control when it is loaded with a circuit. On the first Load, the dropdown is filled
' and inserted after the tx-inrush button, and toggling its entries triggers a redraw. initSchema
' localizes the buttons, hosts the zoom and pan buttons on the toolbar, initializes CurveViewer1,
' builds the overload panel and finally sets isLoad, which gates those redraws. SetOverloadMotor
' shows the panel for a motor and fills the picker under a loading flag, so that only user edits
' recompute the overload band and curve and set isSave. InitDevs clears the viewer's active items,
' loads the devices and makes sure the study type handler runs once with _studyTypeFromCircuit
' set.
Imports System.Drawing.Drawing2D

Partial Public Class PDViewer
    Inherits System.Windows.Forms.UserControl

    Public WithEvents ToolStripDropGM As System.Windows.Forms.ToolStripDropDownButton

    ''' <summary>
    ''' Reports the check state of the balanced-fault damage entry; changing that state causes a
    ''' redraw through MenuTxDamage_CheckedChanged.
    ''' </summary>
    Public ReadOnly Property ShowTxDamageCurve As Boolean
        Get
            Return MenuTxDamageCurve.Checked
        End Get
    End Property
    ''' <summary>
    ''' Reports the check state of the line-to-earth / line-to-line damage entry, which also causes
    ''' a redraw when toggled.
    ''' </summary>
    Public ReadOnly Property ShowTxDamageShifted As Boolean
        Get
            Return MenuTxDamageShifted.Checked
        End Get
    End Property

    'The transformer damage curve dropdown is localized, filled and inserted into the toolbar right after
    'the tx-inrush button, once, at the first load.
    Private Sub _placeTxDamageButton(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Without this guard, a second run would append another separator and insert the dropdown
        ' into the toolbar again.
        If _txDamageButtonPlaced Then Exit Sub
        _txDamageButtonPlaced = True

        ' Any lang value other than "_en" selects the Greek texts below.
        Dim _Eng = lang = "_en"

        ' The icon takes the size of the inrush button's image so that both buttons match on the
        ' toolbar.
        Me.ToolStripDropDownTxDamage.Image = _txDamageIcon(Me.ToolStripButtonShowTxPoint.Image)
        Me.ToolStripDropDownTxDamage.ToolTipText = If(_Eng, "Transformer damage curve", "Καμπύλη βλάβης μετασχηματιστή")
        Me.MenuTxDamageCurve.Text = If(_Eng, "Damage curve (balanced fault)", "Καμπύλη βλάβης (συμμετρική βλάβη)")
        Me.MenuTxDamageShifted.Text = If(_Eng, "Damage curve, line-to-earth / line-to-line fault (primary device)", "Καμπύλη βλάβης, βλάβη φάσης-γης / φάσης-φάσης (συσκευή πρωτεύοντος)")
        'Append in curve order, then the info entry below a separator.
        Me.ToolStripDropDownTxDamage.DropDownItems.Add(Me.MenuTxDamageCurve)
        Me.ToolStripDropDownTxDamage.DropDownItems.Add(Me.MenuTxDamageShifted)
        Me.ToolStripDropDownTxDamage.DropDownItems.Add(New ToolStripSeparator)
        Me.MenuTxDamageInfo.Text = If(_Eng, "About the damage curves...", "Σχετικά με τις καμπύλες βλάβης...")
        Me.MenuTxDamageInfo.Image = Me.InfoAboutLocationsToolStripMenuItem.Image
        Me.ToolStripDropDownTxDamage.DropDownItems.Add(Me.MenuTxDamageInfo)
        ' The dropdown copies the inrush button's visibility only at this moment; later changes to
        ' that button are not mirrored.
        Me.ToolStripDropDownTxDamage.Visible = Me.ToolStripButtonShowTxPoint.Visible
        ' If the inrush button is not in ToolStrip1, IndexOf gives -1 and the dropdown is inserted
        ' at index 0.
        Dim iAfter = Me.ToolStrip1.Items.IndexOf(Me.ToolStripButtonShowTxPoint)
        Me.ToolStrip1.Items.Insert(iAfter + 1, Me.ToolStripDropDownTxDamage)
    End Sub

    'Icon sized like the model image: a maroon damage curve over gray axes. A new bitmap on every call.
    Private Shared Function _txDamageIcon(model As Image) As Image
        ' With no model image the bitmap is 16x16; the drawing coordinates below sit on a 16-unit
        ' grid and are scaled by kx and ky.
        Dim sz = If(model Is Nothing, 16, model.Width), sy = If(model Is Nothing, 16, model.Height)
        Dim bm As New Bitmap(sz, sy)
        Using g = Graphics.FromImage(bm)
            g.Clear(Color.Magenta)
            g.SmoothingMode = SmoothingMode.AntiAlias
            ' Example: a 24x24 model gives kx = ky = 1.5, so the curve starts at (4.5, 1.5) and
            ' the maroon pen is 2.4 wide.
            Dim kx = sz / 16.0F, ky = sy / 16.0F
            'Short steeper inverse part + a steep wall, with clearance from the top edge.
            Using pen As New Pen(Color.Maroon, 1.6F * kx)
                g.DrawLines(pen, {New PointF(3 * kx, 1 * ky), New PointF(5 * kx, 6 * ky), New PointF(8 * kx, 9 * ky), New PointF(8 * kx, 12 * ky), New PointF(14 * kx, 14 * ky)})
            End Using
            ' The axes are drawn after the curve, so they lie on top of it: a baseline at y = 15
            ' and a vertical axis at x = 1.
            Using pen As New Pen(Color.Gray, 1F * kx)
                g.DrawLine(pen, 1 * kx, 15 * ky, 15 * kx, 15 * ky)
                g.DrawLine(pen, 1 * kx, 1 * ky, 1 * kx, 15 * ky)
            End Using
        End Using
        Return bm
    End Function

    Private Sub MenuTxDamageInfo_Click(sender As Object, e As EventArgs) Handles MenuTxDamageInfo.Click
        ' The form is shown modally and owned by the containing form, and Using disposes it once
        ' the dialog closes.
        Using f As New TransformerDamageInfoForm
            f.ShowDialog(Me.FindForm)
        End Using
    End Sub

    'Toggling a transformer damage curve just needs a repaint.
    Private Sub MenuTxDamage_CheckedChanged(sender As Object, e As EventArgs) Handles MenuTxDamageCurve.CheckedChanged, MenuTxDamageShifted.CheckedChanged
        ' isLoad becomes True only at the end of initSchema, so check changes made before then
        ' skip the redraw.
        If Not isLoad Then Exit Sub
        Me.CurveViewer1.ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Uses the same index-plus-one rule as the load handler; if the damage dropdown is already
    ''' placed, the new item goes between the inrush button and the dropdown.
    ''' </summary>
    Public Sub InsertAfterTxInrushButton(item As ToolStripItem)
        Me.ToolStrip1.Items.Insert(Me.ToolStrip1.Items.IndexOf(Me.ToolStripButtonShowTxPoint) + 1, item)
    End Sub
    Public ReadOnly Property ToolbarItems As ToolStripItemCollection
        Get
            Return Me.ToolStrip1.Items
        End Get
    End Property
    ''' <summary>
    ''' Returns -1 when the inrush button is not in the toolbar.
    ''' </summary>
    Public ReadOnly Property TxInrushButtonIndex As Integer
        Get
            Return Me.ToolStrip1.Items.IndexOf(Me.ToolStripButtonShowTxPoint)
        End Get
    End Property
    Public Sub HideButtonsForManualSelectivity()
        For Each item As ToolStripItem In Me.ToolStrip1.Items
            ' Only the six listed items stay visible and every other item is hidden. initSchema
            ' calls this before adding the zoom and pan hosts, so those hosts remain visible.
            item.Visible = New Object() {ToolStripButtonPrint, ToolStripButtonExtract, ToolStripDropGM, ToolStripComboBoxStudyType, ToolStripComboBoxCurves, ToolStripButtonSettingGripsVisible}.Contains(item)
        Next
    End Sub
    Private Overloads Sub SetLang()
        ' Under NEC rules, the Ib button turns into a text-only "SL" button with the same size as
        ' the Ief button.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
            Me.ToolStripButtonShowIb.Text = "SL"
            Me.ToolStripButtonShowIb.TextAlign = ContentAlignment.MiddleCenter
            Me.ToolStripButtonShowIb.AutoSize = False
            Me.ToolStripButtonShowIb.Size = Me.ToolStripButtonShowIef.Size
            Me.ToolStripButtonShowIb.ToolTipText = "Sizing Load Current"
            Me.ToolStripButtonShowIb.DisplayStyle = ToolStripItemDisplayStyle.Text
        End If
        ' Only English replaces these texts; for other languages the texts set at design time
        ' remain.
        If lang = "_en" Then
            Me.ToolStripButtonSettingGripsVisible.Text = "Show/Hide Device Setting Grips"
            Me.ToolStripButtonSave.Text = "Apply changes"
            Me.ToolStripButtonCancel.Text = "Cancel"
            Me.ToolStripButtonExtract.Text = "Extract"
        End If
    End Sub

    Public Property SelectedNode As element
        Get
            Return _selectedElement
        End Get
        Set(value As element)
            _selectedElement = value
        End Set
    End Property

    'init std form
    Public Sub initSchema(main As Object, Optional pdselector As pdselector2 = Nothing)
        SetLang()
        Me._main = main
        'we enable this automatically
        Me.ToolStripButtonSettingGripsVisible.Checked = True
        Me.ToolStripButtonAdd.Visible = False
        ' Stand-alone viewers show just the reduced toolbar set.
        If Me.CurveViewer1.StandAlone Then
            Me.HideButtonsForManualSelectivity()
        End If
        Me.zoomAllBtn.FlatStyle = FlatStyle.Flat
        Me.zoomAllBtn.Height = 22
        Me.zoomAllBtn.Width = 22
        Me.zoomAllBtn.BackgroundImage = My.Resources.Resources.ZoomAll
        Me.zoomAllBtn.BackgroundImageLayout = ImageLayout.Stretch

        Me.zoomWindowBtn.FlatStyle = FlatStyle.Flat
        Me.zoomWindowBtn.Height = 22
        Me.zoomWindowBtn.Width = 22
        Me.zoomWindowBtn.BackgroundImage = My.Resources.Resources.Zoom_icon_small
        Me.zoomWindowBtn.BackgroundImageLayout = ImageLayout.Stretch

        Me.PanBtn.FlatStyle = FlatStyle.Flat
        Me.PanBtn.Height = 22
        Me.PanBtn.Width = 22
        Me.PanBtn.BackgroundImage = My.Resources.Resources.pan
        Me.PanBtn.BackgroundImageLayout = ImageLayout.Stretch
        ' The zoom, window-zoom and pan buttons are plain WinForms buttons, hosted on the toolbar
        ' and appended after a new separator.
        Me.ToolStrip1.Items.Add(New ToolStripSeparator)
        Me.ToolStrip1.Items.Add(New ToolStripControlHost(zoomAllBtn))
        Me.ToolStrip1.Items.Add(New ToolStripControlHost(zoomWindowBtn))
        Me.ToolStrip1.Items.Add(New ToolStripControlHost(PanBtn))


        ' If no selector is passed, the viewer keeps the pdselector it already has.
        If Not pdselector Is Nothing Then
            Me.CurveViewer1.pdselector = pdselector
        End If
        Me.CurveViewer1.InitSchema(Me)
        Me.BuildOverloadClassPanel()
        ' Set last, so that checkbox redraws start only after CurveViewer1 and the overload panel
        ' are ready.
        isLoad = True


    End Sub
    Private WithEvents PictureBoxOverloadClassInfo As PictureBox
    Private WithEvents ComboBoxOverloadClass As ComboBox
    Private WithEvents NumericUpDownOverloadSetting As NumericUpDown
    Private WithEvents _overloadRelayPicker As OverloadRelayPicker

    Private Sub BuildOverloadClassPanel()
        Dim Panel2 = Me.SplitContainer1.Panel2
        ' The panel starts hidden and is shown by SetOverloadMotor. The anchors let it stretch
        ' with Panel2, 10 px narrower than Panel2.
        Me.PanelOverloadClass = New Panel With {.BorderStyle = BorderStyle.FixedSingle, .Visible = False, .Height = 74, .Location = New Point(3, 3), .Width = Panel2.Width - 10, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        Dim l As New Label With {.BackColor = Color.Gray, .ForeColor = Color.White, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold), .Text = If(lang = "_en", "Motor O/L", "Θερμικό κινητήρα"), .Location = New Point(4, 2), .Height = 21, .Width = PanelOverloadClass.Width - 10, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        Me.PictureBoxOverloadClassInfo = New PictureBox With {.BackColor = Color.Gray, .Image = My.Resources.INFO16, .Cursor = Cursors.Hand, .SizeMode = PictureBoxSizeMode.StretchImage, .Size = New Size(16, 16), .Location = New Point(7, 4)}
        ' The setting is in amperes, with two decimals and 0.01 steps, up to 1,000,000.
        Me.NumericUpDownOverloadSetting = New NumericUpDown With {.BorderStyle = BorderStyle.FixedSingle, .DecimalPlaces = 2, .Increment = 0.01D, .Maximum = 1000000, .TextAlign = HorizontalAlignment.Center, .Location = New Point(4, 27), .Width = 72}
        Dim l2 As New Label With {.Text = "A", .AutoSize = True, .Location = New Point(80, 30)}
        Me.ComboBoxOverloadClass = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .FlatStyle = FlatStyle.Popup, .Location = New Point(100, 27), .Width = 100}
        Me.ComboBoxOverloadClass.Items.AddRange(OverloadRelayCurve.ClassTexts(lang = "_en"))
        Me.PanelOverloadClass.Controls.Add(PictureBoxOverloadClassInfo)
        Me.PanelOverloadClass.Controls.Add(l)
        Me.PanelOverloadClass.Controls.Add(NumericUpDownOverloadSetting)
        Me.PanelOverloadClass.Controls.Add(l2)
        Me.PanelOverloadClass.Controls.Add(ComboBoxOverloadClass)

        ' The picker gets the class combo and the setting box and adds its own row at y = 54,
        ' below them.
        Me._overloadRelayPicker = New OverloadRelayPicker(ComboBoxOverloadClass, New Point(4, 54), PanelOverloadClass.Width - 10, NumericUpDownOverloadSetting, lang = "_en", True)
        Panel2.Controls.Add(PanelOverloadClass)

    End Sub
    Private Sub PictureBoxOverloadClassInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxOverloadClassInfo.Click
        MessageBox.Show(OverloadRelayCurve.InfoText(lang = "_en"), If(lang = "_en", "Overload relay trip classes", "Κλάσεις απόζευξης θερμικού"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    Public ReadOnly Property OverloadMotor As element
        Get
            Return Me._overload_motor
        End Get
    End Property

    Public ReadOnly Property SelectedOverloadClass As OverloadRelayCurve.EnumOverloadClass
        Get
            If Me._overloadRelayPicker Is Nothing Then
                Return OverloadRelayCurve.EnumOverloadClass.NA
            End If
            Return Me._overloadRelayPicker.OverloadClass
        End Get
    End Property
    Public ReadOnly Property SelectedOverloadRelayId As String
        Get
            If Me._overloadRelayPicker Is Nothing Then
                Return ""
            End If
            Return Me._overloadRelayPicker.OverloadRelayId
        End Get
    End Property


    Public Sub SetOverloadMotor(motor As element)
        ' In stand-alone mode the motor is always Nothing, so the overload panel never appears.
        Me._overload_motor = If(Me.CurveViewer1.StandAlone, Nothing, motor)
        ' A newly set motor starts out unchanged, and only edits made after loading set this flag
        ' again.
        Me._OverloadChanged = False
        If Me.PanelOverloadClass IsNot Nothing Then
            Dim isMotorElement As Boolean = Me._overload_motor IsNot Nothing
            Me.PanelOverloadClass.Visible = isMotorElement
            ' PdSettings1 moves 3 px below the overload panel, or back to the top when the panel
            ' is hidden.
            Me.PdSettings1.Top = If(isMotorElement, PanelOverloadClass.Bottom + 3, 3)
            If isMotorElement Then
                ' While this flag is set, the change handler ignores the combo and numeric events
                ' caused by loading, so loading neither marks the motor changed nor sets isSave.
                Me._overload_loading = True
                ' The motor's rating is rounded to the setting box's two decimals, for example
                ' 12.3456 becomes 12.35.
                Me._overloadRelayPicker.SetSetting(System.Math.Round(Me._overload_motor.MotorStarterRating, 2))
                Me._overloadRelayPicker.Load(Me._overload_motor.MotorOverloadClass, Me._overload_motor.MotorOverloadRelayId)
                Me._overload_loading = False
            End If
        End If
    End Sub
    Public ReadOnly Property SelectedOverloadSetting As Double
        Get
            Return Me.NumericUpDownOverloadSetting.Value
        End Get
    End Property
    Public ReadOnly Property OverloadChanged As Boolean
        Get
            Return Me._OverloadChanged
        End Get
    End Property

    Private Sub OverloadRelayPicker_Changed() Handles _overloadRelayPicker.Changed
        ' Picker changes go through the same path as edits to the class combo or the numeric box.
        ComboBoxOverloadClass_SelectedIndexChanged(Nothing, EventArgs.Empty)
    End Sub
    Friend Function PickOverloadRelay() As Boolean
        ' Returns False with no pick when there is no motor, no picker or no relay id. Otherwise
        ' it returns True, whether or not Pick reported a change.
        If Me._overload_motor Is Nothing OrElse Me._overloadRelayPicker Is Nothing OrElse Me._overloadRelayPicker.OverloadRelayId = "" Then Return False
        If Me._overloadRelayPicker.Pick() Then OverloadRelayPicker_Changed()
        Return True
    End Function

    Private Sub ComboBoxOverloadClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxOverloadClass.SelectedIndexChanged, NumericUpDownOverloadSetting.ValueChanged
        ' Ignores events raised while a motor is loading, and all events when no motor is set.
        If Me._overload_loading OrElse Me._overload_motor Is Nothing Then Exit Sub
        Me._OverloadChanged = True
        ' The band and the curve are both built from the same class, setting and relay id taken
        ' from the picker.
        Me.CurveViewer1.ChangeOverloadBand(Me._overload_motor.getMotorOverloadBand(Me.SelectedOverloadClass, Me.SelectedOverloadSetting, Me.SelectedOverloadRelayId), Me._overload_motor.getMotorOverloadCurve(Me.SelectedOverloadClass, Me.SelectedOverloadSetting, Me.SelectedOverloadRelayId))
        ' The curve visibilities are reapplied for the curve set chosen in the toolbar combo, so
        ' the new overload band follows that choice.
        Me.CurveViewer1.RefreshVisibilities(ToolStripComboBoxCurves.SelectedIndex, False)
        Me.CurveViewer1.SetOverloadLegend()
        Me.CurveViewer1.ActiveDoc.Redraw(True)
        ' An asterisk in isSave marks the document as having unsaved changes.
        isSave = "*"
    End Sub

    Public Sub InitDevs(devs As List(Of Object))
        ' The previous active cable, device, line and setting are cleared so that nothing points
        ' into the old device list.
        Me.CurveViewer1.ActiveCableLine = Nothing
        Me.CurveViewer1._ActiveDevice = Nothing
        Me.CurveViewer1.ActiveLine = Nothing

        Me.CurveViewer1._ActiveSetting = Nothing
        Me.ToolStripButtonGrandingMargin.Checked = False
        Me.CurveViewer1.SetMinMax(CurveViewer.CurveInstance.EnumCurveTypes.TimeAmps)
        Me.CurveViewer1.InitDevs(devs)

        ' The first study type is the default. Outside report mode, the previous choice is kept if
        ' that study still has curves.
        Dim iBest = 0
        If Not Me.CurveViewer1.FromReport Then
            If Me.StudyTypeHasCurves(Me._studyTypeChosen) Then iBest = Me._studyTypeChosen
        End If

        ' This flag tells the study type handler that the change comes from loading a circuit.
        ' Finally clears it even if the handler throws.
        Me._studyTypeFromCircuit = True
        Try
            If Me.ToolStripComboBoxStudyType.SelectedIndex = iBest Then ' we guaranty that study changed event will fire
                Me.ToolStripComboBoxStudyType_SelectedIndexChanged(Nothing, Nothing)
            Else
                Me.ToolStripComboBoxStudyType.SelectedIndex = iBest
            End If
        Finally
            Me._studyTypeFromCircuit = False
        End Try

    End Sub


End Class
