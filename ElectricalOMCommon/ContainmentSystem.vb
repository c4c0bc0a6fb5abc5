''' <summary>
''' Class that defines a cable containment system such as cable tray, trunking, pipes etc
''' </summary>
<Serializable>
Public Class ContainmentSystem
    Public Enum EnumContainmentSystemType
        Tray = 0
        Mesh = 1
        Ladder = 2
        Duct = 3
        Trunking = 4
    End Enum
    ''' <summary>
    ''' Name of containment system
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Name As String
    ''' <summary>
    ''' GUID for internal use
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property ID As String
    ''' <summary>
    ''' Type of containment system
    ''' </summary>
    ''' <value>EnumContainmentSystemType</value>
    ''' <returns>EnumContainmentSystemType</returns>
    ''' <remarks></remarks>
    Public Property Type As EnumContainmentSystemType
    ''' <summary>
    ''' List of containment sections for the system
    ''' </summary>
    ''' <remarks></remarks>
    Public Sections As New List(Of ContainmentSection)
    ''' <summary>
    ''' Properties are copied by reflection. Sections is a field, so it is skipped there and rebuilt
    ''' below from section clones into the clone's own empty list.
    ''' </summary>
    Public Function Clone(Optional ByVal keepID As Boolean = False) As ContainmentSystem
        Dim newclone As New ContainmentSystem()
        For Each p In Me.GetType().GetProperties()
            If p.CanRead AndAlso p.CanWrite Then
                newclone.GetType().GetProperty(p.Name).SetValue(newclone, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' Without keepID the clone gets a new ID. The same keepID is passed down, so sections and
        ' elements follow the same rule.
        If keepID = False Then
            newclone.ID = getGUID(False)
        End If

        'cloning sections
        For Each section In Sections
            newclone.Sections.Add(section.Clone(keepID))
        Next
        Return newclone
    End Function
End Class
