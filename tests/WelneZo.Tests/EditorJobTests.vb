Imports ElectricalOMCommon
Imports WelneZo
Imports Xunit

''' <summary>A certificate opened in the editor, as the main screen's Load does.</summary>
<Collection("UKFormsDatabase")>
Public Class EditorJobTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    <Fact>
    Public Sub ConditionReportOpensInTheEditorAndKeepsItsObservationChoices()
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c = CType(UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport, False), ElectricalInstallationConditionReport)
            c.ObservationsSorting = 2
            c.ExcludeObservationsFromReport = True
            Dim ctrl = CType(UKForms.GetCertificateControl(c), EICR_TabPages_26)
            Dim frm As New CertificateForm
            frm.Init(ctrl, c, uk)

            ' Saving writes the page's choices back: they are the ones the page was opened with.
            ctrl.FillAll()
            Assert.True(c.ExcludeObservationsFromReport)
            Assert.Equal(2, c.ObservationsSorting)
        End Using
    End Sub

    Public Shared ReadOnly Property Families As IEnumerable(Of Object())
        Get
            Return {
                New Object() {CreateCertificate.EnumStandard.BS7671_2018, CInt(CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport)},
                New Object() {CreateCertificate.EnumStandard.BS7671_2022, CInt(CertificateBase.EnumCertificateType.ElectricalInstallation)},
                New Object() {CreateCertificate.EnumStandard.BS7671_2026, CInt(CertificateBase.EnumCertificateType.MinorWork)},
                New Object() {CreateCertificate.EnumStandard.BS5839_1_2017, CInt(CertificateBase.EnumCertificateCategory.FireAlarm_Inspection)},
                New Object() {CreateCertificate.EnumStandard.BS5839_1_2017, CInt(CertificateBase.EnumCertificateCategory.FireAlarm_DeviceList)},
                New Object() {CreateCertificate.EnumStandard.BS5839_6_2019, CInt(CertificateBase.EnumCertificateCategory.FireAlarm_Dwelling)},
                New Object() {CreateCertificate.EnumStandard.BS_5256_1_2017, CInt(CertificateBase.EnumCertificateCategory.EmergencyLightingSmall)},
                New Object() {CreateCertificate.EnumStandard.BS_5256_1_2017, CInt(CertificateBase.EnumCertificateCategory.EmergencyLightingLarge)}}
        End Get
    End Property

    ''' <summary>Each family of created certificate opens in the editor and is saved from it.</summary>
    <Theory, MemberData(NameOf(Families))>
    Public Sub CreatedCertificateOpensInTheEditorAndSaves(standard As CreateCertificate.EnumStandard, tag As Integer)
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c = UKForms.NewCertificate(standard, tag, False)
            c.CertificateDescription = "Job 17"
            Dim frm As New CertificateForm
            frm.Init(UKForms.GetCertificateControl(c), c, uk)
            frm.FillAll()
            Assert.Equal("Job 17", c.CertificateDescription)
        End Using
    End Sub

    ''' <summary>Certificates of a project that the create dialog does not offer open the same way.</summary>
    <Fact>
    Public Sub SolarPVAndBS7909CertificatesOpenInTheEditor()
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            For Each c As CertificateBase In {New Solar_PV_System_Verification_Certificate, New BS7909_6kVA, New BS7909_G3}
                Dim frm As New CertificateForm
                frm.Init(UKForms.GetCertificateControl(c), c, uk)
                frm.FillAll()
            Next
        End Using
    End Sub

    ''' <summary>Stands in for the main window with an empty project: no boards.</summary>
    Public Class TestMain
        Public Function getAllDBsForUKForms(ByRef map As Dictionary(Of String, element)) As List(Of db)
            Return New List(Of db)
        End Function
    End Class

End Class
