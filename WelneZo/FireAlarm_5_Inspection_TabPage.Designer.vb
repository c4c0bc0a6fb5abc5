<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FireAlarm_5_Inspection_TabPage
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
        Me.TabNavigationInspection = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.TabNavigationPage2 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.TabNavigationPage2Observations = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        Me.FireAlarmControl_5_Inspection_Page11 = New WelneZo.FireAlarmControl_5_Inspection_Page1()
        Me.FireAlarmControl_5_Inspection_Page31 = New WelneZo.FireAlarmControl_5_Inspection_Page3()
        Me.FireAlarmControl_5_Inspection_Schedule1 = New WelneZo.FireAlarmControl_5_Inspection_Schedule()
        Me.FireAlarmControl_5_Inspection_Page2_Observations1 = New WelneZo.FireAlarmControl_5_Inspection_Page2_Observations()
        Me.TabNavigationInspection.SuspendLayout()
        Me.TabNavigationPage2.SuspendLayout()
        Me.TabNavigationPage2Observations.SuspendLayout()
        Me.TabNavigationPage1.SuspendLayout()
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPane1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabNavigationInspection
        '
        Me.TabNavigationInspection.AutoScroll = True
        Me.TabNavigationInspection.Caption = "Inspection & Test Schedule"
        Me.TabNavigationInspection.Controls.Add(Me.FireAlarmControl_5_Inspection_Schedule1)
        Me.TabNavigationInspection.Name = "TabNavigationInspection"
        Me.TabNavigationInspection.Size = New System.Drawing.Size(1033, 805)
        '
        'TabNavigationPage2
        '
        Me.TabNavigationPage2.AutoScroll = True
        Me.TabNavigationPage2.Caption = "Page 3"
        Me.TabNavigationPage2.Controls.Add(Me.FireAlarmControl_5_Inspection_Page31)
        Me.TabNavigationPage2.Name = "TabNavigationPage2"
        Me.TabNavigationPage2.Size = New System.Drawing.Size(1033, 805)
        '
        'TabNavigationPage2Observations
        '
        Me.TabNavigationPage2Observations.AutoScroll = True
        Me.TabNavigationPage2Observations.Caption = "Page 2 - Summary of the Inspection and Observations"
        Me.TabNavigationPage2Observations.Controls.Add(Me.FireAlarmControl_5_Inspection_Page2_Observations1)
        Me.TabNavigationPage2Observations.Name = "TabNavigationPage2Observations"
        Me.TabNavigationPage2Observations.Size = New System.Drawing.Size(1033, 805)
        '
        'TabNavigationPage1
        '
        Me.TabNavigationPage1.AutoScroll = True
        Me.TabNavigationPage1.Caption = "Page 1"
        Me.TabNavigationPage1.Controls.Add(Me.FireAlarmControl_5_Inspection_Page11)
        Me.TabNavigationPage1.Name = "TabNavigationPage1"
        Me.TabNavigationPage1.Size = New System.Drawing.Size(1033, 805)
        '
        'TabPane1
        '
        Me.TabPane1.AllowCollapse = DevExpress.Utils.DefaultBoolean.[Default]
        Me.TabPane1.Controls.Add(Me.TabNavigationPage1)
        Me.TabPane1.Controls.Add(Me.TabNavigationPage2)
        Me.TabPane1.Controls.Add(Me.TabNavigationInspection)
        Me.TabPane1.Controls.Add(Me.TabNavigationPage2Observations)
        Me.TabPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPane1.Location = New System.Drawing.Point(0, 0)
        Me.TabPane1.Name = "TabPane1"
        Me.TabPane1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {Me.TabNavigationPage1, Me.TabNavigationPage2Observations, Me.TabNavigationPage2, Me.TabNavigationInspection})
        Me.TabPane1.RegularSize = New System.Drawing.Size(1033, 832)
        Me.TabPane1.SelectedPage = Me.TabNavigationPage1
        Me.TabPane1.Size = New System.Drawing.Size(1033, 832)
        Me.TabPane1.TabIndex = 1
        Me.TabPane1.Text = "EIC"
        '
        'FireAlarmControl_5_Inspection_Page11
        '
        Me.FireAlarmControl_5_Inspection_Page11.Location = New System.Drawing.Point(4, 0)
        Me.FireAlarmControl_5_Inspection_Page11.Margin = New System.Windows.Forms.Padding(4)
        Me.FireAlarmControl_5_Inspection_Page11.Name = "FireAlarmControl_5_Inspection_Page11"
        Me.FireAlarmControl_5_Inspection_Page11.Size = New System.Drawing.Size(1008, 966)
        Me.FireAlarmControl_5_Inspection_Page11.TabIndex = 0
        '
        'FireAlarmControl_5_Inspection_Page31
        '
        Me.FireAlarmControl_5_Inspection_Page31.Location = New System.Drawing.Point(0, 0)
        Me.FireAlarmControl_5_Inspection_Page31.Margin = New System.Windows.Forms.Padding(4)
        Me.FireAlarmControl_5_Inspection_Page31.Name = "FireAlarmControl_5_Inspection_Page31"
        Me.FireAlarmControl_5_Inspection_Page31.Size = New System.Drawing.Size(1029, 594)
        Me.FireAlarmControl_5_Inspection_Page31.TabIndex = 0
        '
        'FireAlarmControl_5_Inspection_Schedule1
        '
        Me.FireAlarmControl_5_Inspection_Schedule1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.FireAlarmControl_5_Inspection_Schedule1.Location = New System.Drawing.Point(0, 0)
        Me.FireAlarmControl_5_Inspection_Schedule1.Margin = New System.Windows.Forms.Padding(4)
        Me.FireAlarmControl_5_Inspection_Schedule1.Name = "FireAlarmControl_5_Inspection_Schedule1"
        Me.FireAlarmControl_5_Inspection_Schedule1.Size = New System.Drawing.Size(1029, 805)
        Me.FireAlarmControl_5_Inspection_Schedule1.TabIndex = 0
        '
        'FireAlarmControl_5_Inspection_Page2_Observations1
        '
        Me.FireAlarmControl_5_Inspection_Page2_Observations1.AutoScroll = True
        Me.FireAlarmControl_5_Inspection_Page2_Observations1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.FireAlarmControl_5_Inspection_Page2_Observations1.Location = New System.Drawing.Point(0, 0)
        Me.FireAlarmControl_5_Inspection_Page2_Observations1.Margin = New System.Windows.Forms.Padding(4)
        Me.FireAlarmControl_5_Inspection_Page2_Observations1.Name = "FireAlarmControl_5_Inspection_Page2_Observations1"
        Me.FireAlarmControl_5_Inspection_Page2_Observations1.Size = New System.Drawing.Size(1033, 687)
        Me.FireAlarmControl_5_Inspection_Page2_Observations1.TabIndex = 0
        '
        'FireAlarm_5_Inspection_TabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TabPane1)
        Me.Name = "FireAlarm_5_Inspection_TabPage"
        Me.Size = New System.Drawing.Size(1033, 832)
        Me.TabNavigationInspection.ResumeLayout(False)
        Me.TabNavigationPage2.ResumeLayout(False)
        Me.TabNavigationPage2Observations.ResumeLayout(False)
        Me.TabNavigationPage1.ResumeLayout(False)
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPane1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabNavigationInspection As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents TabNavigationPage2 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents TabNavigationPage2Observations As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Friend WithEvents FireAlarmControl_5_Inspection_Schedule1 As FireAlarmControl_5_Inspection_Schedule
    Friend WithEvents FireAlarmControl_5_Inspection_Page31 As FireAlarmControl_5_Inspection_Page3
    Friend WithEvents FireAlarmControl_5_Inspection_Page2_Observations1 As FireAlarmControl_5_Inspection_Page2_Observations
    Friend WithEvents FireAlarmControl_5_Inspection_Page11 As FireAlarmControl_5_Inspection_Page1
End Class
