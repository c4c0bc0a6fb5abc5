' Keeps per-certificate-type numbering settings in sync between the form's numbering controls and
' a database table, and stores two boolean options in the registry. LoadSettings reads every table
' row and copies each into the control that matches its certificate type. SaveSettings goes the
' other way: it maps each control to a type and either updates that type's rows or inserts a new
' row. Ticking common numbering relabels the EIC control and hides the other numbering controls.
Imports ElectricalOMCommon.CertificateBase
Imports WelneZo.DataSetUKForms

Public Class CertificateNumberingSettings
    ''' <summary>
    ''' LoadSettings fills this with all rows. SaveSettings replaces it with a query filtered by
    ''' type for each control and only checks whether it has rows.
    ''' </summary>
    Private dt As New CertificateNumberingDataTable
    Private ta As New DataSetUKFormsTableAdapters.CertificateNumberingTableAdapter
    Public Sub SaveSettings()
        ' Only direct children of the form are scanned. Controls hidden by common numbering are
        ' still saved, because Visible is not checked.
        For Each item As Control In Me.Controls
            If TypeOf item Is CertificateNumberingControl Then
                Dim numberingControl As CertificateNumberingControl = CType(item, CertificateNumberingControl)
                ' If a control matches none of the five fields, this stays 0 and that value is
                ' used for the query and the save.
                Dim certificateType As Integer
                If numberingControl Is Me.CertificateNumberingControlEIC Then certificateType = EnumCertificateType.ElectricalInstallation
                If numberingControl Is Me.CertificateNumberingControlEICR Then certificateType = EnumCertificateType.ElectricalInstallationConditionReport
                If numberingControl Is Me.CertificateNumberingControlMW Then certificateType = EnumCertificateType.MinorWork
                If numberingControl Is Me.CertificateNumberingControlEmergencyLighting Then certificateType = EnumCertificateType.EmergencyLighting
                If numberingControl Is Me.CertificateNumberingFireAlarm Then certificateType = EnumCertificateType.FireDetection
                ' Whether rows already exist for this type decides between updating them and
                ' inserting a new row.
                dt = ta.GetDataByType(certificateType)

                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    ' Convert.ToInt32 on the Decimal value rounds to even, so 2.5 becomes 2. The
                    ' type is passed last here.
                    ta.UpdateNumbering(Convert.ToInt32(numberingControl.NumericUpDownNextNumber.Value), numberingControl.TextBoxPrefix.Text, numberingControl.CheckBoxY.Checked, numberingControl.CheckBoxM.Checked, numberingControl.CheckBoxD.Checked, certificateType)
                Else
                    ' Insert takes the type first, as a string: 3 becomes "3".
                    ta.Insert(CStr(certificateType), Convert.ToInt32(numberingControl.NumericUpDownNextNumber.Value), numberingControl.TextBoxPrefix.Text, numberingControl.CheckBoxY.Checked, numberingControl.CheckBoxM.Checked, numberingControl.CheckBoxD.Checked)
                End If


            End If
        Next

        ' Each registry write has its own Try so that a failure in one does not skip the other.
        ' Errors and a missing key are ignored. A Boolean passed to SetValue is stored as the text
        ' "True" or "False", which CType converts back on load.
        Try
            Dim regKey As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry
            If regKey IsNot Nothing Then
                regKey.SetValue("UKFormsCerNumbering", CheckBoxCommonNumbering.Checked)
            End If
        Catch ex As Exception

        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry
            If regKey IsNot Nothing Then
                regKey.SetValue("CheckBoxIncludeHyphenInDate", CheckBoxIncludeHyphenInDate.Checked)
            End If
        Catch ex As Exception

        End Try

    End Sub
    Public Sub LoadSettings()
        ' Each row maps to at most one control. Rows with an unrecognised type leave certControl
        ' as Nothing and are skipped.
        ta.Fill(dt)
        For Each dr As CertificateNumberingRow In dt.Rows

            Dim certControl As CertificateNumberingControl = Nothing
            If dr.CertificateType = EnumCertificateType.ElectricalInstallation Then certControl = Me.CertificateNumberingControlEIC
            If dr.CertificateType = EnumCertificateType.ElectricalInstallationConditionReport Then certControl = Me.CertificateNumberingControlEICR
            If dr.CertificateType = EnumCertificateType.MinorWork Then certControl = Me.CertificateNumberingControlMW
            If dr.CertificateType = EnumCertificateType.EmergencyLighting Then certControl = Me.CertificateNumberingControlEmergencyLighting
            If dr.CertificateType = EnumCertificateType.FireDetection Then certControl = Me.CertificateNumberingFireAlarm

            If certControl IsNot Nothing Then
                certControl.TextBoxPrefix.Text = dr.Prefix
                certControl.CheckBoxY.Checked = dr.IncludeYear
                certControl.CheckBoxM.Checked = dr.IncludeMonth
                certControl.CheckBoxD.Checked = dr.IncludeDay
                ' NextNumber must lie between the control's Minimum and Maximum, or setting Value
                ' throws.
                certControl.NumericUpDownNextNumber.Value = dr.NextNumber
            End If
        Next

        Try
            Dim regKey As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry
            If regKey IsNot Nothing Then
                ' If the value is absent, the checkbox keeps its designer default.
                If regKey.GetValue("UKFormsCerNumbering") IsNot Nothing Then
                    ' Setting Checked to a new value raises CheckedChanged, so the loaded value
                    ' immediately updates the label and visibility.
                    CheckBoxCommonNumbering.Checked = CType(regKey.GetValue("UKFormsCerNumbering"), Boolean)
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry
            If regKey IsNot Nothing Then
                If regKey.GetValue("CheckBoxIncludeHyphenInDate") IsNot Nothing Then
                    CheckBoxIncludeHyphenInDate.Checked = CType(regKey.GetValue("CheckBoxIncludeHyphenInDate"), Boolean)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBoxCommonNumbering_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCommonNumbering.CheckedChanged
        If CheckBoxCommonNumbering.Checked Then
            CertificateNumberingControlEIC.GroupBox1.Text = "Common numbering system"
        Else
            CertificateNumberingControlEIC.GroupBox1.Text = "Electrical Installation Certificate"
        End If

        For Each item As Control In Me.Controls
            If TypeOf item Is CertificateNumberingControl Then
                ' The EIC control always stays visible because it stands for every type when
                ' common numbering is on.
                If item IsNot CertificateNumberingControlEIC Then
                    item.Visible = Not CheckBoxCommonNumbering.Checked
                End If
            End If
        Next
    End Sub
End Class
