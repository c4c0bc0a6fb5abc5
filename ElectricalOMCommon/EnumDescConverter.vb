' Converts enum values to and from strings for property grids and other type-descriptor users,
' showing each member's DescriptionAttribute text in place of its name where one is set. ConvertTo
' maps a value to its field and reads the description; ConvertFrom reverses this by scanning the
' fields for matching text.
Imports System.ComponentModel
Imports System.Reflection
Public Class EnumDescConverter
    Inherits EnumConverter

    Private _enumType As Type

    Public Sub New(type As Type)
        MyBase.New(type)
        _enumType = type
    End Sub

    Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destType As Type) As Boolean
        Return destType Is GetType(String)
    End Function

    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destType As Type) As Object
        ' A null value returns the integer 0 rather than a string.
        If value Is Nothing Then
            Return 0
        End If

        Dim field As FieldInfo
        ' A value that names no defined member makes GetName return Nothing, so GetField throws
        ' and an empty string is returned.
        Try
            field = _enumType.GetField([Enum].GetName(_enumType, value))
        Catch ex As Exception
            Return ""
        End Try

        Dim descAttr = DirectCast(Attribute.GetCustomAttribute(field, GetType(DescriptionAttribute)), DescriptionAttribute)
        If descAttr IsNot Nothing Then
            Return descAttr.Description
        Else
            Return value.ToString()
        End If
    End Function

    Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, srcType As Type) As Boolean
        Return srcType Is GetType(String)
    End Function

    Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object) As Object
        ' Description text is matched first, so a description equal to another member's name
        ' resolves to the described member.
        For Each field As FieldInfo In _enumType.GetFields()
            Dim descAttr = DirectCast(Attribute.GetCustomAttribute(field, GetType(DescriptionAttribute)), DescriptionAttribute)
            If descAttr IsNot Nothing AndAlso DirectCast(value, String) = descAttr.Description Then
                Return [Enum].Parse(_enumType, field.Name)
            End If
        Next
        ' With no description matched, the text is parsed as a member name; Enum.Parse throws when
        ' it names none.
        Return [Enum].Parse(_enumType, DirectCast(value, String))
    End Function

End Class
