<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AHKMOhmsWarning
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AHKMOhmsWarning))
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.OK_Button = New System.Windows.Forms.Button()
    Me.Cancel_Button = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.RadioButton1 = New System.Windows.Forms.RadioButton()
    Me.RadioButton2 = New System.Windows.Forms.RadioButton()
    Me.RadioButton3 = New System.Windows.Forms.RadioButton()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.TextBoxEx1 = New ElectricalOMCommon.TextBoxEx()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.TableLayoutPanel1.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.ColumnCount = 2
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(464, 257)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
    Me.TableLayoutPanel1.TabIndex = 0
    '
    'OK_Button
    '
    Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.OK_Button.Enabled = False
    Me.OK_Button.Location = New System.Drawing.Point(3, 3)
    Me.OK_Button.Name = "OK_Button"
    Me.OK_Button.Size = New System.Drawing.Size(67, 23)
    Me.OK_Button.TabIndex = 0
    Me.OK_Button.Text = "OK"
    '
    'Cancel_Button
    '
    Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
    Me.Cancel_Button.Name = "Cancel_Button"
    Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
    Me.Cancel_Button.TabIndex = 1
    Me.Cancel_Button.Text = "Cancel"
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(67, 18)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(540, 63)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "Υπάρχουν πίνακες στους οποίους δεν έχει οριστεί η αντίσταση μόνωσης (Insulation re" &
    "sistance)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Παρακαλώ επιλέξτε μια επι" &
    "λογή σχετικά με τον καθορισμό της αντίστασης μόνωσης στα έντυπα:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    '
    'RadioButton1
    '
    Me.RadioButton1.AutoSize = True
    Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.RadioButton1.Location = New System.Drawing.Point(29, 157)
    Me.RadioButton1.Name = "RadioButton1"
    Me.RadioButton1.Size = New System.Drawing.Size(565, 19)
    Me.RadioButton1.TabIndex = 2
    Me.RadioButton1.TabStop = True
    Me.RadioButton1.Text = "Έχουν γίνει μετρήσεις και θα οριστούν κατά την διαμόρφωση των πινάκων, στην καρτέ" &
    "λα ""Έλεγχος"""
    Me.RadioButton1.UseVisualStyleBackColor = True
    '
    'RadioButton2
    '
    Me.RadioButton2.AutoSize = True
    Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.RadioButton2.Location = New System.Drawing.Point(29, 101)
    Me.RadioButton2.Name = "RadioButton2"
    Me.RadioButton2.Size = New System.Drawing.Size(313, 34)
    Me.RadioButton2.TabIndex = 3
    Me.RadioButton2.TabStop = True
    Me.RadioButton2.Text = "Έχουν γίνει όλες οι απαραίτητες μετρήσεις/ελέγχοι." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Οι τιμ" &
    "ές των αντιστάσεων μόνωσεις να οριστούν ως:"
    Me.RadioButton2.UseVisualStyleBackColor = True
    '
    'RadioButton3
    '
    Me.RadioButton3.AutoSize = True
    Me.RadioButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.RadioButton3.Location = New System.Drawing.Point(29, 199)
    Me.RadioButton3.Name = "RadioButton3"
    Me.RadioButton3.Size = New System.Drawing.Size(230, 19)
    Me.RadioButton3.TabIndex = 4
    Me.RadioButton3.TabStop = True
    Me.RadioButton3.Text = "Να συμπληρωθούν τα έντυπα ως έχει"
    Me.RadioButton3.UseVisualStyleBackColor = True
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(5, 18)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(56, 56)
    Me.PictureBox1.TabIndex = 5
    Me.PictureBox1.TabStop = False
    '
    'TextBoxEx1
    '
    Me.TextBoxEx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.TextBoxEx1.Location = New System.Drawing.Point(348, 112)
    Me.TextBoxEx1.Name = "TextBoxEx1"
    Me.TextBoxEx1.Size = New System.Drawing.Size(47, 23)
    Me.TextBoxEx1.TabIndex = 6
    Me.TextBoxEx1.Text = ">1"
    Me.TextBoxEx1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(406, 115)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(27, 15)
    Me.Label2.TabIndex = 7
    Me.Label2.Text = "ΜΩ"
    '
    'AHKMOhmsWarning
    '
    Me.AcceptButton = Me.OK_Button
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.CancelButton = Me.Cancel_Button
    Me.ClientSize = New System.Drawing.Size(622, 298)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.TextBoxEx1)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.RadioButton3)
    Me.Controls.Add(Me.RadioButton2)
    Me.Controls.Add(Me.RadioButton1)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "AHKMOhmsWarning"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Έλεγχος Αντίστασης Μόνωσης"
    Me.TableLayoutPanel1.ResumeLayout(False)
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents OK_Button As System.Windows.Forms.Button
  Friend WithEvents Cancel_Button As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton2 As RadioButton
  Friend WithEvents RadioButton3 As RadioButton
  Friend WithEvents PictureBox1 As PictureBox
  Friend WithEvents TextBoxEx1 As ElectricalOMCommon.TextBoxEx
  Friend WithEvents Label2 As Label
End Class
