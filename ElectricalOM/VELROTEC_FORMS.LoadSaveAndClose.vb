' Loads, saves and closes a multi-page certificate form whose pages are panels inside
' SplitContainer1.Panel2. On load it sizes and centres those panels, then copies saved text and
' check states, keyed by control name, from the project data reached through new_main into the
' page controls. SAVE copies them back the same way, visiting pages by the number after the
' underscore in the panel name, 1 through 8, and then the Panel_999999 page. The isSave marker
' decides whether closing asks to save, and DisableAutoSave stays on from load until the form
' closes.
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports DevExpress.XtraBars
Imports DevExpress.Spreadsheet
Imports DevExpress.Office.Utils
Imports ElectricalOMCommon
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraGrid.Views.Base

Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    Friend Supply As ElectricalOMCommon.supply
    Friend OriginalSupply As ElectricalOMCommon.supply
    ''' <summary>
    ''' Passed to _ProjectData in both SAVE and Load, so it selects which project's certificate data
    ''' this form reads and writes.
    ''' </summary>
    Friend new_main As main
    ''' <summary>
    ''' Filled in Load with copies of the three panels' background images as they were when the form
    ''' opened.
    ''' </summary>
    Private panel999999_backroundImage As Bitmap
    Private panel9999_backroundImage As Bitmap
    Private panel99_backroundImage As Bitmap

    Friend WithEvents OK_Button As Button
    Friend WithEvents TextBox65 As TextBox
    Friend WithEvents TextBox66 As TextBox
    Friend WithEvents TextBox64 As TextBox
    Friend WithEvents TextBox63 As TextBox
    Friend WithEvents Panel_99 As Panel
    Friend WithEvents Panel_999 As Panel
    Friend WithEvents Panel_9999 As Panel

    Private Function calcLOAD(ByVal data As Hashtable) As Double
        ' Adds the magnitudes of the three X/Y pairs, divides by 1000 and rounds to one place. For
        ' example, L1X=3000 and L1Y=4000 with the other four at zero gives 5000, then 5.0.
        Return ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(((((Math.Sqrt(Math.Pow(data("L1X"), 2) + Math.Pow(data("L1Y"), 2)) + Math.Sqrt(Math.Pow(data("L2X"), 2) + Math.Pow(data("L2Y"), 2))) + Math.Sqrt(Math.Pow(data("L3X"), 2) + Math.Pow(data("L3Y"), 2))) / 1000)), 1)
    End Function


    Public Sub SAVE()
        ' Both collections are emptied first, so afterwards they hold only the values read in this
        ' pass.
        ElectricalOMCommon.Functions._ProjectData(new_main).EACCertificatesData.TextBoxes.Clear()
        ElectricalOMCommon.Functions._ProjectData(new_main).EACCertificatesData.Checkboxes.Clear()
        Dim j As Integer = 1
        ' j advances only when a panel numbered j is found. GoTo 1 then restarts the scan from the
        ' first control, so pages are stored in order 1 to 8 whatever the order of the Controls
        ' collection.
        Do 'gia alla ths praksh
            For Each i In Me.SplitContainer1.Panel2.Controls
                If i.ToString.Contains("Panel") Then
                    If Not i.name.contains("Dynamic") Then
                        ' The part after the underscore is compared with j as a number, so Panel_3
                        ' matches when j is 3. Dynamic panels are left out.
                        If i.name.ToString.Split("_")(1) = j Then
                            For Each p In i.Controls
                                If p.ToString.Contains("TextBox") Then
                                    ' Single quotes in the text are replaced by a double-quote
                                    ' character before storing.
                                    ElectricalOMCommon.Functions._ProjectData(new_main).EACCertificatesData.TextBoxes.Add(p.NAME, p.text.ToString.Replace("'", """"))
                                ElseIf p.ToString.Contains("CheckBox") Then
                                    ElectricalOMCommon.Functions._ProjectData(new_main).EACCertificatesData.Checkboxes.Add(p.NAME, p.checked)
                                End If
                            Next
                            j += 1
                            GoTo 1
                        End If
                    End If
                End If
            Next
1:
        Loop While j <= 8

        ' The Panel_999999 page has no number in the 1 to 8 range, so its text boxes are saved
        ' separately. Its check boxes are not stored.
        For Each p In Panel_999999.Controls 'pisw asfaleia
            If p.ToString.Contains("TextBox") Then
                ElectricalOMCommon.Functions._ProjectData(new_main).EACCertificatesData.TextBoxes.Add(p.NAME, p.text.ToString.Replace("'", """"))
            End If
        Next
    End Sub

    Private Sub VELROTEC_FORMS_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This is reset before any prompt; Cancel, which keeps the form open, switches it off again.
        ElectricalOMCommon.Functions.DisableAutoSave = False
        ' When the form is closed through its own OK or Cancel handling, none of the prompt logic
        ' below runs.
        If okcancelClicked Then Return
        ' "*" marks unsaved edits. With no edits the form closes as Cancel without asking.
        If isSave = "*" Then
            Dim vx As DialogResult
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                vx = MessageBox.Show("Save any changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Else
                vx = MessageBox.Show("Αποθήκευση αλλαγών στα έντυπα;", "Μήνυμα", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            End If
            If vx = DialogResult.Yes Then
                SAVE()
                DynamicPanels.Clear()
                DynamicPanels = Nothing
                Me.DialogResult = DialogResult.OK
            ElseIf vx = DialogResult.No Then
                DynamicPanels.Clear()
                DynamicPanels = Nothing
                Me.DialogResult = DialogResult.Cancel
            ElseIf vx = DialogResult.Cancel Then
                ' Cancel keeps the form open, so auto-save is suspended again, as it was during
                ' Load.
                e.Cancel = True
                ElectricalOMCommon.Functions.DisableAutoSave = True
            End If
        Else
            DynamicPanels.Clear()
            DynamicPanels = Nothing
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub main_SH(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Whenever the form is activated and the IsReg state flag is false, both the main form and
        ' this form are closed.
        If Not ElectricalOMCommon.Functions.stateVars("IsReg") Then
            My.Forms.mainform.Close()
            Me.Close()
        End If
    End Sub


    Private Sub VELROTEC_FORMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Auto-save stays suspended while the form is open. FormClosing switches it back on.
        ElectricalOMCommon.Functions.DisableAutoSave = True
        If Functions.IsReadOnly Then
            SplitContainer1.Panel2.Enabled = False
            OK_Button.Enabled = False
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            GroupBox4.Enabled = False
        End If

        SetLang()
        Dim tsbPrint As ToolStripButton
        ' This depends on the internal layout of the preview dialog: its second control must be
        ' the ToolStrip, and its first item the print button.
        ' Under Mono the dialog carries a ToolBar instead, whose first button prints.
        Dim monoBar As ToolBar = PrintPreviewDialog1.Controls.OfType(Of ToolBar)().FirstOrDefault()
        ' The first button is hidden in either layout, so the preview dialog has no print button.
        If monoBar IsNot Nothing Then
            monoBar.Buttons(0).Visible = False
        Else
        tsbPrint = CType(PrintPreviewDialog1.Controls(1), ToolStrip).Items(0)
        tsbPrint.Visible = False
        End If
        ' These are the same six keys that calcLOAD reads, all starting at zero.
        powers.Add("L1X", 0)
        powers.Add("L1Y", 0)
        powers.Add("L2X", 0)
        powers.Add("L2Y", 0)
        powers.Add("L3X", 0)
        powers.Add("L3Y", 0)
        For Each obj In Me.SplitContainer1.Panel2.Controls
            If obj.ToString.Contains("Panel") Then 'size
                ' Ordinary pages get a fixed size. Panel_999 copies Panel_99's size, and
                ' Panel_9999999 copies Panel_999999's size.
                If Not obj.Name = "Panel_99" And Not obj.Name = "Panel_999" And Not obj.Name = "Panel_999999" And Not obj.Name = "Panel_9999999" Then
                    obj.Size = New System.Drawing.Size(New System.Drawing.Point(793, 1122))
                Else
                    If obj.Name = "Panel_99" Or obj.Name = "Panel_999" Then
                        obj.Size = Me.Panel_99.Size
                    ElseIf obj.Name = "Panel_999999" Or obj.Name = "Panel_9999999" Then
                        obj.Size = Me.Panel_999999.Size
                    End If
                End If

                'position
                Dim Lx As Integer = 1
                Dim Ly As Integer = 1
                ' Centres the panel in Panel2 and clamps to 1 when the panel is bigger. For
                ' example, width 1000 and panel 793 gives 500 - 396.5 = 103.5, which becomes 104
                ' when assigned to an Integer. Height 800 and panel 1122 is negative, so Ly is 1.
                If Me.SplitContainer1.Panel2.Width / 2 - obj.Width / 2 > 0 Then
                    Lx = Me.SplitContainer1.Panel2.Width / 2 - obj.Width / 2
                Else
                    Lx = 1
                End If
                If Me.SplitContainer1.Panel2.Height / 2 - obj.Height / 2 > 0 Then
                    Ly = Me.SplitContainer1.Panel2.Height / 2 - obj.Height / 2
                Else
                    Ly = 1
                End If

                obj.Location = New System.Drawing.Point(Lx, Ly)
            End If
        Next

        If Me.Supply.Nodes.Count > 0 Then
            Dim tmp As ElectricalOMCommon.db = Me.Supply.Nodes(0)
        End If

        ' Saved values are restored only if any text boxes were saved before. Otherwise the
        ' defaults below apply.
        If ElectricalOMCommon.Functions._ProjectData(new_main).EACCertificatesData.TextBoxes.Count > 0 Then 'if not empty
            Dim j As Integer = 1
            Do 'gia alla ths praksh
                For Each i In Me.SplitContainer1.Panel2.Controls
                    If i.ToString.Contains("Panel") Then
                        If Not i.name.contains("Dynamic") Then
                            If i.name.ToString.Split("_")(1) = j Then
                                For Each p In i.Controls
                                    If p.ToString.Contains("TextBox") Then
                                        ' Each control takes the value stored under its own name,
                                        ' using the same page order as SAVE.
                                        p.text = ElectricalOMCommon.Functions._ProjectData(new_main).EACCertificatesData.TextBoxes(p.NAME)
                                    ElseIf p.ToString.Contains("CheckBox") Then
                                        p.checked = ElectricalOMCommon.Functions._ProjectData(new_main).EACCertificatesData.Checkboxes(p.NAME)
                                    End If
                                Next
                                j += 1
                                GoTo 1
                            End If
                        End If
                    End If
                Next
1:
            Loop While j <= 8

            For Each p In Panel_999999.Controls 'pisw asfaleia
                If p.ToString.Contains("TextBox") Then
                    p.text = ElectricalOMCommon.Functions._ProjectData(new_main).EACCertificatesData.TextBoxes(p.NAME)
                End If
            Next
            ' In this single-line If, both the direct handler call and the RadioButton2 selection
            ' belong to the Else branch.
            If (RadioButton1.Enabled) Then RadioButton1.Checked = True Else RadioButton1_CheckedChanged(Nothing, Nothing) : RadioButton2.Checked = True
        Else
            Me.TextBox164.Text = "EEBADS"
            If (RadioButton1.Enabled) Then RadioButton1.Checked = True Else RadioButton1_CheckedChanged(Nothing, Nothing) : RadioButton2.Checked = True
        End If

        ' New Bitmap draws into a new image, so these copies do not depend on the panels'
        ' BackgroundImage objects.
        panel99_backroundImage = New Bitmap(Panel_99.BackgroundImage)
        panel9999_backroundImage = New Bitmap(Panel_9999.BackgroundImage)
        panel999999_backroundImage = New Bitmap(Panel_999999.BackgroundImage)
        TextBox208.Text = ""
        TextBox208.Visible = False


        setHandleForTxtCheckbox()
        ' The stored default 0, 1 or 2 selects RadioButton3, 4 or 5. Any other value leaves all
        ' three as they are.
        If InitVariables.Default_CertificatesPrintSpaces = 0 Then
            RadioButton3.Checked = True
        ElseIf InitVariables.Default_CertificatesPrintSpaces = 1 Then
            RadioButton4.Checked = True
        ElseIf InitVariables.Default_CertificatesPrintSpaces = 2 Then
            RadioButton5.Checked = True
        End If

        calculateExtraPages()
        ' The dirty marker and the " *" title suffix are cleared last, so a form closed with no
        ' edits asks nothing.
        isLoad = True
        isSave = ""
        If Me.Text.EndsWith(" *") Then
            Me.Text = Me.Text.Remove(Me.Text.Length - 2, 2)
        End If

    End Sub


    ''' <summary>
    ''' The four boxes form a cycle: 63 to 64 to 66 to 65 and back to 63. A box outside the cycle is
    ''' kept and only checked for room.
    ''' </summary>
    Private Function getCurrentTextBox2(ByVal current As TextBox, ByVal text As String) As TextBox

        If current Is TextBox63 Then
            ' The method first steps to the next box in the cycle. It stays there unless the new
            ' text would exceed that box's Tag length.
            current = TextBox64
        ElseIf current Is TextBox64 Then
            current = TextBox66
        ElseIf current Is TextBox66 Then
            current = TextBox65
        ElseIf current Is TextBox65 Then
            current = TextBox63
        End If


        ' On overflow, the other boxes are tried in cycle order against the Tag of the box just
        ' stepped to. For example, from TextBox63: TextBox64 holds 30 characters with Tag 40, and
        ' 15 more characters make 45. TextBox66 holds 10, and 25 fits, so TextBox66 is chosen.
        If current.TextLength + text.Length > current.Tag Then
            If current Is TextBox63 And TextBox64.TextLength + text.Length <= current.Tag Then
                current = TextBox64
            ElseIf current Is TextBox63 And TextBox66.TextLength + text.Length <= current.Tag Then
                current = TextBox66
            ElseIf current Is TextBox63 And TextBox65.TextLength + text.Length <= current.Tag Then
                current = TextBox65

            ElseIf current Is TextBox64 And TextBox66.TextLength + text.Length <= current.Tag Then
                current = TextBox66
            ElseIf current Is TextBox64 And TextBox65.TextLength + text.Length <= current.Tag Then
                current = TextBox65
            ElseIf current Is TextBox64 And TextBox63.TextLength + text.Length <= current.Tag Then
                current = TextBox63

            ElseIf current Is TextBox66 And TextBox65.TextLength + text.Length <= current.Tag Then
                current = TextBox65
            ElseIf current Is TextBox66 And TextBox63.TextLength + text.Length <= current.Tag Then
                current = TextBox63
            ElseIf current Is TextBox66 And TextBox64.TextLength + text.Length <= current.Tag Then
                current = TextBox64

            ElseIf current Is TextBox65 And TextBox63.TextLength + text.Length <= current.Tag Then
                current = TextBox63
            ElseIf current Is TextBox65 And TextBox64.TextLength + text.Length <= current.Tag Then
                current = TextBox64
            ElseIf current Is TextBox65 And TextBox66.TextLength + text.Length <= current.Tag Then
                current = TextBox66
            End If
        End If
        ' If no box has room, the box stepped to is returned anyway.
        Return current
    End Function

End Class
