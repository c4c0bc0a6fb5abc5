<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmergencyLightingControl_3_Inspection_Page3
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
        Me.CheckEdit_ExcludeDeviceList = New DevExpress.XtraEditors.CheckEdit()
        Me.EmergencyLighting_DeviceList2 = New EmergencyLighting_DeviceList()
        Me.CheckEdit_IncludeOutcome = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.CheckEdit_ExcludeDeviceList.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit_IncludeOutcome.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckEdit_ExcludeDeviceList
        '
        Me.CheckEdit_ExcludeDeviceList.Location = New System.Drawing.Point(278, 1)
        Me.CheckEdit_ExcludeDeviceList.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckEdit_ExcludeDeviceList.Name = "CheckEdit_ExcludeDeviceList"
        Me.CheckEdit_ExcludeDeviceList.Properties.Appearance.BackColor = System.Drawing.Color.LightGray
        Me.CheckEdit_ExcludeDeviceList.Properties.Appearance.Options.UseBackColor = True
        Me.CheckEdit_ExcludeDeviceList.Properties.Caption = "Exclude Device List"
        Me.CheckEdit_ExcludeDeviceList.Size = New System.Drawing.Size(182, 20)
        Me.CheckEdit_ExcludeDeviceList.TabIndex = 1
        '
        'EmergencyLighting_DeviceList2
        '
        Me.EmergencyLighting_DeviceList2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmergencyLighting_DeviceList2.Location = New System.Drawing.Point(0, 0)
        Me.EmergencyLighting_DeviceList2.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.EmergencyLighting_DeviceList2.Name = "EmergencyLighting_DeviceList2"
        Me.EmergencyLighting_DeviceList2.Size = New System.Drawing.Size(1092, 557)
        Me.EmergencyLighting_DeviceList2.TabIndex = 0
        Me.EmergencyLighting_DeviceList2.Title = "EMERGENCY LIGHTING DEVICE LIST"
        '
        'CheckEdit_IncludeOutcome
        '
        Me.CheckEdit_IncludeOutcome.Location = New System.Drawing.Point(483, 1)
        Me.CheckEdit_IncludeOutcome.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckEdit_IncludeOutcome.Name = "CheckEdit_IncludeOutcome"
        Me.CheckEdit_IncludeOutcome.Properties.Appearance.BackColor = System.Drawing.Color.LightGray
        Me.CheckEdit_IncludeOutcome.Properties.Appearance.Options.UseBackColor = True
        Me.CheckEdit_IncludeOutcome.Properties.Caption = "Include Inspection Outcome"
        Me.CheckEdit_IncludeOutcome.Size = New System.Drawing.Size(233, 20)
        Me.CheckEdit_IncludeOutcome.TabIndex = 2
        '
        'EmergencyLightingControl_3_Inspection_Page3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.CheckEdit_IncludeOutcome)
        Me.Controls.Add(Me.CheckEdit_ExcludeDeviceList)
        Me.Controls.Add(Me.EmergencyLighting_DeviceList2)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "EmergencyLightingControl_3_Inspection_Page3"
        Me.Size = New System.Drawing.Size(1092, 557)
        CType(Me.CheckEdit_ExcludeDeviceList.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit_IncludeOutcome.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents EmergencyLighting_DeviceList2 As EmergencyLighting_DeviceList
    Friend WithEvents CheckEdit_ExcludeDeviceList As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit_IncludeOutcome As DevExpress.XtraEditors.CheckEdit

End Class
