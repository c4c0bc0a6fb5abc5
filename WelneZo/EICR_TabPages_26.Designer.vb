<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EICR_TabPages_26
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
        TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        EicR_Page11 = New EICR_Page1_26()
        TabNavigationPage2 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        EicR_Page31 = New EICR_Page3_26()
        TabNavigationInspection = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        ScheduleOfInspectionItemsCondition1 = New ScheduleOfInspectionItemsCondition()
        TabNavigationPageDBs = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        DB_TestResults1 = New DB_TestResults()
        TabNavigationPage2Observations = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        EicR_Observations1 = New EICR_Observations_26()
        CType(TabPane1, ComponentModel.ISupportInitialize).BeginInit()
        TabPane1.SuspendLayout()
        TabNavigationPage1.SuspendLayout()
        TabNavigationPage2.SuspendLayout()
        TabNavigationInspection.SuspendLayout()
        TabNavigationPageDBs.SuspendLayout()
        TabNavigationPage2Observations.SuspendLayout()
        SuspendLayout()
        ' 
        ' TabPane1
        ' 
        TabPane1.Controls.Add(TabNavigationPage1)
        TabPane1.Controls.Add(TabNavigationPage2)
        TabPane1.Controls.Add(TabNavigationInspection)
        TabPane1.Controls.Add(TabNavigationPageDBs)
        TabPane1.Controls.Add(TabNavigationPage2Observations)
        TabPane1.Dock = DockStyle.Fill
        TabPane1.Location = New Point(0, 0)
        TabPane1.Name = "TabPane1"
        TabPane1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {TabNavigationPage1, TabNavigationPage2Observations, TabNavigationPage2, TabNavigationInspection, TabNavigationPageDBs})
        TabPane1.RegularSize = New Size(1085, 1443)
        TabPane1.SelectedPage = TabNavigationPage1
        TabPane1.Size = New Size(1085, 1443)
        TabPane1.TabIndex = 1
        TabPane1.Text = "EIC"
        ' 
        ' TabNavigationPage1
        ' 
        TabNavigationPage1.AutoScroll = True
        TabNavigationPage1.Caption = "Page 1"
        TabNavigationPage1.Controls.Add(EicR_Page11)
        TabNavigationPage1.Name = "TabNavigationPage1"
        TabNavigationPage1.Size = New Size(1085, 1410)
        ' 
        ' EicR_Page11
        ' 
        EicR_Page11.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        EicR_Page11.Location = New Point(0, 0)
        EicR_Page11.Margin = New Padding(4)
        EicR_Page11.MinimumSize = New Size(1000, 1355)
        EicR_Page11.Name = "EicR_Page11"
        EicR_Page11.Size = New Size(1000, 1404)
        EicR_Page11.TabIndex = 0
        ' 
        ' TabNavigationPage2
        ' 
        TabNavigationPage2.AutoScroll = True
        TabNavigationPage2.Caption = "Page 3"
        TabNavigationPage2.Controls.Add(EicR_Page31)
        TabNavigationPage2.Name = "TabNavigationPage2"
        TabNavigationPage2.Size = New Size(1085, 1410)
        ' 
        ' EicR_Page31
        ' 
        EicR_Page31.AutoScroll = True
        EicR_Page31.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        EicR_Page31.Location = New Point(0, 0)
        EicR_Page31.Margin = New Padding(4)
        EicR_Page31.MinimumSize = New Size(1000, 1366)
        EicR_Page31.Name = "EicR_Page31"
        EicR_Page31.Size = New Size(1000, 1366)
        EicR_Page31.TabIndex = 0
        ' 
        ' TabNavigationInspection
        ' 
        TabNavigationInspection.AutoScroll = True
        TabNavigationInspection.Caption = "Inspection & Test Schedule"
        TabNavigationInspection.Controls.Add(ScheduleOfInspectionItemsCondition1)
        TabNavigationInspection.Name = "TabNavigationInspection"
        TabNavigationInspection.Size = New Size(1085, 1410)
        ' 
        ' ScheduleOfInspectionItemsCondition1
        ' 
        ScheduleOfInspectionItemsCondition1.Dock = DockStyle.Fill
        ScheduleOfInspectionItemsCondition1.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        ScheduleOfInspectionItemsCondition1.Location = New Point(0, 0)
        ScheduleOfInspectionItemsCondition1.Margin = New Padding(4)
        ScheduleOfInspectionItemsCondition1.Name = "ScheduleOfInspectionItemsCondition1"
        ScheduleOfInspectionItemsCondition1.Size = New Size(1085, 1410)
        ScheduleOfInspectionItemsCondition1.TabIndex = 0
        ' 
        ' TabNavigationPageDBs
        ' 
        TabNavigationPageDBs.Caption = "Distribution Boards"
        TabNavigationPageDBs.Controls.Add(DB_TestResults1)
        TabNavigationPageDBs.Name = "TabNavigationPageDBs"
        TabNavigationPageDBs.Size = New Size(1085, 1410)
        ' 
        ' DB_TestResults1
        ' 
        DB_TestResults1.AutoScroll = True
        DB_TestResults1.AutoSize = True
        DB_TestResults1.Dock = DockStyle.Fill
        DB_TestResults1.Location = New Point(0, 0)
        DB_TestResults1.Name = "DB_TestResults1"
        DB_TestResults1.Size = New Size(1085, 1410)
        DB_TestResults1.TabIndex = 9
        ' 
        ' TabNavigationPage2Observations
        ' 
        TabNavigationPage2Observations.Caption = "Page 2 - Observations"
        TabNavigationPage2Observations.Controls.Add(EicR_Observations1)
        TabNavigationPage2Observations.Name = "TabNavigationPage2Observations"
        TabNavigationPage2Observations.Size = New Size(1085, 1410)
        ' 
        ' EicR_Observations1
        ' 
        EicR_Observations1.AutoScroll = True
        EicR_Observations1.Dock = DockStyle.Fill
        EicR_Observations1.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        EicR_Observations1.Location = New Point(0, 0)
        EicR_Observations1.Margin = New Padding(4)
        EicR_Observations1.Name = "EicR_Observations1"
        EicR_Observations1.Size = New Size(1085, 1410)
        EicR_Observations1.TabIndex = 0
        ' 
        ' EICR_TabPages_26
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(TabPane1)
        Name = "EICR_TabPages_26"
        Size = New Size(1085, 1443)
        CType(TabPane1, ComponentModel.ISupportInitialize).EndInit()
        TabPane1.ResumeLayout(False)
        TabNavigationPage1.ResumeLayout(False)
        TabNavigationPage2.ResumeLayout(False)
        TabNavigationInspection.ResumeLayout(False)
        TabNavigationPageDBs.ResumeLayout(False)
        TabNavigationPageDBs.PerformLayout()
        TabNavigationPage2Observations.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Public WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Public WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents EicR_Page11 As EICR_Page1_26
    Public WithEvents TabNavigationPage2 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents EicR_Page31 As EICR_Page3_26
    Public WithEvents TabNavigationInspection As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents ScheduleOfInspectionItemsCondition1 As ScheduleOfInspectionItemsCondition
    Public WithEvents TabNavigationPageDBs As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents DB_TestResults1 As DB_TestResults
    Public WithEvents TabNavigationPage2Observations As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents EicR_Observations1 As EICR_Observations_26
End Class
