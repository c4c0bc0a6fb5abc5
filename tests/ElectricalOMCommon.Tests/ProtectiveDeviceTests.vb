' Each test builds a small manufacturer catalogue as an XML literal, loads it with Manufacture and
' reaches its devices through DeviceTypesList, DeviceFamelyList and DeviceInList. The fuse tests
' share FuseCatalogue and LoadFuses, and the selector test saves that same catalogue to a
' temporary file and publishes it with PublishDevs.jv before opening pdselector2. The constructor
' runs ProgramData.Prepare before each test. The viewer and selector tests also call
' ProgramData.StartHost, so the program's global data has a main form object.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' Protective devices as the program loads them from a manufacturer's catalogue (Manufacture,
''' DeviceType, DeviceFamely, DeviceIn), their time-current curves and the discrimination check
''' between two of them.
''' </summary>
Public Class ProtectiveDeviceTests

    Public Sub New()
        ' xUnit builds a new instance for every Fact, so this runs before each test.
        ProgramData.Prepare()
    End Sub

    ''' <summary>A catalogue of two gG fuses, 32 A and 100 A, with their maximum curves.</summary>
    Friend Shared Function LoadFuses() As Dictionary(Of Double, DeviceIn)
        ' The method is Shared, so it prepares the data itself instead of relying on the
        ' constructor.
        ProgramData.Prepare()
        Dim m As New Manufacture(FuseCatalogue())
        ' The catalogue has one type and one family, so index 0 reaches every device; keying by
        ' Rating gives 32 and 100, and a repeated rating would make ToDictionary throw.
        Return m.DeviceTypesList(0).DeviceFamelyList(0).DeviceInList.ToDictionary(Function(d) d.Rating)
    End Function

    Private Shared Function FuseCatalogue() As XElement
        ' Turns an n-by-2 array into a CurveMax element with one P per row; the row {60, 1000}
        ' becomes x="60" y="1000".
        Dim curve = Function(pts As Double(,)) New XElement("CurveMax",
            Enumerable.Range(0, pts.GetLength(0)).Select(Function(i) New XElement("P", New XAttribute("x", pts(i, 0)), New XAttribute("y", pts(i, 1)))))
        ' Type holds the enum's integer value, which gives the family its fuse type.
        Dim x = <M Name="Test fuses" Version="1">
                    <T Id="TF" Name="Fuses" Type=<%= CInt(DeviceType.EnumDeviceInType.Fuse) %>>
                        <F Id="FG" Name="gG fuse" Compliance="BS 88-2" TrippingType="0">
                            <Devices>
                                <D Id="F32" Rating="32"><%= curve({{60, 1000}, {90, 100}, {150, 10}, {250, 1}, {400, 0.1}, {600, 0.01}}) %></D>
                                <D Id="F100" Rating="100"><%= curve({{200, 1000}, {300, 100}, {500, 10}, {800, 1}, {1300, 0.1}, {2000, 0.01}}) %></D>
                            </Devices>
                        </F>
                    </T>
                </M>
        Return x
    End Function

    <Fact>
    Public Sub FuseCurveIsTheCatalogueCurveAndItsMinimumIsEightyPercent()
        Dim fuse = LoadFuses()(32)
        Assert.Equal(DeviceType.EnumDeviceInType.Fuse, fuse.DeviceFamelyType)

        Dim maxCurve = fuse.CreateCurve(Nothing, False, 0, 1, False, 1, False, Nothing)
        Assert.Equal({60.0, 90, 150, 250, 400, 600}, maxCurve.Select(Function(p) p.x))
        ' The fifth point keeps the catalogue's 0.1, so the points come back in catalogue order.
        Assert.Equal(0.1, maxCurve(4).y)

        ' A fuse catalogued with a maximum curve only: the minimum is 80 % of its currents; two
        ' fuses in parallel double them.
        Dim minCurve = fuse.CreateCurve(Nothing, False, 0, 2, True, 1, False, Nothing)
        ' Each current is scaled by 0.8 and by the parallel count of 2: 60 becomes 96 and 600
        ' becomes 960. Rounding to six places absorbs floating-point error from the 0.8 factor.
        Assert.Equal({96.0, 144, 240, 400, 640, 960}, minCurve.Select(Function(p) Math.Round(p.x, 6)))
        Assert.Equal(maxCurve.Select(Function(p) p.y), minCurve.Select(Function(p) p.y))
    End Sub

    <Fact>
    Public Sub DiscriminationBetweenTwoFuses()
        Dim fuses = LoadFuses()
        ' Both curves get the same settings, so only the devices differ between them.
        Dim curveOf = Function(d As DeviceIn) New TimeAmparesCurve(d, Nothing, 0, 1, False, 1, Nothing, False)
        Dim small = curveOf(fuses(32)), large = curveOf(fuses(100))

        ' 100 A upstream of 32 A: the curves never meet.
        Dim ok = Discrimination.CheckDiscrimination(small, large, Discrimination.EnumDiscriminationType.TimeCurrent, 10000)
        Assert.Equal(Discrimination.DiscriminationResult.EnumDiscriminationResult.FullDiscrimination, ok.Result)

        ' The other way round the upstream fuse starts tripping below the downstream one.
        Dim bad = Discrimination.CheckDiscrimination(large, small, Discrimination.EnumDiscriminationType.TimeCurrent, 10000)
        Assert.Equal(Discrimination.DiscriminationResult.EnumDiscriminationResult.NoDiscrimination, bad.Result)
    End Sub

    <Fact>
    Public Sub RelayGivesItsEarthFaultIrWhenAskedForIt()
        Dim x = <M Name="Test relays" Version="1">
                    <T Id="TR" Name="Relays" Type=<%= CInt(DeviceType.EnumDeviceInType.Relay) %>>
                        <F Id="FR" Name="Relay" Compliance="IEC 60255" TrippingType="0">
                            <Devices><D Id="R1" Rating="1"><Settings><LCs/></Settings></D></Devices>
                        </F>
                    </T>
                </M>
        Dim relay = New Manufacture(x).DeviceTypesList(0).DeviceFamelyList(0).DeviceInList(0)
        ' An empty LCs list is enough to give the relay a selected setting of the relay kind.
        Dim s = CType(relay.Settings(0).Selected, DeviceIn.DeviceSettingRelay)
        s.Ir = 0.8
        s.IrEF = 0.2
        ' Ir and IrEF get different values, so a swap between the two reads would fail the test.
        Assert.Equal(0.8, relay.getIr(relay.Settings))
        Assert.Equal(0.2, relay.getIr(relay.Settings, True))
    End Sub

    <Fact>
    Public Sub ManualStudyDrawsNoGradingMarginDownToAnRcd()
        ProgramData.StartHost()
        Dim x = <M Name="Test RCDs" Version="1">
                    <T Id="TD" Name="RCDs" Type=<%= CInt(DeviceType.EnumDeviceInType.RCD) %>>
                        <F Id="FD" Name="RCD" Compliance="BS EN 61008" TrippingType="0">
                            <Devices><D Id="D40" Rating="40"/></Devices>
                        </F>
                    </T>
                </M>
        Dim rcd = New Manufacture(x).DeviceTypesList(0).DeviceFamelyList(0).DeviceInList(0)
        Using viewer As New PDViewer
            Dim cv = viewer.CurveViewer1
            cv.StandAlone = True
            viewer.initSchema("")
            Dim up As New SelectivityItemDevice With {.Parallel = 1, .Derating = 1, .VoltageStep = 1}
            ' The downstream device points to up as its upstream device for the grading margin.
            Dim down As New SelectivityItemDevice With {.Parallel = 1, .Derating = 1, .VoltageStep = 1, ._upstream_devise_for_GM = up}
            Dim fuse As New CurveViewer.CurveInstance(cv, LoadFuses()(100), CurveViewer.CurveInstance.EnumDeviceInOrigin.Overcurrent, up, Nothing, 0)
            Dim rcdCurve As New CurveViewer.CurveInstance(cv, rcd, CurveViewer.CurveInstance.EnumDeviceInOrigin.RCD, down, Nothing, 1)
            cv.ManualSelectivity = True
            cv.SelectedDeviceForGM = down
            ' The grading point is taken from the fuse's own maximum curve, so a margin could be
            ' drawn if the downstream device allowed one.
            cv.GMPoint = fuse.FigureMax.VertexList(2)
            Assert.Null(cv.getGrandingMargin())
        End Using
    End Sub

    <Fact>
    Public Sub RemovingADownstreamFamilysTableKeepsTheOtherFamilysTable()
        ' One upstream device with discrimination tables against two downstream families.
        Dim up As New DeviceFamelyXBinder(<F Id="UP"/>)
        Dim mcbs As New DeviceFamelyXBinder(<F Id="MCB"/>), fuses As New DeviceFamelyXBinder(<F Id="FUSE"/>)
        up.AddDiscriminationTable(mcbs, False, "D63")
        up.AddDiscriminationTable(fuses, False, "D63")

        ' Both tables share the device key "D63", so only the downstream family tells them apart.
        up.RemoveDiscriminationTable(fuses, "D63")
        Assert.Null(up.getDiscriminationTable(fuses, "D63"))
        Assert.NotNull(up.getDiscriminationTable(mcbs, "D63"))
    End Sub

    <Fact>
    Public Sub SelectorOffersThePublishedDevicesAndWarnsBelowTheDesignCurrent()
        ProgramData.StartHost()
        ' The catalogue published into the data folder the way the device editor publishes it.
        Dim source = IO.Path.Combine(IO.Path.GetTempPath(), "eom-catalogue-" & Guid.NewGuid().ToString("N") & ".xml")
        Call New XElement("Manufactures", FuseCatalogue()).Save(source)
        Assert.True(PublishDevs.jv({source, "_g"}))
        ' The selector later lists both ratings without this file, so it reads the published copy.
        IO.File.Delete(source)

        Using selector As New pdselector2 With {.Ib = 80}
            selector.Show()
            Dim ratings = CType(selector.Controls.Find("ListBox4", True)(0), ListBox)
            Dim ok = CType(selector.Controls.Find("OK_Button", True)(0), Button)
            ' One item per catalogued rating: 32 A and 100 A.
            Assert.Equal(2, ratings.Items.Count)

            ' 32 A is below the 80 A design current: the selector asks, and "No" keeps it open.
            ratings.SelectedIndex = 0
            Assert.Equal(32.0, selector.DeviceIn.Rating)
            Dim asked As String = Nothing
            Dim answer As EventHandler = Sub(s, e)
                                             ' The question box is found as another visible open
                                             ' form carrying the selector's caption.
                                             Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot selector AndAlso f.Visible AndAlso f.Text = selector.Text)
                                             If box Is Nothing Then Return
                                             asked = box.Text
                                             box.Close()
                                         End Sub
            ' PerformClick blocks in the question's modal loop; Idle fires inside that loop, which
            ' lets the handler close the box.
            AddHandler Application.Idle, answer
            Try
                ok.PerformClick()
            Finally
                ' The handler is removed even on failure, so later tests' windows are not closed
                ' by it.
                RemoveHandler Application.Idle, answer
            End Try
            Assert.NotNull(asked)
            ' Closing the question box leaves nothing selected, and the selector stays open.
            Assert.Null(selector.SelectedKey)

            ratings.SelectedIndex = 1
            ok.PerformClick()
            ' 100 A is not below the 80 A design current, so no question is asked, and the key is
            ' the device's Id.
            Assert.Equal("F100", selector.SelectedKey)
            Assert.Equal(100.0, selector.DeviceIn.Rating)
            Assert.Equal(DeviceType.EnumDeviceInType.Fuse, selector.DeviceIn.DeviceFamelyType)
        End Using
    End Sub

End Class
