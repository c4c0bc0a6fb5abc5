<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Solar_PV_Controls_Page1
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
        ClientInfoGeneral1 = New ClientInfoGeneral()
        SolarpvInstallationGeneral1 = New SolarPVInstallationGeneral()
        SolarpV_Control_RelatedReferenceDocuments1 = New SolarPV_Control_RelatedReferenceDocuments()
        SolarpV_Design_Construction__Inspection1 = New SolarPV_Design_Construction__Inspection()
        Solar_pV_Comments1 = New Solar_PV_Comments()
        SolarpV_Engineer_And_Test_Instruments1 = New SolarPV_Engineer_And_Test_Instruments()
        SuspendLayout()
        ' 
        ' ClientInfoGeneral1
        ' 
        ClientInfoGeneral1.Location = New Point(3, 3)
        ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        ClientInfoGeneral1.Size = New Size(856, 136)
        ClientInfoGeneral1.TabIndex = 8
        ClientInfoGeneral1.Title = "DETAILS OF THE CLIENT"
        ' 
        ' SolarpvInstallationGeneral1
        ' 
        SolarpvInstallationGeneral1.Location = New Point(0, 145)
        SolarpvInstallationGeneral1.Name = "SolarpvInstallationGeneral1"
        SolarpvInstallationGeneral1.Size = New Size(861, 380)
        SolarpvInstallationGeneral1.TabIndex = 0
        ' 
        ' SolarpV_Control_RelatedReferenceDocuments1
        ' 
        SolarpV_Control_RelatedReferenceDocuments1.Location = New Point(3, 510)
        SolarpV_Control_RelatedReferenceDocuments1.Name = "SolarpV_Control_RelatedReferenceDocuments1"
        SolarpV_Control_RelatedReferenceDocuments1.Size = New Size(858, 174)
        SolarpV_Control_RelatedReferenceDocuments1.TabIndex = 9
        ' 
        ' SolarpV_Design_Construction__Inspection1
        ' 
        SolarpV_Design_Construction__Inspection1.Location = New Point(0, 694)
        SolarpV_Design_Construction__Inspection1.Name = "SolarpV_Design_Construction__Inspection1"
        SolarpV_Design_Construction__Inspection1.Size = New Size(861, 433)
        SolarpV_Design_Construction__Inspection1.TabIndex = 10
        ' 
        ' Solar_pV_Comments1
        ' 
        Solar_pV_Comments1.Location = New Point(3, 1133)
        Solar_pV_Comments1.Name = "Solar_pV_Comments1"
        Solar_pV_Comments1.Size = New Size(858, 168)
        Solar_pV_Comments1.TabIndex = 11
        ' 
        ' SolarpV_Engineer_And_Test_Instruments1
        ' 
        SolarpV_Engineer_And_Test_Instruments1.Location = New Point(3, 1298)
        SolarpV_Engineer_And_Test_Instruments1.Name = "SolarpV_Engineer_And_Test_Instruments1"
        SolarpV_Engineer_And_Test_Instruments1.Size = New Size(858, 167)
        SolarpV_Engineer_And_Test_Instruments1.TabIndex = 12
        ' 
        ' Solar_PV_Controls_Page1
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(SolarpV_Engineer_And_Test_Instruments1)
        Controls.Add(Solar_pV_Comments1)
        Controls.Add(SolarpV_Design_Construction__Inspection1)
        Controls.Add(SolarpV_Control_RelatedReferenceDocuments1)
        Controls.Add(SolarpvInstallationGeneral1)
        Controls.Add(ClientInfoGeneral1)
        Name = "Solar_PV_Controls_Page1"
        Size = New Size(869, 1472)
        ResumeLayout(False)
    End Sub
    Friend WithEvents ClientInfoGeneral1 As ClientInfoGeneral
    Friend WithEvents SolarpvInstallationGeneral1 As SolarPVInstallationGeneral
    Friend WithEvents SolarpV_Control_RelatedReferenceDocuments1 As SolarPV_Control_RelatedReferenceDocuments
    Friend WithEvents SolarpV_Design_Construction__Inspection1 As SolarPV_Design_Construction__Inspection
    Friend WithEvents Solar_pV_Comments1 As Solar_PV_Comments
    Friend WithEvents SolarpV_Engineer_And_Test_Instruments1 As SolarPV_Engineer_And_Test_Instruments
End Class
