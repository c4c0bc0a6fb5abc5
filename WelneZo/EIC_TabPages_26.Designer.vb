<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EIC_TabPages_26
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
        Me.TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        Me.TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.ElectricalInstalltionCertifiacatePage11 = New WelneZo.ElectricalInstalltionCertifiacatePage1_26()
        Me.TabNavigationPage2 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.ElectricalInstalltionCertifiacatePage21 = New WelneZo.ElectricalInstalltionCertifiacatePage2_26()
        Me.TabNavigationPage3 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.ScheduleOfInspectionItems1 = New WelneZo.ScheduleOfInspectionItems()
        Me.TabNavigationPageDBs = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.DB_TestResults1 = New WelneZo.DB_TestResults()
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPane1.SuspendLayout()
        Me.TabNavigationPage1.SuspendLayout()
        Me.TabNavigationPage2.SuspendLayout()
        Me.TabNavigationPage3.SuspendLayout()
        Me.TabNavigationPageDBs.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPane1
        '
        Me.TabPane1.Controls.Add(Me.TabNavigationPage1)
        Me.TabPane1.Controls.Add(Me.TabNavigationPage2)
        Me.TabPane1.Controls.Add(Me.TabNavigationPage3)
        Me.TabPane1.Controls.Add(Me.TabNavigationPageDBs)
        Me.TabPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPane1.Location = New System.Drawing.Point(0, 0)
        Me.TabPane1.Name = "TabPane1"
        Me.TabPane1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {Me.TabNavigationPage1, Me.TabNavigationPage2, Me.TabNavigationPage3, Me.TabNavigationPageDBs})
        Me.TabPane1.RegularSize = New System.Drawing.Size(1078, 2221)
        Me.TabPane1.SelectedPage = Me.TabNavigationPage1
        Me.TabPane1.Size = New System.Drawing.Size(1078, 2221)
        Me.TabPane1.TabIndex = 1
        Me.TabPane1.Text = "EIC"
        '
        'TabNavigationPage1
        '
        Me.TabNavigationPage1.AutoScroll = True
        Me.TabNavigationPage1.Caption = "Page 1"
        Me.TabNavigationPage1.Controls.Add(Me.ElectricalInstalltionCertifiacatePage11)
        Me.TabNavigationPage1.Name = "TabNavigationPage1"
        Me.TabNavigationPage1.Size = New System.Drawing.Size(1078, 2188)
        '
        'ElectricalInstalltionCertifiacatePage11
        '
        Me.ElectricalInstalltionCertifiacatePage11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ElectricalInstalltionCertifiacatePage11.Location = New System.Drawing.Point(0, 0)
        Me.ElectricalInstalltionCertifiacatePage11.Margin = New System.Windows.Forms.Padding(4)
        Me.ElectricalInstalltionCertifiacatePage11.MinimumSize = New System.Drawing.Size(1000, 2160)
        Me.ElectricalInstalltionCertifiacatePage11.Name = "ElectricalInstalltionCertifiacatePage11"
        Me.ElectricalInstalltionCertifiacatePage11.Size = New System.Drawing.Size(1008, 2160)
        Me.ElectricalInstalltionCertifiacatePage11.TabIndex = 1
        '
        'TabNavigationPage2
        '
        Me.TabNavigationPage2.AutoScroll = True
        Me.TabNavigationPage2.Caption = "Page 2"
        Me.TabNavigationPage2.Controls.Add(Me.ElectricalInstalltionCertifiacatePage21)
        Me.TabNavigationPage2.Name = "TabNavigationPage2"
        Me.TabNavigationPage2.Size = New System.Drawing.Size(1078, 2188)
        '
        'ElectricalInstalltionCertifiacatePage21
        '
        Me.ElectricalInstalltionCertifiacatePage21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ElectricalInstalltionCertifiacatePage21.Location = New System.Drawing.Point(0, 0)
        Me.ElectricalInstalltionCertifiacatePage21.Margin = New System.Windows.Forms.Padding(4)
        Me.ElectricalInstalltionCertifiacatePage21.MinimumSize = New System.Drawing.Size(1000, 1631)
        Me.ElectricalInstalltionCertifiacatePage21.Name = "ElectricalInstalltionCertifiacatePage21"
        Me.ElectricalInstalltionCertifiacatePage21.Size = New System.Drawing.Size(1000, 1663)
        Me.ElectricalInstalltionCertifiacatePage21.TabIndex = 1
        '
        'TabNavigationPage3
        '
        Me.TabNavigationPage3.AutoScroll = True
        Me.TabNavigationPage3.Caption = "Inspection & Test Schedule"
        Me.TabNavigationPage3.Controls.Add(Me.ScheduleOfInspectionItems1)
        Me.TabNavigationPage3.Name = "TabNavigationPage3"
        Me.TabNavigationPage3.Size = New System.Drawing.Size(1078, 2188)
        '
        'ScheduleOfInspectionItems1
        '
        Me.ScheduleOfInspectionItems1.AutoScroll = True
        Me.ScheduleOfInspectionItems1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ScheduleOfInspectionItems1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ScheduleOfInspectionItems1.Location = New System.Drawing.Point(0, 0)
        Me.ScheduleOfInspectionItems1.Margin = New System.Windows.Forms.Padding(4)
        Me.ScheduleOfInspectionItems1.Name = "ScheduleOfInspectionItems1"
        Me.ScheduleOfInspectionItems1.Size = New System.Drawing.Size(1078, 2188)
        Me.ScheduleOfInspectionItems1.TabIndex = 1
        '
        'TabNavigationPageDBs
        '
        Me.TabNavigationPageDBs.Caption = "Distribution Boards"
        Me.TabNavigationPageDBs.Controls.Add(Me.DB_TestResults1)
        Me.TabNavigationPageDBs.Name = "TabNavigationPageDBs"
        Me.TabNavigationPageDBs.Size = New System.Drawing.Size(1078, 2188)
        '
        'DB_TestResults1
        '
        Me.DB_TestResults1.AutoScroll = True
        Me.DB_TestResults1.AutoSize = True
        Me.DB_TestResults1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DB_TestResults1.Location = New System.Drawing.Point(0, 0)
        Me.DB_TestResults1.Name = "DB_TestResults1"
        Me.DB_TestResults1.Size = New System.Drawing.Size(1078, 2188)
        Me.DB_TestResults1.TabIndex = 9
        '
        'EIC_TabPages_26
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TabPane1)
        Me.Name = "EIC_TabPages_26"
        Me.Size = New System.Drawing.Size(1078, 2221)
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPane1.ResumeLayout(False)
        Me.TabNavigationPage1.ResumeLayout(False)
        Me.TabNavigationPage2.ResumeLayout(False)
        Me.TabNavigationPage3.ResumeLayout(False)
        Me.TabNavigationPageDBs.ResumeLayout(False)
        Me.TabNavigationPageDBs.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Friend WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents ElectricalInstalltionCertifiacatePage11 As ElectricalInstalltionCertifiacatePage1_26
    Friend WithEvents TabNavigationPage2 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents ElectricalInstalltionCertifiacatePage21 As ElectricalInstalltionCertifiacatePage2_26
    Friend WithEvents TabNavigationPage3 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents ScheduleOfInspectionItems1 As ScheduleOfInspectionItems
    Friend WithEvents TabNavigationPageDBs As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents DB_TestResults1 As DB_TestResults
End Class
