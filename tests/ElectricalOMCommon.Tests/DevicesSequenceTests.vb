Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The sequence of operation as the manual selectivity study opens it: the devices from the
''' selected one upward, each with its fault, timed on its curve, numbered in the order they trip
''' and with the grading margin to the first one.
''' </summary>
Public Class DevicesSequenceTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    <Fact>
    Public Sub DownstreamFuseOperatesFirstWithAPositiveMargin()
        ProgramData.StartHost()
        Dim fuses = ProtectiveDeviceTests.LoadFuses()
        ProjectData.InitDeviceManufacture(fuses(32).DeviceFamelyParent.DeviceType.DeviceFamelyManufacure)

        ' A study of an LV supply, a 100 A fuse and a 32 A fuse below it; the 32 A one is selected.
        Dim study As New SelectivityStudy With {.SelectivityItems = New List(Of SelectivityItem) From {SelectivityItemGrid.getDefault(SelectivityItemGrid.EnumGridType.LVSupply)}}
        For Each rating In {100.0, 32.0}
            Dim item = CType(SelectivityItemDevice.getDefault(False), SelectivityItemDevice)
            item.DeviceId = fuses(rating).Id
            item.Fault = 300
            study.SelectivityItems.Add(item)
        Next
        Dim devices = study.getObjectsList(study.SelectivityItems(2)).OfType(Of SelectivityItemDevice)().Reverse().ToList()

        Using diagram As New DevicesSequence With {.SelectivityDevices = devices}
            diagram.Show()
            Dim rows = FormDriver.Find(Of DataGridView)(diagram, "DataGridView1").Rows.Cast(Of DataGridViewRow)().ToList()
            Assert.Equal(devices, rows.Select(Function(r) CType(r.Cells(0).Value, SelectivityItemDevice)))
            Assert.Equal({"(2) Device LV", "(1) Device LV"}, rows.Select(Function(r) CStr(r.Cells(1).Value)))
            Assert.Equal({"1", "2"}, rows.Select(Function(r) CStr(r.Cells(9).Value)))
            Assert.Equal(0.3, CDbl(rows(0).Cells(4).Value))
            ' The 32 A fuse (row 0) trips first; the 100 A fuse's earliest time at 300 A is well after its latest.
            Assert.True(CDbl(rows(1).Cells(7).Value) > 1)
            Assert.Equal(CDbl(rows(1).Cells(5).Value) - CDbl(rows(0).Cells(6).Value), CDbl(rows(1).Cells(7).Value), 2)
        End Using
    End Sub

End Class
