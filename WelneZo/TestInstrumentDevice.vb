''' <summary>
''' Describes a test instrument: what it is, which tests it is used for, and its calibration
''' details. It copies itself and round-trips through an XML element by reflection over public
''' properties with both getter and setter. So the computed CalibrationExpirationDate is never
''' stored and is always recalculated.
''' </summary>
Public Class TestInstrumentDevice
  Public Property Manufacturer As String

  Public Property Model As String

  Public Property SerialNo As String

  Public Property AssetNo As String

  Public Property UseForRCD As Boolean

  Public Property UseForZs As Boolean

  Public Property UseForEarthingElectrode As Boolean

  Public Property UseForInsulation As Boolean

  Public Property UseForContinuity As Boolean

  Public Property IsMultiFunction As Boolean

  Public Property CalibrationCompanyName As String

  Public Property CalibrationCompanyAddress As String

  Public Property CalibrationCompanyTel As String

  Public Property CalibrationCertificate As String

  Public Property CalibratedDate As Date = Today

  Public ReadOnly Property CalibrationExpirationDate As String
    Get
      ' Adds MonthsForCalibration months to CalibratedDate and returns short-date text in the
      ' current culture; with the defaults, this is one year after today.
      Return DateAdd(DateInterval.Month, _MonthsForCalibration, CalibratedDate).ToShortDateString()
    End Get
  End Property

  Public Property MonthsForCalibration As Integer = 12

  Public Function Clone() As TestInstrumentDevice
    Dim clonedObject = New TestInstrumentDevice
    For Each prop In Me.GetType.GetProperties
      If prop.CanRead AndAlso prop.CanWrite Then
        ' Reference values are shared with the copy, but every such property here is an immutable
        ' String.
        clonedObject.GetType.GetProperty(prop.Name).SetValue(clonedObject, prop.GetValue(Me))
      End If
    Next
    Return clonedObject
  End Function


  Public Function getXElement() As XElement
    Dim tempXElement As XElement = <TestInstrumentDevice></TestInstrumentDevice>
    For Each prop In Me.GetType.GetProperties
      ' Booleans, the Integer and the Date are always written; only unset strings are left out.
      If prop.CanRead AndAlso prop.CanWrite AndAlso prop.GetValue(Me) IsNot Nothing Then
        tempXElement.Add(New XAttribute(prop.Name, prop.GetValue(Me)))
      End If
    Next
    Return tempXElement
  End Function

  Public Shared Function getFromXElement(x As XElement) As TestInstrumentDevice
    Dim tempTestInstrumentDevice As New TestInstrumentDevice
    For Each att In x.Attributes
      Try
        ' Unknown attribute names and values that cannot be converted throw and are skipped, so
        ' the constructor defaults stay in place.
        Dim myProp = tempTestInstrumentDevice.GetType.GetProperty(att.Name.LocalName)
        Dim propType As Type = myProp.PropertyType
        Dim newVal As Object = CTypeDynamic(att.Value, propType)
        myProp.SetValue(tempTestInstrumentDevice, newVal)
      Catch ex As Exception
      End Try
    Next
    Return tempTestInstrumentDevice
  End Function


End Class
