Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Seriaization
Imports System.Runtime.Serialization
Imports VDF_CUSTOMOBJECTS

Namespace Layouts
<Serializable()> _
Public MustInherit Class BasicLayout(Of SourceType As {FeederOM, Class, New})
    Inherits BasicGroup(Of SourceType)
    Implements LayoutOM, ISerializable

    ''' <summary>
    ''' Callers using LayoutOM see this property as Untethered.
    ''' </summary>
    Public Property Untethered1 As Boolean Implements LayoutOM.Untethered


    ''' <summary>
    ''' Shadows the base method, but the formatter still reaches this one through ISerializable. It
    ''' writes only the base group's data.
    ''' </summary>
    Protected Shadows Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
        ' serialize base data

        MyBase.GetObjectData(info, context)
    End Sub

End Class
End Namespace
