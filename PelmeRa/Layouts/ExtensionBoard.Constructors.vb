' Declares the generic extension board and two variants. Its constructors forward to
' BaseExtensionBoard and then decide whether the board acts as an extension. The single-phase and
' three-phase variants only fix the container type.
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports MiviTro.Geometry

Namespace Layouts
    Partial Public Class ExtensionBoard(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of Elements.BasicFeeder(Of VDFTypes.ExtensionBoard, VDFTypes.PolyLine), ContainerType)
        Implements StandardExtensionBoardOM
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            ' Equal to Not SkipExtensionForImportSpeed read at construction, so a setting of True
            ' yields False; later changes to the setting do not reach boards already built.
            __acting_extension = If(ElectricalOMCommon.Functions.SkipExtensionForImportSpeed, False, True)
        End Sub
        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            __acting_extension = If(ElectricalOMCommon.Functions.SkipExtensionForImportSpeed, False, True)
        End Sub
        Public Sub New(cp As ExtensionBoard(Of ContainerType))
            MyBase.New(cp)
            ' Assigned after MyBase.New(cp), so a copy takes this flag from the current setting
            ' rather than from cp.
            __acting_extension = If(ElectricalOMCommon.Functions.SkipExtensionForImportSpeed, False, True)
        End Sub
#End Region
#Region "Overrides"

#End Region
    End Class

#Region "1Ph,3PhExtensionBoardClasses"
    Partial Public Class _1PhExtensionBoard
        Inherits ExtensionBoard(Of Container(Of CircuitOM))
#Region "Constructors"
#End Region
    End Class
    Partial Public Class _3PhExtensionBoard
        Inherits ExtensionBoard(Of WaysContainerST3(Of CircuitOM))
#Region "Constructors"
#End Region
    End Class
#End Region

End Namespace
