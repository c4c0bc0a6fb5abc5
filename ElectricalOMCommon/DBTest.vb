''' <summary>
''' Holds the test record for one distribution board on a certificate: supply values, protective
''' devices, instruments, tester, status, observations, limitations, attachments and per-circuit
''' DBRow rows. A test is either linked to a project db (auto_created True) or custom, and while
''' linked the Phase, Description and db getters read through to that db instead of the stored
''' fields. The linking constructor seeds fields from the db and ends by calling SetDBRows, which
''' rebuilds the rows from the db's element tree, reuses rows kept in the history map and reinserts
''' custom rows at their old positions. CopyFromMobileEOM merges an imported mobile record into this
''' one. Clone copies read-write properties by reflection and then deep-copies the child
''' collections.
''' </summary>
<Serializable>
Public Class DBTest


    ''' <summary>
    ''' Public field rather than a property, so Clone copies it explicitly; its reflection pass
    ''' handles properties only.
    ''' </summary>
    Public InspectionExcludeAll As Boolean
    ''' <summary>
    ''' Nothing until SetEICInspectionItems or Clone assigns a list.
    ''' </summary>
    Public _InspectionItems As List(Of InspectedItem)
    ''' <summary>
    ''' Clone skips any property whose name contains "InspectrionItems" and deep-copies the backing
    ''' list instead, so renaming this property changes how Clone treats it.
    ''' </summary>
    Public Property InspectrionItems As List(Of InspectedItem)
        Get
            Return _InspectionItems
        End Get
        Set(ByVal v As List(Of InspectedItem))
            _InspectionItems = v
        End Set
    End Property
    ''' <summary>
    ''' Replaces any existing list with an empty one, dropping earlier items.
    ''' </summary>
    Public Sub SetEICInspectionItems()
        _InspectionItems = New List(Of InspectedItem)
    End Sub

    Private _SpdDetails As String
    Public Property SpdDetails As String
        Get
            Return _SpdDetails
        End Get
        Set(ByVal v As String)
            _SpdDetails = v
        End Set
    End Property

    Private _SpdStatus As String
    Public Property SpdStatus As String
        Get
            Return _SpdStatus
        End Get
        Set(ByVal v As String)
            _SpdStatus = v
        End Set
    End Property

    ''' <summary>
    ''' Holds a UKCertificateStatus value as an Integer; the constructor sets Draft whenever a
    ''' certificate is given.
    ''' </summary>
    Private _Status As Integer
    Public Property Status As Integer
        Get
            Return _Status
        End Get
        Set(ByVal v As Integer)
            _Status = v
        End Set
    End Property
    ''' <summary>
    ''' Maps the status to display text both ways. An unknown status reads as "-Status-", and
    ''' writing back "-Status-" or any unmatched text stores None. Clone skips this property because
    ''' Status itself is already copied.
    ''' </summary>
    Public Property StatusTxt As String
        Get
            If _Status = UKCertificateStatus.Draft Then
                Return "Draft"
            ElseIf _Status = UKCertificateStatus.UnderReview Then
                Return "Under review"
            ElseIf _Status = UKCertificateStatus.Completed Then
                Return "Completed"
            Else
                Return "-Status-"
            End If
        End Get
        Set(ByVal v As String)
            If v = "Draft" Then
                _Status = UKCertificateStatus.Draft
            ElseIf v = "Under review" Then
                _Status = UKCertificateStatus.UnderReview
            ElseIf v = "Completed" Then
                _Status = UKCertificateStatus.Completed
            Else
                _Status = UKCertificateStatus.None
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only visible while no db is linked; see the getter below.
    ''' </summary>
    Private _Phase As Integer
    Public Property Phase As Integer
        Get
            ' db is non-Nothing only for a linked test, so a linked test always reports db.type
            ' and a value set here stays hidden until the link is removed.
            If db IsNot Nothing Then
                Return db.type
            Else
                Return _Phase
            End If
        End Get
        Set(ByVal v As Integer)
            _Phase = v
        End Set
    End Property

    Private _IsMain As Boolean
    Public Property IsMain As Boolean
        Get
            Return _IsMain
        End Get
        Set(ByVal v As Boolean)
            _IsMain = v
        End Set
    End Property

    Private _Exclude As Boolean
    Public Property Exclude As Boolean
        Get
            Return _Exclude
        End Get
        Set(ByVal v As Boolean)
            _Exclude = v
        End Set
    End Property

    Private _LockedDesign As Boolean
    Public Property LockedDesign As Boolean
        Get
            ' Custom is simply Not _auto_created, so a custom test never reports a locked design
            ' even if the flag was set. SetDBRows passes this value to DBRow.SetDBRow.
            Return _LockedDesign AndAlso Not Custom
        End Get
        Set(ByVal v As Boolean)
            _LockedDesign = v
        End Set
    End Property

    Private _OtherCableType As String
    Public Property OtherCableType As String
        Get
            Return _OtherCableType
        End Get
        Set(ByVal v As String)
            _OtherCableType = v
        End Set
    End Property


    Private __IsLocked As Boolean
    Public Property Islocked As Boolean
        Get
            ' The certificate lock overrides this flag: setting it False does not unlock a test
            ' whose certificate is locked. SetDBRows and FillTestDetailsFromProject do nothing
            ' while this is True.
            Return __IsLocked OrElse (_cert IsNot Nothing AndAlso _cert.IsLocked)
        End Get
        Set(ByVal v As Boolean)
            __IsLocked = v
        End Set
    End Property


    ''' <summary>
    ''' Owning certificate, set by the constructor or SetToCertificate; LockedDesign, Islocked,
    ''' SetDBRows and ToString all read it.
    ''' </summary>
    Private _cert As CertificateBase
    Public ReadOnly Property Certificate As CertificateBase
        Get
            Return _cert
        End Get
    End Property

    Public Sub SetToCertificate(cert As CertificateBase)
        _cert = cert
    End Sub

    ''' <summary>
    ''' The linked db's Name, captured when linking; ElementKey exposes it only while auto_created
    ''' is True.
    ''' </summary>
    Private _db_key As String
    ''' <summary>
    ''' Clone copies this through reflection. Setting it False through the setter hides the db while
    ''' _db is kept, which is the state Deleted checks.
    ''' </summary>
    Public Property auto_created As Boolean
        Get
            Return _auto_created
        End Get
        Set(ByVal v As Boolean)
            _auto_created = v
        End Set
    End Property

    Private _db As db
    Private _auto_created As Boolean
    ''' <summary>
    ''' Returns the stored db only for a linked test. Most members below use this property rather
    ''' than _db, so an unlinked test is treated as having no db.
    ''' </summary>
    Public ReadOnly Property db As db
        Get
            If auto_created AndAlso _db IsNot Nothing Then
                Return _db
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' setHistoryMap uses this key on rows; on a test it returns Nothing for any custom test.
    ''' </summary>
    Public Function ElementKey() As String
        If auto_created Then
            Return _db_key
        End If
        Return Nothing
    End Function
    Public ReadOnly Property Deleted As Boolean
        Get
            ' True only when a db is still stored but hidden (auto_created False) and that db's
            ' ExtendedTag is marked deleted or has no Document; ToString shows "(Del) " for it.
            If _db IsNot Nothing AndAlso db Is Nothing AndAlso (_db.ExtendedTag IsNot Nothing) Then
                Return ((_db.ExtendedTag.Deleted) OrElse (_db.ExtendedTag.Document Is Nothing))
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Not serialized, so it reads 0 after deserialization.
    ''' </summary>
    <NonSerialized>
    Public IndexForOrdering As Integer
    Public _custom_id As String
    Public ReadOnly Property CustomID As String
        Get
            ' Generated once and then reused, and the public backing field is serialized, so
            ' repeated exports through ExportCustomToMobileEOM keep the same ID.
            If _custom_id Is Nothing Then
                _custom_id = Functions.getGUID(False)
            End If
            Return _custom_id
        End Get
    End Property
    Public ReadOnly Property Custom As Boolean
        Get
            Return Not _auto_created
        End Get
    End Property

    ''' <summary>
    ''' After this call db and ElementKey return Nothing, Custom is True and Deleted is False.
    ''' </summary>
    Public Sub RemoveAssignment()
        _db_key = Nothing
        _db = Nothing
        _auto_created = False
    End Sub
    ''' <summary>
    ''' d must not be Nothing because its Name is read at once. The stored description only shows
    ''' once the link is removed again, because the Description getter reads the db directly while
    ''' linked.
    ''' </summary>
    Public Sub SetAssignment(d As db)
        _db_key = d.Name
        _db = d
        _auto_created = True


        ' With the plan prefix excluded, the db's raw _Description is copied; otherwise its
        ' Description.
        If GlobalData.ExcludePlanPrefixUKForms Then
            Me.Description = d._Description
        Else
            Me.Description = d.Description
        End If


    End Sub


    ''' <summary>
    ''' SetDBRows replaces this list wholesale, so a list obtained earlier through DBRows stops
    ''' reflecting the test after a rebuild.
    ''' </summary>
    Private _DBRows As New List(Of DBRow)
    <NonSerialized>
    Private _HistoryDBRows As Dictionary(Of String, DBRow)
    Public ReadOnly Property HistoryDBRows As Dictionary(Of String, DBRow)
        Get
            ' Creates the dictionary before calling setHistoryMap, which reads HistoryDBRows
            ' again; by then the field is set, so the lazy branch does not run twice.
            If _HistoryDBRows Is Nothing Then
                _HistoryDBRows = New Dictionary(Of String, DBRow)
                setHistoryMap()
            End If
            Return _HistoryDBRows
        End Get
    End Property



    ''' <summary>
    ''' Acts only for a linked db with an ExtendedTag, which receives this test and fills its
    ''' history from other sources. It returns no value; SetDBRows calls it only for the side effect
    ''' before reading HistoryDBRows.
    ''' </summary>
    Public Function setHistoryRowsFromMultipleSources()
        If db IsNot Nothing AndAlso db.ExtendedTag IsNot Nothing Then
            db.ExtendedTag.SetUKFromsDBRowsFromMultipleSources(Me)
        End If
    End Function
    ''' <summary>
    ''' Always appends the row; if the row has an element, it is also recorded in the history under
    ''' the element's Name and replaces any earlier row with that name.
    ''' </summary>
    Public Sub AddDBRow(DBR As DBRow)
        DBRows.Add(DBR)
        If DBR.element IsNot Nothing Then
            If HistoryDBRows.ContainsKey(DBR.element.Name) Then
                HistoryDBRows(DBR.element.Name) = DBR
            Else
                HistoryDBRows.Add(DBR.element.Name, DBR)
            End If
        End If

    End Sub
    Public ReadOnly Property DBRows As List(Of DBRow)
        Get
            Return _DBRows
        End Get
    End Property
    Private _Observations As New List(Of DBObservation)
    Public ReadOnly Property Observations As List(Of DBObservation)
        Get
            Return _Observations
        End Get
    End Property
    ''' <summary>
    ''' Returns a new list: this test's own observations first, then those of each related test the
    ''' db's ExtendedTag supplies. Changing the returned list leaves Observations untouched.
    ''' </summary>
    Public Function getAllObservations() As List(Of DBObservation)
        Dim retList As New List(Of DBObservation)
        retList.AddRange(Observations)
        If db IsNot Nothing AndAlso db.ExtendedTag IsNot Nothing Then
            Dim dbtests As List(Of DBTest) = db.ExtendedTag.GetUKFromsMultiSourcesDBtests(Me)
            For Each testRow As DBTest In dbtests
                retList.AddRange(testRow.Observations)
            Next
        End If

        Return retList
    End Function
    ''' <summary>
    ''' Same gathering as getAllObservations but for limitations, own entries first.
    ''' </summary>
    Public Function getAllLimitations() As List(Of Limitation)
        Dim retList As New List(Of Limitation)
        retList.AddRange(Limitations)

        If db IsNot Nothing AndAlso db.ExtendedTag IsNot Nothing Then
            Dim dbtests As List(Of DBTest) = db.ExtendedTag.GetUKFromsMultiSourcesDBtests(Me)
            For Each testRow As DBTest In dbtests
                retList.AddRange(testRow.Limitations)
            Next
        End If

        Return retList
    End Function

    Private _Limitations As New List(Of Limitation)
    Public ReadOnly Property Limitations As List(Of Limitation)
        Get
            Return _Limitations
        End Get
    End Property
    ''' <summary>
    ''' Declared as String, so the Integer count is converted, e.g. 3 observations read as "3".
    ''' </summary>
    Public ReadOnly Property ObservationsCount As String
        Get
            Return _Observations.Count
        End Get
    End Property
    Public ReadOnly Property LimitationsCount As String
        Get
            Return _Limitations.Count
        End Get
    End Property
    Private _Description As String
    Public Property Description As String
        Get
            ' Precedence: a main test shows its schedule parent's text, or "Main" when there is
            ' none. A linked test shows the db's description, preferring the raw _Description when
            ' prefixes are excluded and it is non-empty. Only an unlinked, non-main test returns
            ' the stored value.
            If IsMain Then
                If db IsNot Nothing AndAlso db.ParentForSchedules IsNot Nothing Then
                    Return db.ParentForSchedules.Text
                Else
                    Return "Main"
                End If
            ElseIf db IsNot Nothing Then
                If GlobalData.ExcludePlanPrefixUKForms Then
                    If db._Description Is Nothing OrElse db._Description.Length = 0 Then
                        Return db.Description
                    Else
                        Return db._Description
                    End If
                Else
                    Return db.Description
                End If
            End If
            Return _Description
        End Get
        Set(ByVal v As String)
            _Description = v
        End Set
    End Property

    Public ReadOnly Property DescriptionForSorting As String
        Get
            If IsMain Then
                ' The "0" prefix moves the main board ahead in sorted lists, e.g. "Main" becomes
                ' "0Main", which sorts before "DB1".
                Return "0" & Description
            End If
            Return Description
        End Get

    End Property

    Private _Location As String
    Public Property Location As String
        Get
            Return _Location
        End Get
        Set(ByVal v As String)
            _Location = v
        End Set
    End Property

    Private _SupplyFrom As String
    Public Property SupplyFrom As String
        Get
            Return _SupplyFrom
        End Get
        Set(ByVal v As String)
            _SupplyFrom = v
        End Set
    End Property

    Private _NoOfPhases As String
    Public Property NoOfPhases As String
        Get
            Return _NoOfPhases
        End Get
        Set(ByVal v As String)
            _NoOfPhases = v
        End Set
    End Property

    Private _OCPD_BSEN As String
    Public Property OCPD_BSEN As String
        Get
            Return _OCPD_BSEN
        End Get
        Set(ByVal v As String)
            _OCPD_BSEN = v
        End Set
    End Property

    Private _OCPD_Rating As String
    Public Property OCPD_Rating As String
        Get
            Return _OCPD_Rating
        End Get
        Set(ByVal v As String)
            _OCPD_Rating = v
        End Set
    End Property

    Private _Nominal_Voltage As String
    Public Property Nominal_Voltage As String
        Get
            Return _Nominal_Voltage
        End Get
        Set(ByVal v As String)
            _Nominal_Voltage = v
        End Set
    End Property

    Private _RCD_BSEN As String
    Public Property RCD_BSEN As String
        Get
            Return _RCD_BSEN
        End Get
        Set(ByVal v As String)
            _RCD_BSEN = v
        End Set
    End Property

    Private _RCD_Poles As String
    Public Property RCD_Poles As String
        Get
            Return _RCD_Poles
        End Get
        Set(ByVal v As String)
            _RCD_Poles = v
        End Set
    End Property

    Private _RCD_mA As String
    Public Property RCD_mA As String
        Get
            Return _RCD_mA
        End Get
        Set(ByVal v As String)
            _RCD_mA = v
        End Set
    End Property

    Private _RCD_iDn As String
    Public Property RCD_iDn As String
        Get
            Return _RCD_iDn
        End Get
        Set(ByVal v As String)
            _RCD_iDn = v
        End Set
    End Property
    Private _RCD_5iDn As String
    Public Property RCD_5iDn As String
        Get
            Return _RCD_5iDn
        End Get
        Set(ByVal v As String)
            _RCD_5iDn = v
        End Set
    End Property
    Private _Zs As String
    Public Property Zs As String
        Get
            Return _Zs
        End Get
        Set(ByVal v As String)
            _Zs = v
        End Set
    End Property

    Private _Ipf As String
    Public Property Ipf As String
        Get
            Return _Ipf
        End Get
        Set(ByVal v As String)
            _Ipf = v
        End Set
    End Property

    Private _Supply_Polarity As String
    Public Property Supply_Polarity As String
        Get
            Return _Supply_Polarity
        End Get
        Set(ByVal v As String)
            _Supply_Polarity = v
        End Set
    End Property
    Private _Phase_Sequence As String
    Public Property Phase_Sequence As String
        Get
            Return _Phase_Sequence
        End Get
        Set(ByVal v As String)
            _Phase_Sequence = v
        End Set
    End Property

    Private _Test_Continuity_Instrument As String
    Public Property Test_Continuity_Instrument As String
        Get
            Return _Test_Continuity_Instrument
        End Get
        Set(ByVal v As String)
            _Test_Continuity_Instrument = v
        End Set
    End Property

    Private _Test_RCD_Instrument As String
    Public Property Test_RCD_Instrument As String
        Get
            Return _Test_RCD_Instrument
        End Get
        Set(ByVal v As String)
            _Test_RCD_Instrument = v
        End Set
    End Property

    Private _Test_MultiFunctional_Instrument As String
    Public Property Test_MultiFunctional_Instrument As String
        Get
            Return _Test_MultiFunctional_Instrument
        End Get
        Set(ByVal v As String)
            _Test_MultiFunctional_Instrument = v
        End Set
    End Property

    Private _Test_InsulationResistance_Instrument As String
    Public Property Test_InsulationResistance_Instrument As String
        Get
            Return _Test_InsulationResistance_Instrument
        End Get
        Set(ByVal v As String)
            _Test_InsulationResistance_Instrument = v
        End Set
    End Property

    Private _Test_EarthFaultLoop_Instrument As String
    Public Property Test_EarthFaultLoop_Instrument As String
        Get
            Return _Test_EarthFaultLoop_Instrument
        End Get
        Set(ByVal v As String)
            _Test_EarthFaultLoop_Instrument = v
        End Set
    End Property

    Private _Test_ElectrodeResistance_Instrument As String
    Public Property Test_ElectrodeResistance_Instrument As String
        Get
            Return _Test_ElectrodeResistance_Instrument
        End Get
        Set(ByVal v As String)
            _Test_ElectrodeResistance_Instrument = v
        End Set
    End Property

    Private _Details_Circuits_Vulnerable As String
    Public Property Details_Circuits_Vulnerable As String
        Get
            Return _Details_Circuits_Vulnerable
        End Get
        Set(ByVal v As String)
            _Details_Circuits_Vulnerable = v
        End Set
    End Property
    Private _use_signature As Boolean
    Public Property use_signature As Boolean
        Get
            Return _use_signature
        End Get
        Set(ByVal v As Boolean)
            _use_signature = v
        End Set
    End Property
    Private _use_signature_file As String
    Public Property use_signature_file As String
        Get
            ' The stored path is returned through CertificateBase.getRelativeFilePath, so reading
            ' and writing back can change what is stored; Clone copies this converted form.
            Return CertificateBase.getRelativeFilePath(_use_signature_file)
        End Get
        Set(ByVal v As String)
            _use_signature_file = v
        End Set
    End Property
    ''' <summary>
    ''' Not serialized, so the signature bytes are lost on a serialization round trip. Clone's
    ''' reflection pass assigns the same array reference to the copy.
    ''' </summary>
    <NonSerialized>
    Private _signature As Byte()
    Public Property signature As Byte()
        Get
            Return _signature
        End Get
        Set(ByVal v As Byte())
            _signature = v
        End Set
    End Property
    Private _Tested_by_name As String
    Public Property Tested_by_name As String
        Get
            Return _Tested_by_name
        End Get
        Set(ByVal v As String)
            _Tested_by_name = v
        End Set
    End Property

    Private _Tested_by_position As String
    Public Property Tested_by_position As String
        Get
            Return _Tested_by_position
        End Get
        Set(ByVal v As String)
            _Tested_by_position = v
        End Set
    End Property

    ''' <summary>
    ''' Seeded from the certificate date by the constructor.
    ''' </summary>
    Private _Tested_by_date As Date
    Public Property Tested_by_date As Date
        Get
            Return _Tested_by_date
        End Get
        Set(ByVal v As Date)
            _Tested_by_date = v
        End Set
    End Property

    Private _ShowDBImages As Boolean
    Public Property ShowDBImages As Boolean
        Get
            Return _ShowDBImages
        End Get
        Set(ByVal v As Boolean)
            _ShowDBImages = v
        End Set
    End Property
    ''' <summary>
    ''' Public fields, not properties, so Clone and CopyFromMobileEOM copy them explicitly through
    ''' Attachment.Clone with the new owner.
    ''' </summary>
    Public _Attachment1 As Attachment
    Public _Attachment2 As Attachment
    ''' <summary>
    ''' Returns a new list of zero to two items, attachment 1 before attachment 2, skipping any that
    ''' are Nothing.
    ''' </summary>
    Public Function getAttachments() As List(Of Attachment)
        Dim _attachment As New List(Of Attachment)
        If _Attachment1 IsNot Nothing Then _attachment.Add(_Attachment1)
        If _Attachment2 IsNot Nothing Then _attachment.Add(_Attachment2)
        Return _attachment
    End Function
    ''' <summary>
    ''' Leaves every field at its default: no db, no certificate, no rows, and Custom reads True.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Builds a test for db d on certificate cert. With d set, the test is linked and seeded from
    ''' the project; with d Nothing, it is a custom test with a numbered default name.
    ''' </summary>
    Public Sub New(d As db, cert As CertificateBase, IsMain As Boolean, phase_ As Integer)
        _db = d
        ' The link is made only when d is given; otherwise auto_created stays False and the test
        ' is custom.
        If _db IsNot Nothing Then
            _db_key = d.Name
            _auto_created = True
        End If
        _IsMain = IsMain
        _cert = cert
        _Phase = phase_
        If d IsNot Nothing Then
            ' A main board with a parent is named after it, e.g. parent "Supply 1" gives "Supply 1
            ' - Main".
            If IsMain AndAlso d.Parent IsNot Nothing Then
                _Description = d.Parent.Text & " - Main"
            Else
                If GlobalData.ExcludePlanPrefixUKForms Then
                    _Description = d._Description
                Else
                    _Description = d.Description
                End If
            End If
            _Location = d.PremisesSettings.PremisesTypeDescription
            ' GetFedFrom reads the db property and IsMain, so it must run after _auto_created and
            ' _IsMain are set above.
            _SupplyFrom = GetFedFrom()
            ' d.type is stored as text. Type 1 takes the single-phase voltage and "N/A" phase
            ' sequence; any other type takes the three-phase voltage. Math.Round rounds halves to
            ' even, e.g. 230.5 becomes 230.
            Me.NoOfPhases = d.type
            If d.type = 1 Then
                Me.Nominal_Voltage = Math.Round(d.VoltsPhase)
                Me.Phase_Sequence = "N/A"
            Else
                Me.Nominal_Voltage = Math.Round(d.VoltsThreePhase)
            End If
            ' Overcurrent device details come from DeviceInSC only when the db uses a CPD;
            ' otherwise both fields stay Nothing.
            If d.useCPD Then
                Me.OCPD_BSEN = d.DeviceInSC.DeviceFamelyParent.Compliance
                Me.OCPD_Rating = d.DeviceInSC.getEffectiveRating(d.DeviceSettings)
            End If
            ' An incomer switching device with a residual rating above 0 takes priority; otherwise
            ' the incomer earth RCD is used; if neither applies, the RCD fields stay Nothing.
            ' Poles are taken from d.type.
            If d.useIncomerSC AndAlso d.DeviceInIncomerSC.IDn_RCD(d._DeviceSettingsIncomer) > 0 Then
                Me.RCD_BSEN = d.DeviceInIncomerSC.DeviceFamelyParent.Compliance
                Me.RCD_Poles = d.type
                Me.RCD_mA = d.DeviceInIncomerSC.IDn_RCD(d._DeviceSettingsIncomer)
            ElseIf d._useIncomerEarth Then
                Me.RCD_BSEN = d.DeviceInIncomerRCD.DeviceFamelyParent.Compliance
                Me.RCD_Poles = d.type
                Me.RCD_mA = d.IncomerIDn_RCD
            End If
            _LockedDesign = True
        Else
            ' The default name counts the certificate's existing tests, e.g. a count of 2 gives
            ' "DB2"; without a certificate it is just "DB".
            _Description = "DB"
            If _cert IsNot Nothing Then
                _Description &= cert.getDBTests.Count
            End If
            _LockedDesign = False
        End If
        ' Without a certificate, the tested date and status stay at their defaults.
        If _cert IsNot Nothing Then
            _Tested_by_date = _cert.CertificateDate
            _Status = UKCertificateStatus.Draft
        End If

        ' Must come last because SetDBRows needs both the db link and the certificate; for a
        ' custom or certificate-less test it leaves the row list empty.
        Me.SetDBRows()
    End Sub
    ''' <summary>
    ''' Refreshes supply, voltage, device, RCD and SPD fields from the project. It runs only for a
    ''' linked, unlocked, non-main test whose db has a parent. Unlike the constructor, it takes the
    ''' plain device Rating and, for an incomer switching device, CPDPoles for the RCD poles.
    ''' </summary>
    Public Sub FillTestDetailsFromProject()
        If db IsNot Nothing AndAlso Not Islocked Then
            Dim d As db = db
            If Not IsMain AndAlso d.Parent IsNot Nothing Then
                If TypeOf d.ParentForSchedules Is supply Then
                    SupplyFrom = CType(d.ParentForSchedules(), supply).Text
                Else
                    SupplyFrom = CType(d.ParentForSchedules(), db).Description
                End If
                ' For a db parent, the way and phase label are appended, e.g. parent "DB1",
                ' next_way 4 and a black single-phase db give "DB1 (Way: 4/L2)".
                If TypeOf d.ParentForSchedules Is supply Then
                    SupplyFrom = CType(d.ParentForSchedules(), supply).Text
                Else
                    SupplyFrom = CType(d.ParentForSchedules(), db).Description
                    SupplyFrom &= " (Way: " & d.next_way
                    If d.type = 3 Then
                        SupplyFrom &= "/L1L2L3)"
                    ElseIf d.Color = Color.Sienna Then
                        SupplyFrom &= "/L1)"
                    ElseIf d.Color = Color.Black Then
                        SupplyFrom &= "/L2)"
                    ElseIf d.Color = Color.Gray Then
                        SupplyFrom &= "/L3)"
                    End If
                End If
                NoOfPhases = d.type
                If d.type = 1 Then
                    Nominal_Voltage = Math.Round(d.VoltsPhase)
                    Phase_Sequence = "N/A"
                Else
                    Nominal_Voltage = Math.Round(d.VoltsThreePhase)
                End If
                If d.useCPD Then
                    OCPD_BSEN = d.DeviceInSC.DeviceFamelyParent.Compliance
                    OCPD_Rating = d.DeviceInSC.Rating
                End If
                If d.useIncomerSC AndAlso d.DeviceInIncomerSC.IDn_RCD(d._DeviceSettingsIncomer) > 0 Then
                    RCD_BSEN = d.DeviceInIncomerSC.DeviceFamelyParent.Compliance
                    RCD_Poles = d.CPDPoles
                    RCD_mA = d.DeviceInIncomerSC.IDn_RCD(d._DeviceSettingsIncomer)
                ElseIf d._useIncomerEarth Then
                    RCD_BSEN = d.DeviceInIncomerRCD.DeviceFamelyParent.Compliance
                    RCD_Poles = d.type
                    RCD_mA = d.IncomerIDn_RCD
                End If
                ' The incomer SPD settings are used when present; otherwise the first node flagged
                ' SPD supplies the type. If neither exists, SpdDetails keeps its earlier value.
                If d.useIncomerSPD AndAlso d._SPDSettings IsNot Nothing Then
                    SpdDetails = d._SPDSettings.Type
                Else
                    For Each el As element In d.Nodes
                        If el.SPD Then
                            SpdDetails = el._SPDSettings.Type
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the row list from the linked db. It runs only with a linked db, a certificate that
    ''' is not locked, and either force or an unlocked test, so force overrides only this test's own
    ''' lock.
    ''' </summary>
    Public Sub SetDBRows(Optional force As Boolean = False)

        If db IsNot Nothing AndAlso Certificate IsNot Nothing AndAlso Not Certificate.IsLocked AndAlso (force Or Not Islocked) Then
            ' Refreshes the stored description so it matches the db even if the test is later
            ' detached.
            If GlobalData.ExcludePlanPrefixUKForms Then
                If db._Description Is Nothing OrElse db._Description.Length = 0 Then
                    _Description = db.Description
                Else
                    _Description = db._Description
                End If
            Else
                _Description = db.Description
            End If
            ' Remembers each custom row with its current index so it can be put back after the
            ' rebuild, e.g. rows [A, C1, B] with C1 custom record C1 at 1.
            Dim RowsList As New List(Of DBRow)
            Dim addedWay As New Dictionary(Of DBRow, Integer)
            Dim cnt As Integer = 0
            For Each dr As DBRow In DBRows
                If dr.Custom Then
                    If Not addedWay.ContainsKey(dr) Then addedWay.Add(dr, cnt)

                End If
                cnt += 1
            Next
            ' Related sources are merged into the history before it is read, so their rows can be
            ' reused below.
            setHistoryRowsFromMultipleSources()
            Dim tmpHist As Dictionary(Of String, DBRow) = HistoryDBRows
            ' A main test gets a single row for the db itself: a history row under db.UKFormsKey
            ' is reused and refreshed; otherwise the first mobile test is cloned, unlocked and
            ' refreshed; otherwise a new row is built.
            If IsMain Then
                Dim DBr As DBRow
                If tmpHist.ContainsKey(db.UKFormsKey) Then
                    DBr = tmpHist(db.UKFormsKey)
                    DBr.SetDBRow(LockedDesign)
                ElseIf db.MobileEOM_Test IsNot Nothing Then
                    If db.MobileEOM_Test.Count > 0 Then
                        ' The third Clone argument is True only when that mobile row came from a
                        ' MobileEOM import.
                        DBr = db.MobileEOM_Test(0).Clone(db, Me, db.MobileEOM_Test(0).ImportSource = DBRow.ImportSourceEnum.MobileEOM)
                        DBr.IsLocked = False
                        DBr.SetDBRow(True)
                    Else
                        DBr = New DBRow(db, Me, db.type)
                    End If
                Else
                    DBr = New DBRow(db, Me, db.type)
                End If


                RowsList.Add(DBr)
                ' Extra rows follow their owner directly and are pointed back to it through
                ' ExtraRowOwner.
                If DBr.UseExtraRows Then
                    If DBr.ExtraRows IsNot Nothing Then
                        For Each dr As DBRow In DBr.ExtraRows
                            dr.ExtraRowOwner = DBr
                            RowsList.Add(dr)
                        Next
                    End If
                End If
            Else
                ' A non-main test flattens the db's tree into AllElements and builds a row for
                ' each element allowed in the forms. A reused history row is reassigned to the
                ' current element before being refreshed.
                Dim AllElements As New List(Of Tree.TreeNode)
                db.SetNodes(db, AllElements, True, Nothing)
                For Each el As element In AllElements
                    If el.AllowInUKForms Then
                        Dim DBr As DBRow
                        If tmpHist.ContainsKey(el.UKFormsKey) Then
                            DBr = tmpHist(el.UKFormsKey)
                            DBr.SetAssignment(el)
                            DBr.SetDBRow(LockedDesign)
                        ElseIf el.MobileEOM_Test IsNot Nothing AndAlso el.MobileEOM_Test.Count > 0 Then
                            DBr = el.MobileEOM_Test(0).Clone(el, Me, el.MobileEOM_Test(0).ImportSource = DBRow.ImportSourceEnum.MobileEOM)
                            DBr.IsLocked = False
                            DBr.SetDBRow(True)
                        Else
                            DBr = New DBRow(el, Me, el.type)
                        End If
                        ' A row is still built or refreshed for a skipped element but is left out
                        ' of the list. Skipped elements are non-empty busbar trunking sections,
                        ' kind "100" dbs with hidden conductors, dbs excluded from VELROTEC, and
                        ' elements merged with their parent.
                        Dim toAdd As Boolean = True
                        If TypeOf el Is db AndAlso CType(el, db).BusBarTrunkingSection AndAlso Not CType(el, db).IsEmptySection Then
                            toAdd = False
                        ElseIf TypeOf el Is db AndAlso CType(el, db).kind = "100" AndAlso CType(el, db).HideConductor Then
                            toAdd = False
                        ElseIf TypeOf el Is db AndAlso CType(el, db).ExcludeFromVELROTEC Then
                            toAdd = False
                        ElseIf el.IsMergedWithParentInUKFroms() Then
                            toAdd = False
                        End If
                        If toAdd Then
                            RowsList.Add(DBr)
                            If DBr.UseExtraRows Then
                                If DBr.ExtraRows IsNot Nothing Then
                                    For Each dr As DBRow In DBr.ExtraRows
                                        dr.ExtraRowOwner = DBr
                                        RowsList.Add(dr)
                                    Next
                                End If
                            End If
                        End If
                    End If
                Next
            End If
            ' Custom rows go back at their remembered indices in the order the dictionary yields
            ' them, and an index past the end appends, e.g. new rows [A, B, D] with C1 at 1 give
            ' [A, C1, B, D].
            For Each k As DBRow In addedWay.Keys
                Dim ind As Integer = addedWay(k)
                If ind >= RowsList.Count Then
                    RowsList.Add(k)
                Else
                    RowsList.Insert(ind, k)
                End If
            Next
            ' The history is updated from the new rows but never cleared, so rows dropped from the
            ' list stay available for reuse in a later rebuild.
            _DBRows = RowsList
            setHistoryMap()

        End If

    End Sub
    ''' <summary>
    ''' Adds or overwrites history entries keyed by each row's ElementKey; rows with no key are
    ''' skipped, and existing entries are never removed.
    ''' </summary>
    Public Sub setHistoryMap()
        If _DBRows IsNot Nothing Then
            For Each DBr As DBRow In _DBRows
                If DBr.ElementKey IsNot Nothing Then
                    If HistoryDBRows.ContainsKey(DBr.ElementKey) Then
                        HistoryDBRows(DBr.ElementKey) = DBr
                    Else
                        HistoryDBRows.Add(DBr.ElementKey, DBr)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The new test is built through the linking constructor, which already builds its rows. All
    ''' read-write properties are then copied by reflection, overwriting the constructor's values,
    ''' including auto_created, Description, Phase and Status. DBRows is read-only, so the copy
    ''' keeps the rows its constructor built.
    ''' </summary>
    Public Function Clone(_db As db, Optional ByVal Certificate As CertificateBase = Nothing) As DBTest
        Dim _newdbtest As New DBTest(_db, Certificate, IsMain, Phase)
        Dim props As System.Reflection.PropertyInfo() = Me.GetType.GetProperties()
        For Each p As System.Reflection.PropertyInfo In props
            If p.CanRead AndAlso
                p.CanWrite AndAlso
                Not p.Name.Contains("InspectrionItems") AndAlso
                p.Name <> "StatusTxt" Then

                ' Property values are assigned as they are, so reference-type values such as the
                ' signature array end up shared with the copy.
                _newdbtest.GetType.GetProperty(p.Name).SetValue(_newdbtest, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' This db is the source's own property, not the parameter, so when the source is unlinked
        ' the copy is detached even if a db was passed in.
        If db Is Nothing Then _newdbtest.RemoveAssignment()
        ' Observations and limitations are cloned with the new test as owner, so later edits to
        ' the copy do not reach the source.
        For Each ob As DBObservation In Observations
            _newdbtest.Observations.Add(ob.Clone(_newdbtest))
        Next
        For Each lim As Limitation In Limitations
            _newdbtest.Limitations.Add(lim.Clone(_newdbtest))
        Next
        _newdbtest.InspectionExcludeAll = Me.InspectionExcludeAll
        ' Inspection items are deep-copied with the new owner; when the source has none, the
        ' copy's list stays Nothing.
        If Me._InspectionItems IsNot Nothing Then
            _newdbtest._InspectionItems = New List(Of InspectedItem)
            _newdbtest._InspectionItems = InspectedItem.CloneList(Me._InspectionItems, _newdbtest)
        End If
        If Me._Attachment1 IsNot Nothing Then
            _newdbtest._Attachment1 = Me._Attachment1.Clone(_newdbtest)
        End If
        If Me._Attachment2 IsNot Nothing Then
            _newdbtest._Attachment2 = Me._Attachment2.Clone(_newdbtest)
        End If

        Return _newdbtest

    End Function
    ''' <summary>
    ''' Builds a MobileEOM "DB" element for a custom test. ID comes from CustomID, Prefix from
    ''' Description, Ways from the row count and Phase from Phase. Cable, device and earthing
    ''' attributes are fixed values, and both dates are today's short date.
    ''' </summary>
    Public Function ExportCustomToMobileEOM() As XElement
        ' XAttribute rejects a Nothing value, which is why the SPD fields are swapped for empty
        ' text; the other test properties passed here need a value. Test_instrument and
        ' Test_insulation both carry the insulation resistance instrument.
        Dim MobileDBcircuit As New XElement("DB", New XAttribute("ID", CustomID), New XAttribute("CrNo", "1"), New XAttribute("DateCreated", Today.ToShortDateString), New XAttribute("DateModified", Today.ToShortDateString),
            New XAttribute("Description", ""), New XAttribute("Prefix", Me.Description),
                New XAttribute("UseCable", False.ToString), New XAttribute("UseMetallic", False.ToString), New XAttribute("MaintainConductorCpc", False.ToString), New XAttribute("UseDevice", False.ToString), New XAttribute("RCD", ""), New XAttribute("DeviceRCDID", ""),
                New XAttribute("UseIncomerDevice", False), New XAttribute("UseIncomerRCD", False), New XAttribute("UseIncomerIsolator", False),
                New XAttribute("IncomerDeviceID", ""), New XAttribute("IncomerRCDID", ""), New XAttribute("IsolatorID", ""), New XAttribute("IsolatorRating", 100),
                New XAttribute("Live", 1), New XAttribute("ParallelLive", 1), New XAttribute("CPC", 1), New XAttribute("Kind", 0), New XAttribute("Ways", DBRows.Count), New XAttribute("FilterCableStandard", 0), New XAttribute("FilterCableInsulation", 0), New XAttribute("FilterCableType", 0),
                New XAttribute("Phase", Phase), New XAttribute("CableID", "0"), New XAttribute("MethodID", "A1_16"), New XAttribute("CPCTypeID", "0"), New XAttribute("MethodCategory", "1"), New XAttribute("DeviceID", "98FE29AA6C066FF857D045F4"),
                New XAttribute("UseAFDD", False.ToString), New XAttribute("Location", Me.Location), New XAttribute("UseLocalEarthing", False.ToString), New XAttribute("LocalEarthingIsolated", False.ToString), New XAttribute("LocalEarthing", "0"),
            New XAttribute("Test_Ipf", Me.Ipf), New XAttribute("Test_Zs", Me.Zs), New XAttribute("Test_phase_sequence", Me.Phase_Sequence), New XAttribute("Test_polarity", Me.Supply_Polarity),
                New XAttribute("Test_SPD_Details", If(Me.SpdDetails Is Nothing, "", Me.SpdDetails)), New XAttribute("Test_SPD_Check", If(Me.SpdStatus Is Nothing, "", Me.SpdStatus)),
                New XAttribute("Test_notes", ""), New XAttribute("Test_RCD_IDn", Me.RCD_iDn),
            New XAttribute("Test_engineer", Me.Tested_by_name), New XAttribute("Test_engineer_possition", Me.Tested_by_position), New XAttribute("Test_multi", Me.Test_MultiFunctional_Instrument),
                New XAttribute("Test_loop", Me.Test_EarthFaultLoop_Instrument), New XAttribute("Test_rcd", Me.Test_RCD_Instrument), New XAttribute("Test_electrode", Me.Test_ElectrodeResistance_Instrument),
                New XAttribute("Test_instrument", Me.Test_InsulationResistance_Instrument), New XAttribute("Test_continuity", Me.Test_Continuity_Instrument), New XAttribute("Test_insulation", Me.Test_InsulationResistance_Instrument),
                New XAttribute("Remarks", ""), New XAttribute("DBImage", ""), New XAttribute("DBImageBase64", ""), New XAttribute("DBImage2", ""), New XAttribute("DBImage2Base64", "")
                )
        Return MobileDBcircuit
    End Function
    ''' <summary>
    ''' Merges an imported mobile record into this test: rGIVEN when supplied, otherwise the db's
    ''' first MobileEOM_DBTests entry. It does nothing unless the test is linked.
    ''' </summary>
    Public Sub CopyFromMobileEOM(Optional ByVal rGIVEN As DBTest = Nothing)
        If db IsNot Nothing Then
            If (rGIVEN IsNot Nothing) OrElse (db.MobileEOM_DBTests IsNot Nothing AndAlso db.MobileEOM_DBTests.Count > 0) Then
                Dim dbt As DBTest = rGIVEN
                If dbt Is Nothing Then dbt = db.MobileEOM_DBTests(0)
                ' Every field passes through MobileEOMFunctionsCommon.CheckSetValue with the
                ' current value and the imported value.
                MobileEOMFunctionsCommon.CheckSetValue(Ipf, dbt.Ipf)
                MobileEOMFunctionsCommon.CheckSetValue(Zs, dbt.Zs)
                MobileEOMFunctionsCommon.CheckSetValue(RCD_5iDn, dbt.RCD_5iDn)
                ' The fallbacks run only when the record came from the db: an empty Zs or RCD_5iDn
                ' is then filled from the first mobile circuit row's Zs or RCD_t_5IDn, if that row
                ' has one.
                If rGIVEN Is Nothing Then
                    If dbt.Zs Is Nothing OrElse dbt.Zs.Length = 0 Then
                        If db.MobileEOM_Test IsNot Nothing AndAlso db.MobileEOM_Test.Count > 0 Then
                            'zs
                            Dim mobileRow As DBRow = db.MobileEOM_Test(0)
                            If mobileRow.Zs IsNot Nothing AndAlso mobileRow.Zs.Length > 0 Then
                                Zs = mobileRow.Zs
                            End If
                        End If
                    End If
                    If dbt.RCD_5iDn Is Nothing OrElse dbt.RCD_5iDn.Length = 0 Then
                        If db.MobileEOM_Test IsNot Nothing AndAlso db.MobileEOM_Test.Count > 0 Then
                            Dim mobileRow As DBRow = db.MobileEOM_Test(0)
                            If mobileRow.RCD_t_5IDn IsNot Nothing AndAlso mobileRow.RCD_t_5IDn.Length > 0 Then
                                RCD_5iDn = mobileRow.RCD_t_5IDn
                            End If
                        End If
                    End If
                End If
                MobileEOMFunctionsCommon.CheckSetValue(Details_Circuits_Vulnerable, dbt.Details_Circuits_Vulnerable)
                MobileEOMFunctionsCommon.CheckSetValue(Test_Continuity_Instrument, dbt.Test_Continuity_Instrument)
                MobileEOMFunctionsCommon.CheckSetValue(Test_EarthFaultLoop_Instrument, dbt.Test_EarthFaultLoop_Instrument)
                MobileEOMFunctionsCommon.CheckSetValue(Test_ElectrodeResistance_Instrument, dbt.Test_ElectrodeResistance_Instrument)
                MobileEOMFunctionsCommon.CheckSetValue(Test_RCD_Instrument, dbt.Test_RCD_Instrument)
                MobileEOMFunctionsCommon.CheckSetValue(Test_MultiFunctional_Instrument, dbt.Test_MultiFunctional_Instrument)
                MobileEOMFunctionsCommon.CheckSetValue(Test_InsulationResistance_Instrument, dbt.Test_InsulationResistance_Instrument)
                MobileEOMFunctionsCommon.CheckSetValue(Tested_by_name, dbt.Tested_by_name)
                MobileEOMFunctionsCommon.CheckSetValue(Tested_by_position, dbt.Tested_by_position)
                MobileEOMFunctionsCommon.CheckSetValue(Supply_Polarity, dbt.Supply_Polarity)
                ' Attachments are replaced by owned clones only when the imported record has them;
                ' otherwise the current ones stay.
                If dbt._Attachment1 IsNot Nothing Then
                    _Attachment1 = dbt._Attachment1.Clone(Me)
                End If
                If dbt._Attachment2 IsNot Nothing Then
                    _Attachment2 = dbt._Attachment2.Clone(Me)
                End If

                ' An empty imported polarity falls back to the first mobile circuit row's
                ' Polarity, again only when no record was passed in.
                If dbt.Supply_Polarity Is Nothing OrElse dbt.Supply_Polarity.Length = 0 Then
                    If rGIVEN Is Nothing AndAlso db.MobileEOM_Test IsNot Nothing AndAlso db.MobileEOM_Test.Count > 0 Then
                        'polarity
                        Dim mobileRow As DBRow = db.MobileEOM_Test(0)
                        If mobileRow.Polarity IsNot Nothing AndAlso mobileRow.Polarity.Length > 0 Then
                            Supply_Polarity = mobileRow.Polarity
                        End If
                    End If
                End If

                MobileEOMFunctionsCommon.CheckSetValue(Phase_Sequence, dbt.Phase_Sequence)
                ' Exact "OK" and "FAIL" become the tick and cross symbols; any other text,
                ' including other letter case, is left unchanged.
                If Supply_Polarity = "OK" Then
                    Supply_Polarity = Functions.TickSymbol
                ElseIf Supply_Polarity = "FAIL" Then
                    Supply_Polarity = Functions.XSymbol
                End If
                If Phase_Sequence = "OK" Then
                    Phase_Sequence = Functions.TickSymbol
                ElseIf Phase_Sequence = "FAIL" Then
                    Phase_Sequence = Functions.XSymbol
                End If
                MobileEOMFunctionsCommon.CheckSetValue(SpdDetails, dbt.SpdDetails)
                MobileEOMFunctionsCommon.CheckSetValue(SpdStatus, dbt.SpdStatus)
                If SpdStatus = "OK" Then
                    SpdStatus = Functions.TickSymbol
                ElseIf SpdStatus = "FAIL" Then
                    SpdStatus = Functions.XSymbol
                End If

                ' Own limitations whose ID matches an imported one are gathered first and removed
                ' afterwards, since the list cannot change during its own For Each. Clones of all
                ' imported limitations are then added, so the imported entry wins and each ID
                ' appears once, e.g. own {1, 2} and imported {2, 3} give {1, 2, 3}.
                Dim toDelLimitations As New List(Of Limitation)
                For Each lim As Limitation In dbt.Limitations
                    For Each _lim As Limitation In Limitations
                        If lim.ID = _lim.ID AndAlso
                            Not toDelLimitations.Contains(_lim) Then
                            toDelLimitations.Add(_lim)
                        End If
                    Next
                Next
                For Each l As Limitation In toDelLimitations
                    Limitations.Remove(l)
                Next

                ' Observations are merged by ID in the same way as limitations.
                Dim toDelObs As New List(Of DBObservation)
                For Each ob As DBObservation In dbt.Observations
                    For Each _ob As DBObservation In Observations
                        If ob.ID = _ob.ID AndAlso
                            Not toDelObs.Contains(_ob) Then
                            toDelObs.Add(_ob)
                        End If
                    Next
                Next
                For Each o As DBObservation In toDelObs
                    Observations.Remove(o)
                Next

                For Each Lim As Limitation In dbt.Limitations
                    Limitations.Add(Lim.Clone(Me))
                Next
                For Each ob As DBObservation In dbt.Observations
                    Observations.Add(ob.Clone(Me))
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Total count: all observations, including those of related tests, plus each row's
    ''' ObservationsCount, e.g. 2 own, 1 related and rows with 0 and 3 give 6.
    ''' </summary>
    Public Function getObsNum() As Integer
        getObsNum = getAllObservations.Count
        For Each dbr As DBRow In DBRows
            getObsNum += dbr.ObservationsCount
        Next
    End Function

    ''' <summary>
    ''' Builds the list label: status, link state, exclusion mark, name, an observation count for
    ''' condition reports, and the phase count. For example, a Draft, linked, non-main test "DB1" on
    ''' a condition report with 2 observations and 3 phases reads "(Draft) (On) DB1 (Obs: 2) (3Ph)".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim excludeTxt As String = ""
        If Me.Exclude Then
            excludeTxt = "(Exc) "
        End If
        ' "(On) " is the default tag unless running standalone. A main test always shows "(M)",
        ' with no trailing space.
        Dim onoff As String = "(On) "
        If GlobalData.UKFormsStandAlone Then
            onoff = ""
        End If

        If IsMain Then
            onoff = "(M)"
        ElseIf (db Is Nothing OrElse db.Parent Is Nothing OrElse db.TreeView Is Nothing) Then
            If auto_created Then
                If Deleted Then
                    onoff = "(Del) "
                Else
                    onoff = "(Off) "
                End If
            Else
                If Not GlobalData.UKFormsStandAlone Then
                    onoff = "(Non Ref) "
                End If
            End If
        End If

        Dim sta As String = ""
        If _Status = UKCertificateStatus.Draft Then
            sta = "(Draft) "
        ElseIf _Status = UKCertificateStatus.UnderReview Then
            sta = "(Under review) "
        ElseIf _Status = UKCertificateStatus.Completed Then
            sta = "(Completed) "
        End If
        ' Uses Phase, so a linked test shows the db's type rather than the stored phase.
        Dim phases As String = " (" & Phase & "Ph)"
        If IsMain AndAlso db IsNot Nothing Then
            Dim d As String = ""
            If db.ParentForSchedules IsNot Nothing Then
                d = db.ParentForSchedules.Text
            End If
            If (Me.Certificate IsNot Nothing AndAlso TypeOf Me.Certificate Is ElectricalInstallationConditionReport) Then
                Return sta & onoff & excludeTxt & d & " - Main (Obs: " & getObsNum() & ")" & phases
            Else
                Return sta & onoff & excludeTxt & d & " - Main" & phases
            End If
        Else
            If (Me.Certificate IsNot Nothing AndAlso TypeOf Me.Certificate Is ElectricalInstallationConditionReport) Then
                Return sta & onoff & excludeTxt & Description & " (Obs: " & getObsNum() & ")" & phases
            Else
                Return sta & onoff & excludeTxt & Description & phases
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns "" for a main or unlinked test and the supply's text when the schedule parent is a
    ''' supply. Otherwise it returns the parent db's description plus way and phase label, e.g. "DB1
    ''' (Way: 4/L1L2L3)" for a three-phase db. A parent that is neither yields only the way part,
    ''' such as " (Way: 4/L1L2L3)". No return type is declared, so the constructor converts the
    ''' result to String.
    ''' </summary>
    Public Function GetFedFrom()
        If Not IsMain AndAlso db IsNot Nothing Then
            If TypeOf db.ParentForSchedules Is supply Then
                Return CType(db.ParentForSchedules(), supply).Text
            Else
                Dim tr As String = ""
                If db.ParentForSchedules IsNot Nothing AndAlso TypeOf db.ParentForSchedules Is db Then
                    tr = CType(db.ParentForSchedules(), db).Description
                End If
                tr &= " (Way: " & db.next_way
                If db.type = 3 Then
                    tr &= "/L1L2L3)"
                ElseIf db.Color = Color.Sienna Then
                    tr &= "/L1)"
                ElseIf db.Color = Color.Black Then
                    tr &= "/L2)"
                ElseIf db.Color = Color.Gray Then
                    tr &= "/L3)"
                End If
                Return tr
            End If
        End If
        Return ""
    End Function

End Class
