' Opens an electrical installation condition report in the certificate editor with a board added
' directly to the certificate, then drives the test results page through its menu items and
' buttons. OpenWith builds the editor around the certificate and returns the results control once
' it has checked that the board is the one selected. Member reaches controls by name through
' reflection, trying a property first and then a field. One test converts a mixed board to single
' phase and back; the other reads the observations window from the idle loop.
Imports System.Reflection
Imports ElectricalOMCommon
Imports WelneZo
Imports Xunit

''' <summary>The schedule of test results' board items on a condition report opened in the editor.</summary>
<Collection("UKFormsDatabase")>
Public Class TestResultsBoardJobTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    ''' <summary>Opens a condition report holding the given board (added by hand) in the editor; gives its schedule of test results.</summary>
    Private Shared Function OpenWith(t As DBTest, c As CertificateBase) As DB_TestResults
        ' BoardMain supplies the main window members that the editor reaches when the certificate
        ' changes.
        Dim uk As New UKForms With {._main = New BoardMain}
        uk.GridControl1.DataSource = New List(Of CertificateBase)
        ' The board is added before the page control is built, so the page loads it.
        c.AddDBTest(t)
        Dim ctrl = CType(UKForms.GetCertificateControl(c), EICR_TabPages_26)
        Dim frm As New CertificateForm
        frm.Init(ctrl, c, uk)
        ' Checks identity, so the later clicks are known to act on t itself.
        Assert.Same(t, ctrl.DB_TestResults1.ComboboxDBs.SelectedItem)
        Return ctrl.DB_TestResults1
    End Function

    Private Shared Function NewReport() As CertificateBase
        Return UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport, False)
    End Function

    ''' <summary>A control or field of the program's that the program itself reaches.</summary>
    Private Shared Function Member(owner As Object, name As String) As Object
        ' Non-public flags are needed to reach the form's designer fields.
        Const all As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p = owner.GetType().GetProperty(name, all)
        If p IsNot Nothing Then Return p.GetValue(owner)
        ' If neither a property nor a field has the name, GetField returns Nothing and the call
        ' throws.
        Return owner.GetType().GetField(name, all).GetValue(owner)
    End Function

    <Fact>
    Public Sub BoardAddedByHandIsConvertedToSingleAndBackToThreePhase()
        Using db As New TempDatabase
            Dim c = NewReport()
            ' The board starts as three-phase, with one three-phase circuit and one single-phase
            ' circuit.
            Dim t As New DBTest(Nothing, c, False, 3)
            t.AddDBRow(New DBRow(Nothing, t, 3) With {.CircuitNo = "1.TP"})
            t.AddDBRow(New DBRow(Nothing, t, 1) With {.CircuitNo = "2.L1"})
            Dim results = OpenWith(t, c)

            CType(Member(results, "ConvertToSinglePhaseBoardToolStripMenuItem"), ToolStripItem).PerformClick()
            Assert.Equal(1, t.Phase)
            Assert.Equal("1", t.NoOfPhases)
            ' Conversion to single phase sets every circuit's phase as well as the board's.
            Assert.All(t.DBRows, Sub(r) Assert.Equal(1, r.Phase))

            CType(Member(results, "ConvertToThreePhaseBoardToolStripMenuItem"), ToolStripItem).PerformClick()
            Assert.Equal(3, t.Phase)
            ' Only the board's own phase values are checked after converting back.
            Assert.Equal("3", t.NoOfPhases)
        End Using
    End Sub

    <Fact>
    Public Sub ObservationsButtonShowsTheBoardsAndItsCircuitsObservations()
        Using db As New TempDatabase
            Dim c = NewReport()
            Dim t As New DBTest(Nothing, c, False, 1)
            t.Observations.Add(New DBObservation With {.Observation = "No label on the board", .ClassificationCode = "C3"})
            Dim row As New DBRow(Nothing, t, 1) With {.CircuitNo = "1.L1"}
            row.Observations.Add(New DBObservation With {.Observation = "Socket damaged", .ClassificationCode = "C2"})
            t.AddDBRow(row)
            Dim results = OpenWith(t, c)

            Dim shown As New List(Of String)
            ' The click returns only after the observations window closes, so the window is read
            ' and closed from Application.Idle, which is raised while its message loop waits.
            Dim idle As EventHandler =
                Sub(s, e)
                    ' The open forms are copied first, because closing a form changes the
                    ' collection being enumerated.
                    For Each f In Application.OpenForms.OfType(Of DBObservations)().Where(Function(x) x.Visible).ToList()
                        For Each o As DBObservation In CType(Member(f.Observations1, "GridControl1"), DevExpress.XtraGrid.GridControl).DataSource
                            shown.Add(o.Observation)
                        Next
                        f.Close()
                    Next
                End Sub
            AddHandler Application.Idle, idle
            Try
                CType(Member(results, "ButtonObservations"), ToolStripItem).PerformClick()
            Finally
                ' Removed in Finally so the handler cannot fire during later tests.
                RemoveHandler Application.Idle, idle
            End Try
            ' The board's own observation comes first, followed by its circuit's.
            Assert.Equal({"No label on the board", "Socket damaged"}, shown.ToArray())
        End Using
    End Sub

    ''' <summary>The main window with an empty project, as far as a certificate marked as changed reaches it.</summary>
    Public Class BoardMain
        Inherits EditorJobTests.TestMain
        Public isSave As String
    End Class

End Class
