' Holds one row of a distribution-board test schedule: the circuit number, the design columns
' (wiring, reference method, conductor sizes, protective device and RCD data, max Zs) and the
' measured test results, each stored as text. A row is either custom, holding only what is typed
' into it, or auto-created and linked to a design element through _element and _element_key. A
' linked row gets its design columns from that element in SetDBRow, which the constructor runs and
' which honours per-column AllowEdit flags unless fixDesign is set. Three-phase, phase-to-phase
' and CTE circuits can be split by SetExtraRows into extra rows, each a Clone of the main row that
' points back through ExtraRowOwner. Test-result getters read as N/A while NotTested is set, and
' the observations and limitations kept in two lists are copied by cloning each item with the new
' row as its owner.
Imports System.Drawing


''' <summary>
''' Marked Serializable, so every instance field, including the element reference and the owner, is
''' part of the serialized graph; underCloning is the only instance field excluded.
''' </summary>
<Serializable()> Public Class DBRow
    ''' <summary>
    ''' Written into the four insulation-resistance columns by the constructor, but only for new
    ''' rows that are not spare, split or empty; one value is shared by every row.
    ''' </summary>
    <NonSerialized> Shared Public DefaultInsulationMOhmsTest As String
    ''' <summary>
    ''' Likewise the default InsulationVoltage written into new rows by the constructor.
    ''' </summary>
    <NonSerialized> Shared Public DefaultInsulationVoltageTest As String
    ''' <summary>
    ''' When set, SetDBRow multiplies max Zs by 0.8, but only in its fallback branch that uses the
    ''' element's upper limit or the BSEN table, not in the touch-voltage branches.
    ''' </summary>
    <NonSerialized> Shared Public DefaultMaxZs80 As Boolean

    Private _NotTested As Boolean

    ''' <summary>
    ''' While True, the test-result getters return N/A and the Description getter adds a prefix; the
    ''' stored values are kept, so clearing the flag shows them again.
    ''' </summary>
    Public Property NotTested() As Boolean
        Get
            Return _NotTested
        End Get
        Set(ByVal value As Boolean)
            _NotTested = value
        End Set
    End Property
    Public ReadOnly Property CircuitEditor As String
        Get
            Return "..."
        End Get
    End Property
    Enum ImportSourceEnum
        UserDefined
        MobileEOM
        Tysoft
        UKForms
        FastTest
    End Enum
    Private _ImportSource As ImportSourceEnum
    Public Property ImportSource() As ImportSourceEnum
        Get
            Return _ImportSource
        End Get
        Set(value As ImportSourceEnum)
            _ImportSource = value
        End Set
    End Property
    Private _SubmitedDetails As String

    Public Property SubmitedDetails() As String
        Get
            Return _SubmitedDetails
        End Get
        Set(ByVal value As String)
            _SubmitedDetails = value
        End Set
    End Property
    ''' <summary>
    ''' True only for a linked (non-custom) final-circuit row whose type element is a ring circuit;
    ''' SetDBRow uses the negation to set the three ring columns to N/A.
    ''' </summary>
    Public ReadOnly Property IsRing() As Boolean
        Get
            If Not Custom AndAlso
                _element IsNot Nothing AndAlso _element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso _element.TypeElement IsNot Nothing AndAlso _element.TypeElement.RingCircuit Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' When an RCD is detected, the rating comes live from the element; otherwise it falls back to
    ''' the stored RCD_A column, which may have been typed in. The sibling RCD properties below
    ''' follow the same rule but fall back to N/A, or to 0 for the mA value.
    ''' </summary>
    Public ReadOnly Property RCDRating As String
        Get
            If HasRCD Then
                Return _element.RCDRatingForUKForms
            Else
                Return RCD_A
            End If
        End Get
    End Property
    Public ReadOnly Property RCD_Element_BSEN As String
        Get
            If HasRCD Then
                Return _element.RCDBSENForUKForms()
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Public ReadOnly Property RCD_mAValue As Double
        Get
            If HasRCD Then
                Return _element.RCD_mAForUKForms
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property RCD_Element_Type As String
        Get
            If HasRCD Then
                Return _element.RCD_TypeForUKForms()
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Public ReadOnly Property RCD_Amps As String
        Get
            If HasRCD Then
                Return _element.RCD_AmpsForUKForms
            Else
                Return "N/A"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Checks four sources in order and stops at the first hit: the element's protective device
    ''' reporting an RCD trip current above zero, the element's use_rcd flag, and, for a db that
    ''' hides its conductor, either an incomer device with an RCD current above zero or an incomer
    ''' earth RCD. Custom rows and rows without an element report False.
    ''' </summary>
    Public ReadOnly Property HasRCD As Boolean
        Get
            If Not Custom AndAlso _element IsNot Nothing Then

                If _element.useCPD AndAlso _element.DeviceInSC.IDn_RCD(_element.DeviceSettings) > 0 Then
                    Return True
                End If

                If _element.use_rcd Then
                    Return True
                End If

                If TypeOf _element Is db AndAlso DirectCast(_element, db).HideConductor AndAlso DirectCast(_element, db).useIncomerSC AndAlso DirectCast(_element, db).DeviceInIncomerSC.IDn_RCD(DirectCast(_element, db).DeviceSettingsIncomer) > 0 Then
                    Return True
                End If

                If TypeOf _element Is db AndAlso DirectCast(_element, db).HideConductor AndAlso DirectCast(_element, db).useIncomerEarth Then
                    Return True
                End If

            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Reflects the element's AFDD flag; custom rows report False whatever the AFDD column holds.
    ''' </summary>
    Public ReadOnly Property HasAFDD As Boolean
        Get
            If Not Custom AndAlso _element IsNot Nothing Then
                If _element.AFDD Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property
    Private _HasGeneralLimitation As Boolean
    Public Property HasGeneralLimitation As Boolean
        Get
            Return _HasGeneralLimitation
        End Get
        Set(ByVal value As Boolean)
            _HasGeneralLimitation = value
        End Set
    End Property
    ''' <summary>
    ''' Gathers the general limitations into a separate list before calling Remove on each. If
    ''' Remove takes the item out of this row's Limitations, the loop is then not enumerating the
    ''' list that is being changed, which would throw.
    ''' </summary>
    Public Sub removeGeneralLimitation()
        Dim l As New List(Of Limitation)
        For Each Lim As Limitation In Limitations
            If Lim.IsDBRowGeneral Then
                l.Add(Lim)
            End If
        Next
        For Each lim As Limitation In l
            lim.Remove()
        Next
    End Sub
    Private _Phase As Integer
    ''' <summary>
    ''' For a linked row the phase is read from the element's type on each call, so the stored
    ''' _Phase is returned only for custom rows or rows without an element. SetExtraRows and
    ''' getCircuitNo treat 3 as three-phase.
    ''' </summary>
    Public Property Phase() As Integer
        Get
            If Not Custom AndAlso _element IsNot Nothing Then
                Return _element.type
            Else
                Return _Phase
            End If

        End Get
        Set(ByVal value As Integer)
            _Phase = value
        End Set
    End Property
    ''' <summary>
    ''' True for rows linked to a design element; Custom, ElementKey, CanHaveExtra and SetExtraRows
    ''' all depend on it.
    ''' </summary>
    Private _auto_created As Boolean
    Public Property auto_created() As Boolean
        Get
            Return _auto_created
        End Get
        Set(value As Boolean)
            _auto_created = True
        End Set
    End Property
    ''' <summary>
    ''' Re-links an auto-created row whose element is missing or detached by looking its saved name
    ''' up in the supplied map. An empty or unknown key leaves the row unchanged, and custom rows
    ''' are skipped.
    ''' </summary>
    Public Sub attempt_to_fix_references(ByVal _map_elements As Dictionary(Of String, element))
        If Not Custom AndAlso auto_created AndAlso Me.element Is Nothing Then
            If _element_key IsNot Nothing AndAlso _element_key.Length > 0 AndAlso _map_elements.ContainsKey(_element_key) Then
                _element = _map_elements(_element_key)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the saved element name plus the extra-row suffix; for example, name C5 on the first
    ''' extra row gives C5_Extra_0. Rows that are not auto-created return Nothing.
    ''' </summary>
    Public Function ElementKey() As String
        If auto_created Then
            Return _element_key + getExtraKey()
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' The suffix is the row's position in its owner's ExtraRows, so it changes if that list is
    ''' reordered, and IndexOf gives -1 for a row not in the list, producing _Extra_-1. Rows that
    ''' are not extras, or whose owner has turned extra rows off, get an empty suffix.
    ''' </summary>
    Public Function getExtraKey() As String
        If IsExtra AndAlso ExtraRowOwner.UseExtraRows Then
            Return "_Extra_" & ExtraRowOwner.ExtraRows.IndexOf(Me)
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Detaches the row from its element, after which Custom becomes True and the row keeps the
    ''' values it already holds. SetAssignment does the reverse and links to el by its Name, but it
    ''' does not refresh the columns; that takes a SetDBRow call.
    ''' </summary>
    Public Sub RemoveAssignment()
        _element_key = Nothing
        _element = Nothing
        _auto_created = False
    End Sub
    Public Sub SetAssignment(ByVal el As element)
        _element_key = el.Name
        _element = el
        _auto_created = True
    End Sub
    ''' <summary>
    ''' Returns the element only while it is still attached to a tree view and has a parent. A
    ''' removed element keeps _element set but gives Nothing here, which Deleted and NonRefDBRow use
    ''' to tell a detached link from no link.
    ''' </summary>
    Public ReadOnly Property element() As element
        Get
            If _element IsNot Nothing AndAlso _element.TreeView IsNot Nothing AndAlso _element.Parent IsNot Nothing Then
                Return _element
            End If
            Return Nothing
        End Get
    End Property
    Private _IsLocked As Boolean
    ''' <summary>
    ''' A row counts as locked when its own flag or its owner's flag is set; SetDBRow skips locked
    ''' rows unless it is called with fixDesign.
    ''' </summary>
    Public Property IsLocked() As Boolean
        Get
            Return _IsLocked OrElse (_owner IsNot Nothing AndAlso Owner.Islocked)
        End Get
        Set(value As Boolean)
            _IsLocked = value
        End Set
    End Property
    ''' <summary>
    ''' True only when the row still holds an element reference that has been detached from the tree
    ''' and whose ExtendedTag marks it as deleted.
    ''' </summary>
    Public ReadOnly Property Deleted As Boolean
        Get
            If _element IsNot Nothing AndAlso Me.element Is Nothing AndAlso _element.ExtendedTag IsNot Nothing Then
                Return _element.ExtendedTag.Deleted
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' A row is custom when its owner is custom or when it was never linked to an element. Nearly
    ''' every derived property checks this first, so a custom row ignores its element even if
    ''' _element is set.
    ''' </summary>
    Public ReadOnly Property Custom() As Boolean
        Get
            If Owner IsNot Nothing AndAlso Owner.Custom Then
                Return True
            End If
            Return Not auto_created
        End Get
    End Property
    ''' <summary>
    ''' Identifies a linked row whose element has gone: the row is auto-created but element gives
    ''' Nothing.
    ''' </summary>
    Public Function NonRefDBRow() As Boolean
        If auto_created AndAlso Me.element Is Nothing Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' The test that contains this row, set by the constructor or SetOwner; it supplies locking,
    ''' the certificate and the locked-design check in IsEmpty.
    ''' </summary>
    Dim _owner As DBTest
    Public ReadOnly Property Owner() As DBTest
        Get
            Return _owner
        End Get

    End Property
    Public Sub SetOwner(ByVal owner As DBTest)
        _owner = owner
    End Sub
    Public ReadOnly Property Certificate As CertificateBase
        Get
            If _owner IsNot Nothing Then
                Return _owner.Certificate
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Both lists are created with the row and have no setter, so callers can add and remove items
    ''' but cannot replace the lists; Clone and CopyTestResultsFromMobileEOM fill them with per-row
    ''' clones.
    ''' </summary>
    Public ReadOnly Property Observations As List(Of DBObservation)
        Get
            Return _Observations
        End Get
    End Property
    Public ReadOnly Property Limitations As List(Of Limitation)
        Get
            Return _Limitations
        End Get
    End Property
    ''' <summary>
    ''' The Integer count is converted to String on return.
    ''' </summary>
    Public ReadOnly Property ObservationsCount() As String
        Get
            Return _Observations.Count
        End Get
    End Property
    Public ReadOnly Property LimitationsCount() As String
        Get
            Return _Limitations.Count
        End Get
    End Property
    Private _Observations As New List(Of DBObservation)
    Private _Limitations As New List(Of Limitation)

    Private _AllowEditAll As Boolean
    ''' <summary>
    ''' Overrides every per-column AllowEdit flag: while it is True, SetDBRow called without
    ''' fixDesign leaves all design columns as they are.
    ''' </summary>
    Public Property AllowEditAll As Boolean
        Get
            Return _AllowEditAll
        End Get
        Set(value As Boolean)
            _AllowEditAll = value
        End Set
    End Property
    Private _CircuitNoAllowEdit As Boolean
    ''' <summary>
    ''' Each xAllowEdit flag protects its column from being overwritten by SetDBRow when fixDesign
    ''' is False; fixDesign=True ignores the flags.
    ''' </summary>
    Public Property CircuitNoAllowEdit() As Boolean
        Get
            Return _CircuitNoAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _CircuitNoAllowEdit = value
        End Set
    End Property
    Private _CircuitNo As String
    Public Property CircuitNo() As String
        Get
            Return _CircuitNo
        End Get
        Set(ByVal value As String)
            _CircuitNo = value
        End Set
    End Property
    Private _DescriptionAllowEdit As Boolean
    Public Property DescriptionAllowEdit() As Boolean
        Get
            Return _DescriptionAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _DescriptionAllowEdit = value
        End Set
    End Property
    Private _Description As String
    ''' <summary>
    ''' Set on both rows during Clone so that the Description getter returns the raw text. Without
    ''' it the NotTested prefix would be copied into the clone's description and added a second time
    ''' on reading.
    ''' </summary>
    <NonSerialized> Public underCloning As Boolean
    ''' <summary>
    ''' Adds a prefix while NotTested, except during cloning or while UK Forms schedules are being
    ''' printed; on an ElectricalInstallationCertificate the prefix reads as existing/excluded
    ''' instead. For example, stored text Lights on a not-tested row reads back as (Not tested)
    ''' Lights.
    ''' </summary>
    Public Property Description() As String
        Get
            If Not underCloning AndAlso NotTested AndAlso Not GlobalData.PrintingUKFormsSchedule Then
                If Certificate IsNot Nothing AndAlso TypeOf Certificate Is ElectricalInstallationCertificate Then
                    Return "(Existing/Excluded) " & _Description
                Else
                    Return "(Not tested) " & _Description
                End If
            End If
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    ''' <summary>
    ''' Built from the fields, so it never carries the NotTested prefix: CircuitNo 5 and Description
    ''' Lights give 5 Lights.
    ''' </summary>
    Public ReadOnly Property DescriptionCircuitNo() As String
        Get

            Return _CircuitNo & " " & _Description
        End Get
    End Property
    Private _TypeOfWiringAllowEdit As Boolean
    Public Property TypeOfWiringAllowEdit() As Boolean
        Get
            Return _TypeOfWiringAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _TypeOfWiringAllowEdit = value
        End Set
    End Property
    Private _TypeOfWiring As String
    Public Property TypeOfWiring() As String
        Get
            Return _TypeOfWiring
        End Get
        Set(ByVal value As String)
            _TypeOfWiring = value
        End Set
    End Property
    Private _ReferenceMethodAllowEdit As Boolean
    Public Property ReferenceMethodAllowEdit() As Boolean
        Get
            Return _ReferenceMethodAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _ReferenceMethodAllowEdit = value
        End Set
    End Property
    Private _ReferenceMethod As String
    Public Property ReferenceMethod() As String
        Get
            Return _ReferenceMethod
        End Get
        Set(ByVal value As String)
            _ReferenceMethod = value
        End Set
    End Property
    Private _NoOfPointsServedAllowEdit As Boolean
    Public Property NoOfPointsServedAllowEdit() As Boolean
        Get
            Return _NoOfPointsServedAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _NoOfPointsServedAllowEdit = value
        End Set
    End Property
    Private _NoOfPointsServed As String
    Public Property NoOfPointsServed() As String
        Get
            Return _NoOfPointsServed
        End Get
        Set(ByVal value As String)
            _NoOfPointsServed = value
        End Set
    End Property
    Private _LiveAllowEdit As Boolean
    Public Property LiveAllowEdit() As Boolean
        Get
            Return _LiveAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _LiveAllowEdit = value
        End Set
    End Property
    Private _Live As String
    Public Property Live() As String
        Get
            Return _Live
        End Get
        Set(ByVal value As String)
            _Live = value
        End Set
    End Property
    Private _cpcAllowEdit As Boolean
    Public Property cpcAllowEdit() As Boolean
        Get
            Return _cpcAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _cpcAllowEdit = value
        End Set
    End Property
    Private _cpc As String
    Public Property cpc() As String
        Get
            Return _cpc
        End Get
        Set(ByVal value As String)
            _cpc = value
        End Set
    End Property
    Private _maxTimeAllowEdit As Boolean
    Public Property maxTimeAllowEdit() As Boolean
        Get
            Return _maxTimeAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _maxTimeAllowEdit = value
        End Set
    End Property
    Private _maxTime As String
    Public Property maxTime() As String
        Get
            Return _maxTime
        End Get
        Set(ByVal value As String)
            _maxTime = value
        End Set
    End Property
    Private _OPD_AllowEdit As Boolean
    Public Property OPD_AllowEdit() As Boolean
        Get
            Return _OPD_AllowEdit
        End Get
        Set(ByVal value As Boolean)
            _OPD_AllowEdit = value
        End Set
    End Property
    Private _OPD_BSEN As String
    Public Property OPD_BSEN() As String
        Get
            Return _OPD_BSEN
        End Get
        Set(ByVal value As String)
            _OPD_BSEN = value
        End Set
    End Property
    Private _OPD_Type As String
    Public Property OPD_Type() As String
        Get
            Return _OPD_Type
        End Get
        Set(ByVal value As String)
            _OPD_Type = value
        End Set
    End Property
    Private _OPD_Rating As String
    Public Property OPD_Rating() As String
        Get
            Return _OPD_Rating
        End Get
        Set(ByVal value As String)
            _OPD_Rating = value
        End Set
    End Property
    Private _OPD_Capacity As String
    Public Property OPD_Capacity() As String
        Get
            Return _OPD_Capacity
        End Get
        Set(ByVal value As String)
            _OPD_Capacity = value
        End Set
    End Property
    Private _RCD_mAAllowEdit As Boolean
    Public Property RCD_mAAllowEdit() As Boolean
        Get
            Return _RCD_mAAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _RCD_mAAllowEdit = value
        End Set
    End Property
    Private _RCD_mA As String
    Public Property RCD_mA() As String
        Get
            Return _RCD_mA
        End Get
        Set(ByVal value As String)
            _RCD_mA = value
        End Set
    End Property
    Private _RCD_A As String
    Public Property RCD_A() As String
        Get
            Return _RCD_A
        End Get
        Set(ByVal value As String)
            _RCD_A = value
        End Set
    End Property
    Private _RCD_BSEN As String
    Public Property RCD_BSEN() As String
        Get
            Return _RCD_BSEN
        End Get
        Set(ByVal value As String)
            _RCD_BSEN = value
        End Set
    End Property
    Private _RCD_Type As String
    Public Property RCD_Type() As String
        Get
            Return _RCD_Type
        End Get
        Set(ByVal value As String)
            _RCD_Type = value
        End Set
    End Property
    Private _MaxZsAllowEdit As Boolean
    Public Property MaxZsAllowEdit() As Boolean
        Get
            Return _MaxZsAllowEdit
        End Get
        Set(ByVal value As Boolean)
            _MaxZsAllowEdit = value
        End Set
    End Property
    Private _MaxZs As String
    Public Property MaxZs() As String
        Get
            Return _MaxZs
        End Get
        Set(ByVal value As String)
            _MaxZs = value
        End Set
    End Property
    ''' <summary>
    ''' The test-result properties from here on share one pattern: the getter returns N/A while
    ''' NotTested is set and the stored value otherwise, and the setter always stores.
    ''' </summary>
    Private _RingR1 As String
    Public Property RingR1() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _RingR1
        End Get
        Set(ByVal value As String)
            _RingR1 = value
        End Set
    End Property
    Private _RingRN As String
    Public Property RingRN() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _RingRN
        End Get
        Set(ByVal value As String)
            _RingRN = value
        End Set
    End Property

    Private _RingR2 As String
    Public Property RingR2() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _RingR2
        End Get
        Set(ByVal value As String)
            _RingR2 = value
        End Set
    End Property
    Private _ALL_R1R2 As String
    Public Property ALL_R1R2() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _ALL_R1R2
        End Get
        Set(ByVal value As String)
            _ALL_R1R2 = value
        End Set
    End Property
    Private _ALL_R2 As String
    Public Property ALL_R2() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _ALL_R2
        End Get
        Set(ByVal value As String)
            _ALL_R2 = value
        End Set
    End Property
    Private _MOhms_LL As String
    Public Property MOhms_LL() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _MOhms_LL
        End Get
        Set(ByVal value As String)
            _MOhms_LL = value
        End Set
    End Property
    Private _MOhms_LE As String
    Public Property MOhms_LE() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _MOhms_LE
        End Get
        Set(ByVal value As String)
            _MOhms_LE = value
        End Set
    End Property
    Private _MOhms_LN As String
    Public Property MOhms_LN() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _MOhms_LN
        End Get
        Set(ByVal value As String)
            _MOhms_LN = value
        End Set
    End Property
    Private _MOhms_NE As String
    Public Property MOhms_NE() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _MOhms_NE
        End Get
        Set(ByVal value As String)
            _MOhms_NE = value
        End Set
    End Property
    Private _Polarity As String
    Public Property Polarity() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _Polarity
        End Get
        Set(ByVal value As String)
            _Polarity = value
        End Set
    End Property
    Private _InsulationVoltage As String
    Public Property InsulationVoltage() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _InsulationVoltage
        End Get
        Set(ByVal value As String)
            _InsulationVoltage = value
        End Set
    End Property
    Private _AFDD As String
    Public Property AFDD() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _AFDD
        End Get
        Set(ByVal value As String)
            _AFDD = value
        End Set
    End Property
    Private _Zs As String
    Public Property Zs() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _Zs
        End Get
        Set(ByVal value As String)
            _Zs = value
        End Set
    End Property
    Private _RCD_t_IDn As String
    Public Property RCD_t_IDn() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _RCD_t_IDn
        End Get
        Set(ByVal value As String)
            _RCD_t_IDn = value
        End Set
    End Property
    Private _RCD_t_5IDn As String
    Public Property RCD_t_5IDn() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _RCD_t_5IDn
        End Get
        Set(ByVal value As String)
            _RCD_t_5IDn = value
        End Set
    End Property
    Private _RCD_test As String
    Public Property RCD_test() As String
        Get
            If NotTested Then
                Return "N/A"
            End If
            Return _RCD_test
        End Get
        Set(ByVal value As String)
            _RCD_test = value
        End Set
    End Property
    Private _Remarks As String
    Public Property Remarks() As String
        Get

            Return _Remarks
        End Get
        Set(ByVal value As String)
            _Remarks = value
        End Set
    End Property
    Private _DateModifiedMobileEOM As String
    Public Property DateModifiedMobileEOM() As String
        Get

            Return _DateModifiedMobileEOM
        End Get
        Set(ByVal value As String)
            _DateModifiedMobileEOM = value
        End Set
    End Property
    Private _DateCreatedMobileEOM As String
    Public Property DateCreatedMobileEOM() As String
        Get

            Return _DateCreatedMobileEOM
        End Get
        Set(ByVal value As String)
            _DateCreatedMobileEOM = value
        End Set
    End Property
    ''' <summary>
    ''' Set when R1+R2 was calculated rather than measured; R1R2Report then marks numeric values
    ''' with an asterisk. IsZsCalced does the same for ZsReport.
    ''' </summary>
    Private _IsR1R2Calced As Boolean
    Public Property IsR1R2Calced() As Boolean
        Get

            Return _IsR1R2Calced
        End Get
        Set(ByVal value As Boolean)
            _IsR1R2Calced = value
        End Set
    End Property
    Private _IsZsCalced As Boolean
    Public Property IsZsCalced() As Boolean
        Get

            Return _IsZsCalced
        End Get
        Set(ByVal value As Boolean)
            _IsZsCalced = value
        End Set
    End Property
    Private _HideRow As Boolean
    Public Property HideRow() As Boolean
        Get
            Return _HideRow
        End Get
        Set(ByVal value As Boolean)
            _HideRow = value
        End Set
    End Property
    ''' <summary>
    ''' On a main row, the clones that SetExtraRows created for the other phases; Nothing after
    ''' extra rows are turned off.
    ''' </summary>
    Private _ExtraRows As List(Of DBRow)
    Public Property ExtraRows() As List(Of DBRow)
        Get
            Return _ExtraRows
        End Get
        Set(ByVal value As List(Of DBRow))
            _ExtraRows = value
        End Set
    End Property
    Private _UseExtraRows As Boolean
    Public Property UseExtraRows() As Boolean
        Get
            Return _UseExtraRows
        End Get
        Set(ByVal value As Boolean)
            _UseExtraRows = value
        End Set
    End Property
    ''' <summary>
    ''' IsExtra and ExtraRowOwner mark a clone made by SetExtraRows and point back to its main row;
    ''' getExtraKey uses both to build the clone's element key.
    ''' </summary>
    Private _IsExtra As Boolean
    Public Property IsExtra() As Boolean
        Get
            Return _IsExtra
        End Get
        Set(ByVal value As Boolean)
            _IsExtra = value
        End Set
    End Property
    Private _ExtraRowOwner As DBRow
    Public Property ExtraRowOwner() As DBRow
        Get
            Return _ExtraRowOwner
        End Get
        Set(ByVal value As DBRow)
            _ExtraRowOwner = value
        End Set
    End Property

    ''' <summary>
    ''' A row can be split only when it is linked, its element is attached, and the circuit is
    ''' three-phase, phase-to-phase or CTE, the same three cases that SetExtraRows handles.
    ''' </summary>
    Public Function CanHaveExtra() As Boolean
        Return _auto_created AndAlso Me.element IsNot Nothing AndAlso (Phase = 3 OrElse Me.element.IsPhPh OrElse Me.element.CTE)
    End Function
    ''' <summary>
    ''' Splits a linked row into one row per phase by rewriting this row's CircuitNo and adding
    ''' clones that carry the other phase suffixes. ExtraRows is replaced with a new list on every
    ''' call, so earlier extras and anything entered on them are dropped.
    ''' </summary>
    Public Sub SetExtraRows()
        If _auto_created AndAlso Me.element IsNot Nothing Then
            If UseExtraRows Then
                ExtraRows = New List(Of DBRow)
                ' The base number is whatever comes before the first dot of the current CircuitNo;
                ' for example, 3.L1,L2,L3 gives 3, and a number with no dot is kept whole.
                Dim circ As String = CircuitNo.Split(".")(0)
                If Phase = 3 Then
                    ' A final circuit set as DP within a three-phase row gets one extra row. The
                    ' two phases are read from the text of _TwoPhaseType in the order L1+L2,
                    ' L2+L3, L1+L3, so a value holding all three matches the first pair; if none
                    ' match, no extra row is added.
                    If Me.element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso Me.element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then
                        If Me.element._TwoPhaseType.Contains("L1") AndAlso Me.element._TwoPhaseType.Contains("L2") Then
                            Me.CircuitNo = circ & ".L1"
                            ' Clone copies every read-write property of this row, including
                            ' CircuitNo, UseExtraRows and the new ExtraRows list reference, and
                            ' the lines below then overwrite the fields that identify the copy.
                            ' Observations and limitations are not copied because the last
                            ' argument is False.
                            Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                            dbrow.IsExtra = True
                            dbrow.CircuitNo = circ & ".L2"
                            dbrow.ExtraRowOwner = Me
                            ExtraRows.Add(dbrow)
                        ElseIf Me.element._TwoPhaseType.Contains("L2") AndAlso Me.element._TwoPhaseType.Contains("L3") Then
                            Me.CircuitNo = circ & ".L2"
                            Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                            dbrow.IsExtra = True
                            dbrow.CircuitNo = circ & ".L3"
                            dbrow.ExtraRowOwner = Me
                            ExtraRows.Add(dbrow)
                        ElseIf Me.element._TwoPhaseType.Contains("L1") AndAlso Me.element._TwoPhaseType.Contains("L3") Then
                            Me.CircuitNo = circ & ".L3"
                            Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                            dbrow.IsExtra = True
                            dbrow.CircuitNo = circ & ".L1"
                            dbrow.ExtraRowOwner = Me
                            ExtraRows.Add(dbrow)
                        End If
                    Else
                        ' A full three-phase row becomes L1 and gets two clones; ind 0 and 1 give
                        ' the suffixes .L2 and .L3, so circuit 3 becomes 3.L1, 3.L2 and 3.L3.
                        Me.CircuitNo = circ & ".L1"
                        For ind As Integer = 0 To 2 - 1

                            Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                            dbrow.IsExtra = True
                            dbrow.CircuitNo = circ & ".L" & ind + 2
                            dbrow.ExtraRowOwner = Me
                            ExtraRows.Add(dbrow)
                        Next
                    End If

                ElseIf Me.element IsNot Nothing AndAlso Me.element.IsPhPh Then

                    ' Phase-to-phase circuits use the element's PhPhHas flags instead of
                    ' _TwoPhaseType, with the same pairs in the same order; the main row takes the
                    ' first phase of the pair.
                    If Me.element.PhPhHasL1 AndAlso Me.element.PhPhHasL2 Then
                        Me.CircuitNo = circ & ".L1"
                        Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                        dbrow.IsExtra = True
                        dbrow.CircuitNo = circ & ".L2"
                        dbrow.ExtraRowOwner = Me
                        ExtraRows.Add(dbrow)
                    ElseIf Me.element.PhPhHasL2 AndAlso Me.element.PhPhHasL3 Then
                        Me.CircuitNo = circ & ".L2"
                        Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                        dbrow.IsExtra = True
                        dbrow.CircuitNo = circ & ".L3"
                        dbrow.ExtraRowOwner = Me
                        ExtraRows.Add(dbrow)
                    ElseIf Me.element.PhPhHasL3 AndAlso Me.element.PhPhHasL1 Then
                        Me.CircuitNo = circ & ".L3"
                        Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                        dbrow.IsExtra = True
                        dbrow.CircuitNo = circ & ".L1"
                        dbrow.ExtraRowOwner = Me
                        ExtraRows.Add(dbrow)
                    End If

                ElseIf _auto_created AndAlso Me.element IsNot Nothing AndAlso Me.element.CTE Then

                    ' CTE circuits pick one phase from the element's colour (Sienna for L1, Black
                    ' for L2, Gray for L3) and split it into .1 and .2 rows on that phase, for
                    ' example 7.L2.1 and 7.L2.2; any other colour adds nothing.
                    If Me.element.Color = Color.Sienna Then
                        Me.CircuitNo = circ & ".L1.1"
                        Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                        dbrow.IsExtra = True
                        dbrow.CircuitNo = circ & ".L1.2"
                        dbrow.ExtraRowOwner = Me
                        ExtraRows.Add(dbrow)
                    ElseIf Me.element.Color = Color.Black Then
                        Me.CircuitNo = circ & ".L2.1"
                        Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                        dbrow.IsExtra = True
                        dbrow.CircuitNo = circ & ".L2.2"
                        dbrow.ExtraRowOwner = Me
                        ExtraRows.Add(dbrow)
                    ElseIf Me.element.Color = Color.Gray Then
                        Me.CircuitNo = circ & ".L3.1"
                        Dim dbrow As DBRow = Clone(Me.element, Owner, False)
                        dbrow.IsExtra = True
                        dbrow.CircuitNo = circ & ".L3.2"
                        dbrow.ExtraRowOwner = Me
                        ExtraRows.Add(dbrow)
                    End If

                End If


            Else
                ' Turning extra rows off drops them and rebuilds the number from the design,
                ' which removes the phase suffix (shortened to TP as SetDBRow does).
                ExtraRows = Nothing
                CircuitNo = getCircuitNo()
                If GlobalData.UKFormsUseTP AndAlso CircuitNo.Contains(".L1,L2,L3") Then CircuitNo = CircuitNo.Replace(".L1,L2,L3", ".TP")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as RCDRating: the value comes live from the element when an RCD is detected,
    ''' and otherwise from the stored RCD_Type column.
    ''' </summary>
    Public ReadOnly Property RCDType As String
        Get
            If HasRCD Then
                Return _element.RCDTypeForUKForms()
            Else
                Return RCD_Type
            End If
        End Get
    End Property
    ''' <summary>
    ''' Appends an asterisk to a calculated numeric R1+R2 value, so 0.45 becomes 0.45*. Blank or
    ''' non-numeric text such as N/A is returned unchanged, so the mark only appears on real
    ''' figures.
    ''' </summary>
    Public ReadOnly Property R1R2Report() As String
        Get
            If NotTested Then
                Return "N/A"
            ElseIf IsR1R2Calced AndAlso ALL_R1R2 IsNot Nothing AndAlso ALL_R1R2.Length > 0 AndAlso IsNumeric(ALL_R1R2) Then
                Return ALL_R1R2 & "*"
            End If
            Return ALL_R1R2


        End Get
    End Property
    ''' <summary>
    ''' Same rule for Zs, driven by IsZsCalced.
    ''' </summary>
    Public ReadOnly Property ZsReport() As String
        Get
            If NotTested Then
                Return "N/A"
            ElseIf IsZsCalced AndAlso Zs IsNot Nothing AndAlso Zs.Length > 0 AndAlso IsNumeric(Zs) Then
                Return Zs & "*"
            End If
            Return Zs
        End Get
    End Property


    ''' <summary>
    ''' The text fields from here to Final_Circuit are plain storage: SetDBRow never fills them, but
    ''' Clone copies them like any other read-write property.
    ''' </summary>
    Private _Circuit_description As String
    Public Property Circuit_description() As String
        Get
            Return _Circuit_description
        End Get
        Set(ByVal value As String)
            _Circuit_description = value
        End Set
    End Property
    Private _Rating_A As String
    Public Property Rating_A() As String
        Get
            Return _Rating_A
        End Get

        Set(ByVal value As String)
            _Rating_A = value
        End Set
    End Property
    Private _Fixed_Adjust_FA As String
    Public Property Fixed_Adjust_FA() As String
        Get
            Return _Fixed_Adjust_FA
        End Get

        Set(ByVal value As String)
            _Fixed_Adjust_FA = value
        End Set
    End Property
    Private _Adjust_delays As String
    Public Property Adjust_delays() As String
        Get
            Return _Adjust_delays
        End Get

        Set(ByVal value As String)
            _Adjust_delays = value
        End Set
    End Property
    Private _Operating_Current_A As String
    Public Property Operating_Current_A() As String
        Get
            Return _Operating_Current_A
        End Get

        Set(ByVal value As String)
            _Operating_Current_A = value
        End Set
    End Property
    Private _Phase_Rotation As String
    Public Property Phase_Rotation() As String
        Get
            Return _Phase_Rotation
        End Get

        Set(ByVal value As String)
            _Phase_Rotation = value
        End Set
    End Property
    Private _EFLI_Zs As String
    Public Property EFLI_Zs() As String
        Get
            Return _EFLI_Zs
        End Get

        Set(ByVal value As String)
            _EFLI_Zs = value
        End Set
    End Property
    Private _PSCC_kA As String
    Public Property PSCC_kA() As String
        Get
            Return _PSCC_kA
        End Get

        Set(ByVal value As String)
            _PSCC_kA = value
        End Set
    End Property
    Private _Min_PSCC_kA As String
    Public Property Min_PSCC_kA() As String
        Get
            Return _Min_PSCC_kA
        End Get

        Set(ByVal value As String)
            _Min_PSCC_kA = value
        End Set
    End Property
    Private _Final_Circuit As String
    Public Property Final_Circuit() As String
        Get
            Return _Final_Circuit
        End Get

        Set(ByVal value As String)
            _Final_Circuit = value
        End Set
    End Property
    Private _IsMobileEOMManual As Boolean
    Public Property IsMobileEOMManual() As Boolean
        Get

            Return _IsMobileEOMManual
        End Get
        Set(ByVal value As Boolean)
            _IsMobileEOMManual = value
        End Set
    End Property
    ''' <summary>
    ''' The parameterless constructor leaves the row custom, with no owner, no element and no
    ''' defaults applied.
    ''' </summary>
    Sub New()
    End Sub
    ''' <summary>
    ''' Builds a linked, auto-created row for a design element, or a custom row with the given phase
    ''' when el is Nothing. The owner is assigned before SetDBRow runs because SetDBRow reads
    ''' IsLocked and Custom through it; SetDBRow(True) then fills every design column regardless of
    ''' edit flags.
    ''' </summary>
    Sub New(ByVal el As element, ByVal owner As DBTest, ByVal phase_ As Integer)
        _element = el
        If el IsNot Nothing Then
            _element_key = el.Name
            _auto_created = True
        End If
        _Phase = phase_
        _owner = owner
        SetDBRow(True)
        ' Placed after SetDBRow so that spare and empty rows keep the blank values SetDBRow gave
        ' them; IsSplitDB looks only at the attached element.
        If Not IsSpare AndAlso Not IsSplitDB AndAlso Not IsEmpty Then
            MOhms_LE = DefaultInsulationMOhmsTest
            MOhms_LL = DefaultInsulationMOhmsTest
            MOhms_LN = DefaultInsulationMOhmsTest
            MOhms_NE = DefaultInsulationMOhmsTest
            InsulationVoltage = DefaultInsulationVoltageTest
        End If

    End Sub
    ''' <summary>
    ''' Creates the new row through the constructor, which first derives the design columns from el,
    ''' and then overwrites them by copying this row's public properties through reflection. The
    ''' clone therefore ends up with this row's values rather than fresh ones for el.
    ''' </summary>
    Public Function Clone(ByVal el As element, ByVal owner As DBTest, Optional ByVal InludeObservationsLimitation As Boolean = True) As DBRow
        Dim DBRow As New DBRow(el, owner, Me.Phase)
        DBRow.underCloning = True
        underCloning = True
        ' Properties are read through their getters, so the test-result columns of a NotTested
        ' source arrive in the clone as N/A; underCloning shields only Description.
        Dim pinfo As Reflection.PropertyInfo() = Me.GetType.GetProperties
        For i As Integer = 0 To pinfo.Length - 1 Step 1
            Dim prop As Reflection.PropertyInfo = pinfo(i)
            ' Only properties with both a getter and a setter are copied, so derived values such
            ' as HasRCD, element and Custom are recomputed from the copied state.
            If prop.CanRead AndAlso prop.CanWrite Then
                DBRow.GetType.GetProperty(prop.Name).SetValue(DBRow, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' With no element the constructor built a custom row, but the property copy may have
        ' marked it auto-created again, so the link is cleared explicitly.
        If el Is Nothing Then
            DBRow.RemoveAssignment()
        End If

        ' Observations and limitations are cloned with the new row as their owner rather than
        ' shared; SetExtraRows passes False, so extra rows start without any.
        If InludeObservationsLimitation Then
            For Each obs As DBObservation In Observations
                DBRow.Observations.Add(obs.Clone(DBRow))
            Next
            For Each l As Limitation In Limitations
                DBRow.Limitations.Add(l.Clone(DBRow))
            Next
        End If
        ' Both flags are reset before returning so that the Description getter shows the prefix
        ' again on both rows.
        DBRow.underCloning = False
        underCloning = False
        Return DBRow
    End Function
    ''' <summary>
    ''' Maps the element's cable code, lowercased, to a wiring letter: mineral gives H, and SWA or
    ''' the exact code XLPE90/M/Cu gives F for PVC or G for XLPE. Other PVC and XLPE cables get a
    ''' letter from the installation method. Cables not returned for by these branches fall to the
    ''' form_code stored for the cable in cables, or else to O.
    ''' </summary>
    Public Shared Function getTypeWiringUKForms(ByVal element As element) As String
        Dim cablename As String = element.CableActualCode
        If cablename.ToLower.Contains("mineral") Then
            Return "H"
        ElseIf cablename.ToLower.Contains("swa") OrElse cablename = "XLPE90/M/Cu" Then
            If cablename.ToLower.Contains("pvc") Then
                Return "F"
            ElseIf cablename.ToLower.Contains("xlpe") Then
                Return "G"
            End If
        ElseIf cablename.ToLower.Contains("pvc") Then

            ' Defaults to A; a twin cable or the exact code PVC70/M/Cu keeps A, and otherwise the
            ' installation setting refines it.
            Dim res As String = "A"
            If cablename.ToLower.Contains("twin") OrElse cablename = "PVC70/M/Cu" Then
                res = "A"
            ElseIf element.InstallationSetting.Length > 0 Then
                ' The setting is split on spaces. Word 1 gives the enclosure (Trunking, or Conduit
                ' and one alternative), and word 0 gives the material by prefix (Metall or Plast,
                ' each with one alternative). Trunking gives D for metal or E for plastic, and
                ' conduit gives B or C. Word 1 must exist, so a non-empty setting needs at least
                ' two words; an unmatched pair leaves A.
                If element.InstallationSetting.Split(" ")(1) = "Trunking" Then
                    If element.InstallationSetting.Split(" ")(0).StartsWith("Μεταλλ") OrElse element.InstallationSetting.Split(" ")(0).StartsWith("Metall") Then
                        res = "D"
                    ElseIf element.InstallationSetting.Split(" ")(0).StartsWith("Πλαστικ") OrElse element.InstallationSetting.Split(" ")(0).StartsWith("Plast") Then
                        res = "E"
                    End If
                ElseIf element.InstallationSetting.Split(" ")(1) = "Σωλήνωση" OrElse element.InstallationSetting.Split(" ")(1) = "Conduit" Then
                    If element.InstallationSetting.Split(" ")(0).StartsWith("Μεταλλ") OrElse element.InstallationSetting.Split(" ")(0).StartsWith("Metall") Then
                        res = "B"
                    ElseIf element.InstallationSetting.Split(" ")(0).StartsWith("Πλαστικ") OrElse element.InstallationSetting.Split(" ")(0).StartsWith("Plast") Then
                        res = "C"
                    End If
                End If


            End If

            Return res

        ElseIf cablename.ToLower.Contains("xlpe") Then

            ' Same mapping for XLPE with an X suffix; for example, a setting whose first word
            ' starts with Plast and whose second word is Conduit gives CX.
            Dim res As String = "AX"
            If cablename.ToLower.Contains("twin") OrElse cablename = "XLPE90/M/Cu" Then
                res = "AX"
            ElseIf element.InstallationSetting.Length > 0 Then
                If element.InstallationSetting.Split(" ")(1) = "Trunking" Then
                    If element.InstallationSetting.Split(" ")(0).StartsWith("Μεταλλ") OrElse element.InstallationSetting.Split(" ")(0).StartsWith("Metall") Then
                        res = "DX"
                    ElseIf element.InstallationSetting.Split(" ")(0).StartsWith("Πλαστικ") OrElse element.InstallationSetting.Split(" ")(0).StartsWith("Plast") Then
                        res = "EX"
                    End If
                ElseIf element.InstallationSetting.Split(" ")(1) = "Σωλήνωση" OrElse element.InstallationSetting.Split(" ")(1) = "Conduit" Then
                    If element.InstallationSetting.Split(" ")(0).StartsWith("Μεταλλ") OrElse element.InstallationSetting.Split(" ")(0).StartsWith("Metall") Then
                        res = "BX"
                    ElseIf element.InstallationSetting.Split(" ")(0).StartsWith("Πλαστικ") OrElse element.InstallationSetting.Split(" ")(0).StartsWith("Plast") Then
                        res = "CX"
                    End If
                End If


            End If

            Return res

        End If
        ' Reached for cables that none of the branches above returned for, including SWA codes
        ' that contain neither pvc nor xlpe.
        If cables(element.cable).ContainsKey("form_code") Then
            Return cables(element.cable)("form_code")
        End If
        Return "O"
    End Function


    ''' <summary>
    ''' A row is empty only when the owner's design is locked and the element is a spare not taken
    ''' up by a switchboard; the constructor skips the default insulation values for such rows.
    ''' </summary>
    Public ReadOnly Property IsEmpty() As Boolean
        Get
            Return _owner IsNot Nothing AndAlso _owner.LockedDesign AndAlso TypeOf _element Is spare AndAlso Not DirectCast(_element, spare).OccupiedBySwitchboard
        End Get
    End Property
    ''' <summary>
    ''' IsSpare and IsSPD read the type element of a final circuit. An SPD row is a spare with SPD
    ''' enabled and settings present, and SetDBRow fills its conductor sizes from those settings.
    ''' </summary>
    Public ReadOnly Property IsSpare() As Boolean
        Get
            If _element IsNot Nothing AndAlso _element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso _element.TypeElement IsNot Nothing Then
                Return _element.TypeElement.IsSpare
            End If
            Return False
        End Get
    End Property
    Public ReadOnly Property IsSPD As Boolean
        Get
            If _element IsNot Nothing AndAlso _element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso _element.TypeElement IsNot Nothing Then
                Return _element.TypeElement.IsSpare AndAlso _element.SPD AndAlso _element.SPDSettings IsNot Nothing
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' For elements that are not a db, no value is assigned, so the getter returns the Boolean
    ''' default False.
    ''' </summary>
    Public ReadOnly Property IsEmptySection() As Boolean
        Get
            If _element IsNot Nothing AndAlso TypeOf (_element) Is db Then
                Return DirectCast(_element, db).IsEmptySection

            End If
        End Get
    End Property

    ''' <summary>
    ''' True for dbs that are split or hide their conductor; it uses the attached element, so a
    ''' detached db does not count as split.
    ''' </summary>
    Public ReadOnly Property IsSplitDB As Boolean
        Get
            Return TypeOf Me.element Is db AndAlso (DirectCast(Me.element, db).isSplitDB OrElse DirectCast(Me.element, db).HideConductor)
        End Get
    End Property

    Public ReadOnly Property IsHideConductor As Boolean
        Get
            Return _element IsNot Nothing AndAlso _element.HideConductor
        End Get
    End Property

    ''' <summary>
    ''' _element_key holds the element's Name and survives when the element reference does not, so
    ''' attempt_to_fix_references and ElementKey can work from the name alone.
    ''' </summary>
    Private _element_key As String
    Private _element As element

    ''' <summary>
    ''' Derives the circuit number from the element's position. Without extra rows it tries, in
    ''' order: the custom way position under a db parent, numbers built from the schedule's parent
    ''' db, and the element's own way position, with an occupied spare switchboard shown as its next
    ''' way plus .TP. With extra rows it starts from getWayPosition(True, True) and replaces
    ''' everything after the first dot with the phase suffix that SetExtraRows uses.
    ''' </summary>
    Public Function getCircuitNo() As String
        If _element Is Nothing Then
            Return ""
        End If
        Dim circuitNumber As String = ""

        If Not UseExtraRows Then
            If _element.Parent IsNot Nothing AndAlso _element.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso _element.Parent.Tag IsNot Nothing AndAlso _element.Parent.Tag.Internal.CustomWays Then
                Return _element.WaysPosition
            ElseIf TypeOf (_element.ParentForSchedules) Is db Then
                Dim dbparent As db = _element.ParentForSchedules
                ' Applies only to a schedule parent that is neither split nor shown on its own DB
                ' page; otherwise the plain way position further down is used.
                If Not dbparent.isSplitDB AndAlso Not db.contitionForDBPage(dbparent, True) Then

                    ' Inside a busbar trunking section the section's description is used as the
                    ' number, while an empty-section row shows its own description.
                    If dbparent IsNot Nothing AndAlso dbparent.BusBarTrunkingSection Then
                        'Δεν δειχνω τον αριθμο του δίαυλου αν μέσα υπάρχουν υποεντολές
                        If TypeOf _element Is db AndAlso DirectCast(_element, db).BusBarTrunkingSection Then
                            If DirectCast(_element, db).IsEmptySection Then
                                Return _element.Description
                            End If
                            Return dbparent.Description
                        Else
                            Return dbparent.Description
                        End If

                    ElseIf CheckIfLinkedFromJB() Then
                        ' For an element whose parent is a linked junction box, a busbar trunking
                        ' section above the parent supplies the number. Otherwise the number is
                        ' the parent's report level and this element's way (level 2 and way 5 give
                        ' 2.5), or else just the parent's way position.
                        If dbparent.ParentForSchedules IsNot Nothing AndAlso dbparent.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso DirectCast(dbparent.ParentForSchedules, db).BusBarTrunkingSection Then
                            Return DirectCast(dbparent.ParentForSchedules, db).Description
                        ElseIf dbparent.NodeLevelForReport IsNot Nothing Then
                            Return dbparent.NodeLevelForReport & "." & _element.WaysPosition
                        Else
                            Return dbparent.WaysPosition
                        End If
                    Else
                        ' The usual nested number is level.way; with no report level the parent's
                        ' next way stands in, so next way 6 and way 3 give 6.3.
                        If dbparent.NodeLevelForReport IsNot Nothing Then
                            Return dbparent.NodeLevelForReport & "." & _element.WaysPosition
                        Else
                            Return CStr(dbparent.getEffectiveNextWay) & "." & _element.WaysPosition
                        End If


                    End If


                End If
            End If

            circuitNumber = _element.WaysPosition

            ' A spare occupied by a switchboard is numbered by its next way plus .TP, and only
            ' when it is allowed in UK Forms.
            If TypeOf _element Is spare AndAlso DirectCast(_element, spare).OccupiedBySwitchboard AndAlso DirectCast(_element, spare).Switchboard IsNot Nothing AndAlso _element.AllowInUKForms Then
                circuitNumber = _element.next_way & ".TP"
            End If
        End If

        If UseExtraRows Then
            If circuitNumber = "" Then
                circuitNumber = _element.getWayPosition(True, True)
            End If
            If Phase = 3 Then
                If Me.element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso Me.element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then

                    If Me.element._TwoPhaseType.Contains("L1") AndAlso Me.element._TwoPhaseType.Contains("L2") Then

                        ' DP circuits get a suffix only when the number already has a dot. The
                        ' phase-to-phase and CTE numbers below are rewritten either way, since
                        ' Split on a dotless string returns the whole string.
                        If circuitNumber.Contains(".") Then
                            circuitNumber = circuitNumber.Split(".")(0) & ".L1"
                        End If

                    ElseIf Me.element._TwoPhaseType.Contains("L2") AndAlso Me.element._TwoPhaseType.Contains("L3") Then

                        If circuitNumber.Contains(".") Then
                            circuitNumber = circuitNumber.Split(".")(0) & ".L2"
                        End If

                    ElseIf Me.element._TwoPhaseType.Contains("L3") AndAlso Me.element._TwoPhaseType.Contains("L1") Then

                        If circuitNumber.Contains(".") Then
                            circuitNumber = circuitNumber.Split(".")(0) & ".L3"
                        End If

                    End If
                Else

                    ' The plain three-phase case reads the stored CircuitNo rather than the way
                    ' position and keeps the part before its first dot with .L1, matching the main
                    ' row from SetExtraRows.
                    If CircuitNo.Contains(".") Then
                        circuitNumber = CircuitNo.Split(".")(0) & ".L1"
                    End If

                End If
            ElseIf _auto_created AndAlso Me.element IsNot Nothing AndAlso Me.element.IsPhPh Then

                If Me.element.PhPhHasL1 AndAlso Me.element.PhPhHasL2 Then
                    circuitNumber = circuitNumber.Split(".")(0) & ".L1"
                ElseIf Me.element.PhPhHasL2 AndAlso Me.element.PhPhHasL3 Then
                    circuitNumber = circuitNumber.Split(".")(0) & ".L2"
                ElseIf Me.element.PhPhHasL3 AndAlso Me.element.PhPhHasL1 Then
                    circuitNumber = circuitNumber.Split(".")(0) & ".L3"
                End If
            ElseIf _auto_created AndAlso Me.element IsNot Nothing AndAlso Me.element.CTE Then

                If Me.element.Color = Color.Sienna Then
                    circuitNumber = circuitNumber.Split(".")(0) & ".L1.1"
                ElseIf Me.element.Color = Color.Black Then
                    circuitNumber = circuitNumber.Split(".")(0) & ".L2.1"
                ElseIf Me.element.Color = Color.Gray Then
                    circuitNumber = circuitNumber.Split(".")(0) & ".L3.1"
                End If

            End If
        End If
        Return circuitNumber
    End Function

    Public Function CheckIfLinkedFromJB() As Boolean
        If Me.element IsNot Nothing Then
            Dim parent = Me.element.Parent
            ' True when the parent is a db of kind "100" that hides its conductor or is
            ' excluded from VELROTEC.
            If TypeOf parent Is db AndAlso DirectCast(parent, db).kind = "100" Then
                If DirectCast(parent, db).HideConductor OrElse DirectCast(parent, db).ExcludeFromVELROTEC Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Refreshes the design columns from the element when the row is unlocked or fixDesign is True.
    ''' Each column is rewritten if fixDesign is True or if neither its own AllowEdit flag nor
    ''' AllowEditAll is set, so typed-in values survive a normal refresh. Only fixDesign also
    ''' applies the closing rules for hidden conductors, split dbs, spares and non-ring circuits.
    ''' </summary>
    Public Sub SetDBRow(Optional ByVal fixDesign As Boolean = True)
        ' Or does not short-circuit, so IsLocked is evaluated even when fixDesign is True; the
        ' result is unaffected.
        If Not IsLocked Or fixDesign Then
            Dim DBRow As DBRow = Me
            Dim el As element = _element
            ' A spare occupied by a switchboard is described through the switchboard's tree node,
            ' so el can differ from _element, while IsSpare, IsSplitDB and IsHideConductor below
            ' still look at _element or the attached element.
            If TypeOf _element Is spare AndAlso
                DirectCast(_element, spare).OccupiedBySwitchboard AndAlso DirectCast(_element, spare).Switchboard IsNot Nothing Then
                el = DirectCast(_element, spare).Switchboard.Treenode
            End If
            ' Custom rows and rows without an element are left untouched.
            If Not DBRow.Custom AndAlso el IsNot Nothing Then

                If Not TypeOf (el) Is spare Then
                    ' eff supplies the cable and protective-device figures (wiring, reference
                    ' method, conductor sizes, cpc, OPD), while el supplies the description,
                    ' points, disconnection time and the first choice for RCD data.
                    Dim eff As element = el.GetEffectiveElementForUKFroms
                    If fixDesign OrElse ((Not DBRow.CircuitNoAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.CircuitNo = getCircuitNo()
                        ' With UKFormsUseTP the three-phase suffix is shortened, so 3.L1,L2,L3
                        ' becomes 3.TP.
                        If GlobalData.UKFormsUseTP AndAlso DBRow.CircuitNo.Contains(".L1,L2,L3") Then
                            DBRow.CircuitNo = DBRow.CircuitNo.Replace(".L1,L2,L3", ".TP")
                        End If
                    End If
                    If fixDesign OrElse ((Not DBRow.DescriptionAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        ' An empty busbar trunking section is described as Spare.
                        If TypeOf el Is db AndAlso DirectCast(el, db).BusBarTrunkingSection Then
                            If DirectCast(el, db).IsEmptySection Then
                                DBRow.Description = "Spare"
                            Else
                                DBRow.Description = el.getDescriptionForUKForms()
                            End If

                        Else
                            DBRow.Description = el.getDescriptionForUKForms()
                        End If
                    End If
                    If fixDesign OrElse ((Not DBRow.TypeOfWiringAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.TypeOfWiring = getTypeWiringUKForms(eff)
                    End If
                    If fixDesign OrElse ((Not DBRow.ReferenceMethodAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.ReferenceMethod = eff.getReferenceMethod(True)
                    End If
                    If fixDesign OrElse ((Not DBRow.NoOfPointsServedAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.NoOfPointsServed = CStr(el.getPointsForUKForms())
                    End If
                    If fixDesign OrElse ((Not DBRow.LiveAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        ' Parallel cables are written as count x size; for example, 2 cables of 95
                        ' give 2x95.
                        If eff.ParallelCables > 1 Then
                            DBRow.Live = eff.ParallelCables & "x" & eff.s1
                        Else
                            DBRow.Live = CStr(eff.s1)
                        End If
                    End If
                    If fixDesign OrElse ((Not DBRow.cpcAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        ' cpc is N/A when earth faults are not allowed for eff under the current
                        ' regulation. Otherwise it holds the itemised text or total_s2 rounded to
                        ' two places, such as 1.5.
                        If eff.AllowEarthFaults(GlobalData.Regulation) Then
                            If GlobalData.UKFormsCPCItemised Then
                                DBRow.cpc = eff.getCPCItemised
                            Else
                                DBRow.cpc = CStr(Math.Round(eff.total_s2, 2))
                            End If
                        Else
                            DBRow.cpc = "N/A"
                        End If
                    End If
                    If fixDesign OrElse ((Not DBRow.maxTimeAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.maxTime = CStr(el.getMaxTimeForUKForms())
                    End If
                    If fixDesign OrElse ((Not DBRow.MaxZsAllowEdit) AndAlso Not DBRow.AllowEditAll) Then

                        ' Max Zs starts from el's upper limit. A TT element with an RCD current
                        ' uses 1000 x touch voltage / mA, checked on el and then on eff; for
                        ' example, 50 and 30 give 1666.7, rounded to 1667. With Table41_5 the same
                        ' formula applies to non-TT elements whose RCD is not backup. Otherwise
                        ' the 0.8 factor may apply, and with UKFormsGenericZs an MCB or RCBO takes
                        ' the BSEN table value when it is above zero.
                        Dim coeff As Double = 1
                        Dim MaxZs As Double = el.upper_lim_zs
                        If el.IsTT AndAlso el.maForUKForms > 0 Then
                            MaxZs = Math.Round(1000 * el.touchVolts / el.maForUKForms)

                        ElseIf eff.IsTT AndAlso eff.maForUKForms > 0 Then
                            MaxZs = Math.Round(1000 * eff.touchVolts / eff.maForUKForms)

                        ElseIf GlobalData.Table41_5 AndAlso el.maForUKForms > 0 AndAlso Not el.RCD_Backup Then
                            MaxZs = Math.Round(1000 * el.touchVolts / el.maForUKForms)
                        ElseIf GlobalData.Table41_5 AndAlso eff.maForUKForms > 0 AndAlso Not eff.RCD_Backup Then
                            MaxZs = Math.Round(1000 * eff.touchVolts / eff.maForUKForms)
                        Else
                            If DefaultMaxZs80 Then coeff = 0.8
                            If GlobalData.UKFormsGenericZs Then
                                ' getBSENMaxZs starts from -1 and keeps a non-positive value when
                                ' no table entry matches, so the value is used only when it is
                                ' above zero.
                                If el.DeviceInSC IsNot Nothing AndAlso (el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCB Or el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO) Then
                                    Dim curvebsen = getBSENMaxZs(el.Inn, el.DeviceInSC.DeviceFamelyParent.DeviceType.Name & " " & el.DeviceInSC.DeviceFamelyParent.Name, el.DeviceInSC.MCBCurveType, el.t, el.DeviceInSC.DeviceFamelyType)
                                    If curvebsen > 0 Then
                                        MaxZs = curvebsen
                                    End If
                                End If
                            End If
                        End If

                        ' The factor is applied whatever the source, but coeff is set to 0.8 only
                        ' in the fallback branch. For example, a limit of 1.37 with DefaultMaxZs80
                        ' becomes 1.096, written as 1.1.
                        DBRow.MaxZs = CStr(Math.Round(MaxZs * coeff, 2))

                    End If

                    If fixDesign OrElse ((Not DBRow.OPD_AllowEdit) AndAlso Not DBRow.AllowEditAll) Then

                        ' The protective device columns are filled when el or eff uses a CPD or
                        ' the parent is a linked junction box. BSEN and capacity then come from
                        ' eff's device and the curve type from el's device family. The rating is
                        ' el's Ir setting when UKFormsUseIr is on and the device has settings, and
                        ' otherwise eff's rating with motor; without a device all four read N/A.
                        If el.useCPD OrElse eff.useCPD OrElse CheckIfLinkedFromJB() Then
                            DBRow.OPD_BSEN = eff.DeviceInSC.DeviceFamelyParent.ComplianceForVELROTEC
                            If Not GlobalData.UKFormsExcludeTypeFromBSEN Then
                                DBRow.OPD_BSEN &= " " & eff.DeviceInSC.DeviceFamelyType.ToString
                            End If
                            DBRow.OPD_Capacity = CStr(eff.protection_KA)
                            DBRow.OPD_Rating = If(GlobalData.UKFormsUseIr AndAlso el.DeviceInSC.HasSettings, el.DeviceInSC.getIr(el.DeviceSettings, False, False), eff.DeviceInSC.RatingWithMotor)
                            DBRow.OPD_Type = el.DeviceInSC.DeviceFamelyParent.MCBCurveType
                        Else
                            DBRow.OPD_BSEN = "N/A"
                            DBRow.OPD_Capacity = "N/A"
                            DBRow.OPD_Rating = "N/A"
                            DBRow.OPD_Type = "N/A"
                        End If

                    End If

                    ' Each RCD value prefers el, falls back to eff and then to N/A. All four RCD
                    ' columns share RCD_mAAllowEdit as their edit flag.
                    If fixDesign OrElse ((Not DBRow.RCD_mAAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        If el.RCD_mAForUKForms > 0 Then
                            DBRow.RCD_mA = el.RCD_mAForUKForms
                        ElseIf eff.RCD_mAForUKForms > 0 Then
                            DBRow.RCD_mA = eff.RCD_mAForUKForms
                        Else
                            DBRow.RCD_mA = "N/A"
                        End If
                    End If
                    If fixDesign OrElse ((Not DBRow.RCD_mAAllowEdit) AndAlso Not DBRow.AllowEditAll) Then

                        If el.RCD_AmpsForUKForms() <> "N/A" Then
                            DBRow.RCD_A = el.RCD_AmpsForUKForms
                        ElseIf eff.RCD_AmpsForUKForms <> "N/A" Then
                            DBRow.RCD_A = eff.RCD_AmpsForUKForms
                        Else
                            DBRow.RCD_A = "N/A"
                        End If

                    End If

                    If fixDesign OrElse ((Not DBRow.RCD_mAAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        If el.RCD_TypeForUKForms() <> "N/A" Then
                            DBRow.RCD_Type = el.RCD_TypeForUKForms()
                        ElseIf eff.RCD_TypeForUKForms <> "N/A" Then
                            DBRow.RCD_Type = eff.RCD_TypeForUKForms()
                        Else
                            DBRow.RCD_Type = "N/A"
                        End If
                    End If

                    If fixDesign OrElse ((Not DBRow.RCD_mAAllowEdit) AndAlso Not DBRow.AllowEditAll) Then

                        If el.RCD_BSENForUKForms <> "N/A" Then
                            DBRow.RCD_BSEN = el.RCD_BSENForUKForms
                        ElseIf eff.RCD_BSENForUKForms <> "N/A" Then
                            DBRow.RCD_BSEN = eff.RCD_BSENForUKForms
                        Else
                            DBRow.RCD_BSEN = "N/A"
                        End If


                    End If

                    ' The blocks below run only with fixDesign and override values set above.
                    If fixDesign Then

                        If IsHideConductor Then
                            DBRow.TypeOfWiring = "N/A"
                            DBRow.ReferenceMethod = "N/A"
                            DBRow.Live = "N/A"
                            DBRow.cpc = "N/A"
                        End If


                        ' For a split db that hides its conductor, the cable columns become N/A,
                        ' and so do disconnection time and max Zs when neither a CPD nor an
                        ' incomer device is used. RCD data then comes from the incomer: a device
                        ' with an RCD trip current wins over an incomer earth RCD, and the Return
                        ' after each ends the method.
                        If IsSplitDB Then
                            Dim db As db = Me.element
                            If db.HideConductor Then
                                DBRow.TypeOfWiring = "N/A"
                                DBRow.ReferenceMethod = "N/A"
                                DBRow.NoOfPointsServed = "N/A"
                                DBRow.Live = "N/A"
                                DBRow.cpc = "N/A"
                                If Not db.useCPD AndAlso Not db.useIncomerSC Then
                                    DBRow.maxTime = "N/A"
                                    DBRow.MaxZs = "N/A"
                                End If
                            End If

                            If db._useIncomerSC AndAlso db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer) > 0 Then
                                DBRow.RCD_mA = db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer)
                                DBRow.RCD_A = db.IncomerInn
                                DBRow.RCD_BSEN = db.DeviceInIncomerSC.DeviceFamelyParent.Compliance
                                DBRow.RCD_Type = db.rcbo_type_incomer
                                Return
                            End If

                            If db._useIncomerEarth Then
                                DBRow.RCD_mA = db.IncomerIDn_RCD
                                DBRow.RCD_A = db.IncomerInn_RCD
                                DBRow.RCD_BSEN = db.DeviceInIncomerRCD.DeviceFamelyParent.Compliance
                                DBRow.RCD_Type = db.incomer_rcd_classification_type
                                Return
                            End If

                        ElseIf (IsSpare AndAlso Not CheckIfLinkedFromJB()) OrElse IsEmptySection Then

                            ' Spares not fed through a linked junction box, and empty busbar
                            ' sections, get the configured empty-field text in every design and
                            ' result column, which overwrites the insulation defaults; an SPD
                            ' spare then shows its conductor and cpc sizes.
                            DBRow.TypeOfWiring = GlobalData.UKFormsEmptyFileds
                            DBRow.ReferenceMethod = GlobalData.UKFormsEmptyFileds
                            DBRow.NoOfPointsServed = GlobalData.UKFormsEmptyFileds
                            DBRow._Live = GlobalData.UKFormsEmptyFileds
                            DBRow._cpc = GlobalData.UKFormsEmptyFileds
                            DBRow.maxTime = GlobalData.UKFormsEmptyFileds
                            DBRow.MaxZs = GlobalData.UKFormsEmptyFileds
                            DBRow.RingR1 = GlobalData.UKFormsEmptyFileds
                            DBRow.RingR2 = GlobalData.UKFormsEmptyFileds
                            DBRow.RingRN = GlobalData.UKFormsEmptyFileds
                            DBRow.ALL_R1R2 = GlobalData.UKFormsEmptyFileds
                            DBRow.ALL_R2 = GlobalData.UKFormsEmptyFileds
                            DBRow.MOhms_LE = GlobalData.UKFormsEmptyFileds
                            DBRow.MOhms_LL = GlobalData.UKFormsEmptyFileds
                            DBRow.Zs = GlobalData.UKFormsEmptyFileds
                            DBRow.Polarity = GlobalData.UKFormsEmptyFileds
                            DBRow.RCD_t_5IDn = GlobalData.UKFormsEmptyFileds
                            DBRow.RCD_t_IDn = GlobalData.UKFormsEmptyFileds
                            DBRow.RCD_test = GlobalData.UKFormsEmptyFileds
                            DBRow.InsulationVoltage = GlobalData.UKFormsEmptyFileds
                            DBRow.AFDD = GlobalData.UKFormsEmptyFileds
                            If IsSPD Then
                                DBRow._Live = el.SPDSettings.ConductorSize
                                DBRow._cpc = el.SPDSettings.getCPCSize
                            End If
                        ElseIf Not IsRing Then
                            ' Non-ring circuits show N/A in the three ring continuity columns.
                            DBRow.RingR1 = "N/A"
                            DBRow.RingR2 = "N/A"
                            DBRow.RingRN = "N/A"
                        End If

                    End If


                Else
                    ' Here el is a spare: the circuit number and description are still derived,
                    ' every other design column gets the configured empty-field text, and with
                    ' fixDesign every test result does too.
                    If fixDesign OrElse ((Not DBRow.CircuitNoAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.CircuitNo = getCircuitNo()
                    End If
                    If fixDesign OrElse ((Not DBRow.DescriptionAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.Description = el.getDescriptionForUKForms()
                    End If
                    If fixDesign OrElse ((Not DBRow.TypeOfWiringAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.TypeOfWiring = GlobalData.UKFormsEmptyFileds
                    End If
                    If fixDesign OrElse ((Not DBRow.ReferenceMethodAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.ReferenceMethod = GlobalData.UKFormsEmptyFileds
                    End If
                    If fixDesign OrElse ((Not DBRow.NoOfPointsServedAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.NoOfPointsServed = GlobalData.UKFormsEmptyFileds
                    End If
                    If fixDesign OrElse ((Not DBRow.LiveAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.Live = GlobalData.UKFormsEmptyFileds
                    End If
                    If fixDesign OrElse ((Not DBRow.cpcAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.cpc = GlobalData.UKFormsEmptyFileds
                    End If
                    If fixDesign OrElse ((Not DBRow.maxTimeAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.maxTime = GlobalData.UKFormsEmptyFileds
                    End If
                    If fixDesign OrElse ((Not DBRow.MaxZsAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.MaxZs = GlobalData.UKFormsEmptyFileds
                    End If
                    If fixDesign OrElse ((Not DBRow.OPD_AllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.OPD_BSEN = GlobalData.UKFormsEmptyFileds
                        DBRow.OPD_Capacity = GlobalData.UKFormsEmptyFileds
                        DBRow.OPD_Rating = GlobalData.UKFormsEmptyFileds
                        DBRow.OPD_Type = GlobalData.UKFormsEmptyFileds
                    End If
                    If fixDesign OrElse ((Not DBRow.RCD_mAAllowEdit) AndAlso Not DBRow.AllowEditAll) Then
                        DBRow.RCD_mA = GlobalData.UKFormsEmptyFileds
                        DBRow.RCD_Type = GlobalData.UKFormsEmptyFileds
                        DBRow.RCD_BSEN = GlobalData.UKFormsEmptyFileds
                        DBRow.RCD_A = GlobalData.UKFormsEmptyFileds


                    End If

                    If fixDesign Then
                        DBRow.RingR1 = GlobalData.UKFormsEmptyFileds
                        DBRow.RingR2 = GlobalData.UKFormsEmptyFileds
                        DBRow.RingRN = GlobalData.UKFormsEmptyFileds
                        DBRow.ALL_R1R2 = GlobalData.UKFormsEmptyFileds
                        DBRow.ALL_R2 = GlobalData.UKFormsEmptyFileds
                        DBRow.MOhms_LE = GlobalData.UKFormsEmptyFileds
                        DBRow.MOhms_LL = GlobalData.UKFormsEmptyFileds
                        DBRow.Zs = GlobalData.UKFormsEmptyFileds
                        DBRow.Polarity = GlobalData.UKFormsEmptyFileds
                        DBRow.RCD_t_5IDn = GlobalData.UKFormsEmptyFileds
                        DBRow.RCD_t_IDn = GlobalData.UKFormsEmptyFileds
                        DBRow.RCD_test = GlobalData.UKFormsEmptyFileds
                        DBRow.InsulationVoltage = GlobalData.UKFormsEmptyFileds
                        DBRow.AFDD = GlobalData.UKFormsEmptyFileds
                    End If
                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' Replaces any column that is Nothing or only spaces with N/A; other whitespace such as tabs
    ''' is not stripped. Values are read through the getters, so on a NotTested row the masked
    ''' result columns return N/A and that is what gets stored. MOhms_LN, MOhms_NE, circuit number,
    ''' description and remarks are left alone.
    ''' </summary>
    Public Sub MakeAllNAIfEmpty()
        With Me
            .TypeOfWiring = If(.TypeOfWiring Is Nothing OrElse .TypeOfWiring.Replace(" ", "").Length = 0, "N/A", .TypeOfWiring)
            .ReferenceMethod = If(.ReferenceMethod Is Nothing OrElse .ReferenceMethod.Replace(" ", "").Length = 0, "N/A", .ReferenceMethod)
            .NoOfPointsServed = If(.NoOfPointsServed Is Nothing OrElse .NoOfPointsServed.Replace(" ", "").Length = 0, "N/A", .NoOfPointsServed)

            .Live = If(.Live Is Nothing OrElse .Live.Replace(" ", "").Length = 0, "N/A", .Live)
            .cpc = If(.cpc Is Nothing OrElse .cpc.Replace(" ", "").Length = 0, "N/A", .cpc)
            .OPD_BSEN = If(.OPD_BSEN Is Nothing OrElse .OPD_BSEN.Replace(" ", "").Length = 0, "N/A", .OPD_BSEN)
            .RCD_mA = If(.RCD_mA Is Nothing OrElse .RCD_mA.Replace(" ", "").Length = 0, "N/A", .RCD_mA)
            .RCD_A = If(.RCD_A Is Nothing OrElse .RCD_A.Replace(" ", "").Length = 0, "N/A", .RCD_A)
            .RCD_Type = If(.RCD_Type Is Nothing OrElse .RCD_Type.Replace(" ", "").Length = 0, "N/A", .RCD_Type)
            .RCD_BSEN = If(.RCD_BSEN Is Nothing OrElse .RCD_BSEN.Replace(" ", "").Length = 0, "N/A", .RCD_BSEN)
            .OPD_Capacity = If(.OPD_Capacity Is Nothing OrElse .OPD_Capacity.Replace(" ", "").Length = 0, "N/A", .OPD_Capacity)
            .OPD_Rating = If(.OPD_Rating Is Nothing OrElse .OPD_Rating.Replace(" ", "").Length = 0, "N/A", .OPD_Rating)
            .OPD_Type = If(.OPD_Type Is Nothing OrElse .OPD_Type.Replace(" ", "").Length = 0, "N/A", .OPD_Type)
            .maxTime = If(.maxTime Is Nothing OrElse .maxTime.Replace(" ", "").Length = 0, "N/A", .maxTime)
            .MaxZs = If(.MaxZs Is Nothing OrElse .MaxZs.Replace(" ", "").Length = 0, "N/A", .MaxZs)
            .RingR1 = If(.RingR1 Is Nothing OrElse .RingR1.Replace(" ", "").Length = 0, "N/A", .RingR1)
            .RingR2 = If(.RingR2 Is Nothing OrElse .RingR2.Replace(" ", "").Length = 0, "N/A", .RingR2)
            .RingRN = If(.RingRN Is Nothing OrElse .RingRN.Replace(" ", "").Length = 0, "N/A", .RingRN)
            .ALL_R1R2 = If(.ALL_R1R2 Is Nothing OrElse .ALL_R1R2.Replace(" ", "").Length = 0, "N/A", .ALL_R1R2)
            .ALL_R2 = If(.ALL_R2 Is Nothing OrElse .ALL_R2.Replace(" ", "").Length = 0, "N/A", .ALL_R2)
            .MOhms_LE = If(.MOhms_LE Is Nothing OrElse .MOhms_LE.Replace(" ", "").Length = 0, "N/A", .MOhms_LE)
            .MOhms_LL = If(.MOhms_LL Is Nothing OrElse .MOhms_LL.Replace(" ", "").Length = 0, "N/A", .MOhms_LL)
            .Zs = If(.Zs Is Nothing OrElse .Zs.Replace(" ", "").Length = 0, "N/A", .Zs)
            .Polarity = If(.Polarity Is Nothing OrElse .Polarity.Replace(" ", "").Length = 0, "N/A", .Polarity)
            .RCD_t_5IDn = If(.RCD_t_5IDn Is Nothing OrElse .RCD_t_5IDn.Replace(" ", "").Length = 0, "N/A", .RCD_t_5IDn)
            .RCD_t_IDn = If(.RCD_t_IDn Is Nothing OrElse .RCD_t_IDn.Replace(" ", "").Length = 0, "N/A", .RCD_t_IDn)
            .RCD_test = If(.RCD_test Is Nothing OrElse .RCD_test.Replace(" ", "").Length = 0, "N/A", .RCD_test)
            .InsulationVoltage = If(.InsulationVoltage Is Nothing OrElse .InsulationVoltage.Replace(" ", "").Length = 0, "N/A", .InsulationVoltage)
            .AFDD = If(.AFDD Is Nothing OrElse .AFDD.Replace(" ", "").Length = 0, "N/A", .AFDD)
        End With
    End Sub
    ''' <summary>
    ''' Sets the same columns to N/A unconditionally, again leaving MOhms_LN and MOhms_NE as they
    ''' are.
    ''' </summary>
    Public Sub MakeAllNA()
        TypeOfWiring = "N/A"
        ReferenceMethod = "N/A"
        NoOfPointsServed = "N/A"

        _Live = "N/A"
        _cpc = "N/A"
        OPD_BSEN = "N/A"
        OPD_Capacity = "N/A"
        OPD_Rating = "N/A"

        RCD_mA = "N/A"
        RCD_A = "N/A"
        RCD_Type = "N/A"
        RCD_BSEN = "N/A"

        OPD_Type = "N/A"
        maxTime = "N/A"
        MaxZs = "N/A"

        RingR1 = "N/A"
        RingR2 = "N/A"
        RingRN = "N/A"
        ALL_R1R2 = "N/A"
        ALL_R2 = "N/A"
        MOhms_LE = "N/A"
        MOhms_LL = "N/A"
        Zs = "N/A"
        Polarity = "N/A"
        RCD_t_5IDn = "N/A"
        RCD_t_IDn = "N/A"
        RCD_test = "N/A"
        InsulationVoltage = "N/A"
        AFDD = "N/A"
    End Sub

    ''' <summary>
    ''' When removeLim is True, first removes the first limitation tied to each result column, then
    ''' sets every listed result column to txt, empty by default. Limitations on design columns and
    ''' the MOhms_LN and MOhms_NE values are kept.
    ''' </summary>
    Public Sub ClearTestResults(Optional txt As String = "", Optional removeLim As Boolean = True)
        With Me
            If removeLim Then
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.ringRN)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.ringR1)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.ringR2)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.R1R2)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.R2)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.MOhms_LE)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.MOhms_LL)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.ZS)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.Polarity)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.RCD_5IDN)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.RCD_IDN)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.RCD_TEST)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.InsulationVoltage)
                .RemoveLimitationByColumn(LimitationCircuitReference.CircuitColumn.AFDD)
            End If

            .RingRN = txt
            .RingR2 = txt
            .RingR1 = txt
            .ALL_R1R2 = txt
            .ALL_R2 = txt
            .MOhms_LE = txt
            .MOhms_LL = txt
            .Zs = txt
            .Polarity = txt
            .RCD_t_5IDn = txt
            .RCD_t_IDn = txt
            .RCD_test = txt
            .InsulationVoltage = txt
            .AFDD = txt

        End With
    End Sub
    ''' <summary>
    ''' Copies results from rowMEOM or, when none is passed, from the first entry of the element's
    ''' MobileEOM_Test list; with neither available nothing happens. Each value goes through
    ''' CheckSetValue. Limitations and observations whose ID matches one on the source row are then
    ''' removed, and all of the source's items are added as clones owned by this row, so repeating
    ''' the import replaces them rather than duplicating them.
    ''' </summary>
    Public Sub CopyTestResultsFromMobileEOM(Optional ByVal rowMEOM As DBRow = Nothing)
        If rowMEOM IsNot Nothing OrElse (Me.element IsNot Nothing AndAlso Me.element.MobileEOM_Test IsNot Nothing AndAlso Me.element.MobileEOM_Test.Count > 0) Then
            If rowMEOM Is Nothing Then
                rowMEOM = Me.element.MobileEOM_Test(0)
            End If
            With Me
                CheckSetValue(.RingRN, rowMEOM.RingRN)
                CheckSetValue(.RingR2, rowMEOM.RingR2)
                CheckSetValue(.RingR1, rowMEOM.RingR1)
                CheckSetValue(.ALL_R1R2, rowMEOM.ALL_R1R2)
                CheckSetValue(.ALL_R2, rowMEOM.ALL_R2)
                CheckSetValue(.MOhms_LE, rowMEOM.MOhms_LE)
                CheckSetValue(.MOhms_LL, rowMEOM.MOhms_LL)
                CheckSetValue(.MOhms_LN, rowMEOM.MOhms_LN)
                CheckSetValue(.MOhms_NE, rowMEOM.MOhms_NE)
                CheckSetValue(.Zs, rowMEOM.Zs)
                CheckSetValue(.Polarity, rowMEOM.Polarity)
                CheckSetValue(.RCD_t_5IDn, rowMEOM.RCD_t_5IDn)
                CheckSetValue(.RCD_t_IDn, rowMEOM.RCD_t_IDn)
                CheckSetValue(.RCD_test, rowMEOM.RCD_test)
                CheckSetValue(.InsulationVoltage, rowMEOM.InsulationVoltage)
                CheckSetValue(.AFDD, rowMEOM.AFDD)
                CheckSetValue(.NotTested, rowMEOM.NotTested)
                CheckSetValue(.Remarks, rowMEOM.Remarks)


                ' Matches are collected first and removed afterwards so that Limitations is not
                ' changed while it is being enumerated; the Contains check keeps a row item that
                ' matches two source items from being listed twice.
                Dim limstoremove As New List(Of Limitation)
                For Each LimR As Limitation In rowMEOM.Limitations
                    For Each Lim As Limitation In Limitations
                        If LimR.ID = Lim.ID AndAlso Not limstoremove.Contains(Lim) Then
                            limstoremove.Add(Lim)
                        End If
                    Next
                Next
                For Each Lim As Limitation In limstoremove
                    Limitations.Remove(Lim)
                Next
                Dim Obstoremove As New List(Of DBObservation)
                For Each ObsR As DBObservation In rowMEOM.Observations
                    For Each Obs As DBObservation In Observations
                        If ObsR.ID = Obs.ID AndAlso Not Obstoremove.Contains(Obs) Then
                            Obstoremove.Add(Obs)
                        End If
                    Next
                Next
                For Each Obs As DBObservation In Obstoremove
                    Observations.Remove(Obs)
                Next

                For Each l As Limitation In rowMEOM.Limitations
                    Limitations.Add(l.Clone(Me))
                Next

                For Each obs As DBObservation In rowMEOM.Observations
                    Observations.Add(obs.Clone(Me))
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Removes only the first limitation whose circuit reference points at column c; a second
    ''' limitation on the same column stays.
    ''' </summary>
    Public Sub RemoveLimitationByColumn(ByVal c As LimitationCircuitReference.CircuitColumn)
        Dim l As Limitation = Nothing
        For Each lim As Limitation In Limitations
            If TypeOf lim._Ref Is LimitationCircuitReference AndAlso DirectCast(lim._Ref, LimitationCircuitReference).Column = c Then
                l = lim
                Exit For
            End If
        Next
        If l IsNot Nothing Then
            l.Remove()
        End If

    End Sub
    ''The maximum perrmitred ZS checkup based on BSEN standards
    Public Shared Function getBSENMaxZs(ByVal Inn As Double, ByVal FAMELY As String, ByVal TYPE As String, ByVal T As Double, Optional deviceInType As DeviceType.EnumDeviceInType = DeviceType.EnumDeviceInType.Relay) As Double
        ' Starts at -1, which is returned when T exceeds 5 or no branch matches. TYPE and FAMELY
        ' are uppercased, with Nothing treated as empty, so curve letters and family codes match
        ' in any case.
        Dim ZsBSEN As Double = -1
        If TYPE Is Nothing Then TYPE = ""
        TYPE = TYPE.ToUpper
        If FAMELY Is Nothing Then FAMELY = ""
        FAMELY = FAMELY.ToUpper

        If (T <= 5) Then
            ' For MCBs and RCBOs the limit is 230 divided by a multiple of the rating: 5 for curve
            ' B; 10 for C, for type 3 and for D at 5 s; 20 for D otherwise; fixed factors for
            ' types 1 and 2; and a lookup for type 4. For example, B at 32 A gives 230 / 160 =
            ' 1.4375, then times 0.95 = 1.3656 before rounding.
            If FAMELY.Contains("MCB") OrElse FAMELY.Contains("RCBO") OrElse deviceInType = DeviceType.EnumDeviceInType.MCB OrElse deviceInType = DeviceType.EnumDeviceInType.RCBO Then
                If (TYPE = "B") Then
                    ZsBSEN = 230 / (5 * Inn)
                ElseIf (TYPE = "C") OrElse (TYPE = "3") OrElse (TYPE = "D" And T = 5) Then
                    ZsBSEN = 230 / (10 * Inn)
                ElseIf (TYPE = "D") Then
                    ZsBSEN = 230 / (20 * Inn)
                ElseIf (TYPE = "1") Then
                    ZsBSEN = 230 / (4.21 * Inn)
                ElseIf (TYPE = "2") Then
                    ZsBSEN = 230 / (7.348 * Inn)
                ElseIf (TYPE = "4") Then 'BSEN 60947-2
                    ' Type 4 uses the first table for T up to 0.4 and the second above that; a
                    ' rating not listed stays at -1, which the 0.95 factor turns into -0.95.
                    If T <= 0.4 Then
                        If Inn = 5 Then
                            ZsBSEN = 1.9
                        ElseIf Inn = 10 Then
                            ZsBSEN = 1.24
                        ElseIf Inn = 15 Then
                            ZsBSEN = 1.14
                        ElseIf Inn = 20 Then
                            ZsBSEN = 0.86
                        ElseIf Inn = 30 Then
                            ZsBSEN = 0.57
                        ElseIf Inn = 40 Then
                            ZsBSEN = 0.44
                        ElseIf Inn = 50 Then
                            ZsBSEN = 0.35
                        ElseIf Inn = 60 Then
                            ZsBSEN = 0.36
                        End If
                    Else
                        If Inn = 5 Then
                            ZsBSEN = 9.31
                        ElseIf Inn = 10 Then
                            ZsBSEN = 5.8
                        ElseIf Inn = 15 Then
                            ZsBSEN = 4.47
                        ElseIf Inn = 20 Then
                            ZsBSEN = 3.33
                        ElseIf Inn = 30 Then
                            ZsBSEN = 2.28
                        ElseIf Inn = 40 Then
                            ZsBSEN = 1.71
                        ElseIf Inn = 50 Then
                            ZsBSEN = 1.33
                        ElseIf Inn = 60 Then
                            ZsBSEN = 1.12
                        End If
                    End If

                End If
                ' The 0.95 factor applies only in this MCB/RCBO branch; the family tables below
                ' are returned as listed.
                ZsBSEN = ZsBSEN * 0.95

            ElseIf FAMELY.Contains("88-2") Then
                ' The family tables match T exactly at 0.4 or 5 and the rating exactly, and any
                ' other time or rating returns -1; for example, an 88-2 family at 16 A and 0.4
                ' gives 2.43.
                If T = 0.4 Then
                    If Inn = 2 Then
                        ZsBSEN = 33.1
                    ElseIf Inn = 4 Then
                        ZsBSEN = 15.6
                    ElseIf Inn = 6 Then
                        ZsBSEN = 7.8
                    ElseIf Inn = 10 Then
                        ZsBSEN = 4.65
                    ElseIf Inn = 16 Then
                        ZsBSEN = 2.43
                    ElseIf Inn = 20 Then
                        ZsBSEN = 1.68
                    ElseIf Inn = 25 Then
                        ZsBSEN = 1.29
                    ElseIf Inn = 32 Then
                        ZsBSEN = 0.99
                    ElseIf Inn = 40 Then
                        ZsBSEN = 0.75
                    ElseIf Inn = 50 Then
                        ZsBSEN = 0.57
                    ElseIf Inn = 63 Then
                        ZsBSEN = 0.44
                    End If
                ElseIf T = 5 Then
                    If Inn = 2 Then
                        ZsBSEN = 44
                    ElseIf Inn = 4 Then
                        ZsBSEN = 21
                    ElseIf Inn = 6 Then
                        ZsBSEN = 12
                    ElseIf Inn = 10 Then
                        ZsBSEN = 6.8
                    ElseIf Inn = 16 Then
                        ZsBSEN = 4
                    ElseIf Inn = 20 Then
                        ZsBSEN = 2.8
                    ElseIf Inn = 25 Then
                        ZsBSEN = 2.2
                    ElseIf Inn = 32 Then
                        ZsBSEN = 1.7
                    ElseIf Inn = 40 Then
                        ZsBSEN = 1.3
                    ElseIf Inn = 50 Then
                        ZsBSEN = 0.99
                    ElseIf Inn = 63 Then
                        ZsBSEN = 0.78
                    ElseIf Inn = 80 Then
                        ZsBSEN = 0.55
                    ElseIf Inn = 100 Then
                        ZsBSEN = 0.42
                    ElseIf Inn = 125 Then
                        ZsBSEN = 0.32
                    ElseIf Inn = 160 Then
                        ZsBSEN = 0.27
                    ElseIf Inn = 200 Then
                        ZsBSEN = 0.18
                    End If

                End If

            ElseIf FAMELY.Contains("88-3") OrElse FAMELY.Contains("1361") Then
                ' Families containing 88-3 or 1361 share one table.
                If T = 0.4 Then
                    If Inn = 5 Then
                        ZsBSEN = 9.93
                    ElseIf Inn = 16 Then
                        ZsBSEN = 2.3
                    ElseIf Inn = 20 Then
                        ZsBSEN = 1.93
                    ElseIf Inn = 32 Then
                        ZsBSEN = 0.91
                    ElseIf Inn = 45 Then
                        ZsBSEN = 0.57
                    ElseIf Inn = 63 Then
                        ZsBSEN = 0.36
                    End If
                ElseIf T = 5 Then
                    If Inn = 5 Then
                        ZsBSEN = 14.6
                    ElseIf Inn = 16 Then
                        ZsBSEN = 3.9
                    ElseIf Inn = 20 Then
                        ZsBSEN = 3.2
                    ElseIf Inn = 32 Then
                        ZsBSEN = 1.6
                    ElseIf Inn = 45 Then
                        ZsBSEN = 1
                    ElseIf Inn = 63 Then
                        ZsBSEN = 0.68
                    ElseIf Inn = 80 Then
                        ZsBSEN = 0.51
                    ElseIf Inn = 100 Then
                        ZsBSEN = 0.38
                    End If
                End If
            ElseIf FAMELY.Contains("3036") Then 'Klockner Moeller
                If T = 0.4 Then
                    If Inn = 5 Then
                        ZsBSEN = 9.1
                    ElseIf Inn = 15 Then
                        ZsBSEN = 2.43
                    ElseIf Inn = 20 Then
                        ZsBSEN = 1.68
                    ElseIf Inn = 30 Then
                        ZsBSEN = 1.04
                    ElseIf Inn = 45 Then
                        ZsBSEN = 0.56
                    ElseIf Inn = 60 Then
                        ZsBSEN = 0.4
                    End If
                ElseIf T = 5 Then
                    If Inn = 5 Then
                        ZsBSEN = 16.8
                    ElseIf Inn = 15 Then
                        ZsBSEN = 5.08
                    ElseIf Inn = 20 Then
                        ZsBSEN = 3.64
                    ElseIf Inn = 30 Then
                        ZsBSEN = 2.51
                    ElseIf Inn = 45 Then
                        ZsBSEN = 1.51
                    ElseIf Inn = 60 Then
                        ZsBSEN = 1.07
                    ElseIf Inn = 100 Then
                        ZsBSEN = 0.51
                    End If
                End If
            ElseIf FAMELY.Contains("1362") Then
                If T = 0.4 Then
                    If Inn = 3 Then
                        ZsBSEN = 15.6
                    ElseIf Inn = 13 Then
                        ZsBSEN = 2.3
                    End If
                ElseIf T = 5 Then
                    If Inn = 3 Then
                        ZsBSEN = 22
                    ElseIf Inn = 13 Then
                        ZsBSEN = 3.64
                    End If
                End If
            End If
        End If
        ' The result passes through myRound with 2, and SetDBRow uses it only when it is above
        ' zero, which separates a match from the -1 default.
        Return myRound(ZsBSEN, 2)
    End Function


    ''' <summary>
    ''' Used to export xml DBRow section on mobile EOM
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExportMobileEOM() As XElement
    End Function

End Class
