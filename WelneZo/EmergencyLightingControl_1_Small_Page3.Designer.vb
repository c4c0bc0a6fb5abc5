<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmergencyLightingControl_1_Small_Page3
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
        CheckEdit_ExcludeDeviceList = New DevExpress.XtraEditors.CheckEdit()
        EmergencyLighting_DeviceList2 = New EmergencyLighting_DeviceList()
        CType(CheckEdit_ExcludeDeviceList.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' CheckEdit_ExcludeDeviceList
        ' 
        CheckEdit_ExcludeDeviceList.Location = New Point(289, 1)
        CheckEdit_ExcludeDeviceList.Margin = New Padding(4, 3, 4, 3)
        CheckEdit_ExcludeDeviceList.Name = "CheckEdit_ExcludeDeviceList"
        CheckEdit_ExcludeDeviceList.Properties.Appearance.BackColor = Color.LightGray
        CheckEdit_ExcludeDeviceList.Properties.Appearance.Options.UseBackColor = True
        CheckEdit_ExcludeDeviceList.Properties.Caption = "Exclude Device List"
        CheckEdit_ExcludeDeviceList.Size = New Size(156, 20)
        CheckEdit_ExcludeDeviceList.TabIndex = 1
        ' 
        ' EmergencyLighting_DeviceList2
        ' 
        EmergencyLighting_DeviceList2.Dock = DockStyle.Fill
        EmergencyLighting_DeviceList2.Location = New Point(0, 0)
        EmergencyLighting_DeviceList2.Margin = New Padding(5, 3, 5, 3)
        EmergencyLighting_DeviceList2.Name = "EmergencyLighting_DeviceList2"
        EmergencyLighting_DeviceList2.Size = New Size(1092, 662)
        EmergencyLighting_DeviceList2.TabIndex = 0
        EmergencyLighting_DeviceList2.Title = "EMERGENCY LIGHTING DEVICE LIST"
        ' 
        ' EmergencyLightingControl_1_Small_Page3
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(CheckEdit_ExcludeDeviceList)
        Controls.Add(EmergencyLighting_DeviceList2)
        Margin = New Padding(4, 3, 4, 3)
        Name = "EmergencyLightingControl_1_Small_Page3"
        Size = New Size(1092, 662)
        CType(CheckEdit_ExcludeDeviceList.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents EmergencyLighting_DeviceList1 As EmergencyLighting_DeviceList
    Friend WithEvents EmergencyLighting_DeviceList2 As EmergencyLighting_DeviceList
    Friend WithEvents CheckEdit_ExcludeDeviceList As DevExpress.XtraEditors.CheckEdit

End Class
