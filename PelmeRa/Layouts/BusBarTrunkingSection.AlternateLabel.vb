Imports PelmeRa.Bases
Imports PelmeRa.Elements
Imports PelmeRa.Extensions
Imports PelmeRa.Groups
Imports PelmeRa.Orchestration
Imports PelmeRa.Primitives
Imports PelmeRa.ToVDF
Imports PelmeRa.Utilities
Imports PelmeRa.Validation
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

''' <typeparam name="SourceType">The data-type of the source cubicle</typeparam>
''' <typeparam name="ContainerType">The parent generic type</typeparam>

Partial Public Class BusBarTrunkingSection(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM), _ContainerPair}) _
    : Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType) : Implements BusBarTrunkingSectionOM

    ''' <summary>
    ''' Adds a label to the cubicle
    ''' </summary>
    Public Overridable Sub _apply_alternate_label(_label As String) Implements BusBarTrunkingSectionOM._apply_alternate_label

        Me._check_undo()


        Me.Internal._apply_alternate_label(_label)
    End Sub
    ''' <summary>
    ''' Hides the label using the layout
    ''' </summary>
    Public Overridable Sub _hide_alternate_label() Implements BusBarTrunkingSectionOM._hide_alternate_label

        Me._check_undo()

        Me.Internal._hide_alternate_label()
    End Sub

    ''' <summary>
    ''' Gets the dwg that provides the reference for style etc
    ''' Naturally, the document is provided from the parent
    ''' </summary>
    ''' <remarks>CALL NOTHING WILL WORK IF DOC IS NOT SET FIRST</remarks>
    Public Overrides Property Document() As MiviTro.Professional.vdObjects.vdDocument
        Get
            Return MyBase.Document
        End Get
        Set(ByVal value As MiviTro.Professional.vdObjects.vdDocument)
            ' The base document is set before the tap pairs are ensured, so Internal works against
            ' the new document.
            MyBase.Document = value

            ' Tap pairs are not ensured when the document is cleared or Internal does not exist
            ' yet.
            If value IsNot Nothing AndAlso Internal IsNot Nothing Then
                Internal._ensure_extra_tap_pairs()
            End If

        End Set

    End Property

End Class
''' <summary>
'''  A Din Rail connects to starts a configuration
''' </summary>
''' <typeparam name="ContainerType"></typeparam>

Partial Public Class DinRail(Of ContainerType As {BasicContainer(Of CircuitOM), New}) _
    : Inherits ExtendedSourceToGroup(Of Feeder, ContainerType)

    ''' <inheritdoc />
    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)


        MyBase.GetObjectData(info, context)

    End Sub

    ''' <summary>
    ''' Serialization constructor
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)

    End Sub

End Class


End Namespace
