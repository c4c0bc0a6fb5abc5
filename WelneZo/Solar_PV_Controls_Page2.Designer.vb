<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Solar_PV_Controls_Page2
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
        Solar_pV_Details_of_the_client1 = New Solar_PV_Details_of_the_client()
        Solar_pV_Installation_Site_Details1 = New Solar_PV_Installation_Site_Details()
        Solar_pV_Design_Construction_Commisioning1 = New Solar_PV_Design_Construction_Commisioning()
        Solar_pV_Small_Scale_Generator1 = New Solar_PV_Small_Scale_Generator()
        SuspendLayout()
        ' 
        ' Solar_pV_Details_of_the_client1
        ' 
        Solar_pV_Details_of_the_client1.Location = New Point(0, 0)
        Solar_pV_Details_of_the_client1.Name = "Solar_pV_Details_of_the_client1"
        Solar_pV_Details_of_the_client1.Size = New Size(862, 150)
        Solar_pV_Details_of_the_client1.TabIndex = 0

        ' 
        ' Solar_pV_Installation_Site_Details1
        ' 
        Solar_pV_Installation_Site_Details1.Location = New Point(0, 156)
        Solar_pV_Installation_Site_Details1.Name = "Solar_pV_Installation_Site_Details1"
        Solar_pV_Installation_Site_Details1.Size = New Size(862, 195)
        Solar_pV_Installation_Site_Details1.TabIndex = 1
        ' 
        ' Solar_pV_Design_Construction_Commisioning1
        ' 
        Solar_pV_Design_Construction_Commisioning1.Location = New Point(2, 476)
        Solar_pV_Design_Construction_Commisioning1.Name = "Solar_pV_Design_Construction_Commisioning1"
        Solar_pV_Design_Construction_Commisioning1.Size = New Size(859, 377)
        Solar_pV_Design_Construction_Commisioning1.TabIndex = 2
        ' 
        ' Solar_pV_Small_Scale_Generator1
        ' 
        Solar_pV_Small_Scale_Generator1.Location = New Point(0, 366)
        Solar_pV_Small_Scale_Generator1.Name = "Solar_pV_Small_Scale_Generator1"
        Solar_pV_Small_Scale_Generator1.Size = New Size(862, 97)
        Solar_pV_Small_Scale_Generator1.TabIndex = 3
        ' 
        ' Solar_PV_Controls_Page2
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(Solar_pV_Small_Scale_Generator1)
        Controls.Add(Solar_pV_Design_Construction_Commisioning1)
        Controls.Add(Solar_pV_Installation_Site_Details1)
        Controls.Add(Solar_pV_Details_of_the_client1)
        Name = "Solar_PV_Controls_Page2"
        Size = New Size(865, 938)
        ResumeLayout(False)
    End Sub

    Friend WithEvents Solar_pV_Details_of_the_client1 As Solar_PV_Details_of_the_client
    Friend WithEvents Solar_pV_Installation_Site_Details1 As Solar_PV_Installation_Site_Details
    Friend WithEvents Solar_pV_Design_Construction_Commisioning1 As Solar_PV_Design_Construction_Commisioning
    Friend WithEvents Solar_pV_Small_Scale_Generator1 As Solar_PV_Small_Scale_Generator
End Class
