Partial Public Class OptionsNew
    ''' <summary>
    ''' The picture box's value is its Tag: the name of the frame block chosen from the custom frame
    ''' library (Button10), or "" for the default frame (Button11). Loading also shows that frame
    ''' in the box.
    ''' </summary>
    Sub LoadSetPictureBoxValue(ByVal control As PictureBox, ByVal isLoad As Boolean, ByVal default_value As String)
        Try
            If isLoad Then
                control.Tag = CStr(_stored_value(control.Name, default_value))
                Dim block = ElectricalOMCommon.Library.getDefaultFrameBlockShared(CStr(control.Tag))
                If block IsNot Nothing Then PageRenameForm.setFrameToPic(block.ToDocument(), control)
            Else
                regKey.SetValue(control.Name, CStr(If(control.Tag, default_value)), Microsoft.Win32.RegistryValueKind.String)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A blank phase label takes its default (L1, L2, L3). When two labels are the same, all
    ''' three go back to the defaults, so the phases can always be told apart. The labels are then
    ''' the ones the schematic and the tree write.
    ''' </summary>
    Sub ValidatePhaseLabels()
        If TextBoxL1txt.Text.Trim() = "" Then TextBoxL1txt.Text = "L1"
        If TextBoxL2txt.Text.Trim() = "" Then TextBoxL2txt.Text = "L2"
        If TextBoxL3txt.Text.Trim() = "" Then TextBoxL3txt.Text = "L3"
        If TextBoxL1txt.Text = TextBoxL2txt.Text OrElse TextBoxL2txt.Text = TextBoxL3txt.Text OrElse TextBoxL1txt.Text = TextBoxL3txt.Text Then
            TextBoxL1txt.Text = "L1"
            TextBoxL2txt.Text = "L2"
            TextBoxL3txt.Text = "L3"
        End If
        ElectricalOMCommon.GlobalData.PhaseLabelL1_DEF = TextBoxL1txt.Text
        ElectricalOMCommon.GlobalData.PhaseLabelL2_DEF = TextBoxL2txt.Text
        ElectricalOMCommon.GlobalData.PhaseLabelL3_DEF = TextBoxL3txt.Text
    End Sub
End Class
