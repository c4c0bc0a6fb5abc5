<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PVStringEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PVStringEditor))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New ElectricalOMCommon.RegToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxIMOD = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxUmp_STC = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxVoc_STC = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxIscSTC = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxWp = New ElectricalOMCommon.TextBoxEx()
        Me.PictureBoxACDCRatio = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxImp = New ElectricalOMCommon.TextBoxEx()
        Me.PictureBoxIsc_STC = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxUocMax = New ElectricalOMCommon.TextBoxEx()
        Me.LinkLabelKcorr = New System.Windows.Forms.LinkLabel()
        CType(Me.PictureBoxACDCRatio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxIsc_STC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Wp"
        Me.ToolTip1.SetToolTip(Me.Label1, "Peak PV power ")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(146, 5)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Isc_STC"
        Me.ToolTip1.SetToolTip(Me.Label2, "Short circuit current at STC ")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(323, 6)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Uoc_STC"
        Me.ToolTip1.SetToolTip(Me.Label8, "Open circuit voltage at STC")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(319, 31)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Ump_STC"
        Me.ToolTip1.SetToolTip(Me.Label7, "Module/Panel Voltage at STC ")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(93, 55)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 12)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "I_MOD_MAX_OCPR"
        Me.ToolTip1.SetToolTip(Me.Label10, "Max. series fuse rating for a panel ")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(140, 30)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 13)
        Me.Label12.TabIndex = 131
        Me.Label12.Text = "Imp_STC"
        Me.ToolTip1.SetToolTip(Me.Label12, "Module max power point current at STC")
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(315, 57)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(59, 15)
        Me.LinkLabel1.TabIndex = 138
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Uoc_MAX"
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "Maximum open circuit voltage of the string")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(94, 7)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "W"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(255, 7)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "A"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(438, 7)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "V"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(438, 31)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "V"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(255, 55)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 15)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "A"
        '
        'TextBoxIMOD
        '
        Me.TextBoxIMOD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIMOD.Location = New System.Drawing.Point(194, 51)
        Me.TextBoxIMOD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxIMOD.Name = "TextBoxIMOD"
        Me.TextBoxIMOD.Size = New System.Drawing.Size(56, 23)
        Me.TextBoxIMOD.TabIndex = 15
        Me.TextBoxIMOD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxUmp_STC
        '
        Me.TextBoxUmp_STC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxUmp_STC.Location = New System.Drawing.Point(377, 27)
        Me.TextBoxUmp_STC.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxUmp_STC.Name = "TextBoxUmp_STC"
        Me.TextBoxUmp_STC.Size = New System.Drawing.Size(56, 23)
        Me.TextBoxUmp_STC.TabIndex = 16
        Me.TextBoxUmp_STC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxVoc_STC
        '
        Me.TextBoxVoc_STC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxVoc_STC.Location = New System.Drawing.Point(377, 2)
        Me.TextBoxVoc_STC.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxVoc_STC.Name = "TextBoxVoc_STC"
        Me.TextBoxVoc_STC.Size = New System.Drawing.Size(56, 23)
        Me.TextBoxVoc_STC.TabIndex = 7
        Me.TextBoxVoc_STC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxIscSTC
        '
        Me.TextBoxIscSTC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIscSTC.Location = New System.Drawing.Point(194, 2)
        Me.TextBoxIscSTC.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxIscSTC.Name = "TextBoxIscSTC"
        Me.TextBoxIscSTC.Size = New System.Drawing.Size(56, 23)
        Me.TextBoxIscSTC.TabIndex = 3
        Me.TextBoxIscSTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxWp
        '
        Me.TextBoxWp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxWp.Location = New System.Drawing.Point(34, 2)
        Me.TextBoxWp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxWp.Name = "TextBoxWp"
        Me.TextBoxWp.Size = New System.Drawing.Size(56, 23)
        Me.TextBoxWp.TabIndex = 1
        Me.TextBoxWp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBoxACDCRatio
        '
        Me.PictureBoxACDCRatio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxACDCRatio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxACDCRatio.Image = CType(resources.GetObject("PictureBoxACDCRatio.Image"), System.Drawing.Image)
        Me.PictureBoxACDCRatio.Location = New System.Drawing.Point(278, 55)
        Me.PictureBoxACDCRatio.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxACDCRatio.Name = "PictureBoxACDCRatio"
        Me.PictureBoxACDCRatio.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxACDCRatio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxACDCRatio.TabIndex = 130
        Me.PictureBoxACDCRatio.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(255, 31)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(15, 15)
        Me.Label11.TabIndex = 133
        Me.Label11.Text = "A"
        '
        'TextBoxImp
        '
        Me.TextBoxImp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxImp.Location = New System.Drawing.Point(194, 27)
        Me.TextBoxImp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxImp.Name = "TextBoxImp"
        Me.TextBoxImp.Size = New System.Drawing.Size(56, 23)
        Me.TextBoxImp.TabIndex = 132
        Me.TextBoxImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBoxIsc_STC
        '
        Me.PictureBoxIsc_STC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxIsc_STC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxIsc_STC.Image = CType(resources.GetObject("PictureBoxIsc_STC.Image"), System.Drawing.Image)
        Me.PictureBoxIsc_STC.Location = New System.Drawing.Point(278, 7)
        Me.PictureBoxIsc_STC.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxIsc_STC.Name = "PictureBoxIsc_STC"
        Me.PictureBoxIsc_STC.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxIsc_STC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxIsc_STC.TabIndex = 134
        Me.PictureBoxIsc_STC.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(438, 57)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 13)
        Me.Label13.TabIndex = 136
        Me.Label13.Text = "V"
        '
        'TextBoxUocMax
        '
        Me.TextBoxUocMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxUocMax.Location = New System.Drawing.Point(377, 53)
        Me.TextBoxUocMax.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxUocMax.Name = "TextBoxUocMax"
        Me.TextBoxUocMax.ReadOnly = True
        Me.TextBoxUocMax.Size = New System.Drawing.Size(56, 23)
        Me.TextBoxUocMax.TabIndex = 137
        Me.TextBoxUocMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LinkLabelKcorr
        '
        Me.LinkLabelKcorr.AutoSize = True
        Me.LinkLabelKcorr.Location = New System.Drawing.Point(4, 53)
        Me.LinkLabelKcorr.Name = "LinkLabelKcorr"
        Me.LinkLabelKcorr.Size = New System.Drawing.Size(55, 15)
        Me.LinkLabelKcorr.TabIndex = 139
        Me.LinkLabelKcorr.TabStop = True
        Me.LinkLabelKcorr.Text = "Kcorr = 1"
        Me.ToolTip1.SetToolTip(Me.LinkLabelKcorr, "Location and design correction factor (IEC 62548-1:2013)")
        '
        'PVStringEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.LinkLabelKcorr)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBoxUocMax)
        Me.Controls.Add(Me.PictureBoxIsc_STC)
        Me.Controls.Add(Me.TextBoxImp)
        Me.Controls.Add(Me.PictureBoxACDCRatio)
        Me.Controls.Add(Me.TextBoxIMOD)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxUmp_STC)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxVoc_STC)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxIscSTC)
        Me.Controls.Add(Me.TextBoxWp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "PVStringEditor"
        Me.Size = New System.Drawing.Size(460, 84)
        CType(Me.PictureBoxACDCRatio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxIsc_STC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolTip1 As ElectricalOMCommon.RegToolTip
    Friend WithEvents TextBoxWp As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxIscSTC As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxVoc_STC As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxUmp_STC As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBoxIMOD As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label10 As Label
    Friend WithEvents PictureBoxACDCRatio As PictureBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBoxImp As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label12 As Label
    Friend WithEvents PictureBoxIsc_STC As PictureBox
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBoxUocMax As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents LinkLabelKcorr As LinkLabel
End Class
