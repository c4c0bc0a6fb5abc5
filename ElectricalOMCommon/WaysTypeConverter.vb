Imports System.ComponentModel

''' <summary>
''' Lists the circuit-way counts a distribution board can take in its property grid; other
''' whole numbers may still be typed in.
''' </summary>
Public Class WaysTypeConverter
    Inherits StringConverter

    Private Shared ReadOnly Ways As String() = {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "12", "14", "16", "18", "20", "24", "28", "30", "32", "36", "40", "42", "48", "54", "60", "72", "84", "96"}

    Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
        Return False
    End Function

    Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(Ways)
    End Function
End Class
