<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BS_7909_Tab_Page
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
        TabNavigationPage2 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        DB_TestResults1 = New DB_TestResults()
        TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        BS_7909_Controls_Page11 = New BS_7909_Controls_Page1()
        TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        ScheduleOfInspectionTED = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        ScheduleOfInspectionItems1 = New ScheduleOfInspectionItems()
        TabNavigationPage2.SuspendLayout()
        TabNavigationPage1.SuspendLayout()
        CType(TabPane1, ComponentModel.ISupportInitialize).BeginInit()
        TabPane1.SuspendLayout()
        ScheduleOfInspectionTED.SuspendLayout()
        SuspendLayout()
        ' 
        ' TabNavigationPage2
        ' 
        TabNavigationPage2.Caption = "Form G2 - Schedule of Test Results"
        TabNavigationPage2.Controls.Add(DB_TestResults1)
        TabNavigationPage2.Name = "TabNavigationPage2"
        TabNavigationPage2.Size = New Size(1112, 1111)
        ' 
        ' DB_TestResults1
        ' 
        DB_TestResults1.AutoScroll = True
        DB_TestResults1.AutoSize = True
        DB_TestResults1.Dock = DockStyle.Fill
        DB_TestResults1.Location = New Point(0, 0)
        DB_TestResults1.Name = "DB_TestResults1"
        DB_TestResults1.Size = New Size(1112, 1111)
        DB_TestResults1.TabIndex = 0
        ' 
        ' TabNavigationPage1
        ' 
        TabNavigationPage1.AllowTouchScroll = True
        TabNavigationPage1.AutoScroll = True
        TabNavigationPage1.Caption = "Form G1 - Completion Certificate"
        TabNavigationPage1.Controls.Add(BS_7909_Controls_Page11)
        TabNavigationPage1.Name = "TabNavigationPage1"
        TabNavigationPage1.Size = New Size(1112, 1111)
        ' 
        ' BS_7909_Controls_Page11
        ' 
        BS_7909_Controls_Page11.AutoScroll = True
        BS_7909_Controls_Page11.Location = New Point(0, 3)
        BS_7909_Controls_Page11.Name = "BS_7909_Controls_Page11"
        BS_7909_Controls_Page11.Size = New Size(861, 1111)
        BS_7909_Controls_Page11.TabIndex = 0
        ' 
        ' TabPane1
        ' 
        TabPane1.Controls.Add(TabNavigationPage1)
        TabPane1.Controls.Add(TabNavigationPage2)
        TabPane1.Controls.Add(ScheduleOfInspectionTED)
        TabPane1.Dock = DockStyle.Fill
        TabPane1.Location = New Point(0, 0)
        TabPane1.Name = "TabPane1"
        TabPane1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {TabNavigationPage1, ScheduleOfInspectionTED, TabNavigationPage2})
        TabPane1.RegularSize = New Size(1112, 1144)
        TabPane1.SelectedPage = ScheduleOfInspectionTED
        TabPane1.Size = New Size(1112, 1144)
        TabPane1.TabIndex = 0
        TabPane1.Text = "TabPane1"
        ' 
        ' ScheduleOfInspectionTED
        ' 
        ScheduleOfInspectionTED.Caption = "Schedule of Inspections for temporary electrical distributions"
        ScheduleOfInspectionTED.Controls.Add(ScheduleOfInspectionItems1)
        ScheduleOfInspectionTED.Name = "ScheduleOfInspectionTED"
        ScheduleOfInspectionTED.Size = New Size(1112, 1111)
        ' 
        ' ScheduleOfInspectionItems1
        ' 
        ScheduleOfInspectionItems1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        ScheduleOfInspectionItems1.Location = New Point(4, 0)
        ScheduleOfInspectionItems1.Margin = New Padding(4)
        ScheduleOfInspectionItems1.Name = "ScheduleOfInspectionItems1"
        ScheduleOfInspectionItems1.Size = New Size(1073, 599)
        ScheduleOfInspectionItems1.TabIndex = 0
        ' 
        ' BS_7909_Tab_Page
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        AutoScroll = True
        Controls.Add(TabPane1)
        Name = "BS_7909_Tab_Page"
        Size = New Size(1112, 1144)
        TabNavigationPage2.ResumeLayout(False)
        TabNavigationPage2.PerformLayout()
        TabNavigationPage1.ResumeLayout(False)
        CType(TabPane1, ComponentModel.ISupportInitialize).EndInit()
        TabPane1.ResumeLayout(False)
        ScheduleOfInspectionTED.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents TabNavigationPage2 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents DB_TestResults1 As DB_TestResults
    Friend WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents BS_7909_Controls_Page11 As BS_7909_Controls_Page1
    Friend WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Friend WithEvents ScheduleOfInspectionTED As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents ScheduleOfInspectionItems1 As ScheduleOfInspectionItems
End Class
