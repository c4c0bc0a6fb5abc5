' Clears the connections at one index and side of the internal feeder without raising events,
' reconnects its external device, then repositions the external devices.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        Public Sub _reset_all_connections_without_phase(index As UInt32, Optional side As FeederSide = FeederSide.One)
            Internal._reset_connections_suppress_event(index, side)

            Dim is_adequate = True
            ' Only a CustomFeeder is checked: its breadths for this side must have more entries
            ' than index, so any other feeder type always reconnects.
            If TypeOf Internal Is CustomFeeder Then is_adequate = DirectCast(Internal, CustomFeeder)._get_breadths(side).Length > index

            If is_adequate Then
                Internal._external_device_connection(index, Internal.ConnectionInternal(index, side), side)
            Else
                Console.WriteLine("stop")
            End If

            ' Runs whether or not the reconnection happened.
            Internal._reposition_external_devices(index, side)
        End Sub

#Disable Warning
    End Class
End Namespace
