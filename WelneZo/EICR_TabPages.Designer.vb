<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EICR_TabPages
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
        Me.TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        Me.TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.EicR_Page11 = New WelneZo.EICR_Page1_26()
        Me.TabNavigationPage2 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.EicR_Page31 = New WelneZo.EICR_Page3()
        Me.TabNavigationInspection = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.ScheduleOfInspectionItemsCondition1 = New WelneZo.ScheduleOfInspectionItemsCondition()
        Me.TabNavigationPageDBs = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.DB_TestResults1 = New WelneZo.DB_TestResults()
        Me.TabNavigationPage2Observations = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.EicR_Observations1 = New WelneZo.EICR_Observations()
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPane1.SuspendLayout()
        Me.TabNavigationPage1.SuspendLayout()
        Me.TabNavigationPage2.SuspendLayout()
        Me.TabNavigationInspection.SuspendLayout()
        Me.TabNavigationPageDBs.SuspendLayout()
        Me.TabNavigationPage2Observations.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPane1
        '
        Me.TabPane1.Controls.Add(Me.TabNavigationPage1)
        Me.TabPane1.Controls.Add(Me.TabNavigationPage2)
        Me.TabPane1.Controls.Add(Me.TabNavigationInspection)
        Me.TabPane1.Controls.Add(Me.TabNavigationPageDBs)
        Me.TabPane1.Controls.Add(Me.TabNavigationPage2Observations)
        Me.TabPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPane1.Location = New System.Drawing.Point(0, 0)
        Me.TabPane1.Name = "TabPane1"
        Me.TabPane1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {Me.TabNavigationPage1, Me.TabNavigationPage2Observations, Me.TabNavigationPage2, Me.TabNavigationInspection, Me.TabNavigationPageDBs})
        Me.TabPane1.RegularSize = New System.Drawing.Size(1085, 505)
        Me.TabPane1.SelectedPage = Me.TabNavigationPage1
        Me.TabPane1.Size = New System.Drawing.Size(1085, 505)
        Me.TabPane1.TabIndex = 1
        Me.TabPane1.Text = "EIC"
        '
        'TabNavigationPage1
        '
        Me.TabNavigationPage1.AutoScroll = True
        Me.TabNavigationPage1.Caption = "Page 1"
        Me.TabNavigationPage1.Controls.Add(Me.EicR_Page11)
        Me.TabNavigationPage1.Name = "TabNavigationPage1"
        Me.TabNavigationPage1.Size = New System.Drawing.Size(1085, 472)
        '
        'EicR_Page11
        '
        Me.EicR_Page11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.EicR_Page11.Location = New System.Drawing.Point(0, 0)
        Me.EicR_Page11.Margin = New System.Windows.Forms.Padding(4)
        Me.EicR_Page11.MinimumSize = New System.Drawing.Size(1000, 1355)
        Me.EicR_Page11.Name = "EicR_Page11"
        Me.EicR_Page11.Size = New System.Drawing.Size(1000, 1355)
        Me.EicR_Page11.TabIndex = 0
        '
        'TabNavigationPage2
        '
        Me.TabNavigationPage2.AutoScroll = True
        Me.TabNavigationPage2.Caption = "Page 3"
        Me.TabNavigationPage2.Controls.Add(Me.EicR_Page31)
        Me.TabNavigationPage2.Name = "TabNavigationPage2"
        Me.TabNavigationPage2.Size = New System.Drawing.Size(1085, 472)
        '
        'EicR_Page31
        '
        Me.EicR_Page31.AutoScroll = True
        Me.EicR_Page31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.EicR_Page31.Location = New System.Drawing.Point(0, 0)
        Me.EicR_Page31.Margin = New System.Windows.Forms.Padding(4)
        Me.EicR_Page31.MinimumSize = New System.Drawing.Size(1000, 1366)
        Me.EicR_Page31.Name = "EicR_Page31"
        Me.EicR_Page31.Size = New System.Drawing.Size(1000, 1366)
        Me.EicR_Page31.TabIndex = 0
        '
        'TabNavigationInspection
        '
        Me.TabNavigationInspection.AutoScroll = True
        Me.TabNavigationInspection.Caption = "Inspection & Test Schedule"
        Me.TabNavigationInspection.Controls.Add(Me.ScheduleOfInspectionItemsCondition1)
        Me.TabNavigationInspection.Name = "TabNavigationInspection"
        Me.TabNavigationInspection.Size = New System.Drawing.Size(1085, 472)
        '
        'ScheduleOfInspectionItemsCondition1
        '
        Me.ScheduleOfInspectionItemsCondition1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ScheduleOfInspectionItemsCondition1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ScheduleOfInspectionItemsCondition1.Location = New System.Drawing.Point(0, 0)
        Me.ScheduleOfInspectionItemsCondition1.Margin = New System.Windows.Forms.Padding(4)
        Me.ScheduleOfInspectionItemsCondition1.Name = "ScheduleOfInspectionItemsCondition1"
        Me.ScheduleOfInspectionItemsCondition1.Size = New System.Drawing.Size(1085, 472)
        Me.ScheduleOfInspectionItemsCondition1.TabIndex = 0
        '
        'TabNavigationPageDBs
        '
        Me.TabNavigationPageDBs.Caption = "Distribution Boards"
        Me.TabNavigationPageDBs.Controls.Add(Me.DB_TestResults1)
        Me.TabNavigationPageDBs.Name = "TabNavigationPageDBs"
        Me.TabNavigationPageDBs.Size = New System.Drawing.Size(1085, 472)
        '
        'DB_TestResults1
        '
        Me.DB_TestResults1.AutoScroll = True
        Me.DB_TestResults1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DB_TestResults1.Location = New System.Drawing.Point(0, 0)
        Me.DB_TestResults1.Name = "DB_TestResults1"
        Me.DB_TestResults1.Size = New System.Drawing.Size(1085, 472)
        Me.DB_TestResults1.TabIndex = 9
        '
        'TabNavigationPage2Observations
        '
        Me.TabNavigationPage2Observations.Caption = "Page 2 - Observations"
        Me.TabNavigationPage2Observations.Controls.Add(Me.EicR_Observations1)
        Me.TabNavigationPage2Observations.Name = "TabNavigationPage2Observations"
        Me.TabNavigationPage2Observations.Size = New System.Drawing.Size(1085, 472)
        '
        'EicR_Observations1
        '
        Me.EicR_Observations1.AutoScroll = True
        Me.EicR_Observations1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EicR_Observations1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.EicR_Observations1.Location = New System.Drawing.Point(0, 0)
        Me.EicR_Observations1.Margin = New System.Windows.Forms.Padding(4)
        Me.EicR_Observations1.Name = "EicR_Observations1"
        Me.EicR_Observations1.Size = New System.Drawing.Size(1085, 472)
        Me.EicR_Observations1.TabIndex = 0
        '
        'EICR_TabPages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TabPane1)
        Me.Name = "EICR_TabPages"
        Me.Size = New System.Drawing.Size(1085, 505)
        CType(Me.TabPane1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPane1.ResumeLayout(False)
        Me.TabNavigationPage1.ResumeLayout(False)
        Me.TabNavigationPage2.ResumeLayout(False)
        Me.TabNavigationInspection.ResumeLayout(False)
        Me.TabNavigationPageDBs.ResumeLayout(False)
        Me.TabNavigationPage2Observations.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Public WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents EicR_Page11 As WelneZo.EICR_Page1_26
    Public WithEvents TabNavigationPage2 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents EicR_Page31 As WelneZo.EICR_Page3
    Public WithEvents TabNavigationInspection As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents ScheduleOfInspectionItemsCondition1 As WelneZo.ScheduleOfInspectionItemsCondition
    Public WithEvents TabNavigationPageDBs As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents DB_TestResults1 As WelneZo.DB_TestResults
    Public WithEvents TabNavigationPage2Observations As DevExpress.XtraBars.Navigation.TabNavigationPage
    Public WithEvents EicR_Observations1 As WelneZo.EICR_Observations

End Class
