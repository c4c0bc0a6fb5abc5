<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EIC_TabPages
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
        TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        ElectricalInstalltionCertifiacatePage11 = New ElectricalInstalltionCertifiacatePage1()
        TabNavigationPage2 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        ElectricalInstalltionCertifiacatePage21 = New ElectricalInstalltionCertifiacatePage2()
        TabNavigationPage3 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        ScheduleOfInspectionItems1 = New ScheduleOfInspectionItems()
        TabNavigationPageDBs = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        DB_TestResults1 = New DB_TestResults()
        CType(TabPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPane1.SuspendLayout()
        TabNavigationPage1.SuspendLayout()
        TabNavigationPage2.SuspendLayout()
        TabNavigationPage3.SuspendLayout()
        TabNavigationPageDBs.SuspendLayout()
        SuspendLayout()
        ' 
        ' TabPane1
        ' 
        TabPane1.Controls.Add(TabNavigationPage1)
        TabPane1.Controls.Add(TabNavigationPage2)
        TabPane1.Controls.Add(TabNavigationPage3)
        TabPane1.Controls.Add(TabNavigationPageDBs)
        TabPane1.Dock = DockStyle.Fill
        TabPane1.Location = New Point(0, 0)
        TabPane1.Name = "TabPane1"
        TabPane1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {TabNavigationPage1, TabNavigationPage2, TabNavigationPage3, TabNavigationPageDBs})
        TabPane1.RegularSize = New Size(1072, 373)
        TabPane1.SelectedPage = TabNavigationPage1
        TabPane1.Size = New Size(1072, 373)
        TabPane1.TabIndex = 1
        TabPane1.Text = "EIC"
        ' 
        ' TabNavigationPage1
        ' 
        TabNavigationPage1.AutoScroll = True
        TabNavigationPage1.Caption = "Page 1"
        TabNavigationPage1.Controls.Add(ElectricalInstalltionCertifiacatePage11)
        TabNavigationPage1.Name = "TabNavigationPage1"
        TabNavigationPage1.Size = New Size(1072, 340)
        ' 
        ' ElectricalInstalltionCertifiacatePage11
        ' 
        ElectricalInstalltionCertifiacatePage11.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        ElectricalInstalltionCertifiacatePage11.Location = New Point(0, 0)
        ElectricalInstalltionCertifiacatePage11.Margin = New Padding(4)
        ElectricalInstalltionCertifiacatePage11.MinimumSize = New Size(1000, 2160)
        ElectricalInstalltionCertifiacatePage11.Name = "ElectricalInstalltionCertifiacatePage11"
        ElectricalInstalltionCertifiacatePage11.Size = New Size(1000, 2160)
        ElectricalInstalltionCertifiacatePage11.TabIndex = 1
        ' 
        ' TabNavigationPage2
        ' 
        TabNavigationPage2.AutoScroll = True
        TabNavigationPage2.Caption = "Page 2"
        TabNavigationPage2.Controls.Add(ElectricalInstalltionCertifiacatePage21)
        TabNavigationPage2.Name = "TabNavigationPage2"
        TabNavigationPage2.Size = New Size(1072, 340)
        ' 
        ' ElectricalInstalltionCertifiacatePage21
        ' 
        ElectricalInstalltionCertifiacatePage21.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        ElectricalInstalltionCertifiacatePage21.Location = New Point(0, 0)
        ElectricalInstalltionCertifiacatePage21.Margin = New Padding(4)
        ElectricalInstalltionCertifiacatePage21.MinimumSize = New Size(1000, 1631)
        ElectricalInstalltionCertifiacatePage21.Name = "ElectricalInstalltionCertifiacatePage21"
        ElectricalInstalltionCertifiacatePage21.Size = New Size(1000, 1631)
        ElectricalInstalltionCertifiacatePage21.TabIndex = 1
        ' 
        ' TabNavigationPage3
        ' 
        TabNavigationPage3.AutoScroll = True
        TabNavigationPage3.Caption = "Inspection & Test Schedule"
        TabNavigationPage3.Controls.Add(ScheduleOfInspectionItems1)
        TabNavigationPage3.Name = "TabNavigationPage3"
        TabNavigationPage3.Size = New Size(1072, 340)
        ' 
        ' ScheduleOfInspectionItems1
        ' 
        ScheduleOfInspectionItems1.AutoScroll = True
        ScheduleOfInspectionItems1.Dock = DockStyle.Fill
        ScheduleOfInspectionItems1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        ScheduleOfInspectionItems1.Location = New Point(0, 0)
        ScheduleOfInspectionItems1.Margin = New Padding(4)
        ScheduleOfInspectionItems1.Name = "ScheduleOfInspectionItems1"
        ScheduleOfInspectionItems1.Size = New Size(1072, 340)
        ScheduleOfInspectionItems1.TabIndex = 1
        ' 
        ' TabNavigationPageDBs
        ' 
        TabNavigationPageDBs.Caption = "Distribution Boards"
        TabNavigationPageDBs.Controls.Add(DB_TestResults1)
        TabNavigationPageDBs.Name = "TabNavigationPageDBs"
        TabNavigationPageDBs.Size = New Size(932, 346)
        ' 
        ' DB_TestResults1
        ' 
        DB_TestResults1.AutoScroll = True
        DB_TestResults1.Dock = DockStyle.Fill
        DB_TestResults1.Location = New Point(0, 0)
        DB_TestResults1.Name = "DB_TestResults1"
        DB_TestResults1.Size = New Size(932, 346)
        DB_TestResults1.TabIndex = 9
        ' 
        ' EIC_TabPages
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(TabPane1)
        Name = "EIC_TabPages"
        Size = New Size(1072, 373)
        CType(TabPane1, System.ComponentModel.ISupportInitialize).EndInit()
        TabPane1.ResumeLayout(False)
        TabNavigationPage1.ResumeLayout(False)
        TabNavigationPage2.ResumeLayout(False)
        TabNavigationPage3.ResumeLayout(False)
        TabNavigationPageDBs.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Friend WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Friend WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents ElectricalInstalltionCertifiacatePage11 As ElectricalInstalltionCertifiacatePage1
    Friend WithEvents TabNavigationPage2 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents ElectricalInstalltionCertifiacatePage21 As ElectricalInstalltionCertifiacatePage2
    Friend WithEvents TabNavigationPage3 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents ScheduleOfInspectionItems1 As ScheduleOfInspectionItems
    Friend WithEvents TabNavigationPageDBs As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents DB_TestResults1 As DB_TestResults

End Class
