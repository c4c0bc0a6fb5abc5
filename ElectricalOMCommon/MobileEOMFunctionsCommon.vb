' Imports mobile test XML into the certificate model and writes observations and limitations back
' out as XML. SetDBRowFromMobileEOMTest and SetDBTestFromMobileEOMTest pick or create a target
' object, fill it from the element's attributes and turn literal pass/fail words into tick or
' cross symbols. The row import then passes the same element to SetObservations and
' SetLimitations, which build child items and route them to a certificate, row, board test or
' supply node. The module-level flags AskToReplaceOrKeepSameDateRecords and ReplaceLast are shared
' across calls, so the keep-or-replace question for same-date rows is asked once and its answer is
' reused afterwards. ExportObservations and ExportLimitations always write the attributes that the
' import methods read without a presence check.
Imports ElectricalOMCommon.Tree

Public Module MobileEOMFunctionsCommon

    Public ExportResultsAsk As Boolean = False
    Public ExportResultsResult As DialogResult = Windows.Forms.DialogResult.No
    Public ExportResultsResultFromOpened As DialogResult = Windows.Forms.DialogResult.No

    Private cert As CertificateBase = Nothing
    ''' <summary>
    ''' Set to True the first time a same-date row is found in SetDBRowFromMobileEOMTest, so the
    ''' keep-or-replace prompt appears only once; it stays True, and the stored answer is reused for
    ''' every later match, until other code sets it back to False.
    ''' </summary>
    Public AskToReplaceOrKeepSameDateRecords As Boolean
    ''' <summary>
    ''' Holds the stored answer to the prompt: True means the user chose "No", so a same-date row is
    ''' overwritten instead of a new row being inserted.
    ''' </summary>
    Public ReplaceLast As Boolean


    ''' <summary>
    ''' Values 0 to 2 are single phases and values 3 to 6 are combinations of them.
    ''' </summary>
    Public Enum MobileEOMPhaseEnum
        L1 = 0
        L2 = 1
        L3 = 2
        L12 = 3
        L13 = 4
        L23 = 5
        L123 = 6
    End Enum

    ''' <summary>
    ''' Only the three single phases get their own colour; any combined value such as L12 or L123
    ''' falls to Case Else and gets White.
    ''' </summary>
    Public Function GetColorFromMobileEOMPhase(phase As MobileEOMPhaseEnum) As Color

        Select Case phase
            Case MobileEOMPhaseEnum.L1
                Return Color.Sienna
            Case MobileEOMPhaseEnum.L2
                Return Color.Black
            Case MobileEOMPhaseEnum.L3
                Return Color.Gray
            Case Else
                Return Color.White
        End Select

    End Function

    ''' <summary>
    ''' Because prop is ByRef, the caller's variable changes only when value is non-null and its
    ''' string form is non-empty, so a blank source keeps the existing value; for example, value ""
    ''' leaves prop alone, while value 0 gives "0" of length 1 and is assigned.
    ''' </summary>
    Public Sub CheckSetValue(ByRef prop As Object, value As Object)

        If value IsNot Nothing AndAlso value.ToString.Length > 0 Then
            prop = value
        End If

    End Sub

    Public Function getXElementItem(doc As XDocument, id As String, type As String) As XElement

        Return Nothing
    End Function

    ''' <summary>
    ''' Searches depth first in pre-order: it tests xx itself, then recurses into each child in
    ''' document order and returns the first match, so earlier branches win over later ones. AndAlso
    ''' means ID is read only on elements whose local name equals type, and such an element must
    ''' carry an ID attribute.
    ''' </summary>
    Public Function getXElement(xx As XElement, id As String, type As String) As XElement

        If xx.Name.LocalName = type AndAlso xx.Attribute("ID").Value = id Then
            Return xx
        End If

        For Each X1 In xx.Elements
            Dim x As XElement = getXElement(X1, id, type)
            If x IsNot Nothing Then
                Return x
            End If
        Next

        ' Reached only when neither xx nor any of its descendants matches.
        Return Nothing

    End Function

    ''' <summary>
    ''' Without givenDBTest, a fresh DBTest is inserted at index 0 of the board's list on every
    ''' call, so the newest test comes first; this happens before the Test_Ipf check, so the
    ''' inserted test stays in the list even when the function returns Nothing.
    ''' </summary>
    Public Function SetDBTestFromMobileEOMTest(el As db, x As XElement,
                                               Optional ByRef givenDBTest As DBTest = Nothing) As DBTest

        If givenDBTest Is Nothing Then
            If el.MobileEOM_DBTests Is Nothing Then
                el.MobileEOM_DBTests = New List(Of DBTest)
            End If
            el.MobileEOM_DBTests.Insert(0, New DBTest(el, Nothing, False, el.type))
        End If

        ' Test_Ipf marks the presence of board test data; once it is present, Test_Zs,
        ' Test_RCD_IDn and Test_notes are read without checks, so they must exist too.
        If x.Attribute("Test_Ipf") IsNot Nothing Then

            Dim dbTest As DBTest
            If givenDBTest Is Nothing Then
                ' Index 0 is the test inserted just above, because givenDBTest was Nothing.
                dbTest = el.MobileEOM_DBTests(0)
            Else
                dbTest = givenDBTest
            End If

            'DETAILS
            dbTest.Ipf = x.Attribute("Test_Ipf").Value
            dbTest.Zs = x.Attribute("Test_Zs").Value
            dbTest.RCD_5iDn = x.Attribute("Test_RCD_IDn").Value
            dbTest.RCD_iDn = x.Attribute("Test_RCD_IDn").Value
            dbTest.Details_Circuits_Vulnerable = x.Attribute("Test_notes").Value

            '----- Test equipment 
            If x.Attribute("Test_continuity") IsNot Nothing Then dbTest.Test_Continuity_Instrument = x.Attribute("Test_continuity").Value
            If x.Attribute("Test_loop") IsNot Nothing Then dbTest.Test_EarthFaultLoop_Instrument = x.Attribute("Test_loop").Value
            If x.Attribute("Test_electrode") IsNot Nothing Then dbTest.Test_ElectrodeResistance_Instrument = x.Attribute("Test_electrode").Value
            If x.Attribute("Test_rcd") IsNot Nothing Then dbTest.Test_RCD_Instrument = x.Attribute("Test_rcd").Value
            If x.Attribute("Test_multi") IsNot Nothing Then dbTest.Test_MultiFunctional_Instrument = x.Attribute("Test_multi").Value
            If x.Attribute("Test_insulation") IsNot Nothing Then dbTest.Test_InsulationResistance_Instrument = x.Attribute("Test_insulation").Value

            '---- engineer name
            If x.Attribute("Test_engineer") IsNot Nothing Then dbTest.Tested_by_name = x.Attribute("Test_engineer").Value
            If x.Attribute("Test_engineer_possition") IsNot Nothing Then dbTest.Tested_by_position = x.Attribute("Test_engineer_possition").Value


            '----- POLARITY
            If x.Attribute("Test_polarity") IsNot Nothing Then dbTest.Supply_Polarity = x.Attribute("Test_polarity").Value
            ' The exact, case-sensitive words "OK" and "FAIL" become tick and cross symbols, and
            ' any other text is kept as typed; the SPD and phase sequence blocks below follow the
            ' same rule.
            If dbTest.Supply_Polarity IsNot Nothing AndAlso dbTest.Supply_Polarity = "OK" Then
                dbTest.Supply_Polarity = TickSymbol()
            ElseIf dbTest.Supply_Polarity IsNot Nothing AndAlso dbTest.Supply_Polarity = "FAIL" Then
                dbTest.Supply_Polarity = XSymbol()
            End If

            '----- SPD
            If x.Attribute("Test_SPD_Details") IsNot Nothing Then dbTest.SpdDetails = x.Attribute("Test_SPD_Details").Value
            If x.Attribute("Test_SPD_Check") IsNot Nothing Then dbTest.SpdStatus = x.Attribute("Test_SPD_Check").Value
            If dbTest.SpdStatus IsNot Nothing AndAlso dbTest.SpdStatus = "OK" Then
                dbTest.SpdStatus = TickSymbol()
            ElseIf dbTest.SpdStatus IsNot Nothing AndAlso dbTest.SpdStatus = "FAIL" Then
                dbTest.SpdStatus = XSymbol()
            End If

            '----- PHASE SEQUENCE
            If x.Attribute("Test_phase_sequence") IsNot Nothing Then dbTest.Phase_Sequence = x.Attribute("Test_phase_sequence").Value
            If dbTest.Phase_Sequence IsNot Nothing AndAlso dbTest.Phase_Sequence = "OK" Then
                dbTest.Phase_Sequence = TickSymbol()
            ElseIf dbTest.Phase_Sequence IsNot Nothing AndAlso dbTest.Phase_Sequence = "FAIL" Then
                dbTest.Phase_Sequence = XSymbol()
            End If

            '----- DB Photo
            If x.Attribute("DBImageBase64") IsNot Nothing AndAlso x.Attribute("DBImageBase64").Value.Length > 0 Then
                dbTest._Attachment1 = New Attachment
                dbTest._Attachment1._Ref = dbTest
                dbTest._Attachment1.asq = x.Attribute("DBImageBase64").Value
                dbTest.ShowDBImages = True
            End If

            '----- DB Photo 2
            If x.Attribute("DBImage2Base64") IsNot Nothing AndAlso x.Attribute("DBImage2Base64").Value.Length > 0 Then
                dbTest._Attachment2 = New Attachment
                dbTest._Attachment2._Ref = dbTest
                dbTest._Attachment2.asq = x.Attribute("DBImage2Base64").Value
                dbTest.ShowDBImages = True
            End If

            Return dbTest
        Else
            Return Nothing
        End If

    End Function


    ''' <summary>
    ''' Chooses the row to fill (givenDBRow, the newest existing row, or a new row inserted at index
    ''' 0), copies the circuit test attributes into it, then hands the same element to
    ''' SetObservations and SetLimitations.
    ''' </summary>
    Public Sub SetDBRowFromMobileEOMTest(el As element, x As XElement,
                                         Optional originDB As DBTest = Nothing,
                                         Optional ByRef givenDBRow As DBRow = Nothing)

        If givenDBRow Is Nothing Then
            If el.MobileEOM_Test Is Nothing Then
                el.MobileEOM_Test = New List(Of DBRow)
            End If
        End If

        ' ring_r1 marks a circuit test; DateCreatedTest, DateModifiedTest, ring_r2, ring_rn, R1R2,
        ' R2, LL, LE, Zs, Polarity and RCD_Idn are then read without checks, plus RCD_5Idn when
        ' RCD2Values is set.
        If x.Attribute("ring_r1") IsNot Nothing Then

            Dim row As DBRow = Nothing
            Dim replaceRow As Boolean = False
            Dim targetRow As DBRow = Nothing
            If givenDBRow Is Nothing Then
                ' Only the newest row, at index 0, is compared. It counts as same-date when it
                ' came from a mobile import and its DateModifiedMobileEOM string equals the
                ' incoming DateModifiedTest exactly.
                If el.MobileEOM_Test.Count > 0 Then
                    row = el.MobileEOM_Test(0)
                    If row.ImportSource = DBRow.ImportSourceEnum.MobileEOM AndAlso row.DateModifiedMobileEOM = x.Attribute("DateModifiedTest").Value Then
                        ' The flag is raised before the dialog is shown, so later rows in the same
                        ' import skip the prompt and reuse ReplaceLast.
                        If Not AskToReplaceOrKeepSameDateRecords Then
                            AskToReplaceOrKeepSameDateRecords = True
                            Dim resAskToReplaceOrKeepSameDateRecords As DialogResult = MessageBox.Show("Testing and inspection records already exist for the date: " & row.DateModifiedMobileEOM & vbCrLf & vbCrLf & vbCrLf &
                                                                              "Choose to keep or replace: " & vbCrLf & vbCrLf _
                                                                              & """Yes"" Keep existing records and import a new set of records with the same testing date" & vbCrLf & vbCrLf & " or " & vbCrLf & vbCrLf _
                                                                              & """No"" Replace the existing records with the same date to avoid possible duplicates",
                                                 "Warning", MessageBoxButtons.YesNo,
                                                                              MessageBoxIcon.Warning)
                            ' "Yes" keeps existing records, so ReplaceLast becomes False and a new
                            ' row is added; "No" sets it to True and the matching row is
                            ' overwritten.
                            If resAskToReplaceOrKeepSameDateRecords = DialogResult.Yes Then
                                ReplaceLast = False
                            Else
                                ReplaceLast = True
                            End If
                        End If
                        replaceRow = ReplaceLast
                    End If
                End If
                ' Trace: row 0 has the same date and the stored answer is "No", so replaceRow is
                ' True and row 0 is refilled in place. With "Yes", a different date or an empty
                ' list, a new DBRow goes in at index 0 and becomes the target.
                If row IsNot Nothing AndAlso replaceRow <> False Then
                    targetRow = row
                Else
                    el.MobileEOM_Test.Insert(0, New DBRow(el, Nothing, el.type))
                    targetRow = el.MobileEOM_Test(0)
                End If
            Else
                targetRow = givenDBRow
            End If

            ' For example, a root Description "Shop" and Job_id "42" give "Shop 42". If only
            ' Job_id is present, += appends it to whatever the row already held.
            If x.Document IsNot Nothing AndAlso x.Document.Root IsNot Nothing Then
                If x.Document.Root.Attribute("Description") IsNot Nothing Then
                    targetRow.SubmitedDetails = x.Document.Root.Attribute("Description").Value
                End If
                If x.Document.Root.Attribute("Job_id") IsNot Nothing Then
                    targetRow.SubmitedDetails += " " & x.Document.Root.Attribute("Job_id").Value
                End If
            End If
            ' Stamping the source and the modified date makes this row eligible for same-date
            ' matching on the next import.
            targetRow.ImportSource = DBRow.ImportSourceEnum.MobileEOM
            targetRow.DateCreatedMobileEOM = x.Attribute("DateCreatedTest").Value
            targetRow.DateModifiedMobileEOM = x.Attribute("DateModifiedTest").Value

            '----- R1 R2 ring
            targetRow.RingR1 = x.Attribute("ring_r1").Value
            targetRow.RingR2 = x.Attribute("ring_r2").Value
            targetRow.RingRN = x.Attribute("ring_rn").Value

            '----- All R1 R2
            targetRow.ALL_R1R2 = x.Attribute("R1R2").Value

            '----- All R2
            targetRow.ALL_R2 = x.Attribute("R2").Value

            '----- Insulation
            targetRow.MOhms_LL = x.Attribute("LL").Value
            targetRow.MOhms_LE = x.Attribute("LE").Value

            '----- Zs
            targetRow.Zs = x.Attribute("Zs").Value

            '----- Polarity
            If CBool(x.Attribute("Polarity").Value) Then
                targetRow.Polarity = TickSymbol()
            Else
                targetRow.Polarity = ""
            End If

            '----- RCD 
            If Not GlobalData.RCD2Values Then
                targetRow.RCD_t_5IDn = x.Attribute("RCD_Idn").Value
                targetRow.RCD_t_IDn = x.Attribute("RCD_Idn").Value
            Else
                targetRow.RCD_t_5IDn = x.Attribute("RCD_5Idn").Value
                targetRow.RCD_t_IDn = x.Attribute("RCD_Idn").Value
            End If
            ' Row-level checks use "PASS" and "FAIL", unlike the "OK" of the board test. Other
            ' non-empty text is copied as is, and an empty value leaves the previous content.
            If x.Attribute("RCD_check") IsNot Nothing Then
                If x.Attribute("RCD_check").Value = "PASS" Then
                    targetRow.RCD_test = TickSymbol()
                ElseIf x.Attribute("RCD_check").Value = "FAIL" Then
                    targetRow.RCD_test = XSymbol()
                ElseIf x.Attribute("RCD_check").Value.ToString.Length > 0 Then
                    targetRow.RCD_test = x.Attribute("RCD_check").Value
                End If
            End If

            '----- Insulation Test V
            If x.Attribute("TestVolts") IsNot Nothing Then
                targetRow.InsulationVoltage = x.Attribute("TestVolts").Value
            End If

            '-----AFDD
            If x.Attribute("AFDD_check") IsNot Nothing Then
                If x.Attribute("AFDD_check").Value = "PASS" Then
                    targetRow.AFDD = TickSymbol()
                ElseIf x.Attribute("AFDD_check").Value = "FAIL" Then
                    targetRow.AFDD = XSymbol()
                ElseIf x.Attribute("AFDD_check").Value.ToString.Length > 0 Then
                    targetRow.AFDD = x.Attribute("AFDD_check").Value
                End If
            End If

            '----- Remarks
            If x.Attribute("Remarks") IsNot Nothing Then
                targetRow.Remarks = x.Attribute("Remarks").Value
            End If

            '---- Observations
            If replaceRow OrElse originDB IsNot Nothing Then
                If targetRow.Observations IsNot Nothing Then targetRow.Observations.Clear()
                If targetRow.Limitations IsNot Nothing Then targetRow.Limitations.Clear()
            End If
            ' targetRow is passed as r, which makes the row (or originDB) the destination in both
            ' routines whenever no givenDBRow was supplied.
            SetObservations(el, targetRow, x, originDB, givenDBRow)
            SetLimitations(el, targetRow, x, originDB, givenDBRow)
        End If
    End Sub

    ''' <summary>
    ''' Turns Nothing into an empty string and returns any other string unchanged, including "".
    ''' </summary>
    Public Function getValueForTest(s As String) As String

        If s Is Nothing Then
            Return ""
        Else
            Return s
        End If

    End Function

    ''' <summary>
    ''' Linear search over every row of every test, comparing by reference with Is. Returns the
    ''' first row whose element is el, or Nothing.
    ''' </summary>
    Public Function getDBRowElement(el As element, cert As CertificateBase) As DBRow

        For Each t In cert.DBTests
            For Each r In t.DBRows
                If r.element Is el Then
                    Return r
                End If
            Next
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' A main test is skipped unless it is the only test. For example, with two tests where the
    ''' main one holds Db, the result is Nothing, while with one test it is returned.
    ''' </summary>
    Public Function getDBTestDB(Db As db, cert As CertificateBase) As DBTest

        For Each t In cert.DBTests
            If Not t.IsMain OrElse cert.DBTests.Count = 1 Then
                If t.db Is Db Then
                    Return t
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Nothing or an empty list adds nothing, not even the parent element. Otherwise one existing
    ''' Observations child is reused, so repeated calls append to it rather than creating a second
    ''' parent.
    ''' </summary>
    Public Sub ExportObservations(os As List(Of DBObservation), x As XElement)

        If os IsNot Nothing AndAlso os.Count > 0 Then

            Dim xx As XElement
            If x.Element("Observations") Is Nothing Then
                'create the parent element
                xx = New XElement("Observations")
                x.Add(xx)
            Else
                xx = x.Element("Observations")
            End If


            For Each o In os
                Dim xo As New XElement("Observation")
                xx.Add(xo)
                xo.Add(New XAttribute("ID", o.ID))
                ' DateModified is today's date as a short date in the current culture, not a date
                ' stored on the observation; SetObservations later prefixes it to the description
                ' text.
                xo.Add(New XAttribute("DateModified", Today.ToShortDateString))
                xo.Add(New XAttribute("Code", o.ClassificationCode))
                ' Code, Description, DateModified, ImageBase64 and Comment are always written
                ' because SetObservations reads them without checking that they exist.
                xo.Add(New XAttribute("Description", If(o.ObservationWithComment Is Nothing, "", o.ObservationWithComment)))
                xo.Add(New XAttribute("Rectified", o.Rectified.ToString))
                ' Optional values are omitted when Nothing, and the import checks for each of them
                ' before reading.
                If o.RectifiedBy IsNot Nothing Then xo.Add(New XAttribute("RectifiedBy", o.RectifiedBy))
                If o.FixNotes IsNot Nothing Then xo.Add(New XAttribute("RectifiedNotes", o.FixNotes))
                xo.Add(New XAttribute("RectifiedCost", o.CostToFix))
                ' Written as a culture-dependent short date; SetObservations reads it back with
                ' DateTime.Parse and ignores any failure.
                xo.Add(New XAttribute("RectifiedDate", o.RectifiedDate.ToShortDateString))
                If o._InspectionRefItemNo IsNot Nothing Then xo.Add(New XAttribute("InspectionItemNo", o._InspectionRefItemNo))
                If o._InspectionRefDescr IsNot Nothing Then xo.Add(New XAttribute("InspectionItemDescription", o._InspectionRefDescr))
                ' Only the first two attachments are written, and the Comment comes from the first
                ' one.
                If o.AttachmentsCount > 0 Then
                    xo.Add(New XAttribute("ImageBase64", o.Attachments(0).asq))
                    xo.Add(New XAttribute("Comment", If(o.Attachments(0).Notes Is Nothing, "", o.Attachments(0).Notes)))
                    If o.AttachmentsCount > 1 Then
                        xo.Add(New XAttribute("Image2Base64", o.Attachments(1).asq))
                    End If
                Else
                    xo.Add(New XAttribute("ImageBase64", ""))
                    xo.Add(New XAttribute("Comment", ""))
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Mirrors ExportObservations, including reuse of an existing Limitations parent. Both date
    ''' attributes receive today's date, and ImageFile is always written empty.
    ''' </summary>
    Public Sub ExportLimitations(os As List(Of Limitation), x As XElement)

        If os IsNot Nothing AndAlso os.Count > 0 Then

            Dim xx As XElement

            If x.Element("Limitations") Is Nothing Then
                'create the parent element
                xx = New XElement("Limitations")
                x.Add(xx)
            Else
                xx = x.Element("Limitations")
            End If

            For Each o In os
                Dim xo As New XElement("Limitation")
                xx.Add(xo)
                xo.Add(New XAttribute("ID", o.ID))
                xo.Add(New XAttribute("DateModified", Today.ToShortDateString))
                xo.Add(New XAttribute("DateCreated", Today.ToShortDateString))
                ' Type, Description, DateModified and ImageBase64 are always present because
                ' SetLimitations reads them without checks.
                xo.Add(New XAttribute("Type", o.Type))
                xo.Add(New XAttribute("Description", If(o.asr Is Nothing, "", o.asr)))
                xo.Add(New XAttribute("ImageFile", ""))
                If o.AttachmentsCount > 0 Then
                    xo.Add(New XAttribute("ImageBase64", o.Attachments(0).asq))
                    xo.Add(New XAttribute("Comment", If(o.Attachments(0).Notes Is Nothing, "", o.Attachments(0).Notes)))
                    If o.AttachmentsCount > 1 Then
                        xo.Add(New XAttribute("Image2Base64", o.Attachments(1).asq))
                    End If
                Else
                    xo.Add(New XAttribute("ImageBase64", ""))
                    xo.Add(New XAttribute("Comment", ""))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds one DBObservation for each child of Observations, whatever the child's name. It sends
    ''' each to the first destination that applies: givenCert, givenDBRow, then r (or originDB when
    ''' one is given), then a supply node's MobileObservations. When none applies, the observation
    ''' is not stored.
    ''' </summary>
    Public Sub SetObservations(node As Tree.TreeNode, ByRef r As DBRow, x As XElement, Optional originDB As DBTest = Nothing, Optional givenDBRow As DBRow = Nothing, Optional givenCert As CertificateBase = Nothing)

        If x.Element("Observations") IsNot Nothing Then
            For Each o In x.Element("Observations").Elements
                Dim observation As New DBObservation
                observation._Ref = Nothing
                If o.Attribute("ID") IsNot Nothing Then
                    observation.ID = o.Attribute("ID").Value
                End If
                ' The stored text joins DateModified and Description with a space; for example,
                ' "D" and "Loose terminal" give "D Loose terminal".
                observation.Observation = o.Attribute("DateModified").Value & " " &
                            o.Attribute("Description").Value
                observation.ClassificationCode = o.Attribute("Code").Value
                Dim attachments As New List(Of Attachment)
                ' ImageBase64 must exist as an attribute. An empty value adds no photo, and a
                ' non-empty one becomes an included attachment whose description carries the
                ' observation text and code.
                If o.Attribute("ImageBase64").Value IsNot Nothing AndAlso o.Attribute("ImageBase64").Value.Length > 0 Then
                    Dim att As New Attachment
                    att.Description = observation.Observation & " (" & observation.ClassificationCode & ")"
                    att.Include = True
                    att.asq = o.Attribute("ImageBase64").Value
                    att.Notes = o.Attribute("Comment").Value
                    attachments.Add(att)
                End If
                ' The optional second photo is labelled as the rectification photo.
                If o.Attribute("Image2Base64") IsNot Nothing AndAlso o.Attribute("Image2Base64").Value.Length > 0 Then
                    Dim att As New Attachment
                    att.Description = "Rectification photo"
                    att.Include = True
                    att.asq = o.Attribute("Image2Base64").Value
                    att.Notes = "Rectification"
                    attachments.Add(att)
                End If
                ' Each optional field below keeps its default when the text cannot be converted,
                ' because the exception is swallowed.
                If o.Attribute("Rectified") IsNot Nothing Then
                    Try
                        observation.Rectified = CBool(o.Attribute("Rectified").Value)
                    Catch ex As Exception

                    End Try
                End If
                If o.Attribute("RectifiedBy") IsNot Nothing Then
                    observation.RectifiedBy = o.Attribute("RectifiedBy").Value
                End If
                If o.Attribute("RectifiedNotes") IsNot Nothing Then
                    observation.FixNotes = o.Attribute("RectifiedNotes").Value
                End If
                If o.Attribute("RectifiedCost") IsNot Nothing Then
                    Try
                        observation.CostToFix = CDbl(o.Attribute("RectifiedCost").Value)
                    Catch ex As Exception

                    End Try
                End If
                If o.Attribute("RectifiedDate") IsNot Nothing Then
                    Try
                        observation.RectifiedDate = DateTime.Parse(o.Attribute("RectifiedDate").Value)
                    Catch ex As Exception

                    End Try
                End If
                If o.Attribute("InspectionItemNo") IsNot Nothing AndAlso o.Attribute("InspectionItemNo").Value.Length > 0 Then
                    Try
                        observation._InspectionRefItemNo = o.Attribute("InspectionItemNo").Value
                    Catch ex As Exception

                    End Try
                End If
                If o.Attribute("InspectionItemDescription") IsNot Nothing AndAlso o.Attribute("InspectionItemDescription").Value.Length > 0 Then
                    Try
                        observation._InspectionRefDescr = o.Attribute("InspectionItemDescription").Value
                    Catch ex As Exception

                    End Try
                End If
                ' SetAttachments is called only when at least one photo was found.
                If attachments.Count > 0 Then observation.SetAttachments(attachments)
                If givenCert IsNot Nothing Then
                    observation._Ref = givenCert
                    givenCert.Observations.Add(observation)
                ElseIf givenDBRow IsNot Nothing Then
                    observation._Ref = givenDBRow
                    givenDBRow.Observations.Add(observation)
                ElseIf r IsNot Nothing Then
                    If originDB IsNot Nothing Then
                        originDB.Observations.Add(observation)
                    Else
                        r.Observations.Add(observation)
                    End If
                ElseIf TypeOf node Is supply Then
                    Dim sup As supply = node
                    ' The supply's list is created on first use so that the first observation for
                    ' that supply can be added.
                    If sup.MobileObservations Is Nothing Then
                        sup.MobileObservations = New List(Of DBObservation)
                    End If
                    sup.MobileObservations.Add(observation)
                End If

            Next
        End If

    End Sub


    ''' <summary>
    ''' Routes each Limitation the way SetObservations does, except that there is no certificate
    ''' destination.
    ''' </summary>
    Public Sub SetLimitations(node As Tree.TreeNode, ByRef r As DBRow, x As XElement, Optional originDB As DBTest = Nothing, Optional givenDBRow As DBRow = Nothing)

        If x.Element("Limitations") IsNot Nothing Then
            For Each r1 In x.Element("Limitations").Elements
                Dim observation As New Limitation
                observation.asr = r1.Attribute("DateModified").Value & " " &
                            r1.Attribute("Description").Value
                If r1.Attribute("ID") IsNot Nothing Then
                    observation.ID = r1.Attribute("ID").Value
                End If
                observation.Type = r1.Attribute("Type").Value
                observation.asr = r1.Attribute("Description").Value
                Dim attachments As New List(Of Attachment)
                ' The attachment description is the limitation text followed by the Comment
                ' attribute, so Comment must also exist whenever a photo is present.
                If r1.Attribute("ImageBase64").Value IsNot Nothing AndAlso r1.Attribute("ImageBase64").Value.Length > 0 Then
                    Dim att As New Attachment
                    att.Description = observation.asr & " " & r1.Attribute("Comment").Value
                    att.Include = True
                    att.asq = r1.Attribute("ImageBase64").Value
                    attachments.Add(att)
                End If
                If attachments.Count > 0 Then observation.SetAttachments(attachments)
                ' Same precedence as in SetObservations: givenDBRow, then r (or originDB), then a
                ' supply node; otherwise the limitation is not stored.
                If givenDBRow IsNot Nothing Then
                    observation._Ref = givenDBRow
                    givenDBRow.Limitations.Add(observation)
                ElseIf r IsNot Nothing Then
                    If originDB IsNot Nothing Then
                        originDB.Limitations.Add(observation)
                    Else
                        r.Limitations.Add(observation)
                    End If
                ElseIf TypeOf node Is supply Then
                    Dim sup As supply = node
                    ' The supply's limitation list is also created on first use.
                    If sup.MobileLimitations Is Nothing Then
                        sup.MobileLimitations = New List(Of Limitation)
                    End If
                    sup.MobileLimitations.Add(observation)
                End If
            Next
        End If

    End Sub

End Module
