' Loads final circuit types from the configured XML file and keeps those whose Phase matches; a
' missing file gives an empty list.
Imports System.IO
Imports System.Xml.Linq
Imports System.Text.Json
Imports ElectricalOMCommon.Data.FinalCircuits

Public Class RevitEOMCommon

    Public Shared Function GetFinalCircuitTypesNoSpare(phase As Integer) As List(Of FinalCircuitType)
        Dim out As New List(Of FinalCircuitType)()
        ' Also switches the shared language to English for later callers.
        lang = "_en"
        If File.Exists(GlobalData.FileFinalCircuitTypes) Then
            Dim doc As XElement = XElement.Load(GlobalData.FileFinalCircuitTypes)
            For Each xe As XElement In doc.Elements()
                Dim fs As New FinalCircuitType(xe)
                If phase = fs.Phase Then out.Add(fs)
            Next
        End If
        Return out
    End Function
End Class
