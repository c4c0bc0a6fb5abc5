Imports System.Runtime.Serialization

Imports PelmeRa.Primitives

''' <summary>
''' One tie connection between two switchboards (<see cref="SwitchBoardOM"/>).
''' It is serialized with name-based fields through <see cref="ISerializable"/>.
''' </summary>
<Serializable()>
Public Class TieConnection

    Implements ISerializable

#Region "FIELDS"
    ''' <summary> Primary end of the connection. </summary>
    Public EndA As SwitchBoardOM
    ''' <summary> Secondary end of the connection. </summary>
    Public EndB As SwitchBoardOM
    ''' <summary> True while the connection is closed at End A. </summary>
    Public ClosedA As Boolean
    ''' <summary> True while the connection is closed at End B. </summary>
    Public ClosedB As Boolean

    ''' <summary> End where the cable of the tie connection stands. </summary>
    Public CableHolder As SwitchBoardOM
    ''' <summary> True if the tie is a ring. </summary>
    Public Ring As Boolean
    ''' <summary> True while the switches of the tie are hidden. </summary>
    Public SwitchesHidden As Boolean
#End Region

    ''' <summary> End where the cable of the tie connection is shown; resolved by <see cref="CableEnd"/>. </summary>
    Public CableShownAt As SwitchBoardOM

#Region "Constructors"
    Public Sub New(ByVal end_a As SwitchBoardOM, ByVal end_b As SwitchBoardOM)
        EndA = end_a
        EndB = end_b
        ' CableHolder defaults to EndB.
        CableHolder = end_b
    End Sub

    ''' <summary> Mirrors from one TieConnection to the current. </summary>
    Public Sub New(cp As TieConnection)
        _mirror(cp)
    End Sub

#End Region

    ''' <summary> Mirrors the values of &lt;cp&gt;. </summary>
    Public Sub _mirror(cp As TieConnection)
        ' References are copied, so both connections share the same switchboards.
        EndA = cp.EndA
        EndB = cp.EndB
        ClosedA = cp.ClosedA
        ClosedB = cp.ClosedB
        CableHolder = cp.CableHolder
        Ring = cp.Ring
        SwitchesHidden = cp.SwitchesHidden
        CableShownAt = cp.CableShownAt
    End Sub

#Region "ACCESS"

    Public Function IsEnd(ByVal slot_switchboard As SwitchBoardOM) As Boolean
        Return slot_switchboard IsNot Nothing AndAlso (EndA Is slot_switchboard OrElse EndB Is slot_switchboard)
    End Function

    ''' <summary> The connection draws its line at its EndB. </summary>
    Public Function DrawsLine(ByVal slot_switchboard As SwitchBoardOM) As Boolean
        ' Only EndB answers True, so each tie draws its line once.
        Return slot_switchboard IsNot Nothing AndAlso EndB Is slot_switchboard
    End Function

    ''' <summary> The end where the cable of the tie connection stands. </summary>
    Public Function CableEnd() As SwitchBoardOM
        Dim w_supply As SwitchBoardOM
        ' Recomputed only when the cached end is Nothing or no longer an end; once cached, it
        ' does not follow later changes of the fed end.
        If Not Me.IsEnd(Me.CableShownAt) Then
            CableShownAt = Me.SupplyEnd()
        End If
        w_supply = Me.CableShownAt
        Return w_supply
    End Function

    ''' <summary> The supply end of the connection. </summary>
    Public Function SupplyEnd() As SwitchBoardOM
        ' Order is fed end, then CableHolder if it is still an end, then EndB. For example,
        ' with no end active and CableHolder Nothing, EndB is returned.
        Return If(Me.FedEnd(), If(Me.IsEnd(Me.CableHolder), Me.CableHolder, Me.EndB))
    End Function

    ''' <summary> The end that is its own active switchboard, EndA first; Nothing if neither is. </summary>
    Public Function FedEnd() As SwitchBoardOM
        ' When both ends are their own active switchboard, EndA wins.
        Return If(EndA IsNot Nothing AndAlso EndA.ActiveSwitchboard Is EndA, EndA, If(EndB IsNot Nothing AndAlso EndB.ActiveSwitchboard Is EndB, EndB, Nothing))
    End Function

    ''' <summary> Nothing when the connection conducts; otherwise <see cref="FedEnd"/>. </summary>
    Public Function DeadEnd() As SwitchBoardOM
        ' Returns Nothing for an open connection if neither end is fed.
        Return If(Conducts(), Nothing, FedEnd())
    End Function

    ''' <summary> True when the connection is closed at both ends. </summary>
    Public Function Conducts() As Boolean
        Return ClosedA AndAlso ClosedB
    End Function

    ''' <summary> Closed state at <paramref name="slot_switchboard"/>; it must be an end of the connection. </summary>
    Public Function IsClosed(ByVal slot_switchboard As SwitchBoardOM) As Boolean
        ' Any argument other than EndA, including Nothing or a non-end, reads ClosedB.
        If slot_switchboard IsNot EndA Then Return ClosedB
        Return ClosedA
    End Function

    Public Sub SetClosed(ByVal slot_switchboard As SwitchBoardOM, ByVal closed As Boolean)
        ' A switchboard that is not an end changes nothing.
        If slot_switchboard Is EndA Then
            ClosedA = closed
        ElseIf slot_switchboard Is EndB Then
            ClosedB = closed
        End If
    End Sub

    ''' <summary> The end opposite to <paramref name="slot_switchboard"/>. </summary>
    Public Function OtherEnd(ByVal slot_switchboard As SwitchBoardOM) As SwitchBoardOM
        If EndA Is slot_switchboard Then Return EndB
        If EndB Is slot_switchboard Then Return EndA
        Return Nothing
    End Function

    Public Shared Function SlotOf(ByVal slot_switchboard As SwitchBoardOM) As Integer
        If slot_switchboard Is Nothing Then Return -1
        Return slot_switchboard.Switchboards.IndexOf(slot_switchboard)
    End Function

    Public Function Ties(ByVal switchboard As SwitchBoardOM) As Boolean
        If switchboard Is Nothing Then Return False
        Return switchboard.Switchboards.Contains(EndA) OrElse switchboard.Switchboards.Contains(EndB)
    End Function

    ''' <summary> True while both ends are in their switchboards and neither is disposed. </summary>
    Public Function IsValid() As Boolean
        ' SlotOf returns -1 for Nothing, so the Disposed checks are reached only for non-null
        ' ends.
        Return SlotOf(EndA) >= 0 AndAlso SlotOf(EndB) >= 0 AndAlso Not EndA.Disposed AndAlso Not EndB.Disposed

    End Function

    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        EndA = CType(info.GetValue("EndA", GetType(SwitchBoardOM)), SwitchBoardOM)
        EndB = CType(info.GetValue("EndB", GetType(SwitchBoardOM)), SwitchBoardOM)
        ClosedA = info.GetBoolean("ClosedA")
        ClosedB = info.GetBoolean("ClosedB")
        ' Each newer field has its own Try, so a missing one does not discard the others;
        ' SerializationInfo throws SerializationException for an absent name.
        Try
            CableHolder = CType(info.GetValue("CableHolder", GetType(SwitchBoardOM)), SwitchBoardOM)
        Catch ex As SerializationException
            ' Same default as the two-end constructor, so older drawings load as if newly
            ' created.
            CableHolder = EndB
        End Try
        Try
            Ring = info.GetBoolean("Ring")
        Catch ex As SerializationException
            Ring = False
        End Try
        Try
            ' The stored name "Hidden" differs from the field name; renaming either breaks
            ' loading of saved drawings.
            SwitchesHidden = info.GetBoolean("Hidden")
        Catch ex As SerializationException
            SwitchesHidden = False
        End Try
        Try
            ' "Shown" was not serialized by older versions. If not there, CableShownAt is left unset.
            _shown_at_a = info.GetBoolean("Shown")
            _shown_read = True
        Catch ex As SerializationException
            _shown_read = False
        End Try
    End Sub

    Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) _
        Implements ISerializable.GetObjectData
        info.AddValue("EndA", EndA)
        info.AddValue("EndB", EndB)
        info.AddValue("ClosedA", ClosedA)
        info.AddValue("ClosedB", ClosedB)
        info.AddValue("CableHolder", CableHolder)
        info.AddValue("Ring", Ring)
        info.AddValue("Hidden", SwitchesHidden)
        ' Only a flag is saved, not the reference, and reloading maps False to EndB, so a
        ' cable end other than EndA comes back as EndB. Calling CableEnd here may also set
        ' CableShownAt as a side effect.
        info.AddValue("Shown", CableEnd() Is EndA) 'serializes true if the cable appears at EndA
    End Sub

    ''' <summary> Deserialized "Shown" flag: True if the cable was shown at EndA.
    ''' It is resolved to <see cref="CableShownAt"/> after deserialization. </summary>
    <NonSerialized> Private _shown_at_a As Boolean
    ''' <summary> True if the "Shown" flag was present in the serialized data. </summary>
    <NonSerialized> Private _shown_read As Boolean

    ''' <summary> Resolves <see cref="CableShownAt"/> from the deserialized "Shown" flag. </summary>
    <OnDeserialized()> Private Sub _on_deserialized(ByVal context As StreamingContext)
        ' Without a "Shown" value CableShownAt stays Nothing, so the first CableEnd call falls
        ' back to SupplyEnd.
        If _shown_read Then
            CableShownAt = If(_shown_at_a, EndA, EndB)
        End If
    End Sub

#End Region

End Class
