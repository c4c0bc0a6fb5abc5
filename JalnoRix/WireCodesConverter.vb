' Shows and edits code lists on a property grid: the converter turns stored codes into one display
' string, and the nested editor opens a modal picking form to change them. Item and wire codes are
' held as a StringArray of "code^count" entries, and group codes as one caret-joined string. The
' editor reads the current codes from the edited object, ticks the matching form rows, and on OK
' rebuilds the value in that same format so ConvertTo can show it.
Imports System.ComponentModel
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdCollections
Public Class WireCodesConverter
    Inherits TypeConverter
    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destType As System.Type) As Object
        If Not value Is Nothing And TypeOf value Is StringArray Then
            Dim strListSum As String = ""
            ' i counts down the entries still to write, so a bar goes between entries but never
            ' after the last; {"A1^2","B3^5"} becomes "A1x2|B3x5", and an empty array gives "".
            Dim i As Integer = DirectCast(value, StringArray).Count
            For Each str As String In value
                i = i - 1
                ' Each entry needs a caret, because an entry without one makes index 1 out of
                ' range and the conversion throws.
                Dim WireCodeInt As String = str.Split("^")(0)
                Dim WireCodeStrInt As String = str.Split("^")(1)
                strListSum = strListSum & WireCodeInt & "x" & WireCodeStrInt
                If i > 0 Then
                    strListSum = strListSum & "|"
                End If
            Next
            Return strListSum

        ElseIf Not value Is Nothing And TypeOf value Is String Then
            ' A group code string such as "G1^G2" is shown as "G1|G2".
            Return value.ToString.Replace("^", "|")
        Else
            ' Nothing and any other type yield Nothing, and the base converter is not asked.
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Modal editor that lets the user tick codes in the ItemCodes form and writes the ticked set
    ''' back to the property.
    ''' </summary>
    Public Class WireCodesSelectionPropertyGridEditor
        Inherits System.Drawing.Design.UITypeEditor
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return System.Drawing.Design.UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Try

                ' When no editor service is present, the value is returned unchanged.
                Dim editorService As System.Windows.Forms.Design.IWindowsFormsEditorService = provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService))

                If Not editorService Is Nothing Then

                    Dim SelectedWireCodes As MiviTro.Professional.vdCollections.StringArray = Nothing
                    Dim GroupCode As String = Nothing
                    Dim itemCodesForm As New JalnoRix.ItemCodes
                    ' The mode is picked by the property's display name, and any name other than
                    ' "Item codes" or "Group code" is edited as wire codes.
                    If context.PropertyDescriptor.DisplayName = "Item codes" Then
                        If TypeOf (context.Instance) Is JalnoRix.BasePropertyFigureItem Then

                            SelectedWireCodes = DirectCast(context.Instance, JalnoRix.BasePropertyFigureItem).ItemCodes
                        ElseIf TypeOf (context.Instance) Is Object() Then

                            ' With several objects selected, only the first object's codes preload
                            ' the form, read through late binding.
                            SelectedWireCodes = DirectCast(context.Instance, System.Object())(0).ItemCodes
                        End If
                        itemCodesForm.CodeType = JalnoRix.ItemCodes.ItemCodeTypeEnum.Symbol
                        itemCodesForm.Text = "Item codes"
                    ElseIf context.PropertyDescriptor.DisplayName = "Group code" Then
                        If TypeOf (context.Instance) Is JalnoRix.BasePropertyFigureItem Then

                            GroupCode = DirectCast(context.Instance, JalnoRix.BasePropertyFigureItem).GroupCode
                        ElseIf TypeOf (context.Instance) Is Object() Then

                            GroupCode = DirectCast(context.Instance, System.Object())(0).GroupCode
                        End If
                        itemCodesForm.CodeType = JalnoRix.ItemCodes.ItemCodeTypeEnum.Group
                        itemCodesForm.Text = "Group codes"
                    Else
                        If TypeOf (context.Instance) Is JalnoRix.BasePropertyFigureItem Then

                            SelectedWireCodes = DirectCast(context.Instance, JalnoRix.BasePropertyFigureItem).WireCodes
                        ElseIf TypeOf (context.Instance) Is Object() Then

                            SelectedWireCodes = DirectCast(context.Instance, System.Object())(0).WireCodes
                        End If
                        itemCodesForm.CodeType = JalnoRix.ItemCodes.ItemCodeTypeEnum.Wire
                        itemCodesForm.Text = "Wire codes"

                    End If

                    ' LoadData has to run before preselection, because the rows matched below come
                    ' from it.
                    itemCodesForm.LoadData()

                    If Not SelectedWireCodes Is Nothing Then


                        Dim selectedIDList As New List(Of Integer)
                        For Each WireCode As String In SelectedWireCodes
                            ' Every row is checked for each stored code with no early exit, so
                            ' each row whose column 1 equals the code gets its tick in column 0
                            ' and the count in column 2.
                            For n As Integer = 0 To itemCodesForm.DataGridView1.Rows.Count - 1
                                Dim WireCodeInt As String = WireCode.Split("^")(0)
                                Dim WireCodeStrInt As String = WireCode.Split("^")(1)
                                Dim gv As System.Windows.Forms.DataGridViewRow = itemCodesForm.DataGridView1.Rows(n)
                                If gv.Cells(1).Value = WireCodeInt Then
                                    gv.Cells(0).Value = True
                                    gv.Cells(2).Value = WireCodeStrInt
                                End If
                            Next
                        Next

                    ElseIf Not GroupCode Is Nothing Then

                        ' An empty group code leaves every row unticked.
                        If GroupCode.Length > 0 Then
                            Dim selectedCodes() As String
                            If GroupCode.Contains("^") Then
                                selectedCodes = GroupCode.Split("^")
                            Else
                                selectedCodes = New String() {GroupCode}
                            End If
                            For Each WireCode As String In selectedCodes
                                For n As Integer = 0 To itemCodesForm.DataGridView1.Rows.Count - 1
                                    Dim gv As System.Windows.Forms.DataGridViewRow = itemCodesForm.DataGridView1.Rows(n)
                                    ' For group codes only the first matching row is ticked and
                                    ' selected.
                                    If gv.Cells(1).Value = WireCode Then
                                        gv.Cells(0).Value = True
                                        gv.Cells(1).Selected = True
                                        Exit For
                                    End If
                                Next
                            Next
                        End If

                    End If

                    ' On Cancel nothing is rebuilt, so the value passed in is returned.
                    If itemCodesForm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        ' Group mode rebuilds a caret-joined string of the ticked codes in row
                        ' order: ticking G1 and then G2 gives "G1^G2", and ticking none gives "".
                        If itemCodesForm.CodeType = JalnoRix.ItemCodes.ItemCodeTypeEnum.Group Then
                            value = ""
                            For Each row As System.Windows.Forms.DataGridViewRow In itemCodesForm.DataGridView1.Rows
                                If row.Cells(0).Value = True Then
                                    If value = "" Then
                                        value = row.Cells(1).Value
                                    Else
                                        value = value & "^" & row.Cells(1).Value
                                    End If
                                End If
                            Next
                        Else
                            value = New MiviTro.Professional.vdCollections.StringArray()
                            For Each row As System.Windows.Forms.DataGridViewRow In itemCodesForm.DataGridView1.Rows

                                ' Only ticked rows with a non-empty numeric count are kept, so a
                                ' ticked row with a blank or non-numeric count is dropped from the
                                ' result.
                                If row.Cells(0).Value = True And row.Cells(2).Value IsNot Nothing AndAlso row.Cells(2).Value.ToString.Length > 0 AndAlso IsNumeric(row.Cells(2).Value) Then
                                    value.Add(row.Cells(1).Value & "^" & row.Cells(2).Value)
                                End If
                            Next
                        End If


                    End If

                End If
                ' This returns the rebuilt value after OK, and otherwise the value as passed in.
                Return value
            Catch ex As System.Exception

                ' Any exception returns the value as it stands, so the property is not cleared.
                Return value
            End Try
        End Function
    End Class
End Class
