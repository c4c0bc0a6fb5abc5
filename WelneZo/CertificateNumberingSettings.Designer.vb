<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CertificateNumberingSettings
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
        Me.CertificateNumberingControlMW = New CertificateNumberingControl()
        Me.CertificateNumberingControlEICR = New CertificateNumberingControl()
        Me.CertificateNumberingControlEIC = New CertificateNumberingControl()
        Me.CertificateNumberingFireAlarm = New CertificateNumberingControl()
        Me.CertificateNumberingControlEmergencyLighting = New CertificateNumberingControl()
        Me.CheckBoxCommonNumbering = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncludeHyphenInDate = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'CertificateNumberingControlMW
        '
        Me.CertificateNumberingControlMW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CertificateNumberingControlMW.CertificateType = ElectricalOMCommon.CertificateBase.EnumCertificateType.MinorWork
        Me.CertificateNumberingControlMW.Location = New System.Drawing.Point(6, 180)
        Me.CertificateNumberingControlMW.Name = "CertificateNumberingControlMW"
        Me.CertificateNumberingControlMW.Size = New System.Drawing.Size(583, 66)
        Me.CertificateNumberingControlMW.TabIndex = 6
        '
        'CertificateNumberingControlEICR
        '
        Me.CertificateNumberingControlEICR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CertificateNumberingControlEICR.CertificateType = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport
        Me.CertificateNumberingControlEICR.Location = New System.Drawing.Point(6, 105)
        Me.CertificateNumberingControlEICR.Name = "CertificateNumberingControlEICR"
        Me.CertificateNumberingControlEICR.Size = New System.Drawing.Size(583, 66)
        Me.CertificateNumberingControlEICR.TabIndex = 5
        '
        'CertificateNumberingControlEIC
        '
        Me.CertificateNumberingControlEIC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CertificateNumberingControlEIC.CertificateType = ElectricalOMCommon.CertificateBase.EnumCertificateType.ElectricalInstallation
        Me.CertificateNumberingControlEIC.Location = New System.Drawing.Point(8, 33)
        Me.CertificateNumberingControlEIC.Name = "CertificateNumberingControlEIC"
        Me.CertificateNumberingControlEIC.Size = New System.Drawing.Size(583, 66)
        Me.CertificateNumberingControlEIC.TabIndex = 4
        '
        'CertificateNumberingFireAlarm
        '
        Me.CertificateNumberingFireAlarm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CertificateNumberingFireAlarm.CertificateType = ElectricalOMCommon.CertificateBase.EnumCertificateType.FireDetection
        Me.CertificateNumberingFireAlarm.Location = New System.Drawing.Point(8, 252)
        Me.CertificateNumberingFireAlarm.Name = "CertificateNumberingFireAlarm"
        Me.CertificateNumberingFireAlarm.Size = New System.Drawing.Size(583, 66)
        Me.CertificateNumberingFireAlarm.TabIndex = 7
        '
        'CertificateNumberingControlEmergencyLighting
        '
        Me.CertificateNumberingControlEmergencyLighting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CertificateNumberingControlEmergencyLighting.CertificateType = ElectricalOMCommon.CertificateBase.EnumCertificateType.EmergencyLighting
        Me.CertificateNumberingControlEmergencyLighting.Location = New System.Drawing.Point(8, 324)
        Me.CertificateNumberingControlEmergencyLighting.Name = "CertificateNumberingControlEmergencyLighting"
        Me.CertificateNumberingControlEmergencyLighting.Size = New System.Drawing.Size(583, 66)
        Me.CertificateNumberingControlEmergencyLighting.TabIndex = 8
        '
        'CheckBoxCommonNumbering
        '
        Me.CheckBoxCommonNumbering.AutoSize = True
        Me.CheckBoxCommonNumbering.Location = New System.Drawing.Point(21, 10)
        Me.CheckBoxCommonNumbering.Name = "CheckBoxCommonNumbering"
        Me.CheckBoxCommonNumbering.Size = New System.Drawing.Size(199, 19)
        Me.CheckBoxCommonNumbering.TabIndex = 9
        Me.CheckBoxCommonNumbering.Text = "Use common numbering system"
        Me.CheckBoxCommonNumbering.UseVisualStyleBackColor = True
        '
        'CheckBoxIncludeHyphenInDate
        '
        Me.CheckBoxIncludeHyphenInDate.AutoSize = True
        Me.CheckBoxIncludeHyphenInDate.Location = New System.Drawing.Point(372, 10)
        Me.CheckBoxIncludeHyphenInDate.Name = "CheckBoxIncludeHyphenInDate"
        Me.CheckBoxIncludeHyphenInDate.Size = New System.Drawing.Size(147, 19)
        Me.CheckBoxIncludeHyphenInDate.TabIndex = 10
        Me.CheckBoxIncludeHyphenInDate.Text = "Include hyphen in date"
        Me.CheckBoxIncludeHyphenInDate.UseVisualStyleBackColor = True
        '
        'CertificateNumberingSettings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.CheckBoxIncludeHyphenInDate)
        Me.Controls.Add(Me.CheckBoxCommonNumbering)
        Me.Controls.Add(Me.CertificateNumberingControlEmergencyLighting)
        Me.Controls.Add(Me.CertificateNumberingFireAlarm)
        Me.Controls.Add(Me.CertificateNumberingControlMW)
        Me.Controls.Add(Me.CertificateNumberingControlEICR)
        Me.Controls.Add(Me.CertificateNumberingControlEIC)
        Me.Name = "CertificateNumberingSettings"
        Me.Size = New System.Drawing.Size(594, 395)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CertificateNumberingControlMW As CertificateNumberingControl
    Friend WithEvents CertificateNumberingControlEICR As CertificateNumberingControl
    Friend WithEvents CertificateNumberingControlEIC As CertificateNumberingControl
    Friend WithEvents CertificateNumberingFireAlarm As CertificateNumberingControl
    Friend WithEvents CertificateNumberingControlEmergencyLighting As CertificateNumberingControl
    Friend WithEvents CheckBoxCommonNumbering As CheckBox
    Friend WithEvents CheckBoxIncludeHyphenInDate As CheckBox
End Class
