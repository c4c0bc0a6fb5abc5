' An occupant that is never drawn. Each of its constructors, including the deserializing one, sets
' visibility to Invisible after the base constructor has run. Otherwise it behaves exactly like
' StandardOccupant.
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports PelmeRa.Layouts.Algo
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

<Serializable()>
Public Class SpareOccupant
    Inherits StandardOccupant
    Implements Runtime.Serialization.ISerializable

    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub


    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        ' Set after MyBase.New so that neither base defaults nor stored data can leave a
        ' deserialized spare visible.
        MyBase.visibility = vdFigure.VisibilityEnum.Invisible
    End Sub

    Sub New()
        MyBase.New()
        MyBase.visibility = vdFigure.VisibilityEnum.Invisible
    End Sub

    Sub New(kind As String)
        MyBase.New(kind)
        MyBase.visibility = vdFigure.VisibilityEnum.Invisible
    End Sub

    Sub New(_cp As StandardOccupant)
        MyBase.New(_cp)
        MyBase.visibility = vdFigure.VisibilityEnum.Invisible
    End Sub
End Class
