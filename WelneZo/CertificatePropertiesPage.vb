' Builds a two-column table of labelled edits by reflection over the certificate type's writable
' String, Object and Boolean properties. The properties and their edits are kept in two parallel
' lists. init copies the certificate's values into the edits, and FillCertificate writes them
' back, both by index, so the two lists must stay in step. Close forgets the certificate.
Imports System.Reflection
Imports DevExpress.XtraEditors

''' <summary>
''' A certificate page with an edit for each text or yes/no entry the certificate type and its
''' bases below CertificateBase declare (such as the client and installation of CertificateGeneral, first):
''' a text box for a String (or untyped) property, a check box for a Boolean one.
''' </summary>
Public Class CertificatePropertiesPage
    Inherits UserControl

    Private ReadOnly _props As New List(Of PropertyInfo)
    Private ReadOnly _edits As New List(Of Control)
    Private _cert As Object

    Public Sub New(certificateType As Type)
        Dim table As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Location = New Point(3, 3)}
        table.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 320))
        table.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 520))
        Dim row As Integer = 0
        ' OrderBy on a Boolean puts False first, so inherited properties come before those
        ' declared on the type itself. The sort is stable, so reflection order is kept within each
        ' group.
        For Each p In certificateType.GetProperties(BindingFlags.Public Or BindingFlags.Instance).OrderBy(Function(x) x.DeclaringType Is certificateType)
            ' Skips read-only properties, indexed properties, and properties declared on
            ' CertificateBase or any of its base types.
            If Not p.CanWrite OrElse p.GetIndexParameters().Length > 0 OrElse p.DeclaringType.IsAssignableFrom(GetType(ElectricalOMCommon.CertificateBase)) Then Continue For
            Dim edit As Control
            If p.PropertyType Is GetType(String) OrElse p.PropertyType Is GetType(Object) Then
                edit = New TextEdit With {.Width = 500}
            ElseIf p.PropertyType Is GetType(Boolean) Then
                edit = New CheckEdit With {.Width = 500}
            Else
                Continue For
            End If
            edit.Name = p.Name
            _props.Add(p)
            _edits.Add(edit)
            table.Controls.Add(New Label With {.Text = p.Name.Replace("_", " "), .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, row)
            table.Controls.Add(edit, 1, row)
            row += 1
        Next
        ' The height is 28 px per row plus 10; for example, 12 entries give 346 px.
        Size = New Size(860, row * 28 + 10)
        Controls.Add(table)
    End Sub

    Public Sub init(c As Object, host As Object)
        _cert = c
        If c Is Nothing Then Exit Sub
        For i As Integer = 0 To _props.Count - 1
            Dim v = _props(i).GetValue(c, Nothing)
            If TypeOf _edits(i) Is CheckEdit Then
                ' CBool of Nothing gives False, so an unset value shows as unchecked.
                CType(_edits(i), CheckEdit).Checked = CBool(v)
            Else
                _edits(i).Text = If(v Is Nothing, "", CStr(v))
            End If
        Next
    End Sub

    Public Sub FillCertificate(c As Object)
        ' Writes to the certificate given to init, not to the argument c. Nothing is written until
        ' init has received a certificate.
        If _cert Is Nothing Then Exit Sub
        For i As Integer = 0 To _props.Count - 1
            If TypeOf _edits(i) Is CheckEdit Then
                _props(i).SetValue(_cert, CType(_edits(i), CheckEdit).Checked, Nothing)
            Else
                _props(i).SetValue(_cert, _edits(i).Text, Nothing)
            End If
        Next
    End Sub

    Public Sub Close()
        _cert = Nothing
    End Sub
End Class
