<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FireAlarm_4_DeviceList_TabPage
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
        Me.TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.FireAlarmControl_4_DeviceList1 = New WelneZo.FireAlarmControl_4_DeviceList()
        Me.TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        Me.TabNavigationPage2 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.DeviceList1 = New WelneZo.DeviceList()
        Me.TabNavigationPage1.SuspendLayout()
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPane1.SuspendLayout()
        Me.TabNavigationPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabNavigationPage1
        '
        Me.TabNavigationPage1.AutoScroll = True
        Me.TabNavigationPage1.Caption = "Details"
        Me.TabNavigationPage1.Controls.Add(Me.FireAlarmControl_4_DeviceList1)
        Me.TabNavigationPage1.Name = "TabNavigationPage1"
        Me.TabNavigationPage1.Size = New System.Drawing.Size(932, 574)
        '
        'FireAlarmControl_4_DeviceList1
        '
        Me.FireAlarmControl_4_DeviceList1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FireAlarmControl_4_DeviceList1.Location = New System.Drawing.Point(3, 3)
        Me.FireAlarmControl_4_DeviceList1.Name = "FireAlarmControl_4_DeviceList1"
        Me.FireAlarmControl_4_DeviceList1.Size = New System.Drawing.Size(869, 554)
        Me.FireAlarmControl_4_DeviceList1.TabIndex = 0
        '
        'TabPane1
        '
        Me.TabPane1.Controls.Add(Me.TabNavigationPage1)
        Me.TabPane1.Controls.Add(Me.TabNavigationPage2)
        Me.TabPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPane1.Location = New System.Drawing.Point(0, 0)
        Me.TabPane1.Name = "TabPane1"
        Me.TabPane1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {Me.TabNavigationPage1, Me.TabNavigationPage2})
        Me.TabPane1.RegularSize = New System.Drawing.Size(932, 607)
        Me.TabPane1.SelectedPage = Me.TabNavigationPage1
        Me.TabPane1.Size = New System.Drawing.Size(932, 607)
        Me.TabPane1.TabIndex = 1
        Me.TabPane1.Text = "EIC"
        '
        'TabNavigationPage2
        '
        Me.TabNavigationPage2.AutoScroll = True
        Me.TabNavigationPage2.Caption = "Device List"
        Me.TabNavigationPage2.Controls.Add(Me.DeviceList1)
        Me.TabNavigationPage2.Name = "TabNavigationPage2"
        Me.TabNavigationPage2.Size = New System.Drawing.Size(932, 580)
        '
        'DeviceList1
        '
        Me.DeviceList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeviceList1.Location = New System.Drawing.Point(0, 0)
        Me.DeviceList1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeviceList1.Name = "DeviceList1"
        Me.DeviceList1.Size = New System.Drawing.Size(932, 580)
        Me.DeviceList1.TabIndex = 0
        Me.DeviceList1.Title = Nothing
        '
        'FireAlarm_4_DeviceList_TabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TabPane1)
        Me.Name = "FireAlarm_4_DeviceList_TabPage"
        Me.Size = New System.Drawing.Size(932, 607)
        Me.TabNavigationPage1.ResumeLayout(False)
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPane1.ResumeLayout(False)
        Me.TabNavigationPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Friend WithEvents TabNavigationPage2 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents DeviceList1 As WelneZo.DeviceList
    Friend WithEvents FireAlarmControl_4_DeviceList1 As WelneZo.FireAlarmControl_4_DeviceList
End Class
