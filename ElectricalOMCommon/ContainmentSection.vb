''' <summary>
''' Section of cable containment system such as trunking, cable tray, pipes etc that has a number of levels and accept cables (elements)
''' </summary>
<Serializable>
Public Class ContainmentSection
    ''' <summary>
    ''' Section name
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Name As String
    ''' <summary>
    ''' guid for internal use
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property ID As String
    ''' <summary>
    ''' number of levels in the section
    ''' </summary>
    ''' <value>integer</value>
    ''' <returns>integer</returns>
    ''' <remarks></remarks>
    Public Property Levels As Integer 'number of cable layers
    ''' <summary>
    ''' the allowance of the containment to accept cables in long term (20% for trays, ducts etc and 10% for pipes)
    ''' </summary>
    ''' <value>Double in percent (i.e. 10.0 for 10%)</value>
    ''' <returns>Double in percent (i.e. 10.0 for 10%)</returns>
    ''' <remarks></remarks>
    Public Property PercentAllowance As Double
    ''' <summary>
    ''' the lengh of the section in meters
    ''' </summary>
    ''' <value>Double</value>
    ''' <returns>Double</returns>
    ''' <remarks></remarks>
    Public Property Length As Double
    ''' <summary>
    ''' list of elements (cable, services, circuits etc) in the section
    ''' </summary>
    ''' <remarks></remarks>
    Public Elements As New List(Of ContainmentElement)
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Elements is a field, not a property, so the reflection copy skips it. Each element is cloned
    ''' into the new section's own list instead.
    ''' </summary>
    Public Function Clone(Optional ByVal keepID As Boolean = False) As ContainmentSection
        Dim newclone As New ContainmentSection()
        For Each p In Me.GetType().GetProperties()
            If p.CanRead AndAlso p.CanWrite Then
                newclone.GetType().GetProperty(p.Name).SetValue(newclone, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' keepID True keeps this ID and passes the flag to the element clones. False gives a new
        ' ID here and in every element.
        If keepID = False Then
            newclone.ID = getGUID(False)
        End If

        'cloning elements
        For Each el In Elements
            newclone.Elements.Add(el.Clone(keepID))
        Next
        Return newclone
    End Function


End Class
