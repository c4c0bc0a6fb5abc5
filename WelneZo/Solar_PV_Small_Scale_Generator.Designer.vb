<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Solar_PV_Small_Scale_Generator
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
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        txtPrimaryEnergy = New TextBox()
        txtTypeTest = New TextBox()
        txtPhase3 = New TextBox()
        txtPhase2 = New TextBox()
        txtPhase1 = New TextBox()
        txtCapacity = New TextBox()
        Label5 = New Label()
        Label6 = New Label()
        Label3 = New Label()
        Label4 = New Label()
        Label2 = New Label()
        Label1 = New Label()
        CType(GroupControl1, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        SuspendLayout()
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Controls.Add(txtPrimaryEnergy)
        GroupControl1.Controls.Add(txtTypeTest)
        GroupControl1.Controls.Add(txtPhase3)
        GroupControl1.Controls.Add(txtPhase2)
        GroupControl1.Controls.Add(txtPhase1)
        GroupControl1.Controls.Add(txtCapacity)
        GroupControl1.Controls.Add(Label5)
        GroupControl1.Controls.Add(Label6)
        GroupControl1.Controls.Add(Label3)
        GroupControl1.Controls.Add(Label4)
        GroupControl1.Controls.Add(Label2)
        GroupControl1.Controls.Add(Label1)
        GroupControl1.Dock = DockStyle.Fill
        GroupControl1.Location = New Point(0, 0)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(864, 97)
        GroupControl1.TabIndex = 0
        GroupControl1.Text = "SMALL SCALE EMBEDDED GENERATOR (SSEG) INFORMATION"
        ' 
        ' txtPrimaryEnergy
        ' 
        txtPrimaryEnergy.Location = New Point(661, 71)
        txtPrimaryEnergy.Name = "txtPrimaryEnergy"
        txtPrimaryEnergy.Size = New Size(187, 21)
        txtPrimaryEnergy.TabIndex = 11
        ' 
        ' txtTypeTest
        ' 
        txtTypeTest.Location = New Point(437, 71)
        txtTypeTest.Name = "txtTypeTest"
        txtTypeTest.Size = New Size(218, 21)
        txtTypeTest.TabIndex = 10
        ' 
        ' txtPhase3
        ' 
        txtPhase3.Location = New Point(331, 71)
        txtPhase3.Name = "txtPhase3"
        txtPhase3.Size = New Size(100, 21)
        txtPhase3.TabIndex = 9
        ' 
        ' txtPhase2
        ' 
        txtPhase2.Location = New Point(217, 71)
        txtPhase2.Name = "txtPhase2"
        txtPhase2.Size = New Size(100, 21)
        txtPhase2.TabIndex = 8
        ' 
        ' txtPhase1
        ' 
        txtPhase1.Location = New Point(111, 71)
        txtPhase1.Name = "txtPhase1"
        txtPhase1.Size = New Size(100, 21)
        txtPhase1.TabIndex = 7
        ' 
        ' txtCapacity
        ' 
        txtCapacity.Location = New Point(5, 71)
        txtCapacity.Name = "txtCapacity"
        txtCapacity.Size = New Size(100, 21)
        txtCapacity.TabIndex = 6
        ' 
        ' Label5
        ' 
        Label5.Location = New Point(667, 23)
        Label5.Name = "Label5"
        Label5.Size = New Size(160, 38)
        Label5.TabIndex = 5
        Label5.Text = "Primary energy source"
        Label5.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label6
        ' 
        Label6.Location = New Point(437, 23)
        Label6.Name = "Label6"
        Label6.Size = New Size(218, 38)
        Label6.TabIndex = 4
        Label6.Text = "Type test reference only for new installations"
        Label6.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label3
        ' 
        Label3.Location = New Point(344, 23)
        Label3.Name = "Label3"
        Label3.Size = New Size(65, 38)
        Label3.TabIndex = 3
        Label3.Text = "Phase 3 in kw"
        Label3.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label4
        ' 
        Label4.Location = New Point(231, 23)
        Label4.Name = "Label4"
        Label4.Size = New Size(65, 38)
        Label4.TabIndex = 2
        Label4.Text = "Phase 2 in kw"
        Label4.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label2
        ' 
        Label2.Location = New Point(125, 23)
        Label2.Name = "Label2"
        Label2.Size = New Size(65, 38)
        Label2.TabIndex = 1
        Label2.Text = "Phase 1 in kw"
        Label2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label1
        ' 
        Label1.Location = New Point(17, 23)
        Label1.Name = "Label1"
        Label1.Size = New Size(65, 38)
        Label1.TabIndex = 0
        Label1.Text = "Capacities"
        Label1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Solar_PV_Small_Scale_Generator
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(GroupControl1)
        Name = "Solar_PV_Small_Scale_Generator"
        Size = New Size(864, 97)
        CType(GroupControl1, ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        GroupControl1.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtPrimaryEnergy As TextBox
    Friend WithEvents txtTypeTest As TextBox
    Friend WithEvents txtPhase3 As TextBox
    Friend WithEvents txtPhase2 As TextBox
    Friend WithEvents txtPhase1 As TextBox
    Friend WithEvents txtCapacity As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
End Class
