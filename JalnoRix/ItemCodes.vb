' Shows a list of codes in a grid and stores it in one of three XML files, chosen by CodeType.
' LoadData fills the grid from the chosen file, so CodeType must be set before it is called. Each
' add, rename or delete then rewrites the whole file through SaveData. The text box mirrors the
' selected row's code and feeds add and rename. Both of these refuse a code that another row
' already holds.
Imports System.IO
Imports ElectricalOMCommon

Public Class ItemCodes
    Enum ItemCodeTypeEnum
        Symbol
        Wire
        Group
    End Enum
    ''' <summary>
    ''' Selects both the target file and the XML element name used by LoadData and SaveData.
    ''' </summary>
    Public CodeType As ItemCodeTypeEnum
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ToolStripButtonAdd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdd.Click
        Dim addItem As Boolean
        If TextBoxEx1.Text.Length > 0 Then
            addItem = True
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells(1).Value = TextBoxEx1.Text Then
                    addItem = False
                    Exit For
                End If
            Next
            If addItem = False Then
                MessageBox.Show("Code exist!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' A new row gets a False flag, the code, and 1 in the third column.
                DataGridView1.Rows.Add(False, TextBoxEx1.Text, 1)
                SaveData()
            End If
        End If
    End Sub

    Public Sub SaveData()
        Dim type As String
        Dim uri As String

        ' Zero is Symbol, the first enum member, so Symbol maps to "ItemCodes". Group maps to
        ' "GroupCodes", and every other value (Wire) maps to "WireCodes".
        If CodeType = 0 Then
            type = "ItemCodes"
            uri = GlobalData.ItemCodesFile
        Else
            If CodeType = ItemCodeTypeEnum.Group Then
                type = "GroupCodes"
                uri = GlobalData.GroupCodesFile
            Else
                type = "WireCodes"
                uri = GlobalData.WireCodesFile
            End If
        End If
        Dim xDoc As XDocument = New XDocument()
        ' Root and children share one name, giving for example <WireCodes><WireCodes
        ' Code="A1"/></WireCodes>.
        Dim xRoot As XElement = New XElement(type)
        xDoc.Add(xRoot)
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Only the code column is written. The flag and the third column are not stored, and
            ' LoadData puts 1 back into the third column.
            xRoot.Add(New XElement(type, New XAttribute("Code", row.Cells(1).Value)))
        Next
        xDoc.Save(uri)
    End Sub

    Public Sub LoadData()
        Dim uri As String
        If CodeType = ItemCodeTypeEnum.Symbol Then
            uri = GlobalData.ItemCodesFile
        Else
            If CodeType = ItemCodeTypeEnum.Group Then
                uri = GlobalData.GroupCodesFile
                ' Group codes have no use for the numeric third column, so it is hidden.
                DataGridView1.Columns(2).Visible = False
            Else
                uri = GlobalData.WireCodesFile
            End If
        End If
        Dim xDoc As XDocument
        ' When the file is missing, the grid stays as it is and nothing is read.
        If File.Exists(uri) Then
            xDoc = XDocument.Load(uri)
            For Each element As XElement In xDoc.Root.Nodes()
                ' Each child node of the root is read as an element with a Code attribute.
                DataGridView1.Rows.Add(False, element.Attribute("Code").Value, 1)
            Next
        End If
    End Sub

    Private Sub ToolStripButtonDelete_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDelete.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            ' Only the first selected row is removed, and the file is then rewritten without it.
            DataGridView1.Rows.Remove(DataGridView1.SelectedRows.Item(0))
            SaveData()
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim addItem As Boolean
        If DataGridView1.SelectedRows.Count > 0 Then
            If TextBoxEx1.Text.Length > 0 Then
                addItem = True
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' The selected row is skipped so that saving its unchanged code is not
                    ' reported as a duplicate.
                    If i <> DataGridView1.SelectedRows.Item(0).Index Then
                        If CStr(DataGridView1.Rows(i).Cells(1).Value) = TextBoxEx1.Text Then
                            addItem = False
                            Exit For
                        End If
                    End If
                Next

                If addItem = False Then
                    MessageBox.Show("Code exist!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    DataGridView1.SelectedRows.Item(0).Cells(1).Value = TextBoxEx1.Text
                    SaveData()
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.SelectedRows.Count > 0 Then
            ' Keeps the text box in step with the selection, so the rename button edits the code
            ' that is shown.
            TextBoxEx1.Text = DataGridView1.SelectedRows.Item(0).Cells(1).Value
        Else
            TextBoxEx1.Text = ""
        End If
    End Sub

    Private Sub DataGridView1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = 2 Then
                ' An empty value fails. IsNumeric accepts forms such as "2.5" or " 3 ".
                If e.FormattedValue IsNot Nothing AndAlso e.FormattedValue.ToString.Length > 0 AndAlso IsNumeric(e.FormattedValue) Then
                    DataGridView1.Rows(e.RowIndex).Cells(2).ErrorText = Nothing
                Else
                    DataGridView1.Rows(e.RowIndex).Cells(2).ErrorText = "Please enter a number"
                    MessageBox.Show("Please enter a number", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Cancelling keeps the user in the cell until a number is entered.
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub TextBoxEx1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEx1.TextChanged
        ' Setting Text raises this event again, but the second pass finds no caret and stops.
        If TextBoxEx1.Text.Contains("^") = True Then
            TextBoxEx1.Text = TextBoxEx1.Text.Replace("^", "")
        End If
    End Sub

    Private Sub ButtonClearSelections_Click(sender As Object, e As EventArgs) Handles ButtonClearSelections.Click
        ' This clears only the first column's flags and does not save, since SaveData does not
        ' write those flags.
        For Each row As DataGridViewRow In DataGridView1.Rows
            row.Cells(0).Value = False
        Next
    End Sub
End Class
