' Gives the generic bus bar trunking system BusBarFeeder elements and a WaysContainer of CircuitOM
' as its container type. That container choice is the only thing that sets it apart from the
' sibling class that uses a plain Container. All constructors and GetObjectData delegate to the
' base, so any behaviour comes from the base class and the container type.
Imports DevExpress.XtraEditors
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.Actions

Imports VDFBaseConversions
Imports ElectricalOMModel
Imports ElectricalCommon
Imports PelmeRa.BaseDrivers
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports ElectricalOMSAudit

Namespace Layouts
    ''' <summary>
    ''' Marked Serializable and implementing ISerializable, so the formatter calls GetObjectData to
    ''' save and the (info, context) constructor to load.
    ''' </summary>
    <Serializable()>
    Public Class _3PhBusBarTrunkingSystem
        Inherits BusBarTrunkingSystem(Of Elements.BusBarFeeder, WaysContainer(Of Primitives.CircuitOM))
        Implements System.Runtime.Serialization.ISerializable

        ''' <summary>
        ''' Stores exactly the base state. New fields need writing here after MyBase and reading
        ''' back in the matching constructor, or they vanish when the object is saved and reloaded.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
        End Sub

#Region " Constructors , Initializers , Destructors "
        ''' <summary>
        ''' Serialization Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            ' Rebuilds the object from the values the base GetObjectData put into info.
            MyBase.New(info, context)
        End Sub
#End Region

#Region " Constructors , Initializers , Destructors "
        ''' <summary>
        ''' Default Construstor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal cp As _3PhBusBarTrunkingSystem)
            ' Copies from cp with the base default handling, because no initialization method is
            ' supplied.
            MyBase.New(cp)
        End Sub

        ''' <summary>
        ''' Copy constructor
        ''' </summary>
        ''' <param name="cp"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal cp As _3PhBusBarTrunkingSystem, ByVal _initialization_method As InitializationMethod)
            ' Hands _initialization_method to the base untouched, so copy behaviour matches every
            ' other caller of the base copy constructor.
            MyBase.New(cp, _initialization_method)

        End Sub

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <param name="source_kind"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal source_kind As String)
            ' Passes source_kind through without validation; an empty or Nothing value is left to
            ' the base to handle.
            MyBase.New(source_kind)
        End Sub

#End Region

    End Class

End Namespace
