Imports System.Runtime.CompilerServices

Partial Module Electrical2OMeditionImport

    ''' <summary>
    ''' The import reads the file's attributes by name as Attributes.Item("name"); the framework
    ''' names that lookup ItemOf, and its Item takes an index only.
    ''' </summary>
    <Extension>
    Private Function Item(attributes As System.Xml.XmlAttributeCollection, name As String) As System.Xml.XmlAttribute
        Return attributes.ItemOf(name)
    End Function

End Module
