Imports System.ComponentModel

Public Class ArcFlashForm


    Private Sub ArcFlashForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Without the add-on the form closes during load, and Exit Sub skips any later setup.
        If _MainForm.ActiveMain.HasArcAddOn = False Then
            MessageBox.Show("The Arc Flash Add-on is required for this operation. Please contact info@garvavik.com for more information.", "Access denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Setting OK first lets a ShowDialog caller see that the form was accepted.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Save runs before anything is cleared, while the control still holds its scenarios and
    ''' references.
    ''' </summary>
    Private Sub ArcFlashForm_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        ArchFlashControl1.Save()
        ArchFlashControl1.ComboSenarios.Items.Clear()

        ' Both IEEE2002 and IEEE2018 also drop their links back to the arc data and the control.
        ArchFlashControl1._main = Nothing
        ArchFlashControl1.Arc = Nothing
        ArchFlashControl1.IEEE2002.Arc = Nothing
        ArchFlashControl1.IEEE2002.ArcFlashControl = Nothing
        ArchFlashControl1.IEEE2018.Arc = Nothing
        ArchFlashControl1.IEEE2018.ArcFlashControl = Nothing


    End Sub
End Class
