<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmergencyLighting1_TabPage
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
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
        Me.TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        Me.EmergencyLighting_Page11 = New WelneZo.EmergencyLighting_Page1()
        Me.TabNavigationPage1.SuspendLayout
        CType(Me.TabPane1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPane1.SuspendLayout
        Me.SuspendLayout
        '
        'TabNavigationPage1
        '
        Me.TabNavigationPage1.AutoScroll = true
        Me.TabNavigationPage1.Caption = "Page 1"
        Me.TabNavigationPage1.Controls.Add(Me.EmergencyLighting_Page11)
        Me.TabNavigationPage1.Name = "TabNavigationPage1"
        Me.TabNavigationPage1.Size = New System.Drawing.Size(914, 328)
        '
        'TabPane1
        '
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
        'EmergencyLighting_Page11
        '
        Me.EmergencyLighting_Page11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.EmergencyLighting_Page11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.EmergencyLighting_Page11.Location = New System.Drawing.Point(4, 4)
        Me.EmergencyLighting_Page11.Margin = New System.Windows.Forms.Padding(4)
        Me.EmergencyLighting_Page11.Name = "EmergencyLighting_Page11"
        Me.EmergencyLighting_Page11.Size = New System.Drawing.Size(889, 1500)
        Me.EmergencyLighting_Page11.TabIndex = 0
        '
        'EmergencyLighting1_TabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabPane1)
        Me.Name = "EmergencyLighting1_TabPage"
        Me.Size = New System.Drawing.Size(932, 373)
        Me.TabNavigationPage1.ResumeLayout(false)
        CType(Me.TabPane1,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPane1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Friend WithEvents EmergencyLighting_Page11 As EmergencyLighting_Page1

End Class
