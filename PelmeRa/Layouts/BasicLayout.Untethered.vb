' Adds to the generic layout base class a settable flag that fulfils the Untethered member of
' LayoutOM.
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Seriaization
Imports System.Runtime.Serialization
Imports VDF_CUSTOMOBJECTS

Namespace Layouts
Partial Public MustInherit Class BasicLayout(Of SourceType As {FeederOM, Class, New})
    Inherits BasicGroup(Of SourceType)
    Implements LayoutOM, ISerializable

    ''' <summary>
    ''' Auto-implemented, so it starts as False; callers reach it as Untethered through LayoutOM but
    ''' as Untethered1 on the class itself.
    ''' </summary>
    Public Property Untethered1 As Boolean Implements LayoutOM.Untethered

End Class
End Namespace
