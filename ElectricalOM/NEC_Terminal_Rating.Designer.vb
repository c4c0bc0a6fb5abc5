Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NEC_Terminal_Rating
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
        Label1 = New Label()
        ComboBoxTerminalTemp = New ComboBox()
        Label2 = New Label()
        TextBoxIz_term = New TextBoxEx()
        PictureBoxTerminal = New PictureBox()
        CType(PictureBoxTerminal, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(0, 11)
        Label1.Name = "Label1"
        Label1.Size = New Size(77, 15)
        Label1.TabIndex = 0
        Label1.Text = "Terminal (°C)"
        ' 
        ' ComboBoxTerminalTemp
        ' 
        ComboBoxTerminalTemp.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxTerminalTemp.FlatStyle = FlatStyle.Popup
        ComboBoxTerminalTemp.FormattingEnabled = True
        ComboBoxTerminalTemp.Location = New Point(91, 8)
        ComboBoxTerminalTemp.Name = "ComboBoxTerminalTemp"
        ComboBoxTerminalTemp.Size = New Size(61, 23)
        ComboBoxTerminalTemp.TabIndex = 1
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(0, 36)
        Label2.Name = "Label2"
        Label2.Size = New Size(69, 15)
        Label2.TabIndex = 2
        Label2.Text = "Allowed (A)"
        ' 
        ' TextBoxIz_term
        ' 
        TextBoxIz_term.BorderStyle = BorderStyle.FixedSingle
        TextBoxIz_term.Location = New Point(91, 34)
        TextBoxIz_term.Name = "TextBoxIz_term"
        TextBoxIz_term.ReadOnly = True
        TextBoxIz_term.Size = New Size(61, 23)
        TextBoxIz_term.TabIndex = 3
        TextBoxIz_term.TextAlign = HorizontalAlignment.Center
        ' 
        ' PictureBoxTerminal
        ' 
        PictureBoxTerminal.Location = New Point(72, 37)
        PictureBoxTerminal.Margin = New Padding(4, 3, 4, 3)
        PictureBoxTerminal.Name = "PictureBoxTerminal"
        PictureBoxTerminal.Size = New Size(18, 18)
        PictureBoxTerminal.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBoxTerminal.TabIndex = 110
        PictureBoxTerminal.TabStop = False
        ' 
        ' NEC_Terminal_Rating
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(PictureBoxTerminal)
        Controls.Add(TextBoxIz_term)
        Controls.Add(ComboBoxTerminalTemp)
        Controls.Add(Label1)
        Controls.Add(Label2)
        Name = "NEC_Terminal_Rating"
        Size = New Size(163, 64)
        CType(PictureBoxTerminal, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBoxTerminalTemp As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxIz_term As TextBoxEx
    Friend WithEvents PictureBoxTerminal As PictureBox

End Class
