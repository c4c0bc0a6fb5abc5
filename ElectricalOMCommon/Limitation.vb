' Holds one limitation note together with the object it belongs to, and lets the note describe
' that owner and detach itself from it. A Limitation keeps its owner as an untyped reference in
' _Ref, and Reference and Remove both branch on the owner's runtime type, so a new owner type has
' to be handled in both. When the owner is a circuit result column, a LimitationCircuitReference
' sits in between and names the row and the column. Its Remove clears that column's "lim" value
' before taking the limitation off the row. Clone copies values through reflection and then
' attaches the copy to a new owner.
Imports ElectricalOMCommon.Undo

<Serializable>
Public Class Limitation
    ''' <summary>
    ''' Backing store for the asr property, not for a property named after the field.
    ''' </summary>
    Private _Limitation As String
    Private _Type As String
    Private _IsDBRowGeneral As Boolean
    Private _id As String
    Public Property asr As String
        Get
            Return _Limitation
        End Get
        Set(value As String)
            _Limitation = value
        End Set
    End Property
    Public Property Type As String
        Get
            Return _Type
        End Get
        Set(value As String)
            _Type = value
        End Set
    End Property
    ''' <summary>
    ''' When True and the owner is a DBRow, Remove also clears that row's HasGeneralLimitation flag.
    ''' </summary>
    Public Property IsDBRowGeneral As Boolean
        Get
            Return _IsDBRowGeneral
        End Get
        Set(value As Boolean)
            _IsDBRowGeneral = value
        End Set
    End Property
    ''' <summary>
    ''' Unique Number
    ''' </summary>
    Public Property ID As String
        Get
            ' Fills a missing ID lazily, so reading ID never returns Nothing, even after the
            ' setter was given Nothing.
            If _id Is Nothing Then
                _id = Functions.getGUID(False)
            End If
            Return _id
        End Get
        Set(value As String)
            _id = value
        End Set
    End Property
    ''' <summary>
    ''' Assigns a value from Functions.getGUID only when none exists, so calling it again keeps the
    ''' current ID.
    ''' </summary>
    Public Sub initID()
        If _id Is Nothing Then
            _id = Functions.getGUID(False)
        End If
    End Sub
    ''' <summary>
    ''' Stays Nothing until SetAttachments is called; Attachments then hands back that same list
    ''' object.
    ''' </summary>
    Private _Attachments As List(Of Attachment)
    Public ReadOnly Property Attachments As List(Of Attachment)
        Get
            Return _Attachments
        End Get
    End Property
    Public ReadOnly Property AttachmentsCount As Integer
        Get

            ' Treats an unset list as empty, giving 0 rather than an exception.
            If (_Attachments IsNot Nothing) Then
                Return _Attachments.Count
            End If
            Return 0
        End Get
    End Property
    Public Sub SetAttachments(ByVal _a As List(Of Attachment))
        _Attachments = _a
    End Sub




    ''' <summary>
    ''' Only read by InsepctionReference; because it is a field, Clone does not copy it.
    ''' </summary>
    Public _InspectionRef As InspectedItem

    ''' <summary>
    ''' Owner of this limitation. Reference and Remove choose their branch from its runtime type,
    ''' and Clone sets it on the copy.
    ''' </summary>
    Public _Ref As Object
    ''' <summary>
    ''' Copies each public property that has both a getter and a setter (asr, Type, IsDBRowGeneral
    ''' and ID) onto a new instance, then points the copy at _ref. Because ID is copied, the copy
    ''' shares the source's ID and the fresh one from its constructor is replaced. Attachments and
    ''' AttachmentsCount are read-only and _InspectionRef is a field, so none of these carry over.
    ''' </summary>
    Public Function Clone(_ref As Object) As Limitation
        Dim _l As New Limitation
        Dim Properties() = Me.GetType.GetProperties
        For Each _p As System.Reflection.PropertyInfo In Properties

            If _p.CanRead AndAlso _p.CanWrite Then
                _l.GetType.GetProperty(_p.Name).SetValue(_l, _p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        _l._Ref = _ref
        Return _l
    End Function

    Public ReadOnly Property InsepctionReference As String
        Get
            ' Shows "None" when no inspected item is linked; otherwise shows that item's No value.
            If _InspectionRef Is Nothing Then Return "None"
            Return _InspectionRef.No
        End Get
    End Property
    Public ReadOnly Property Reference As String
        Get
            ' The first matching type wins, and Nothing or any other type gives "None". For a
            ' DBRow owner the text joins the owner description, circuit number and row
            ' description. For example, Owner.Description "DB1", CircuitNo "3" and Description
            ' "Lights" give "DB1 -> 3 - Lights".
            If TypeOf _Ref Is CertificateBase Then
                Return "Certificate"
            ElseIf TypeOf _Ref Is DBTest Then

                Return DirectCast(_Ref, DBTest).Description
            ElseIf TypeOf _Ref Is DBRow Then
                Return DirectCast(_Ref, DBRow).Owner.Description & " -> " & DirectCast(_Ref, DBRow).CircuitNo & " - " & DirectCast(_Ref, DBRow).Description
            ElseIf TypeOf _Ref Is InspectedItem Then
                Return DirectCast(_Ref, InspectedItem).Reference
            ElseIf TypeOf _Ref Is LimitationCircuitReference Then
                Return DirectCast(_Ref, LimitationCircuitReference).Reference
            End If
            Return "None"
        End Get
    End Property
    Public Sub Remove()
        ' Undoes the link on the owner's side only. It removes this object from the owner's
        ' Limitations list; for an InspectedItem it clears both Outcome and Limitation; for a
        ' circuit column reference it hands over to that reference. _Ref itself keeps pointing at
        ' the former owner, and an unset or unknown owner leads to no change.
        If TypeOf _Ref Is CertificateBase Then
            DirectCast(_Ref, CertificateBase).Limitations.Remove(Me)
        ElseIf TypeOf _Ref Is DBTest Then
            DirectCast(_Ref, DBTest).Limitations.Remove(Me)
        ElseIf TypeOf _Ref Is DBRow Then
            ' HasGeneralLimitation is cleared only for a limitation marked IsDBRowGeneral, so
            ' removing a non-general limitation leaves the row flag as it was.
            If Me.IsDBRowGeneral Then
                DirectCast(_Ref, DBRow).HasGeneralLimitation = False
            End If
            DirectCast(_Ref, DBRow).Limitations.Remove(Me)
        ElseIf TypeOf _Ref Is InspectedItem Then
            DirectCast(_Ref, InspectedItem).Outcome = Nothing
            DirectCast(_Ref, InspectedItem).Limitation = Nothing
        ElseIf TypeOf _Ref Is LimitationCircuitReference Then
            DirectCast(_Ref, LimitationCircuitReference).Remove(Me)
        End If
    End Sub

    Public Sub New()
        ' Every new instance gets an ID at once; Clone later overwrites it with the source's ID.
        initID()
    End Sub
End Class
''' <summary>
''' Binds a limitation to one result column of one DBRow, so that removing the limitation can also
''' clear the "lim" value held in that cell.
''' </summary>
<Serializable>
Public Class LimitationCircuitReference
    ''' <summary>
    ''' getColumnText maps each member to its display label, and Remove maps each member to the
    ''' DBRow field it clears.
    ''' </summary>
    Public Enum CircuitColumn
        ringR1
        ringR2
        ringRN
        R2
        R1R2
        InsulationVoltage
        Polarity
        MOhms_LL
        MOhms_LE
        ZS
        RCD_IDN
        RCD_5IDN
        RCD_TEST
        AFDD
    End Enum

    Private _Column As CircuitColumn
    Public Property Column As CircuitColumn
        Get
            Return _Column

        End Get
        Set(value As CircuitColumn)

            _Column = value


        End Set
    End Property


    Private _DBrow As DBRow
    Public Property DBrow As DBRow
        Get
            Return _DBrow
        End Get
        Set(value As DBRow)
            _DBrow = value
        End Set
    End Property
    Public ReadOnly Property Reference As String
        Get
            ' Gives the same row text as Limitation.Reference for a DBRow owner, followed by the
            ' column label in brackets. For example, the ZS column gives "DB1 -> 3 - Lights[Zs]".
            If DBrow IsNot Nothing Then

                Return DBrow.Owner.Description & " -> " & DBrow.CircuitNo & " - " & DBrow.Description & "[" & getColumnText(Column) & "]"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Has no declared return type, so it returns Object. Every CircuitColumn member has a branch,
    ''' and a value outside the enum falls through and gives Nothing.
    ''' </summary>
    Public Function getColumnText(c As CircuitColumn)

        If c = CircuitColumn.ringR1 Then

            Return "Ring r1"

        ElseIf c = CircuitColumn.ringR2 Then
            Return "Ring r2"
        ElseIf c = CircuitColumn.ringRN Then
            Return "Ring rN"
        ElseIf c = CircuitColumn.R2 Then
            Return "R2"
        ElseIf c = CircuitColumn.R1R2 Then
            Return "R1+R2"
        ElseIf c = CircuitColumn.InsulationVoltage Then
            Return "Insulation Resistance Test Voltage"
        ElseIf c = CircuitColumn.Polarity Then
            Return "Polarity"
        ElseIf c = CircuitColumn.MOhms_LL Then
            Return "Insulation Resistance LL"
        ElseIf c = CircuitColumn.MOhms_LE Then
            Return "Insulation Resistance LE"
        ElseIf c = CircuitColumn.ZS Then
            Return "Zs"
        ElseIf c = CircuitColumn.RCD_IDN Then
            Return "RCD 1xIΔn"
        ElseIf c = CircuitColumn.RCD_5IDN Then
            Return "RCD 5xIΔn"
        ElseIf c = CircuitColumn.RCD_TEST Then
            Return "RCD Test"
        ElseIf c = CircuitColumn.AFDD Then
            Return "AFDD Test"
        End If

    End Function

    Public Sub Remove(l As Limitation)

        ' Requires DBrow to be set. Most columns are set to an empty string only while they still
        ' hold "lim", so any other value in the cell is kept. RCD_TEST and Polarity are set to
        ' Nothing whatever they hold, and AFDD clears no field.
        If Column = CircuitColumn.ringR1 Then

            If DBrow.RingR1 IsNot Nothing AndAlso DBrow.RingR1.ToLower = "lim" Then
                DBrow.RingR1 = ""
            End If

        ElseIf Column = CircuitColumn.ringR2 Then
            If DBrow.RingR2 IsNot Nothing AndAlso DBrow.RingR2.ToLower = "lim" Then
                DBrow.RingR2 = ""
            End If
        ElseIf Column = CircuitColumn.ringRN Then
            If DBrow.RingRN IsNot Nothing AndAlso DBrow.RingRN.ToLower = "lim" Then
                DBrow.RingRN = ""
            End If
        ElseIf Column = CircuitColumn.R1R2 Then
            If DBrow.ALL_R1R2 IsNot Nothing AndAlso DBrow.ALL_R1R2.ToLower = "lim" Then
                DBrow.ALL_R1R2 = ""
            End If
        ElseIf Column = CircuitColumn.R2 Then
            If DBrow.ALL_R2 IsNot Nothing AndAlso DBrow.ALL_R2.ToLower = "lim" Then
                DBrow.ALL_R2 = ""
            End If
        ElseIf Column = CircuitColumn.InsulationVoltage Then
            If DBrow.InsulationVoltage IsNot Nothing AndAlso DBrow.InsulationVoltage = "lim" Then
                DBrow.InsulationVoltage = ""
            End If
        ElseIf Column = CircuitColumn.MOhms_LE Then
            If DBrow.MOhms_LE IsNot Nothing AndAlso DBrow.MOhms_LE = "lim" Then
                DBrow.MOhms_LE = ""
            End If
        ElseIf Column = CircuitColumn.MOhms_LL Then
            If DBrow.MOhms_LL IsNot Nothing AndAlso DBrow.MOhms_LL = "lim" Then
                DBrow.MOhms_LL = ""
            End If
        ElseIf Column = CircuitColumn.ZS Then
            If DBrow.Zs IsNot Nothing AndAlso DBrow.Zs.ToLower = "lim" Then
                DBrow.Zs = ""
            End If
        ElseIf Column = CircuitColumn.RCD_IDN Then

            If DBrow.RCD_t_IDn IsNot Nothing AndAlso DBrow.RCD_t_IDn.ToLower = "lim" Then
                DBrow.RCD_t_IDn = ""
            End If

        ElseIf Column = CircuitColumn.RCD_5IDN Then

            If DBrow.RCD_t_5IDn IsNot Nothing AndAlso DBrow.RCD_t_5IDn.ToLower = "lim" Then
                DBrow.RCD_t_5IDn = ""
            End If

        ElseIf Column = CircuitColumn.RCD_TEST Then
            DBrow.RCD_test = Nothing
        ElseIf Column = CircuitColumn.InsulationVoltage Then
            DBrow.InsulationVoltage = Nothing
        ElseIf Column = CircuitColumn.Polarity Then

            DBrow.Polarity = Nothing
        End If
        ' Runs for every column, after any cell has been cleared.
        DBrow.Limitations.Remove(l)
    End Sub

    ''' <summary>
    ''' Sets the row and the column in one call; both Remove and Reference depend on the pair.
    ''' </summary>
    Public Sub SetLimitation(dbr As DBRow, c As CircuitColumn)
        DBrow = dbr
        Column = c
    End Sub
End Class
