''' <summary>
''' Holds an engineer's details and role flags, and can copy itself, write itself to an XML element
''' and be rebuilt from one. All three work by reflection over public properties with both getter
''' and setter, and match XML attribute names to property names, so the read-only Guid and
''' SignatureImage are never copied or serialised.
''' </summary>
Public Class Engineer

  Public ReadOnly Property Guid As String

  Public Sub New()

  End Sub

  Public Sub New(d As Boolean, c As Boolean, t As Boolean, qs As Boolean)
    Me._IsDesigner = d
    Me._IsConstructor = c
    Me._IsTester = t
    Me._IsQualifiedSupervisor = qs
  End Sub

  ''' <summary>
  ''' Takes only the row's ID as Guid; no other column is copied.
  ''' </summary>
  Public Sub New(r As DataSetUKForms.EngineersRow)
    Me._Guid = r.ID
  End Sub

  Public Property Name As String

  Public Property Surname As String

  Public Property Qualification As String

  Public Property JobTitle As String

  Public Property AddressLine1 As String

  Public Property AddressLine2 As String

  Public Property AddressLine3 As String

  Public Property City As String

  Public Property PostCode As String

  Public Property County As String

  Public Property HomeTel As String

  Public Property MobileTel As String

  Public Property Email As String

  Public Property RegNo As String

  Public Property Organisation As String

  Private _signatureFile As String

  Public Property SignatureFile As String
    Get
      Return _signatureFile
    End Get
    Set(value As String)
      _signatureFile = value
    End Set
  End Property

  Public Property IsDesigner As Boolean

  Public Property IsConstructor As Boolean

  Public Property IsTester As Boolean

  Public Property IsQualifiedSupervisor As Boolean

  Public ReadOnly Property SignatureImage As Image
    Get
      ' A missing path or an unreadable image gives Nothing instead of an exception.
      If IO.File.Exists(SignatureFile) Then
        Try
          Return New Bitmap(SignatureFile)
        Catch ex As Exception
          Return Nothing
        End Try
      Else
        Return Nothing
      End If
    End Get
  End Property

  Public Function Clone() As Engineer
    Dim clonedObject = New Engineer
    For Each prop In Me.GetType.GetProperties
      If prop.CanRead AndAlso prop.CanWrite Then
        clonedObject.GetType.GetProperty(prop.Name).SetValue(clonedObject, prop.GetValue(Me))
      End If
    Next
    Return clonedObject
  End Function

  Public Function getXElement() As XElement
    Dim tempXElement As XElement = <Engineer></Engineer>
    For Each prop In Me.GetType.GetProperties
      ' Boolean flags are always written; unset strings are left out and stay Nothing when read
      ' back.
      If prop.CanRead AndAlso prop.CanWrite AndAlso prop.GetValue(Me) IsNot Nothing Then
        tempXElement.Add(New XAttribute(prop.Name, prop.GetValue(Me)))
      End If
    Next
    Return tempXElement
  End Function

  Public Shared Function getFromXElement(x As XElement) As Engineer
    Dim tempEngineer As New Engineer
    For Each att In x.Attributes
      Try
        ' An unknown attribute name gives Nothing here, so the next line throws and the attribute
        ' is skipped; values that cannot be converted are skipped the same way.
        Dim myProp = tempEngineer.GetType.GetProperty(att.Name.LocalName)
        Dim propType As Type = myProp.PropertyType
        Dim newVal As Object = CTypeDynamic(att.Value, propType)
        myProp.SetValue(tempEngineer, newVal)
      Catch ex As Exception
      End Try
    Next
    Return tempEngineer
  End Function

  Public Function getAddress() As String
    ' Nothing lines join as empty text, so AddressLine1 "A" with the others unset gives "A" and
    ' three newlines; City and PostCode are left out.
    Return "" + _AddressLine1 + vbNewLine + _AddressLine2 + vbNewLine + _AddressLine3 + vbNewLine
  End Function

End Class
