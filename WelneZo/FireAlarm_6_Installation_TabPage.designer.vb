<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FireAlarm_6_Installation_TabPage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.FireAlarmControl_61 = New WelneZo.FireAlarmControl_6_Installation()
        Me.TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        Me.TabNavigationPage1.SuspendLayout()
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPane1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabNavigationPage1
        '
        Me.TabNavigationPage1.AutoScroll = True
        Me.TabNavigationPage1.Caption = "Page 1"
        Me.TabNavigationPage1.Controls.Add(Me.FireAlarmControl_61)
        Me.TabNavigationPage1.Name = "TabNavigationPage1"
        Me.TabNavigationPage1.Size = New System.Drawing.Size(932, 346)
        '
        'FireAlarmControl_61
        '
        Me.FireAlarmControl_61.Location = New System.Drawing.Point(3, 3)
        Me.FireAlarmControl_61.Name = "FireAlarmControl_61"
        Me.FireAlarmControl_61.Size = New System.Drawing.Size(863, 1255)
        Me.FireAlarmControl_61.TabIndex = 0
        '
        'TabPane1
        '
        Me.TabPane1.AllowCollapse = DevExpress.Utils.DefaultBoolean.[Default]
        Me.TabPane1.Controls.Add(Me.TabNavigationPage1)
        Me.TabPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPane1.Location = New System.Drawing.Point(0, 0)
        Me.TabPane1.Name = "TabPane1"
        Me.TabPane1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {Me.TabNavigationPage1})
        Me.TabPane1.RegularSize = New System.Drawing.Size(932, 373)
        Me.TabPane1.SelectedPage = Me.TabNavigationPage1
        Me.TabPane1.Size = New System.Drawing.Size(932, 373)
        Me.TabPane1.TabIndex = 1
        Me.TabPane1.Text = "EIC"
        '
        'FireAlarm_6_TabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TabPane1)
        Me.Name = "FireAlarm_6_TabPage"
        Me.Size = New System.Drawing.Size(932, 373)
        Me.TabNavigationPage1.ResumeLayout(False)
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPane1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Friend WithEvents FireAlarmControl_61 As FireAlarmControl_6_Installation
End Class
