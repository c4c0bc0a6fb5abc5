Imports ElectricalOMCommon
Imports Xunit

''' <summary>The BS 7671 rating and voltage-drop tables of the 4D cables, as the calculation and the catalogue read them.</summary>
Public Class CableTablesJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A single-phase circuit on the catalogue's PVC flat twin and earth (6242Y type, table 4D5),
    ''' clipped direct (method C), recalculated: its rating and R1 are table 4D5's, 27 A and
    ''' 18 mV/A/m at 2.5 mm², 20 A and 29 mV/A/m at 1.5 mm², and its voltage drop follows them.
    ''' </summary>
    <Fact>
    Public Sub FlatTwinAndEarthTakesTable4D5()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                ' As the cable selection leaves it: the cable, method A1_8 (clipped direct) and its table key.
                circuit.cable_code = "EarthsureFlat+E/M/Cu"
                circuit._MethodCode = "A1_8"
                circuit.install_method_code = "1/8/1"
                circuit.s1 = 2.5
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.Equal(27, circuit.it)
                Assert.Equal(18 * circuit.length / 2000, circuit.R1, 9)
                Dim vd = circuit.VD_L1_CIRCUIT_REPORT
                Assert.True(vd > 0)

                circuit.s1 = 1.5
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.Equal(20, circuit.it)
                Assert.Equal(29 * circuit.length / 2000, circuit.R1, 9)
                Assert.Equal(vd * 29 / 18, circuit.VD_L1_CIRCUIT_REPORT, 6)
                Assert.Empty(texts)
            End Sub)
    End Sub

    ''' <summary>
    ''' Every cable of the catalogue the main window loads whose tables are 4D1, 4D2, 4D4, 4D5 or
    ''' ET4D5 finds both its rating (A) and its voltage-drop (B) table.
    ''' </summary>
    <Fact>
    Public Sub EveryCableOfThe4DTablesFindsBothItsTables()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                texts.AddRange(Answering(Of Form)(Sub() OpenProject(), Nothing))
                Dim loader = ProgramType("load_data_tables")
                Dim seen As New HashSet(Of String)
                For Each cable As Hashtable In Electrical2OMeditionFunctions.cables.Values
                    Dim a = CStr(cable("table_A"))
                    Dim code = System.Text.RegularExpressions.Regex.Match(If(a, ""), "^(ET)?4D[1245](?=A$)").Value
                    If code = "" Then Continue For
                    seen.Add(code)
                    Assert.True(Invoke(loader, "getTableOfCable", a) IsNot Nothing, CStr(cable("code")) & " " & a)
                    Assert.True(Invoke(loader, "getTableOfCable", CStr(cable("table_V"))) IsNot Nothing, CStr(cable("code")) & " " & CStr(cable("table_V")))
                Next
                Assert.Equal({"4D1", "4D2", "4D4", "4D5", "ET4D5"}, seen.OrderBy(Function(c) c).ToArray())
                Assert.Empty(texts)
            End Sub)
    End Sub

End Class
