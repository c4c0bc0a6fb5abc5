' Builds display text for a board's panel-detail and bill-of-quantities columns from an
' ElectricalOMCommon.db instance. TxtPanel chooses a field by EnumPanelDetails value, and TxtBoQ
' matches a column name string. Both return an empty string for unhandled cases. TxtBoQ also reads
' the form's panel combo box selection.
Imports ElectricalOMCommon

Imports System.Windows.Forms

Imports Microsoft.Win32

Partial Public Class CablesScheduleDwg
    Inherits System.Windows.Forms.Form

    Public Function TxtPanel(db As ElectricalOMCommon.db, ByVal i As EnumPanelDetails) As String

        If i = EnumPanelDetails.BoardRating Then

            Return db.BoardRating

        ElseIf i = EnumPanelDetails.FaultRatingKA Then

            Return db.BoardFaultLevel

        ElseIf i = EnumPanelDetails.IPRating Then

            Return db.IPRating

        ElseIf i = EnumPanelDetails.Phase Then

            Return db.RVT_PhaseVoltage()

        ElseIf i = EnumPanelDetails.SupplyFrom Then

            Return db.SupplyFrom

        ElseIf i = EnumPanelDetails.Reference Then

            Return db.Description


        ElseIf i = EnumPanelDetails.Location Then

            Return db.PremisesSettings.PremisesTypeDescription

        ElseIf i = EnumPanelDetails.Type Then

            Return db.kind_description

        ElseIf i = EnumPanelDetails.Ways Then

            ' Item throws if the dictionary has no "Total" key.
            Return db.getWaySpareSpaceDetails.Item("Total")

        ElseIf i = EnumPanelDetails.Spare_Space_Details Then

            Dim getWaySpareSpaceDetails As Dictionary(Of String, String) = db.getWaySpareSpaceDetails

            ' Switchboards show only the spare count; other boards also show empty ways, e.g.
            ' "Spare: 2    Empty: 1".
            If db.isSwitchboard Then

                Return "Spare: " & getWaySpareSpaceDetails.Item("Spare")

            Else

                Return "Spare: " & getWaySpareSpaceDetails.Item("Spare") & "    Empty: " & getWaySpareSpaceDetails.Item("Empty")


            End If


        ElseIf i = EnumPanelDetails.IncomerSize Then

            ' The first enabled incomer type wins, in order: isolating switch, short-circuit
            ' device, earth device; with none enabled, control falls through to the empty string
            ' at the end.
            If db.use_isolating_switch Then

                Return db._isolating_switch_ampare & " A"

            ElseIf db.useIncomerSC Then

                Return (db.DeviceInIncomerSC).getIr(db.DeviceSettingsIncomer, False, False) & " A"

            ElseIf db.useIncomerEarth Then

                Return db.IncomerInn_RCD

            End If

        ElseIf i = EnumPanelDetails.Mounting Then

            Return db.Mounting


        ElseIf i = EnumPanelDetails.SpareLoad Then

            ' Boards with kind below 100 show the spare load percentage; others show "N/A".
            If db.kind < 100 Then

                Return db.SpareLoadPercentage


            Else

                Return "N/A"

            End If


        End If


        Return ""

    End Function
    Public Function TxtBoQ(i As String, d As ElectricalOMCommon.db) As String
        If i = getStringFromBoQColumn(EnumBoQColumn.BOQDevices) Then

            ' Passes True when the selected index is 0 or 1, and also when it is -1 with nothing
            ' selected.
            Return d.getBoQDevices(ComboBoxPanels.SelectedIndex <= 1)

        End If
        Return ""
    End Function


End Class
