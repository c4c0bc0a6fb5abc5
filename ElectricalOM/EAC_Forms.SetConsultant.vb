' Two button handlers let the user save or load the consultant's and the contractor's contact
' details through a StoredDetails dialog. Each one copies the current text box values into a
' Hashtable stored in the dialog's DATA under a node key ("CONSULTANT" or "CONTRACTOR"). It then
' builds the dialog's search choices as paired Filters keys and ComboBox1 labels and shows the
' dialog modally. Only when the dialog returns OK are the values under the same keys copied back
' into the text boxes. The lang value picks English captions when it is exactly "_en" and Greek
' otherwise.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class EAC_Forms
    Inherits System.Windows.Forms.UserControl

#Region "Set Consultant/Contractor Details"

    ''' <summary>
    ''' Handles the consultant record, using "Consultand"-prefixed keys under the "CONSULTANT" node.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim fr As New StoredDetails
        fr.NODE = "CONSULTANT"
        If lang = "_en" Then
            fr.Text = "Save - load consultant"
        Else
            fr.Text = "Αποθήκευση - Φόρτωση μελετητή"
        End If
        ' A new Hashtable is created for every click, and each key below is added once, so
        ' Hashtable.Add cannot fail on a duplicate key here.
        fr.DATA.Add(fr.NODE, New Hashtable)
        ' TextBox1 is preloaded with the current consultant name.
        fr.TextBox1.Text = TextBoxEngName.Text
        fr.DATA(fr.NODE).Add("ConsultandFullName", TextBoxEngName.Text)


        ' Every consultant field goes into the table, including the postal code (TK) and
        ' organisation, which the filter list below does not offer for searching.
        fr.DATA(fr.NODE).Add("ConsultandHMY", TextBoxEngHMY.Text)
        fr.DATA(fr.NODE).Add("ConsultandETEK", TextBoxEngEtek.Text)
        fr.DATA(fr.NODE).Add("ConsultandAddress", TextBoxEngAddress.Text)
        fr.DATA(fr.NODE).Add("ConsultandTK", TextBoxEngPC.Text)
        fr.DATA(fr.NODE).Add("ConsultandTEL", TextBoxEngTel.Text)
        fr.DATA(fr.NODE).Add("ConsultandOrganisation", TextBoxEngOffice.Text)
        fr.DATA(fr.NODE).Add("ConsultandLimit", TextBoxEngKVA.Text)
        fr.DATA(fr.NODE).Add("ConsultandEmail", TextBoxConsultantEmail.Text)
        fr.DATA(fr.NODE).Add("ConsultandID", TextBoxEngID.Text)

        ' Filters and ComboBox1.Items are filled in step, so the label at combo index i matches
        ' the key at Filters index i. Both language branches add the same eight keys in the same
        ' order, and only the labels differ.
        If lang = "_en" Then
            fr.Filters.Add("ConsultandFullName")
            fr.ComboBox1.Items.Add("Fullname")
            fr.Filters.Add("ConsultandETEK")
            fr.ComboBox1.Items.Add("ΕΤΕΚ reg. number")
            fr.Filters.Add("ConsultandHMY")
            fr.ComboBox1.Items.Add("EMS reg. number")
            fr.Filters.Add("ConsultandTEL")
            fr.ComboBox1.Items.Add("Telephone")
            fr.Filters.Add("ConsultandAddress")
            fr.ComboBox1.Items.Add("Address")
            fr.Filters.Add("ConsultandLimit")
            fr.ComboBox1.Items.Add("Load limits")
            fr.Filters.Add("ConsultandEmail")
            fr.ComboBox1.Items.Add("Email")
            fr.Filters.Add("ConsultandID")
            fr.ComboBox1.Items.Add("ID")
        Else
            fr.Filters.Add("ConsultandFullName")
            fr.ComboBox1.Items.Add("Ονοματεπώνυμο")
            fr.Filters.Add("ConsultandETEK")
            fr.ComboBox1.Items.Add("Αρ. Μητρώου ΕΤΕΚ")
            fr.Filters.Add("ConsultandHMY")
            fr.ComboBox1.Items.Add("Αρ. Μητρώου ΗΜΥ")
            fr.Filters.Add("ConsultandTEL")
            fr.ComboBox1.Items.Add("Τηλέφωνο")
            fr.Filters.Add("ConsultandAddress")
            fr.ComboBox1.Items.Add("Διεύθυνση")
            fr.Filters.Add("ConsultandLimit")
            fr.ComboBox1.Items.Add("Όριο ευθύνης")
            fr.Filters.Add("ConsultandEmail")
            fr.ComboBox1.Items.Add("Email")
            fr.Filters.Add("ConsultandID")
            fr.ComboBox1.Items.Add("Ταυτότητα")
        End If
        ' Index 0 is the full-name pair, so it is the default search field. This line needs at
        ' least one item in the combo, which both branches provide.
        fr.ComboBox1.SelectedIndex = 0
        ' Cancel or any result other than OK leaves the text boxes untouched. On OK the values are
        ' read back by the same keys that were written, so renaming a key means changing both the
        ' write and the read lines.
        If fr.ShowDialog = DialogResult.OK Then
            TextBoxEngName.Text = fr.DATA(fr.NODE).item("ConsultandFullName")
            TextBoxEngHMY.Text = fr.DATA(fr.NODE).item("ConsultandHMY")
            TextBoxEngEtek.Text = fr.DATA(fr.NODE).item("ConsultandETEK")
            TextBoxEngAddress.Text = fr.DATA(fr.NODE).item("ConsultandAddress")
            TextBoxEngPC.Text = fr.DATA(fr.NODE).item("ConsultandTK")
            TextBoxEngTel.Text = fr.DATA(fr.NODE).item("ConsultandTEL")
            TextBoxEngOffice.Text = fr.DATA(fr.NODE).item("ConsultandOrganisation")
            TextBoxEngKVA.Text = fr.DATA(fr.NODE).item("ConsultandLimit")
            TextBoxConsultantEmail.Text = fr.DATA(fr.NODE).item("ConsultandEmail")
            TextBoxEngID.Text = fr.DATA(fr.NODE).item("ConsultandID")
        End If

    End Sub

    ''' <summary>
    ''' Does the same for the contractor record, using "Condructor"-prefixed keys under the
    ''' "CONTRACTOR" node.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim fr As New StoredDetails
        fr.NODE = "CONTRACTOR"
        If lang = "_en" Then
            fr.Text = "Save - Load contractor"
        Else
            fr.Text = "Αποθήκευση - Φόρτωση εγκαταστάτη"
        End If
        ' A fresh table is created per click, so the keys added below are unique.
        fr.DATA.Add(fr.NODE, New Hashtable)
        fr.TextBox1.Text = TextBoxContructorName.Text
        fr.DATA(fr.NODE).Add("CondructorFullName", TextBoxContructorName.Text)
        fr.DATA(fr.NODE).Add("CondructorHMY", TextBoxContructorHMY.Text)
        fr.DATA(fr.NODE).Add("CondructorAddress", TextBoxContructorAddress.Text)
        fr.DATA(fr.NODE).Add("CondructorTK", TextBoxContructorPC.Text)
        fr.DATA(fr.NODE).Add("CondructorTEL", TextBoxContructorTel.Text)
        fr.DATA(fr.NODE).Add("CondructorOrganisation", TextBoxContructorOffice.Text)
        fr.DATA(fr.NODE).Add("CondructorLimit", TextBoxContructorKVA.Text)
        fr.DATA(fr.NODE).Add("CondructorEmail", TextBoxCondructorEmail.Text)
        fr.DATA(fr.NODE).Add("CondructorID", TextBoxContrID.Text)

        ' The PV number is stored under its control name rather than a "Condructor" key. It is
        ' saved and restored with the contractor record but is not one of the search filters.
        fr.DATA(fr.NODE).Add("TextBoxPVno", TextBoxPVno.Text)

        ' This list has seven key/label pairs, kept aligned by index as in the consultant handler,
        ' with the same key order in both languages.
        If lang = "_en" Then
            fr.Filters.Add("CondructorFullName")
            fr.ComboBox1.Items.Add("Fullname")
            fr.Filters.Add("CondructorHMY")
            fr.ComboBox1.Items.Add("EMS reg. number")
            fr.Filters.Add("CondructorTEL")
            fr.ComboBox1.Items.Add("Telephone")
            fr.Filters.Add("CondructorAddress")
            fr.ComboBox1.Items.Add("Address")
            fr.Filters.Add("CondructorLimit")
            fr.ComboBox1.Items.Add("Load limits")
            fr.Filters.Add("CondructorEmail")
            fr.ComboBox1.Items.Add("Email")
            fr.Filters.Add("CondructorID")
            fr.ComboBox1.Items.Add("ID")
        Else
            fr.Filters.Add("CondructorFullName")
            fr.ComboBox1.Items.Add("Ονοματεπώνυμο")
            fr.Filters.Add("CondructorHMY")
            fr.ComboBox1.Items.Add("Αρ. Μητρώου ΗΜΥ")
            fr.Filters.Add("CondructorTEL")
            fr.ComboBox1.Items.Add("Τηλέφωνο")
            fr.Filters.Add("CondructorAddress")
            fr.ComboBox1.Items.Add("Διεύθυνση")
            fr.Filters.Add("CondructorLimit")
            fr.ComboBox1.Items.Add("Όριο ευθύνης")
            fr.Filters.Add("CondructorEmail")
            fr.ComboBox1.Items.Add("Email")
            fr.Filters.Add("CondructorID")
            fr.ComboBox1.Items.Add("Ταυτότητα")
        End If
        ' The default search field is the full name.
        fr.ComboBox1.SelectedIndex = 0
        If fr.ShowDialog = DialogResult.OK Then
            TextBoxContructorName.Text = fr.DATA(fr.NODE).item("CondructorFullName")
            TextBoxContructorHMY.Text = fr.DATA(fr.NODE).item("CondructorHMY")
            TextBoxContructorAddress.Text = fr.DATA(fr.NODE).item("CondructorAddress")
            TextBoxContructorPC.Text = fr.DATA(fr.NODE).item("CondructorTK")
            TextBoxContructorTel.Text = fr.DATA(fr.NODE).item("CondructorTEL")
            TextBoxContructorOffice.Text = fr.DATA(fr.NODE).item("CondructorOrganisation")
            TextBoxContructorKVA.Text = fr.DATA(fr.NODE).item("CondructorLimit")
            TextBoxCondructorEmail.Text = fr.DATA(fr.NODE).item("CondructorEmail")
            TextBoxContrID.Text = fr.DATA(fr.NODE).item("CondructorID")
            ' The PV number is restored together with the contractor fields, only when the dialog
            ' returns OK.
            TextBoxPVno.Text = fr.DATA(fr.NODE).item("TextBoxPVno")

        End If
    End Sub

#End Region

End Class
