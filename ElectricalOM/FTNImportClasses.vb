''' <summary>
''' Declares the plain data classes that hold an imported certificate. A Certificate carries a list
''' of CertForm records, and each CertForm holds identifiers plus its form content as a string.
''' FormData models a form's content, with a nested FormAddress, Section3Declaration and
''' SupplyParticulars and a list of TestItem rows. NodePayload pairs one FormData with an optional
''' TestItem so the pair can be shown as text. Nearly every member is an auto-property that starts
''' as Nothing, False or 0 until outside code fills it, so consumers must check nested objects and
''' lists for Nothing; logic lives only in TestItem.phase and NodePayload.ToString.
''' </summary>
Module FTNimportClasses


    ''' <summary>
    ''' Holds two parallel address groups, client and installation, as independent strings. A partly
    ''' filled address can be held, and nothing here checks completeness or copies one group into
    ''' the other.
    ''' </summary>
    Public Class FormAddress
        Public Property clientAddress1 As String
        Public Property clientAddress2 As String
        Public Property clientAddress3 As String
        Public Property clientCity As String
        Public Property clientCompany As String
        Public Property clientCounty As String
        Public Property clientName As String
        Public Property clientPostCode As String
        ''' <summary>
        ''' The installation group has the same eight fields as the client group above, so a field
        ''' added to one group has no counterpart unless it is added to the other as well.
        ''' </summary>
        Public Property installationAddress1 As String
        Public Property installationAddress2 As String
        Public Property installationAddress3 As String
        Public Property installationCity As String
        Public Property installationCompany As String
        Public Property installationCounty As String
        Public Property installationName As String
        Public Property installationPostCode As String
    End Class

    ''' <summary>
    ''' Address attached to a declaration: a single group rather than FormAddress's two, and it adds
    ''' companyId alongside the company name.
    ''' </summary>
    Public Class DeclAddress
        Public Property address1 As String
        Public Property address2 As String
        Public Property address3 As String
        Public Property city As String
        Public Property company As String
        Public Property companyId As String
        Public Property county As String
        Public Property name As String
        Public Property postCode As String
    End Class

    ''' <summary>
    ''' Signer details for the section 3 declaration, with the address nested as a DeclAddress
    ''' object rather than flattened. declAddress stays Nothing until set, so reading
    ''' declAddress.city without a check can throw.
    ''' </summary>
    Public Class Section3Declaration
        Public Property branchNo As String
        Public Property inspectorId As String
        Public Property inspectorName As String
        Public Property inspectorPosition As String
        Public Property inspectorSignature As String
        Public Property schemeNo As String
        ''' <summary>
        ''' A Boolean, so a value that was never supplied reads as False and cannot be told apart
        ''' from an explicit False.
        ''' </summary>
        Public Property signWithName As Boolean
        Public Property signatureDate As String
        Public Property declAddress As DeclAddress
    End Class

    ''' <summary>
    ''' Top-level container of an import. forms is Nothing until assigned, so iterating it needs a
    ''' Nothing check, and an empty list is a separate, valid state.
    ''' </summary>
    Public Class Certificate
        Public Property forms As List(Of CertForm)
    End Class

    ''' <summary>
    ''' Identifies one form by formId, formTypeId, memberId and certificateId, all held as strings
    ''' with no format checks in this module.
    ''' </summary>
    Public Class CertForm
        Public Property formId As String
        Public Property formTypeId As String
        Public Property memberId As String
        Public Property certificateId As String
        ''' <summary>
        ''' The form content is kept as raw text, not as a FormData instance. Nothing in this module
        ''' converts one into the other, so a reader must turn this string into structured data
        ''' itself.
        ''' </summary>
        Public Property formData As String
    End Class

    ''' <summary>
    ''' Content of one form, also used for board data, since NodePayload types its Board as
    ''' FormData. Boolean and Integer properties read False or 0 when never set, so a missing value
    ''' looks like a real False or 0; numWays is nullable and keeps the two apart.
    ''' </summary>
    Public Class FormData
        Public Property aM2 As Boolean
        Public Property acceptWarningMessage As Boolean
        ''' <summary>
        ''' Typed as List(Of Object), so elements have no compile-time shape and callers must
        ''' inspect or cast each one.
        ''' </summary>
        Public Property additionalSupplyParticulars As List(Of Object)
        Public Property address As FormAddress
        Public Property addressSelected As Boolean
        Public Property autoCircuitNo As Boolean
        ''' <summary>
        ''' The Dic properties map string keys to Object values. Each value needs a cast, and
        ''' indexing a missing key throws, so lookups should go through TryGetValue or ContainsKey.
        ''' </summary>
        Public Property boardDataDic As Dictionary(Of String, Object)
        Public Property boardOrder As Integer
        Public Property bsEn As String
        Public Property certificateId As String
        Public Property circuitDataDic As Dictionary(Of String, Object)
        Public Property commentsOnInstallation As String
        Public Property compantFirstLine As String
        Public Property companyBranchNo As String
        Public Property companyName As String
        Public Property companyPostCode As String
        Public Property companySchemeNo As String
        Public Property constructionReviewedByDate As String
        Public Property constructionReviewedById As String
        Public Property constructionReviewedByName As String
        Public Property constructionReviewedBySig As Boolean
        Public Property constructionReviewedBySigName As String
        Public Property continuity As String
        Public Property continuityContainsKewTech As Boolean
        ''' <summary>
        ''' Integer, so a fractional amount cannot be held and an absent one reads as 0.
        ''' </summary>
        Public Property contractValue As Integer
        Public Property cpsNotification As String
        Public Property dbInspectionSchedule As Boolean
        Public Property deadFromDate As String
        Public Property deadToDate As String
        Public Property deleteNotification As Boolean
        Public Property descriptionOfWork As String
        Public Property designer1ReviewedByDate As String
        Public Property designer1ReviewedById As String
        Public Property designer1ReviewedByName As String
        Public Property designer1ReviewedBySig As Boolean
        Public Property designer1ReviewedBySigName As String
        Public Property designer2ReviewedByDate As String
        Public Property designer2ReviewedById As String
        Public Property designer2ReviewedByName As String
        Public Property designer2ReviewedBySig As Boolean
        Public Property designer2ReviewedBySigName As String
        Public Property detailsOfDepartures As String
        Public Property detailsOfExceptions As String
        Public Property distributionDesignation As String
        Public Property distributionLocation As String
        Public Property eElectrodeSerial As String
        Public Property earthElectrodeContainsKewTech As Boolean
        Public Property earthFaultContainsKewTech As Boolean
        Public Property enableOtherWiringType As Boolean
        Public Property extentOfInstallation As String
        ''' <summary>
        ''' Date and time fields throughout are plain strings. No parsing or format checking happens
        ''' here, so comparing them compares text unless the caller parses them first.
        ''' </summary>
        Public Property formCreateDateTime As String
        Public Property formModifiedDateTime As String
        ''' <summary>
        ''' Status held as a bare Integer with no named values defined in this module; 0 is also
        ''' what an unset status reads as.
        ''' </summary>
        Public Property formStatus As Integer
        Public Property formTypeId As String
        Public Property futureInspectOtherTypes As String
        Public Property genConText As String
        Public Property genericContinuation As Boolean
        Public Property hideDesignerTwo As Boolean
        Public Property ian5 As String
        Public Property ianMa As String
        Public Property ianMs As String
        Public Property id As String
        Public Property imageAttachments As String
        Public Property includeOptional5Times As Boolean
        Public Property includeScheduleInspectionSample As Boolean
        Public Property inspDate As String
        Public Property inspId As String
        Public Property inspName As String
        Public Property inspPosition As String
        Public Property inspSignName As Boolean
        Public Property inspSignature As String
        Public Property inspecTestReviewedBtDate As String
        Public Property inspecTestReviewedById As String
        Public Property inspecTestReviewedByName As String
        Public Property inspecTestReviewedBySig As Boolean
        Public Property inspecTestReviewedBySigName As String
        Public Property inspectionScheduleID As String
        Public Property installerReference As String
        Public Property insulRes As String
        Public Property insulationResContainsKewTech As Boolean
        Public Property insuranceOnly As String
        ''' <summary>
        ''' The two interval fields are separate Integers, and nothing here combines or validates
        ''' them as one period.
        ''' </summary>
        Public Property intervalMonthYear As Integer
        Public Property intervalNotMoreThan As Integer
        Public Property ipf As String
        Public Property isMain As Boolean
        Public Property isVisible As Boolean
        Public Property item1 As String
        Public Property item10 As String
        Public Property item11 As String
        Public Property item12 As String
        Public Property item13 As String
        Public Property item14 As String
        Public Property item2 As String
        Public Property item3 As String
        Public Property item4 As String
        Public Property item5 As String
        Public Property item6 As String
        Public Property item7 As String
        Public Property item8 As String
        Public Property item9 As String
        Public Property laCode As String
        Public Property liveFromDate As String
        Public Property liveToDate As String
        Public Property loopImped As String
        Public Property manualDBSchedule As Boolean
        Public Property markBlanks As Boolean
        Public Property maxPermZs As String
        Public Property multiDeclaration As Boolean
        Public Property multiFunctionSerial As String
        Public Property newBuild As String
        Public Property noPhases As Integer
        Public Property nomVolt As String
        Public Property notificationId As String
        Public Property notifications As String
        Public Property notify As Boolean
        ''' <summary>
        ''' Nullable, unlike the other Integer fields, so Nothing means no count was given and stays
        ''' distinct from 0. Read it through HasValue or GetValueOrDefault.
        ''' </summary>
        Public Property numWays As Integer?
        Public Property originalInstallationDate As String
        Public Property otherPropertyTypeCheckbox As Boolean
        Public Property overcurrectConductorDataDic As Dictionary(Of String, Object)
        ''' <summary>
        ''' Held as a plain string, not an object reference; no code here resolves it to another
        ''' instance.
        ''' </summary>
        Public Property parentBoardId As String
        ''' <summary>
        ''' Stored text, not derived. By contrast, TestItem.phase is computed from circuitNo, so the
        ''' two can differ for related data.
        ''' </summary>
        Public Property phase As String
        Public Property phaseSequence As Boolean
        Public Property photoSensitiveSite As Boolean
        Public Property postcode As String
        Public Property proDesignId As String
        Public Property propertyType As Integer
        Public Property rCDContainsKewTech As Boolean
        Public Property rating As String
        Public Property ratingOther As String
        Public Property rcd As String
        Public Property rcdBsEn As String
        Public Property rcdNoPoles As String
        Public Property rcdTypeNo As String
        Public Property recordsAvailable As Boolean
        Public Property resource As String
        Public Property riskAssAtt As Boolean
        Public Property riskAssText As String
        Public Property saveSchedule As Boolean
        Public Property schedQuantities As Integer
        Public Property scheduleChangeCount As Integer
        Public Property scheduleDate As String
        Public Property scheduleInspectorName As String
        Public Property scheduleSignWithName As Boolean
        Public Property scheduleSignature As String
        Public Property section3AmendedTo As String
        Public Property section3Declaration As Section3Declaration
        ''' <summary>
        ''' Sections 4, 5, 6 and 6A are stored flat, each as the same group of prefixed fields:
        ''' address lines, company, installer, signature and sign date. Section 3 instead uses the
        ''' nested Section3Declaration above, so code written for one layout does not carry over to
        ''' the other.
        ''' </summary>
        Public Property section4Address1 As String
        Public Property section4Address2 As String
        Public Property section4Address3 As String
        Public Property section4AmendedTo As String
        Public Property section4BranchNo As String
        Public Property section4CompanyName As String
        Public Property section4County As String
        Public Property section4InspectorSignature As String
        Public Property section4InstallerId As String
        Public Property section4InstallerName As String
        Public Property section4MemNo As String
        Public Property section4Position As String
        Public Property section4Postcode As String
        Public Property section4SignDate As String
        Public Property section4SignName As Boolean
        Public Property section4TownCity As String
        Public Property section5Address1 As String
        Public Property section5Address2 As String
        Public Property section5Address3 As String
        Public Property section5AmendedTo As String
        Public Property section5BranchNo As String
        Public Property section5CompanyName As String
        Public Property section5County As String
        Public Property section5InspectorSignature As String
        Public Property section5InstallerId As String
        Public Property section5InstallerName As String
        Public Property section5MemNo As String
        Public Property section5Position As String
        Public Property section5Postcode As String
        Public Property section5SignDate As String
        Public Property section5SignName As Boolean
        Public Property section5TownCity As String
        Public Property section6AAddress1 As String
        Public Property section6AAddress2 As String
        Public Property section6AAddress3 As String
        Public Property section6AAmendedTo As String
        Public Property section6ABranchNo As String
        Public Property section6ACompanyName As String
        Public Property section6ACounty As String
        Public Property section6AInspectorSignature As String
        Public Property section6AInstallerId As String
        Public Property section6AInstallerName As String
        Public Property section6AMemNo As String
        Public Property section6APosition As String
        Public Property section6APostcode As String
        Public Property section6ASignDate As String
        Public Property section6ASignName As Boolean
        Public Property section6ATownCity As String
        Public Property section6Address1 As String
        Public Property section6Address2 As String
        Public Property section6Address3 As String
        Public Property section6AmendedTo As String
        Public Property section6BranchNo As String
        Public Property section6CompanyName As String
        Public Property section6County As String
        Public Property section6InspectorSignature As String
        Public Property section6InstallerId As String
        Public Property section6InstallerName As String
        Public Property section6MemNo As String
        Public Property section6Position As String
        Public Property section6Postcode As String
        Public Property section6SignDate As String
        Public Property section6SignName As Boolean
        Public Property section6TownCity As String
        Public Property soleReviewedById As String
        Public Property soleReviewedByName As String
        Public Property soleReviewedBySig As Boolean
        Public Property soleReviewedBySigName As String
        Public Property soleReviewedDate As String
        ''' <summary>
        ''' spCircuitCount and tpCircuitCount are stored counts. Nothing here recomputes them from
        ''' tests, so they can disagree with the rows actually in that list.
        ''' </summary>
        Public Property spCircuitCount As Integer
        Public Property spdNotApplicable As Boolean
        Public Property spdOperationConfirmed As Boolean
        Public Property spdT1 As Boolean
        Public Property spdT2 As Boolean
        Public Property spdT3 As Boolean
        Public Property spdTna As Boolean
        Public Property supplyCableId As String
        Public Property supplyFrom As String
        ''' <summary>
        ''' Nested object that stays Nothing until assigned; check it before reading any supply
        ''' field.
        ''' </summary>
        Public Property supplyParticulars As SupplyParticulars
        Public Property supplyPolarity As Boolean
        ''' <summary>
        ''' Circuit test rows for this form, Nothing until assigned. Each row works out its own
        ''' phase from its own circuitNo.
        ''' </summary>
        Public Property tests As List(Of TestItem)
        Public Property timeDelay As String
        Public Property tpCircuitCount As Integer
        Public Property typeNo As String
        Public Property version As String
        Public Property versionSwitch As String
        Public Property vulnerabilities As String
        Public Property wiringTypeOther As String
        Public Property workNotifiable As Boolean
        Public Property worktypeAddition As Boolean
        Public Property worktypeAlteration As Boolean
        Public Property worktypeNew As Boolean
        Public Property zdb As String
    End Class

    ''' <summary>
    ''' Pairs a board's FormData with an optional TestItem. Either may be Nothing, and ToString
    ''' handles each case without throwing.
    ''' </summary>
    Public Class NodePayload
        Public Property Board As FormData
        Public Property Test As TestItem
        Public Overrides Function ToString() As String
            ' Joins the board's distributionDesignation with a suffix naming the test's circuit.
            ' With designation "DB1" and circuitNo "3" it gives "DB1  (via 3)", with two spaces.
            ' No test gives "DB1", a test but no board gives "  (via 3)", and both Nothing give
            ' "". The & operator treats a Nothing designation as empty text.
            Return If(Board IsNot Nothing, Board.distributionDesignation, "") &
                   If(Test IsNot Nothing, $"  (via {Test.circuitNo})", "")
        End Function
    End Class

    ''' <summary>
    ''' Supply and earthing details for a form. Each condCon group (Gas, Light, Oil, Other, Steel,
    ''' Water) repeats one shape: a Boolean flag, image attachment text, a string ohm reading and an
    ''' Integer value, and Other also carries free text.
    ''' </summary>
    Public Class SupplyParticulars
        Public Property antennaOhm As String
        Public Property cableCSA As String
        Public Property cableType As String
        Public Property condConGas As Boolean
        Public Property condConGasImageAttachments As String
        Public Property condConGasOhm As String
        Public Property condConGasValue As Integer
        Public Property condConLight As Boolean
        Public Property condConLightImageAttachments As String
        Public Property condConLightOhm As String
        Public Property condConLightValue As Integer
        Public Property condConOil As Boolean
        Public Property condConOilImageAttachments As String
        Public Property condConOilOhm As String
        Public Property condConOilValue As Integer
        Public Property condConOther As Boolean
        Public Property condConOtherImageAttachments As String
        Public Property condConOtherOhm As String
        Public Property condConOtherText As String
        Public Property condConOtherValue As Integer
        Public Property condConSteel As Boolean
        Public Property condConSteelImageAttachments As String
        Public Property condConSteelOhm As String
        Public Property condConSteelValue As Integer
        Public Property condConWater As Boolean
        Public Property condConWaterImageAttachments As String
        Public Property condConWaterOhm As String
        Public Property condConWaterValue As Integer
        Public Property condMeCsa As String
        Public Property condMeMat As String
        Public Property condMeOhm As String
        Public Property condMeVerified As Boolean
        Public Property condPbCsa As String
        Public Property condPbMat As String
        Public Property condPbVerified As Boolean
        Public Property condScCsa As String
        Public Property condScMat As String
        Public Property condScVerified As Boolean
        Public Property dieeLocation As String
        Public Property dieeRte As String
        Public Property dieeType As String
        Public Property earthArSpecify As String
        ''' <summary>
        ''' earthArrangements, maxDemandType and numType are bare Integers with no named values
        ''' defined here, and 0 is also what an unset one reads as.
        ''' </summary>
        Public Property earthArrangements As Integer
        Public Property earthingArrangementsImageAttachments As String
        Public Property earthingConnectionOhm As String
        Public Property earthingConnectionVerified As Boolean
        Public Property mainSwitchBsen As String
        Public Property mainSwitchCurrent As String
        Public Property mainSwitchFuse As String
        Public Property mainSwitchLocation As String
        Public Property mainSwitchNoPoles As String
        Public Property mainSwitchOpTime As String
        Public Property mainSwitchRatTime As String
        Public Property mainSwitchResOp As String
        Public Property mainSwitchVoltage As String
        ''' <summary>
        ''' Object-valued dictionary like those on FormData, so values need casting and keys should
        ''' be checked before indexing.
        ''' </summary>
        Public Property matchOBS As Dictionary(Of String, Object)
        Public Property maxDemLoad As String
        Public Property maxDemandType As Integer
        Public Property maxLoad As String
        Public Property meanOfEathInstallation As Boolean
        Public Property meansOfEarthDistributor As Boolean
        Public Property meansOfEarthing As String
        Public Property moeDistributorsFacility As Boolean
        Public Property moeInstallationEarthElectrode As Boolean
        Public Property natSupConf As Boolean
        Public Property natSupExtLoopImp As String
        Public Property natSupNomFreq As String
        Public Property natSupNomVolt As String
        Public Property natSupProFauCur As String
        Public Property natSupZdbSource As String
        Public Property numType As Integer
        Public Property phases As String
        Public Property plugSocket As Boolean
        Public Property protectiveConnectionOhm As String
        Public Property protectiveConnectionVerified As Boolean
        Public Property stairOhm As String
        Public Property supProtBsen As String
        Public Property supProtOtherText As String
        Public Property supProtRatCur As String
        Public Property supProtType As String
        Public Property supplyExternal As Boolean
        Public Property supplyIntegral As Boolean
        Public Property supplySeparation As Boolean
        Public Property typeOfSupply As String
        Public Property wires As String
    End Class

    ''' <summary>
    ''' One circuit test row. Apart from the computed phase, every member is a settable
    ''' auto-property, and readings such as r1, r2 and maxMeasZ are strings, so numeric comparison
    ''' needs parsing by the caller.
    ''' </summary>
    Public Class TestItem
        ''' <summary>
        ''' Derived from circuitNo on every read and never stored, so changing circuitNo changes
        ''' phase at once; it has no setter and cannot be assigned.
        ''' </summary>
        Public ReadOnly Property phase As String
            Get
                ' The guard is needed because calling Contains on a Nothing string throws a
                ' NullReferenceException. A Nothing circuitNo falls through to the empty result
                ' instead.
                If circuitNo IsNot Nothing Then
                    ' The checks run in a fixed order and the first match wins: "TP" beats any L
                    ' tag, and L1 beats L2, which beats L3. For example, "TP4" and "TPL1" both
                    ' give "TP", "L1L2" gives "L1", and "5L3" gives "L3".
                    If circuitNo.Contains("TP") Then
                        Return "TP"
                    End If

                    ' String.Contains is an ordinal, case-sensitive search. So "l1" does not
                    ' match, while a tag anywhere in the text does, as in "12L1", which gives
                    ' "L1".
                    If circuitNo.Contains("L1") Then
                        Return "L1"
                    End If

                    If circuitNo.Contains("L2") Then
                        Return "L2"
                    End If

                    If circuitNo.Contains("L3") Then
                        Return "L3"
                    End If
                End If

                ' Reached for a Nothing circuitNo or for one with none of the four tags, such as
                ' "7", so callers always get a string and never Nothing.
                Return ""
            End Get
        End Property
        Public Property acceptMaxZ As Boolean
        Public Property afddTest As Boolean
        Public Property afddTestButtonState As Integer
        Public Property breakingCapacity As String
        Public Property bsEn As String
        Public Property circuitComplete As Boolean
        Public Property circuitDesignation As String
        Public Property circuitDetailsId As String
        ''' <summary>
        ''' Source text for the computed phase above; which tag it contains decides what phase
        ''' reports.
        ''' </summary>
        Public Property circuitNo As String
        Public Property cpcMm As String
        Public Property disConTime As String
        Public Property fig8 As Boolean
        ''' <summary>
        ''' Nullable, so an absent reading stays Nothing rather than collapsing to 0, unlike
        ''' polarityValue and the button-state Integers.
        ''' </summary>
        Public Property fig8Value As Integer?
        Public Property funcAfddTest As Boolean
        Public Property funcRcdTest As Boolean
        Public Property id As String
        Public Property insTestVoltage As String
        Public Property lastModified As String
        Public Property liveEarth As String
        Public Property liveLive As String
        Public Property liveMm As String
        Public Property maxMeasZ As String
        Public Property maxPermZ As String
        Public Property maxZPermObsAdded As Boolean
        Public Property noOfPointsServed As String
        Public Property notTested As Boolean
        Public Property obsIdMatch As String
        Public Property overcurrentConductor As Boolean
        Public Property polarity As Boolean
        Public Property polarityValue As Integer
        Public Property previousCircuitDesignation As String
        Public Property r1 As String
        Public Property r1R12 As String
        Public Property r1R2R2 As String
        Public Property r2 As String
        Public Property rating As String
        Public Property rcdBsEN As String
        Public Property rcdIDeltaN As String
        Public Property rcdL5 As String
        Public Property rcdLa As String
        Public Property rcdOpTime As String
        Public Property rcdRating As String
        Public Property rcdTest As Boolean
        Public Property rcdTestButtonState As Integer
        Public Property rcdTypeNo As String
        Public Property refMethod As String
        Public Property remarks As String
        Public Property rn As String
        ''' <summary>
        ''' Plain Integer ordering key. Unset rows read 0, and nothing here prevents two rows from
        ''' sharing a value.
        ''' </summary>
        Public Property testOrder As Integer
        Public Property typeNo As String
        Public Property typeOfWiring As String
    End Class

End Module
