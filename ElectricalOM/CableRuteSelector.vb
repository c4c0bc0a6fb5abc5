' Keeps a library of named cable route sections as Section elements under a Sections root in the
' file at GlobalData.CableRouteSections_File, and lets the user save, pick, delete, export and
' import them. The caller sets csa before the form loads. Load reads the file, or builds an empty
' Sections document, and lists only sections whose csa matches that value or that have no csa.
' Each save, delete and merge rewrites the whole file from the in-memory xdoc. Combo box items
' hold the live XElement nodes, so an edit through an item changes the document that gets saved.
Imports System.IO
Imports System.Windows.Forms

Imports System.Xml.Linq
Public Class CableRuteSelector
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Combo box entry wrapping one Section element. ToString builds the list text, so Name "A1"
    ''' with Length "12.5" shows as "A1 (12.5m)". It throws if either attribute is missing.
    ''' </summary>
    Public Class CableRouteSection
        Property x As XElement
        Public Overrides Function ToString() As String
            Return x.Attribute("Name").Value & " (" & x.Attribute("Length").Value & "m)"
        End Function
    End Class
    ''' <summary>
    ''' Written into each new section and used as the list filter, so it must be set before Load
    ''' runs.
    ''' </summary>
    Friend csa As Double
    Private xdoc As XDocument
    ''' <summary>
    ''' Stays False while the list is being filled, so the selection handler only copies values into
    ''' the editor once the list is complete.
    ''' </summary>
    Private IsLoad As Boolean

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends a new section built from the editor fields, writes the file, then lists the section.
    ''' XAttribute formats the Decimal length and the Double csa in invariant form, which matches
    ''' the invariant parsing done on Load and on selection.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim element As New XElement("Section",
                                              New XAttribute("Name", TextBoxSectionName.Text),
                                              New XAttribute("Length", NumericUpDownLength.Value),
                                              New XAttribute("csa", csa),
                                              New XAttribute("description", TextBoxDescription.Text),
                                              New XAttribute("prefix", TextBoxPrefix.Text)
                                             )

            xdoc.Root.Add(element)
            xdoc.Save(ElectricalOMCommon.GlobalData.CableRouteSections_File)
            ComboBoxSaved.Items.Add(New CableRouteSection With {.x = element})
            MessageBox.Show("Successful save", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CableRuteSelector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        IsLoad = False
        TextBoxCSA.Text = CStr(csa)
        If File.Exists(ElectricalOMCommon.GlobalData.CableRouteSections_File) Then
            xdoc = XDocument.Load(ElectricalOMCommon.GlobalData.CableRouteSections_File)
        Else
            xdoc = New XDocument()
            xdoc.Add(New XElement("Sections"))
        End If
        For Each el As XElement In xdoc.Root.Elements
            ' A section without csa is shown for every csa value. Otherwise the parsed value must
            ' equal csa exactly, so "2.5" matches a csa of 2.5.
            If el.Attribute("csa") Is Nothing OrElse Double.Parse(el.Attribute("csa").Value, System.Globalization.CultureInfo.InvariantCulture) = csa Then
                ComboBoxSaved.Items.Add(New CableRouteSection With {.x = el})
            End If
        Next
        IsLoad = True
    End Sub

    ''' <summary>
    ''' Remove detaches the wrapped node from xdoc itself, so the save that follows writes the file
    ''' without it. The combo entry is dropped only after the save succeeds.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ComboBoxSaved.SelectedItem IsNot Nothing Then
            If MessageBox.Show("Please confirm!", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
                Try
                    Dim cb = CType(ComboBoxSaved.SelectedItem, CableRouteSection)
                    cb.x.Remove()
                    xdoc.Save(ElectricalOMCommon.GlobalData.CableRouteSections_File)
                    ComboBoxSaved.Items.Remove(cb)
                    ComboBoxSaved.Text = ""
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub ComboBoxSaved_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSaved.SelectedIndexChanged
        ' Fills the editor from the chosen section. The description and prefix attributes must be
        ' present and Length must fit the NumericUpDown range. Otherwise the exception is reported
        ' and the fields that were already set keep their new values.
        If IsLoad AndAlso ComboBoxSaved.SelectedIndex >= 0 AndAlso ComboBoxSaved.SelectedItem IsNot Nothing Then
            Try
                Dim cb = CType(ComboBoxSaved.SelectedItem, CableRouteSection)
                TextBoxSectionName.Text = cb.x.Attribute("Name").Value
                TextBoxDescription.Text = cb.x.Attribute("description").Value
                TextBoxPrefix.Text = cb.x.Attribute("prefix").Value
                NumericUpDownLength.Value = Decimal.Parse(cb.x.Attribute("Length").Value, System.Globalization.CultureInfo.InvariantCulture)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub ButtonExport_Click(sender As Object, e As EventArgs) Handles ButtonExport.Click
        Dim sfd = New SaveFileDialog
        sfd.Filter = "ElectricalOM data file|*.eomdat"
        sfd.FileName = "CableSectionTypes_Export.eomdat"
        If sfd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' When the file exists it is copied byte for byte. Otherwise the in-memory document,
            ' at this point an empty Sections root, is written out.
            If File.Exists(ElectricalOMCommon.GlobalData.CableRouteSections_File) Then
                File.Copy(ElectricalOMCommon.GlobalData.CableRouteSections_File, sfd.FileName, True)
            Else
                xdoc.Save(sfd.FileName)
            End If
            MessageBox.Show("Export successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ButtonImport_Click(sender As Object, e As EventArgs) Handles ButtonImport.Click
        Dim ofd = New OpenFileDialog
        ofd.Filter = "ElectricalOM data file|*.eomdat"
        If ofd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            ' Yes merges new entries into the current data, No overwrites the file with the chosen
            ' one, and Cancel leaves everything unchanged.
            Dim result = MessageBox.Show("Keep existing data?" & vbNewLine & vbNewLine &
                                         "Yes - Keep existing data" & vbNewLine &
                                         "No - Replace all data" & vbNewLine &
                                         "Cancel - Cancel the action",
                                         "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            Try
                If result = System.Windows.Forms.DialogResult.Cancel Then
                    Return
                ElseIf result = System.Windows.Forms.DialogResult.No Then
                    ' Replace mode writes the chosen file as it is and does not check its root
                    ' name.
                    Dim xdoc_ex = XDocument.Load(ofd.FileName)
                    xdoc_ex.Save(ElectricalOMCommon.GlobalData.CableRouteSections_File)
                    xdoc = xdoc_ex
                ElseIf result = System.Windows.Forms.DialogResult.Yes Then
                    Dim xdoc_ex = XDocument.Load(ofd.FileName)
                    ' When the root is not Sections, nothing is merged, yet the list is still
                    ' refreshed and success is still reported.
                    If xdoc_ex.Root.Name.ToString = "Sections" Then
                        Dim datas As New List(Of XElement)
                        For Each el_ex As XElement In xdoc_ex.Root.Elements
                            Dim isNewEntry = True
                            For Each el As XElement In xdoc.Root.Elements
                                ' An entry counts as a duplicate when both Name and csa match as
                                ' strings. Every element on both sides needs a Name attribute.
                                If el_ex.Attribute("Name").Value = el.Attribute("Name").Value AndAlso el_ex.Attribute("csa")?.Value = el.Attribute("csa")?.Value Then
                                    isNewEntry = False
                                    Exit For
                                End If
                            Next
                            If isNewEntry Then
                                datas.Add(el_ex)
                            End If
                        Next
                        If datas.Count > 0 Then
                            For Each item In datas
                                ' A copy of each element is added, so the imported document's own
                                ' tree is left as it was.
                                xdoc.Root.Add(New XElement(item))
                            Next
                            xdoc.Save(ElectricalOMCommon.GlobalData.CableRouteSections_File)
                        Else
                            MessageBox.Show("Nothing to import! All the data names are already presented", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return
                        End If
                    End If

                End If
                ' Rebuilds the list from the updated xdoc with the same csa filter used on Load.
                ' Clearing the items first means no entry keeps pointing at a node from a document
                ' that was replaced.
                IsLoad = False
                ComboBoxSaved.Items.Clear()
                For Each el As XElement In xdoc.Root.Elements
                    If el.Attribute("csa") Is Nothing OrElse Double.Parse(el.Attribute("csa").Value, System.Globalization.CultureInfo.InvariantCulture) = csa Then
                        ComboBoxSaved.Items.Add(New CableRouteSection With {.x = el})
                    End If
                Next
                IsLoad = True
                MessageBox.Show("Import successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
End Class
