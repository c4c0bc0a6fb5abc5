<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MW_TabPages_26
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
        TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        MinorWorks_Page11 = New MinorWorks_Page_26()
        Button1 = New Button()
        ButtonLocate = New Button()
        TextBoxReferenceFromDesign = New ElectricalOMCommon.TextBoxEx()
        Label1 = New Label()
        TabPane1 = New DevExpress.XtraBars.Navigation.TabPane()
        TabNavigationPage1.SuspendLayout()
        CType(TabPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPane1.SuspendLayout()
        SuspendLayout()
        ' 
        ' TabNavigationPage1
        ' 
        TabNavigationPage1.AutoScroll = True
        TabNavigationPage1.Caption = "Page 1"
        TabNavigationPage1.Controls.Add(MinorWorks_Page11)
        TabNavigationPage1.Controls.Add(Button1)
        TabNavigationPage1.Controls.Add(ButtonLocate)
        TabNavigationPage1.Controls.Add(TextBoxReferenceFromDesign)
        TabNavigationPage1.Controls.Add(Label1)
        TabNavigationPage1.Name = "TabNavigationPage1"
        TabNavigationPage1.Size = New Size(1118, 1852)
        ' 
        ' MinorWorks_Page11
        ' 
        MinorWorks_Page11.Location = New Point(10, 44)
        MinorWorks_Page11.Margin = New Padding(4)
        MinorWorks_Page11.MinimumSize = New Size(1000, 1784)
        MinorWorks_Page11.Name = "MinorWorks_Page11"
        MinorWorks_Page11.Size = New Size(1084, 1784)
        MinorWorks_Page11.TabIndex = 99
        ' 
        ' Button1
        ' 
        Button1.AutoSize = True
        Button1.Location = New Point(868, 14)
        Button1.Name = "Button1"
        Button1.Size = New Size(111, 26)
        Button1.TabIndex = 98
        Button1.Text = "Assign selected"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' ButtonLocate
        ' 
        ButtonLocate.AutoSize = True
        ButtonLocate.Location = New Point(985, 14)
        ButtonLocate.Name = "ButtonLocate"
        ButtonLocate.Size = New Size(109, 26)
        ButtonLocate.TabIndex = 97
        ButtonLocate.Text = "Locate in design"
        ButtonLocate.UseVisualStyleBackColor = True
        ' 
        ' TextBoxReferenceFromDesign
        ' 
        TextBoxReferenceFromDesign.BorderStyle = BorderStyle.FixedSingle
        TextBoxReferenceFromDesign.Location = New Point(191, 14)
        TextBoxReferenceFromDesign.Name = "TextBoxReferenceFromDesign"
        TextBoxReferenceFromDesign.ReadOnly = True
        TextBoxReferenceFromDesign.Size = New Size(671, 23)
        TextBoxReferenceFromDesign.TabIndex = 96
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(10, 17)
        Label1.Name = "Label1"
        Label1.Size = New Size(163, 15)
        Label1.TabIndex = 95
        Label1.Text = "Reference from design model"
        ' 
        ' TabPane1
        ' 
        TabPane1.Controls.Add(TabNavigationPage1)
        TabPane1.Dock = DockStyle.Fill
        TabPane1.Location = New Point(0, 0)
        TabPane1.Name = "TabPane1"
        TabPane1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {TabNavigationPage1})
        TabPane1.RegularSize = New Size(1118, 1885)
        TabPane1.SelectedPage = TabNavigationPage1
        TabPane1.Size = New Size(1118, 1885)
        TabPane1.TabIndex = 1
        TabPane1.Text = "EIC"
        ' 
        ' MW_TabPages_22
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(TabPane1)
        Name = "MW_TabPages_22"
        Size = New Size(1118, 1885)
        TabNavigationPage1.ResumeLayout(False)
        TabNavigationPage1.PerformLayout()
        CType(TabPane1, System.ComponentModel.ISupportInitialize).EndInit()
        TabPane1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents TabPane1 As DevExpress.XtraBars.Navigation.TabPane
    Friend WithEvents Button1 As Button
    Friend WithEvents ButtonLocate As Button
    Friend WithEvents TextBoxReferenceFromDesign As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents MinorWorks_Page11 As MinorWorks_Page_26
End Class
