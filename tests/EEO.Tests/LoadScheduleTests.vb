Imports EEO
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports Xunit

''' <summary>
''' The load schedules of the energy-efficiency optimisation: the schedule editor, and the form that
''' gives a board's loads their schedules, run as the main window would open them.
''' </summary>
Public Class LoadScheduleTests

    Shared Sub New()
        ProgramData.Prepare()
    End Sub

    ' The user adds a schedule, names it and lowers March to 80%; OK stores it with the others.
    <Fact>
    Public Sub EditorAddsANamedScheduleAndStoresItsMonths()
        Ui.Run(
            Sub()
                Dim editor As New EditSchedules
                editor.Show()
                Application.DoEvents()
                Dim before As Integer = Schedule.LoadAll().Count

                ButtonOf(editor, "New").PerformClick()
                editor.Controls.OfType(Of TextBox)().Single().Text = "Office hours"
                MonthBoxes(editor)(2).Value = 80
                ButtonOf(editor, "OK").PerformClick()

                Assert.Equal(DialogResult.OK, editor.DialogResult)
                Dim stored = Schedule.LoadAll()
                Assert.Equal(before + 1, stored.Count)
                Dim s As Schedule = stored.Last()
                Assert.Equal("Office hours", s.Name)
                Assert.Equal(80.0, s.Percentage(3))
                Assert.Equal(100.0, s.Percentage(4))
                Assert.Equal(s.Guid, editor.Selected.Guid)
            End Sub)
    End Sub

    ' A board's loads are listed; the user picks a stored schedule for the selected load, which then
    ' shows its schedule, drawn month by month, and takes the off-peak tick.
    <Fact>
    Public Sub LoadsOfABoardGetAScheduleAndShowIt()
        Ui.Run(
            Sub()
                Dim winter As Schedule = Schedule.Create("Winter heating")
                winter.Percentage(1) = 100
                winter.Percentage(7) = 0
                Dim all = Schedule.LoadAll()
                all.Add(winter)
                Schedule.SaveAll(all)

                ' The main program loads the cable catalogue at start; a new circuit names cable 0.
                If Not Electrical2OMeditionFunctions.cables.ContainsKey(0) Then
                    Electrical2OMeditionFunctions.cables(0) = New Hashtable From {{"short_description", "2C+E 2.5mm²"}, {"code", "TWINPVC70/M/Cu"}}
                End If

                Dim board As New db With {.Name = "DB_1", .Text = "DB1"}
                Dim heater As New element With {.Name = "ELEMENT_1", .Text = "Heaters"}
                Dim lights As New element With {.Name = "ELEMENT_2", .Text = "Lights"}
                Dim subBoard As New db With {.Name = "DB_2", .Text = "DB2"}
                board.Nodes.Add(heater)
                board.Nodes.Add(lights)
                board.Nodes.Add(subBoard)
                Dim main As New TestMain
                main.MultiThreadDbs.Add(board)
                Functions._GlobalData = New GlobalData(New TestMainForm With {.ActiveMain = main})

                Dim form As New LoadSchedules
                form.Show()
                Application.DoEvents()

                Dim loads = Find(Of ListBox)(form, "ListBox1")
                Assert.Equal(New Object() {heater, lights}, loads.Items.Cast(Of Object)().ToArray())

                loads.SelectedItem = heater
                OnForm(Of EditSchedules)(
                    Sub(editor)
                        Dim list = editor.Controls.OfType(Of ListBox)().Single()
                        list.SelectedItem = list.Items.Cast(Of Schedule)().First(Function(s) s.Guid = winter.Guid)
                        ButtonOf(editor, "OK").PerformClick()
                    End Sub)
                Find(Of Button)(form, "ButtonSelect").PerformClick()

                Assert.Equal(winter.Guid, heater.EEO_Schedule_Guid)
                Assert.Null(lights.EEO_Schedule_Guid)
                Assert.Equal("Winter heating", Find(Of TextBox)(form, "TextBox1").Text)

                ' Selecting the load again draws its schedule: one point a month, 10% a unit.
                loads.SelectedItem = lights
                loads.SelectedItem = heater
                Dim doc As vdDocument = Find(Of MiviTro.Professional.Control.MiviTroBaseControl)(form, "BC").ActiveDocument
                Dim line As vdPolyline = doc.Model.Entities.OfType(Of vdPolyline)().Single()
                Assert.Equal(12, line.VertexList.Count)
                Assert.Equal(10.0, line.VertexList(0).y, 6)
                Assert.Equal(0.0, line.VertexList(6).y, 6)

                Find(Of CheckBox)(form, "CheckBox1").Checked = True
                Assert.True(heater.EEO_off_peak)
                Assert.False(lights.EEO_off_peak)
            End Sub)
    End Sub

    ' A chromosome kept into the next epoch is normalised again and keeps its cost, 1 as the
    ' maximum, rather than adding the new cost to the old.
    <Fact>
    Public Sub ASurvivorKeepsItsNormalisedCostInTheNextEpoch()
        Dim scenario As New EEOScenario("", Nothing, 1, 1, "", 1, 0, 0)
        Dim survivor As New Chromosome(New List(Of Gene))
        survivor.RunCost(EEOScenario.Objective.MinCapital) = Enumerable.Range(1, 12).ToDictionary(Function(m) m, Function(m) 10.0)
        Dim hidden = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        GetType(EEOScenario).GetField("_objectives", hidden).SetValue(scenario, New List(Of EEOScenario.Objective) From {EEOScenario.Objective.MinCapital})
        CType(GetType(EEOScenario).GetField("_epocs", hidden).GetValue(scenario), Dictionary(Of Integer, List(Of Chromosome))).Add(0, New List(Of Chromosome) From {survivor})

        scenario.NormiliseCosts()
        scenario.NormiliseCosts()

        Assert.Equal(1.0, survivor.CompareCost)
    End Sub

End Class
