Imports System.Xml

''' <summary>
''' Saves and loads named sets of details (a consultant, contractor, client, design office, report
''' selection...). The caller puts the current values in DATA(NODE) and the filter keys in Filters
''' (paired with ComboBox1's items). Save stores DATA(NODE) under the name in TextBox1; OK copies the
''' entry selected in ListBox1 back into DATA(NODE). Entries are the elements named NODE, with a
''' "name" attribute and one attribute per key, in the file at FilePath.
''' </summary>
Public Class StoredDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves as both the XML element name of the entries and the key into DATA, so it must be set
    ''' before the dialog opens.
    ''' </summary>
    Public NODE As String = ""
    ''' <summary>
    ''' DATA(NODE) must hold a Hashtable for Save to work. OK replaces it with a new Hashtable whose
    ''' values are all strings, since they are read back from XML attributes.
    ''' </summary>
    Public DATA As New Hashtable
    ''' <summary>
    ''' Filters(i) is the attribute name searched when ComboBox1 item i is selected, so the caller
    ''' fills both lists in the same order.
    ''' </summary>
    Public Filters As New List(Of String)
    ''' <summary>The entry selected in the list when the dialog opens.</summary>
    Public SelectedName As String

    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(12, 12), .Size = New Size(250, 20)}
    Friend WithEvents ButtonSave As New Button With {.Text = "Save", .Location = New Point(270, 10), .Size = New Size(90, 24)}
    Friend WithEvents ComboBox1 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 44), .Size = New Size(120, 21)}
    Friend WithEvents TextBoxFilter As New TextBox With {.Location = New Point(140, 44), .Size = New Size(220, 20)}
    Friend WithEvents ListBox1 As New ListBox With {.Location = New Point(12, 74), .Size = New Size(348, 200), .Sorted = True}
    Friend WithEvents ButtonDelete As New Button With {.Text = "Delete", .Location = New Point(12, 284), .Size = New Size(90, 24)}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(174, 284), .Size = New Size(90, 24)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(270, 284), .Size = New Size(90, 24), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(372, 320)
        Controls.AddRange(New Control() {TextBox1, ButtonSave, ComboBox1, TextBoxFilter, ListBox1, ButtonDelete, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    ''' <summary>
    ''' Overridable so that a subclass can keep its entries in a separate file while reusing all of
    ''' the dialog's logic.
    ''' </summary>
    Protected Overridable ReadOnly Property FilePath As String
        Get
            Return ElectricalOMCommon.Directories.Dir.StoredDetailsDir.ToString & "StoredDetails.xml"
        End Get
    End Property

    ''' <summary>
    ''' When the file is missing, this returns an in-memory document with an empty StoredDetails
    ''' root. Nothing is written to disk until Save.
    ''' </summary>
    Private Function _load() As XmlDocument
        Dim doc As New XmlDocument
        If IO.File.Exists(FilePath) Then
            doc.Load(FilePath)
        Else
            doc.AppendChild(doc.CreateElement("StoredDetails"))
        End If
        Return doc
    End Function

    ''' <summary>
    ''' Name matching ignores case, so "Client A" finds a stored "CLIENT a". The first element that
    ''' matches is returned.
    ''' </summary>
    Private Function _find(doc As XmlDocument, name As String) As XmlElement
        For Each x As XmlNode In doc.DocumentElement.ChildNodes
            If x.Name = NODE AndAlso x.Attributes("name") IsNot Nothing AndAlso x.Attributes("name").Value.ToUpper = name.ToUpper Then Return x
        Next
        Return Nothing
    End Function

    Private Sub _fill()
        ListBox1.Items.Clear()
        Dim doc = _load()
        ' The key is Nothing when no filter column is selected or the index falls outside Filters.
        ' In that case the filter text is ignored and every entry is listed.
        Dim key As String = If(ComboBox1.SelectedIndex >= 0 AndAlso ComboBox1.SelectedIndex < Filters.Count, Filters(ComboBox1.SelectedIndex), Nothing)
        For Each x As XmlNode In doc.DocumentElement.ChildNodes
            If x.Name <> NODE OrElse x.Attributes("name") Is Nothing Then Continue For
            ' The match is a case-insensitive substring test on the chosen attribute. With the key
            ' "city" and the text "ath", an entry with city="Athens" is kept. An entry without
            ' that attribute is hidden while a filter is active.
            If TextBoxFilter.Text <> "" AndAlso key IsNot Nothing Then
                Dim v = x.Attributes(key)
                If v Is Nothing OrElse v.Value.IndexOf(TextBoxFilter.Text, StringComparison.OrdinalIgnoreCase) < 0 Then Continue For
            End If
            ListBox1.Items.Add(x.Attributes("name").Value)
        Next
    End Sub

    Private Sub StoredDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _fill()
        ' The entry is selected only if it survived the filtering in _fill. Otherwise nothing is
        ' selected.
        If SelectedName IsNot Nothing AndAlso ListBox1.Items.Contains(SelectedName) Then ListBox1.SelectedItem = SelectedName
    End Sub

    Private Sub Filter_Changed(sender As Object, e As EventArgs) Handles TextBoxFilter.TextChanged, ComboBox1.SelectedIndexChanged
        ' Skips refills triggered by changes made before the form has a handle, such as the caller
        ' setting ComboBox1. The Load handler then does the first fill.
        If IsHandleCreated Then _fill()
    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        Dim name As String = TextBox1.Text.Trim
        ' A DATA table with no NODE entry is rejected in the same way as an empty name.
        If name = "" OrElse Not DATA.ContainsKey(NODE) Then
            MsgBox(If(Electrical2OMeditionFunctions.lang = "_en", "Enter a name.", "Εισάγετε όνομα."), MsgBoxStyle.Exclamation)
            Return
        End If
        Dim doc = _load()
        Dim x = _find(doc, name)
        ' Overwriting an entry removes the old element and appends a new one. The entry moves to
        ' the end of the file and takes the casing of the newly typed name.
        If x IsNot Nothing Then doc.DocumentElement.RemoveChild(x)
        x = doc.CreateElement(NODE)
        x.SetAttribute("name", name)
        For Each k As DictionaryEntry In CType(DATA(NODE), Hashtable)
            ' Nothing values are stored as "". Every key becomes an attribute name, so each key
            ' must be a valid XML name.
            x.SetAttribute(CStr(k.Key), If(k.Value Is Nothing, "", k.Value.ToString))
        Next
        doc.DocumentElement.AppendChild(x)
        ' Creates the folder on the first save. This does nothing if the folder already exists.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilePath))
        doc.Save(FilePath)
        _fill()
        ListBox1.SelectedItem = name
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        If ListBox1.SelectedItem Is Nothing Then Return
        Dim doc = _load()
        Dim x = _find(doc, ListBox1.SelectedItem)
        If x Is Nothing Then Return
        doc.DocumentElement.RemoveChild(x)
        doc.Save(FilePath)
        _fill()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click, ListBox1.DoubleClick
        If ListBox1.SelectedItem Is Nothing Then Return
        Dim x = _find(_load(), ListBox1.SelectedItem)
        ' If the entry has disappeared from the file, DATA is left unchanged but the dialog still
        ' closes with OK.
        If x IsNot Nothing Then
            Dim values As New Hashtable
            For Each a As XmlAttribute In x.Attributes
                ' Copies every attribute except the entry's name, so the keys come back exactly as
                ' they were saved.
                If a.Name <> "name" Then values(a.Name) = a.Value
            Next
            DATA(NODE) = values
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class

''' <summary>
''' The stored report selections of the reports tab (elements "ReportSelection" in the file at path,
''' which the tab reads to fill its template list).
''' </summary>
Public Class ReportTemplatesStoredDetails
    Inherits StoredDetails

    Public Shared Shadows ReadOnly NODE As String = "ReportSelection"

    ''' <summary>
    ''' Shared, so the reports tab can read the file path without creating a dialog.
    ''' </summary>
    Public Shared ReadOnly Property path As String
        Get
            Return ElectricalOMCommon.Directories.Dir.StoredDetailsDir.ToString & "ReportTemplates.xml"
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        MyBase.NODE = NODE
        Text = If(Electrical2OMeditionFunctions.lang = "_en", "Report templates", "Πρότυπα αναφορών")
    End Sub

    Protected Overrides ReadOnly Property FilePath As String
        Get
            Return path
        End Get
    End Property

End Class
