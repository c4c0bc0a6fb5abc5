' Checks that UKForms.NewCertificate turns the main screen's choice of standard and form into the
' right certificate class, type and category, and returns Nothing for a form it has no class for.
' Also checks that CertificateStatus moves a submission record from its error document to its
' success document, and that cloned certificates don't share their row lists. The constructor
' prepares the program's data folder before each test. The status documents are reached through
' the type itself, so the submission test removes its own records in Finally.
Imports ElectricalOMCommon
Imports WelneZo
Imports Xunit

''' <summary>Creating certificates from the main screen's choice, and the submission record.</summary>
Public Class CertificateJobTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    <Fact>
    Public Sub CreateGivesTheEditionAndDomesticCategoryOfTheChosenForm()
        ' The last argument picks the domestic variant; with the 2026 standard that gives the
        ' EIC_Domestic_26 category.
        Dim c As CertificateBase = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallation, True)
        Assert.IsType(Of ElectricalInstallationCertificate)(c)
        Assert.Equal(CertificateBase.EnumCertificateCategory.EIC_Domestic_26, c.Category)
        Assert.Equal(CertificateBase.EnumCertificateType.ElectricalInstallation, c.Type)
        ' The 2018 standard has no edition suffix here, and the non-domestic minor works form
        ' keeps the plain MinorWorks category.
        c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2018, CertificateBase.EnumCertificateType.MinorWork, False)
        Assert.IsType(Of MinorWorksCertificate)(c)
        Assert.Equal(CertificateBase.EnumCertificateCategory.MinorWorks, c.Category)
        c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2022, CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport, False)
        Assert.Equal(CertificateBase.EnumCertificateCategory.EICR_22, c.Category)
    End Sub

    <Fact>
    Public Sub CreateFireAlarmAndEmergencyLightingFollowTheChosenStandard()
        ' This overload takes a category rather than a type, and the type is derived from it: fire
        ' alarm verification gives FireDetection.
        Dim c As CertificateBase = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS5839_1_2025, CertificateBase.EnumCertificateCategory.FireAlarm_Verification, False)
        Assert.IsType(Of FireAlarm8_Verification)(c)
        Assert.Equal(CertificateBase.EnumCertificateType.FireDetection, c.Type)
        Assert.Equal(CertificateBase.EnumFireAlarmStandard.BS5839_1_2025, c.FireAlarmStandard)
        c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS_5256_1_2017, CertificateBase.EnumCertificateCategory.EmergencyLightingLarge, False)
        Assert.IsType(Of EmergencyLighting4_Large)(c)
        ' The 2017 emergency lighting standard must not set the 2025 flag.
        Assert.False(c.IsEmergencyLighting2025)
        ' A form the program has no certificate class for is refused, not made up.
        Assert.Null(UKForms.NewCertificate(CreateCertificate.EnumStandard.BS5266_1_2025, CertificateBase.EnumCertificateCategory.EmergencyLightingExisting, False))
    End Sub

    <Fact>
    Public Sub ResubmittedCertificateMovesFromFailedToSubmitted()
        ' A fresh id, so the queries below cannot match records left by other runs.
        Dim id As String = Guid.NewGuid().ToString("N")
        Try
            ' A non-Nothing first argument is the failure message, so the record is filed as
            ' failed.
            CertificateStatus.SetSubmission("relay refused", id, "EIC-1", "a.pdf", "body", "to@localhost")
            Assert.Single(CertificateStatus.doc_error.Root.Elements().Where(Function(x) CStr(x.Attribute("id")) = id))
            ' Passing Nothing as the failure message files the same id as submitted, which must
            ' also take it out of the error document.
            CertificateStatus.SetSubmission(Nothing, id, "EIC-1", "a.pdf", "body", "to@localhost")
            Assert.Empty(CertificateStatus.doc_error.Root.Elements().Where(Function(x) CStr(x.Attribute("id")) = id))
            Assert.Single(CertificateStatus.doc_success.Root.Elements().Where(Function(x) CStr(x.Attribute("id")) = id))
        Finally
            ' The cleanup also clears doc_non, so no record with this id remains in any of the
            ' three documents.
            For Each d In {CertificateStatus.doc_success, CertificateStatus.doc_error, CertificateStatus.doc_non}
                d.Root.Elements().Where(Function(x) CStr(x.Attribute("id")) = id).Remove()
            Next
        End Try
    End Sub

    ''' <summary>A copied solar PV or completion schedule certificate has its own rows: editing the copy's leaves the original's.</summary>
    <Fact>
    Public Sub CopiedCertificateKeepsItsOwnRows()
        Dim pv As New Solar_PV_System_Verification_Certificate
        pv.String_Array.Add(New Solar_PV_Array With {.No = "1"})
        ' Clone must copy both the list and its items: renaming the copy's first row and adding to
        ' the copy's list leave the original with its single row "1".
        Dim pvCopy = CType(pv.Clone(), Solar_PV_System_Verification_Certificate)
        pvCopy.String_Array(0).No = "2"
        pvCopy.String_Array.Add(New Solar_PV_Array)
        Assert.Equal("1", Assert.Single(pv.String_Array).No)
        Dim g3 As New BS7909_G3
        g3.Schedule_Array.Add(New BS7909_G3_Array)
        ' Clearing the copy's schedule list must leave the original's single row in place.
        CType(g3.Clone(), BS7909_G3).Schedule_Array.Clear()
        Assert.Single(g3.Schedule_Array)
    End Sub

End Class
