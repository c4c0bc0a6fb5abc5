' Checks the inspection checklists that the UKFormsShares init routines fill, each reached by a
' short key through a shared table of delegates. The theory runs once per key, with the keys
' supplied by RoutineNames. Each run builds the list through Build twice, once with certificate
' numbering and once with schedule numbering, and checks the shape of the tree. The facts then
' check the numbering rules of particular forms. Build always starts from an empty list, so each
' check sees only what one routine adds.
Imports Xunit
Imports UKFormsShares

Public Class ChecklistTests

    ''' <summary>
    ''' Matches the init routines' shape: they fill the list passed by reference, take a flag that
    ''' picks certificate or schedule numbering, and take a reference object that the theory expects
    ''' on every row or on none.
    ''' </summary>
    Private Delegate Sub InitRoutine(ByRef items As List(Of InsepctionItemBase), certificate As Boolean, reference As Object)

    ''' <summary>
    ''' Each key also names a theory case, because RoutineNames reads these keys, so an entry added
    ''' here is tested without further change; a repeated key makes the initializer's Add throw when
    ''' the type is first used.
    ''' </summary>
    Private Shared ReadOnly Routines As New Dictionary(Of String, InitRoutine) From {
        {"EIC", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsEIC},
        {"EIC_Domestic", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsEIC_Domestic},
        {"SimplifiedEIC", AddressOf UKFormsShares.UKFormsShares.InitSimplifiedItemsEIC},
        {"EICR", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsEICR},
        {"EICR_22", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsEICR_22},
        {"EICR_26", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsEICR_26},
        {"EICR_Domestic", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsEICR_Domestic},
        {"EICR_Domestic_22", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsEICR_Domestic_22},
        {"EICR_Domestic_26", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsEICR_Domestic_26},
        {"ScheduleG1", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsScheduleG1},
        {"PV", AddressOf UKFormsShares.UKFormsShares.InitMaintainanceSchedulePV},
        {"FireAlarm_2025", AddressOf UKFormsShares.UKFormsShares.InitInspectionItemsFireAlarm_Inspection_2025},
        {"EL_Small", AddressOf UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingSmall},
        {"EL_Inspection", AddressOf UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingInspection},
        {"EL_Design", AddressOf UKFormsShares.UKFormsShares.InitDesignItems_EmergencyLightingLarge},
        {"EL_Installation", AddressOf UKFormsShares.UKFormsShares.InitInstallationItems_EmergencyLightingLarge},
        {"EL_Verification", AddressOf UKFormsShares.UKFormsShares.InitVerificationItems_EmergencyLightingLarge},
        {"EL_Design_2025", AddressOf UKFormsShares.UKFormsShares.InitDesignItems_EmergencyLightingLarge_2025},
        {"EL_Installation_2025", AddressOf UKFormsShares.UKFormsShares.InitInstallationItems_EmergencyLightingLarge_2025},
        {"EL_Verification_2025", AddressOf UKFormsShares.UKFormsShares.InitVerificationItems_EmergencyLightingLarge_2025},
        {"EL_Small_2025", AddressOf UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingSmall_2025},
        {"EL_Existing_2025", AddressOf UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingExisting_2025},
        {"EL_Inspection_2025", AddressOf UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingInspection_2025}
    }

    ''' <summary>
    ''' MemberData wants each case as an object array, so each key becomes a one-element row, giving
    ''' 23 cases for the 23 keys.
    ''' </summary>
    Public Shared Function RoutineNames() As IEnumerable(Of Object())
        Return Routines.Keys.Select(Function(k) New Object() {k})
    End Function

    ''' <summary>
    ''' An unknown name throws KeyNotFoundException at the lookup; reference defaults to Nothing for
    ''' the facts, which don't check ownership.
    ''' </summary>
    Private Shared Function Build(name As String, certificate As Boolean, Optional reference As Object = Nothing) As List(Of InsepctionItemBase)
        Dim l As New List(Of InsepctionItemBase)
        Routines(name)(l, certificate, reference)
        Return l
    End Function

    ' Every checklist the forms show is a tree in display order: each row is a distinct object,
    ' its heading is a category row that stands before it, and the form's owner is on every row.
    <Theory, MemberData(NameOf(RoutineNames))>
    Public Sub EveryChecklistIsAWellFormedTree(name As String)
        ' A fresh object, so the identity test below can only match a row that received this exact
        ' argument.
        Dim owner As New Object
        For Each certificate In {True, False}
            Dim l = Build(name, certificate, owner)
            Assert.NotEmpty(l)
            ' No row object may appear twice in one list.
            Assert.Equal(l.Count, l.Distinct().Count())
            ' Either the routine stores the owner on every row or it ignores it on every row; a
            ' mix of the two fails.
            Assert.True(l.All(Function(r) r.Ref Is owner) OrElse l.All(Function(r) r.Ref Is Nothing))
            For i = 0 To l.Count - 1
                Dim row = l(i)
                ' A row with an editable description may be blank; every other row needs text.
                Assert.True(row.DescriptionEditable OrElse Not String.IsNullOrEmpty(row.Description), $"{name} row {row.No} has no text")
                If row.Category IsNot Nothing Then
                    Assert.True(row.Category.IsCategoryItem, $"{name} row {row.No} hangs off a plain row")
                    ' The heading must come earlier in the list: a heading missing from the list
                    ' gives IndexOf -1, and a row that is its own heading gives i, and both fail.
                    Assert.InRange(l.IndexOf(row.Category), 0, i - 1)
                End If
            Next
        Next
    End Sub

    <Fact>
    Public Sub EicCertificateNumbersSectionsOneToFourteenAndScheduleLettersThem()
        Dim cert = Build("EIC", True)
        ' Top-level sections are category rows with no parent category.
        Dim sections = cert.Where(Function(r) r.IsCategoryItem AndAlso r.Category Is Nothing).Select(Function(r) r.No).ToList()
        Assert.Equal("1.0", sections.First())
        Assert.Equal("14.0", sections.Last())
        Assert.Contains(cert, Function(r) r.No = "3.1.1" AndAlso r.Category.No = "3.1")

        ' Schedule numbering uses letters, so the "1.0" section row must not appear.
        Dim schedule = Build("EIC", False)
        Assert.DoesNotContain(schedule, Function(r) r.No = "1.0")
        Assert.StartsWith("A", schedule.First().No)
    End Sub

    <Fact>
    Public Sub EicrChecklistsFollowTheirRegulationEdition()
        Dim eicr = Build("EICR", True).Select(Function(r) r.No).ToList()
        Dim eicr22 = Build("EICR_22", True).Select(Function(r) r.No).ToList()
        ' Numbers must be unique within each edition, and the two editions' sequences must differ
        ' in order, content or length.
        Assert.Equal(eicr.Count, eicr.Distinct().Count())
        Assert.Equal(eicr22.Count, eicr22.Distinct().Count())
        Assert.False(eicr.SequenceEqual(eicr22))
    End Sub

    <Fact>
    Public Sub EmergencyLighting2025RepeatedClausesArePaddedToStayUnique()
        Dim l = Build("EL_Verification_2025", True)
        ' TrimEnd groups the padded copies under one clause, keeping their padded numbers for the
        ' comparison.
        Dim clause12 = l.Where(Function(r) r.No.TrimEnd() = "Clause 12").Select(Function(r) r.No).ToList()
        ' The nth repeat of a clause carries n-1 trailing spaces, so four rows for clause 12 get
        ' zero to three spaces.
        Assert.Equal({"Clause 12", "Clause 12 ", "Clause 12  ", "Clause 12   "}, clause12)
        Assert.Equal(l.Count, l.Select(Function(r) r.No).Distinct().Count())
    End Sub

    <Fact>
    Public Sub EmergencyLightingCheckKeyJoinsRewordedChecks()
        ' One wording has a leading code and different words, yet both must give the same key,
        ' which lets the old and new checks be matched.
        Dim oldKey = UKFormsShares.UKFormsShares.EmergencyLightingCheckKey("D5 Each room (open area) and escape route has visible light from at least two emergency luminaires")
        Dim newKey = UKFormsShares.UKFormsShares.EmergencyLightingCheckKey("Each room (open area) and escape route has illumination from at least two emergency luminaires")
        Assert.Equal(newKey, oldKey)
        ' The key is lower-cased with punctuation and spaces dropped: "b)Near exit" becomes
        ' "bnearexit".
        Assert.Equal("bnearexit", UKFormsShares.UKFormsShares.EmergencyLightingCheckKey("b)Near exit"))
        ' Nothing gives an empty key rather than an exception.
        Assert.Equal("", UKFormsShares.UKFormsShares.EmergencyLightingCheckKey(Nothing))
    End Sub

    <Fact>
    Public Sub PvScheduleHasOneSectionOfNumberedChecks()
        Dim l = Build("PV", True)
        Assert.Equal("1.0", l(0).No)
        Assert.True(l(0).IsCategoryItem)
        ' One section row comes first, and every later row hangs directly under it.
        Assert.All(l.Skip(1), Sub(r) Assert.Same(l(0), r.Category))
        ' With five rows the expected numbers are 1.1 to 1.4, since Range(1, Count - 1) counts the
        ' rows after the heading.
        Assert.Equal(Enumerable.Range(1, l.Count - 1).Select(Function(n) "1." & n), l.Skip(1).Select(Function(r) r.No))
    End Sub

    <Fact>
    Public Sub FireAlarm2025CoversSectionsElevenToSeventeen()
        Dim l = Build("FireAlarm_2025", True)
        ' Rows with no category are the top-level sections, and there must be exactly these seven,
        ' in this order.
        Dim tops = l.Where(Function(r) r.Category Is Nothing).Select(Function(r) r.No).ToList()
        Assert.Equal({"11.0", "12.0", "13.0", "14.0", "15.0", "16.0", "17.0"}, tops)
    End Sub
End Class
