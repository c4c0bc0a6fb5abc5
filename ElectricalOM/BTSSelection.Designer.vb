<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BTSSelection
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BTSSelection))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxManufacture = New System.Windows.Forms.ComboBox()
        Me.ComboBoxFamely = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelIpNote = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TextBoxMaxPeakCalculated = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBoxPeakKA = New System.Windows.Forms.PictureBox()
        Me.TextBoxPeakKA = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxPeakKA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Manufacture"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Family"
        '
        'ComboBoxManufacture
        '
        Me.ComboBoxManufacture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxManufacture.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxManufacture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxManufacture.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxManufacture.FormattingEnabled = True
        Me.ComboBoxManufacture.Location = New System.Drawing.Point(89, 11)
        Me.ComboBoxManufacture.Name = "ComboBoxManufacture"
        Me.ComboBoxManufacture.Size = New System.Drawing.Size(410, 23)
        Me.ComboBoxManufacture.TabIndex = 2
        '
        'ComboBoxFamely
        '
        Me.ComboBoxFamely.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxFamely.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFamely.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxFamely.FormattingEnabled = True
        Me.ComboBoxFamely.Location = New System.Drawing.Point(89, 36)
        Me.ComboBoxFamely.Name = "ComboBoxFamely"
        Me.ComboBoxFamely.Size = New System.Drawing.Size(410, 21)
        Me.ComboBoxFamely.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(14, 64)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(485, 155)
        Me.Panel2.TabIndex = 32
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.LabelIpNote)
        Me.Panel1.Controls.Add(Me.Label78)
        Me.Panel1.Controls.Add(Me.TextBoxMaxPeakCalculated)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.PictureBoxPeakKA)
        Me.Panel1.Controls.Add(Me.TextBoxPeakKA)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(1, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(342, 127)
        Me.Panel1.TabIndex = 20
        '
        'LabelIpNote
        '
        Me.LabelIpNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelIpNote.Location = New System.Drawing.Point(4, 82)
        Me.LabelIpNote.Name = "LabelIpNote"
        Me.LabelIpNote.Size = New System.Drawing.Size(333, 45)
        Me.LabelIpNote.TabIndex = 76
        '
        'Label78
        '
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label78.Image = CType(resources.GetObject("Label78.Image"), System.Drawing.Image)
        Me.Label78.Location = New System.Drawing.Point(139, 59)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(13, 13)
        Me.Label78.TabIndex = 75
        '
        'TextBoxMaxPeakCalculated
        '
        Me.TextBoxMaxPeakCalculated.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMaxPeakCalculated.Location = New System.Drawing.Point(32, 56)
        Me.TextBoxMaxPeakCalculated.Name = "TextBoxMaxPeakCalculated"
        Me.TextBoxMaxPeakCalculated.ReadOnly = True
        Me.TextBoxMaxPeakCalculated.Size = New System.Drawing.Size(78, 22)
        Me.TextBoxMaxPeakCalculated.TabIndex = 18
        Me.TextBoxMaxPeakCalculated.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 45)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Calculated Asymmetrical Short-Circuit Peak Current (kA)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBoxPeakKA
        '
        Me.PictureBoxPeakKA.Location = New System.Drawing.Point(287, 55)
        Me.PictureBoxPeakKA.Name = "PictureBoxPeakKA"
        Me.PictureBoxPeakKA.Size = New System.Drawing.Size(25, 24)
        Me.PictureBoxPeakKA.TabIndex = 16
        Me.PictureBoxPeakKA.TabStop = False
        '
        'TextBoxPeakKA
        '
        Me.TextBoxPeakKA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPeakKA.Location = New System.Drawing.Point(178, 56)
        Me.TextBoxPeakKA.Name = "TextBoxPeakKA"
        Me.TextBoxPeakKA.ReadOnly = True
        Me.TextBoxPeakKA.Size = New System.Drawing.Size(78, 22)
        Me.TextBoxPeakKA.TabIndex = 3
        Me.TextBoxPeakKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(146, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(141, 45)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Busbar Short-Circuit Withstand Peak Current (kA)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(141, 20)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Busbar tunking system"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(349, -54)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(139, 208)
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'BTSSelection
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ComboBoxFamely)
        Me.Controls.Add(Me.ComboBoxManufacture)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Name = "BTSSelection"
        Me.Size = New System.Drawing.Size(512, 225)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBoxPeakKA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxManufacture As ComboBox
    Friend WithEvents ComboBoxFamely As ComboBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TextBoxPeakKA As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBoxPeakKA As PictureBox
    Friend WithEvents TextBoxMaxPeakCalculated As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label78 As Label
    Friend WithEvents LabelIpNote As System.Windows.Forms.Label
End Class
