' Models a spare way in a board tree. A spare can stand empty, mark a neutral, or be occupied by a
' switchboard, whose node then supplies its description, key and schedule prefix. The occupied
' flag, switchboard reference, colour and the neutral and auto flags are copied by _mirror,
' written by GetObjectData and read back by the serialization constructor, which then picks the
' tree icon through RefreshNodeSpare. The Switchboard, OccupiedBySwitchboard and Color setters
' record an undo action before they change their field. After a phase-to-phase circuit in a
' three-phase or split-phase board, a spare reports that circuit's description.
Imports System.Drawing
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Tree

''' <summary>
''' Spare
''' is one of the elements class 
''' </summary>
<Serializable()> Public Class spare
    Inherits element
    Implements System.Runtime.Serialization.ISerializable


    Public Overrides ReadOnly Property TreeNodeType As TreeNode.EnumTreeNodeType
        Get
            Return TreeNode.EnumTreeNodeType.Spare
        End Get
    End Property


    ''' <summary>
    ''' Returns False only for a spare occupied by a switchboard whose node is a db of type 3 and
    ''' whose colour is neither Sienna nor White. Because the Color getter reports White whenever
    ''' this spare's own type is 3, such a spare always passes.
    ''' </summary>
    Public Overrides Function AllowInUKForms() As Boolean
        If OccupiedBySwitchboard AndAlso Switchboard IsNot Nothing AndAlso Switchboard.Treenode IsNot Nothing Then
            If DirectCast(Switchboard.Treenode, db).type = 3 Then 'if switchboard then always false, with white color false, if brown then true to check because can be bus
                If Color = Color.Sienna OrElse Color = Color.White Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End If

        Return True
    End Function


    ''' <summary>
    ''' key = Switchboard.name if Spare occupied by Switchboard
    ''' </summary>
    Public Overrides Function UKFormsKey() As String

        ' Spares fed by the same switchboard share that switchboard node's name as their key,
        ' while an unoccupied spare uses its own name.
        If OccupiedBySwitchboard AndAlso Switchboard IsNot Nothing AndAlso Switchboard.Treenode IsNot Nothing Then
            Return Switchboard.Treenode.Name
        Else
            Return MyBase.Name
        End If


    End Function

    ''' <summary>
    ''' The setter discards the value and the getter always gives 0, so a spare never takes label
    ''' height.
    ''' </summary>
    Public Overrides Property LabelHeight As Double
        Set(value As Double)
        End Set
        Get
            Return 0
        End Get
    End Property


    Public Overrides Function getDescriptionForUKForms() As String
        ' Only a spare that is neither occupied nor auto-created shows the empty text; any other
        ' spare falls through to the base description.
        If OccupiedBySwitchboard = False AndAlso _auto_node = False Then
            Return GlobalData.UKFormsEmptyText
        Else
            Return MyBase.getDescriptionForUKForms()
        End If
    End Function

    Private _occupied_by_switchboard As Boolean
    Private _switchboard As Object
    ''' <summary>
    ''' Stored and restored by serialization only; nothing else in this class reads it.
    ''' </summary>
    Public _n As Integer
    ''' <summary>
    ''' Marks the spare as a neutral; it takes priority in the description, the schedule prefix and
    ''' the icon (117).
    ''' </summary>
    Public _is_n As Boolean
    ''' <summary>
    ''' Read only by getDescriptionForUKForms, where it stops an unoccupied spare from showing the
    ''' empty text.
    ''' </summary>
    Public _auto_node As Boolean
    ''' <summary>
    ''' Typed Object and used late-bound (Treenode, TreeNode, ActiveSwitchboard), so any assigned
    ''' object must expose those members at run time.
    ''' </summary>
    Public Property Switchboard As Object
        Set(ByVal value As Object)
            ' Compares by reference, so assigning the same object adds no undo entry; the previous
            ' value is recorded under the property name before it is overwritten.
            If _switchboard IsNot value Then
                _add_undo_item(New ProperyUndoAction(Me, "Switchboard", _switchboard))
                _switchboard = value
            End If
        End Set
        Get
            Return _switchboard
        End Get
    End Property


    Public Property OccupiedBySwitchboard As Boolean
        Set(ByVal value As Boolean)
            If value <> _occupied_by_switchboard Then
                _add_undo_item(New ProperyUndoAction(Me, "OccupiedBySwitchboard", _occupied_by_switchboard))
                _occupied_by_switchboard = value
            End If
        End Set
        Get
            Return _occupied_by_switchboard
        End Get
    End Property

    ''' <summary>
    ''' initialization όταν γίνεται new spare
    ''' </summary>
    Public Sub New(ByVal _cp As element, ByVal e As Integer)
        MyBase.New(_cp, e)
        ' Requires an exact type match, so a source of a type derived from spare gets only the
        ' base copy, without the spare-specific state.
        If _cp.GetType() Is GetType(spare) Then
            _mirror(_cp)
        End If
    End Sub

    ''' <summary>
    ''' The argument is converted implicitly to spare, so a non-spare node fails here. The name is
    ''' rebuilt from this node's own Key rather than copied, so copies keep distinct names.
    ''' </summary>
    Public Overrides Sub _mirror(ByVal cp As TreeNode)
        Dim s As spare = cp
        _type = 1
        MyBase.Name = "Spare_" + Key

        _occupied_by_switchboard = s._occupied_by_switchboard
        _switchboard = s._switchboard
        ' Goes through the Color property, so unlike the two fields above it records an undo
        ' action and calls _find_phase.
        Color = s.Color
    End Sub

    Public Overrides Sub SetName()
        MyBase.Name = "Spare_" + Key
    End Sub

    ''' <summary>
    ''' serialization however key should be saved
    ''' </summary>
    Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' Eight entries are written under fixed names that the serialization constructor matches
        ' one by one, so renaming any entry breaks the loading of saved data.
        info.AddValue("name", MyBase.Name)
        info.AddValue("text", MyBase.Text)
        info.AddValue("_occupied_by_switchboard", _occupied_by_switchboard)
        info.AddValue("_switchboard", _switchboard)
        info.AddValue("color", _color)
        info.AddValue("_n", _n)
        info.AddValue("_is_n", _is_n)
        info.AddValue("_auto_node", _auto_node)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        _type = 1

        ' Walking the entries instead of asking for each name means a missing entry leaves its
        ' field at its default and an unknown entry is ignored, where a direct GetValue would
        ' throw.
        Dim entries = info.GetEnumerator
        While entries.MoveNext

            Dim item = entries.Current

            If (item.Name = "name") Then
                MyBase.Name = info.GetValue(item.Name, GetType(String))
            ElseIf (item.Name = "text") Then
                MyBase.Text = info.GetValue(item.Name, GetType(String))
            ElseIf (item.Name = "color") Then
                __color = info.GetValue(item.Name, GetType(Color))
            ElseIf (item.Name = "_occupied_by_switchboard") Then
                ' Private fields are set directly, bypassing the setters, so loading records no
                ' undo actions.
                _occupied_by_switchboard = info.GetValue(item.Name, GetType(Boolean))
            ElseIf (item.Name = "_switchboard") Then
                _switchboard = info.GetValue(item.Name, GetType(Object))
            ElseIf (item.Name = "_n") Then
                _n = info.GetValue(item.Name, GetType(Integer))
            ElseIf (item.Name = "_is_n") Then
                _is_n = info.GetValue(item.Name, GetType(Boolean))
            ElseIf (item.Name = "_auto_node") Then
                _auto_node = info.GetValue(item.Name, GetType(Boolean))
            End If

        End While

        ' Runs last because the icon depends on the restored neutral flag and colour.
        RefreshNodeSpare()

    End Sub

    Public Sub RefreshNodeSpare()
        ' A neutral takes icon 117 whatever its colour. Otherwise Sienna gives 13, Black 14 and
        ' Gray 15, so _is_n False with Black gives 14. Any other colour leaves the current indices
        ' unchanged.
        If _is_n Then
            ImageIndex = 117
            SelectedImageIndex = 117
            Exit Sub
        End If
        If _color = Drawing.Color.Sienna Then
            ImageIndex = 13
            SelectedImageIndex = 13
        ElseIf _color = Drawing.Color.Black Then
            ImageIndex = 14
            SelectedImageIndex = 14
        ElseIf _color = Drawing.Color.Gray Then
            ImageIndex = 15
            SelectedImageIndex = 15
        End If
    End Sub


    ''' <summary>
    ''' initialization ορισμού ενός ορφανού spare χωρίς πάντα key (για Εφεδρικό Κύκλωμα) default option
    ''' </summary>
    Public Sub New()
        ' Starts with zero watt and Ib and a fresh GUID key, and the name is built from that key.
        _type = 1
        _watt = 0
        Ib = 0
        Key = Functions.getGUID(False)
        MyBase.Name = "Spare_" + Key
    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            ' The checks run in order: an occupied switchboard whose tree node is an element, then
            ' neutral, then a phase-to-phase predecessor, then the default spare text. Any lang
            ' value other than "_en" gives the Greek text.
            If OccupiedBySwitchboard AndAlso Switchboard IsNot Nothing AndAlso TypeOf Switchboard.TreeNode Is element Then
                Return Switchboard.TreeNode.Description
            ElseIf _is_n Then
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    Return "Neutral"
                Else
                    Return "Ουδέτερος"
                End If

            ElseIf IsPhPh_EmptyWay() Then
                ' IsPhPh_EmptyWay has already ensured Index > 0 and that the previous sibling is a
                ' non-spare element, so Index - 1 is valid.
                Return CType(Parent.Nodes(Index - 1), element).Description
            Else
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    Return GlobalData.SpareDefaultText_Εn
                Else
                    Return GlobalData.SpareDefaultText_Gr
                End If
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property TypeElement As ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType
        Get
            Return GlobalData.FinalCircuitTypes.None
        End Get
    End Property


    Public Function IndexForMoveAboveBelow() As Integer
        ' Starts at -1 and adds each sibling's type up to and including this spare. With siblings
        ' of types 1, 3 and 1 and this spare third, the result is -1 + 1 + 3 + 1 = 4. If the
        ' parent is not a db, the result is -1.
        Dim count As Integer = -1
        If TypeOf Parent Is db Then
            For Each e As element In Parent.Nodes
                count += e.type
                If e Is Me Then
                    Exit For
                End If
            Next
        End If
        Return count
    End Function


    Public Overrides Property DC As Boolean
        ''' <summary>
        ''' παίρνω τον έλεγχο από τον parent element
        ''' </summary>
        Get
            ' While the parent is an element, its DC value wins, and a value set here is stored in
            ' the base but hidden by the getter.
            If MyClass.Parent IsNot Nothing AndAlso TypeOf Parent Is element Then
                Return CType(Parent, element).DC
            Else
                Return MyBase.DC
            End If

        End Get
        Set(ByVal value As Boolean)
            MyBase.DC = value
        End Set
    End Property


    ''' <summary>
    ''' color
    ''' </summary>
    Public Overrides Property Color As System.Drawing.Color
        Get
            If MyClass.type = 3 Then
                'το πιο πιθανό είναι να είναι ph!!
                Return Drawing.Color.White
            Else
                Return _color
            End If
        End Get
        Set(ByVal value As System.Drawing.Color)

            ' The change test uses the stored _color, but the undo records Me.Color, which is
            ' White for a type-3 spare. _find_phase runs before the assignment, so it sees the old
            ' colour.
            If _color <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "Color", Me.Color))
                _find_phase(Me)
                _color = value
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property PreficForSchedules As String
        Get

            ' Unlike Description, the neutral flag is checked before occupancy here. An occupied
            ' spare with no switchboard or tree node yields an empty string instead of falling
            ' through to the later cases.
            If _is_n Then
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    Return "Neutral"
                Else
                    Return "Ουδέτερος"
                End If
            Else
                If _occupied_by_switchboard Then
                    If _switchboard Is Nothing OrElse Switchboard.Treenode Is Nothing Then
                        Return ""
                    Else
                        ' Implicit conversion, so the switchboard's tree node must be a db.
                        Dim db As db = Switchboard.Treenode
                        Return "Supply to " + db.PlanPrefix
                    End If
                ElseIf IsPhPh_EmptyWay() Then
                    Return CType(Parent.Nodes(Index - 1), element).Description
                Else
                    If Electrical2OMeditionFunctions.lang = "_en" Then
                        Return GlobalData.SpareDefaultText_Εn
                    Else
                        Return GlobalData.SpareDefaultText_Gr
                    End If
                End If


            End If
        End Get
    End Property


    Public Function OccupiedParallelDB() As db
        ' Looks up the active switchboard's db and scans its parallel switches for this spare's
        ' switchboard node. On a match, it returns a new db built from that switchboard's settings
        ' and calculations, with the key, name and cable ID taken from the parallel entry. It
        ' returns Nothing when the spare is unoccupied, has no active switchboard, or finds no
        ' match, and each call builds a fresh db.
        If OccupiedBySwitchboard AndAlso Switchboard IsNot Nothing AndAlso Switchboard.ActiveSwitchboard IsNot Nothing Then
            Dim sb As db = Switchboard.ActiveSwitchboard.Treenode
            For Each pdb In sb.ParallelSwitches
                If pdb Is Switchboard.TreeNode Then
                    Dim newdb As New db()
                    newdb._mirror(sb)
                    newdb._mirror_calcs(sb)

                    'object specific
                    newdb.ActualParent = pdb.Parent
                    ' A parallel entry with no parent takes the active switchboard's parent for
                    ' schedules.
                    If pdb.Parent Is Nothing Then
                        newdb._ParentForSchedules = sb.Parent  'sb να επιστρεφει στην τελευταια του θεση
                    Else
                        newdb._ParentForSchedules = pdb.Parent
                    End If

                    newdb.Key = pdb.Key
                    newdb.Name = pdb.Name
                    newdb._CableID = pdb.CableID
                    ' The way position comes from this spare, not from the mirrored switchboard.
                    newdb.next_way = Me.next_way

                    newdb.error_message = sb.error_message
                    Return newdb

                End If
            Next
        End If
        Return Nothing
    End Function


    Public Overrides Function getDeviceSettingsString(Optional ByVal oneline As Boolean = False, Optional ByVal withlabel As Boolean = True) As String
        ' A spare has no device settings, so the options are ignored and the result is always
        ' empty.
        Return ""
    End Function

    ''' <summary>
    ''' αν το πρηγουμενο κυκλωμα είναι Ph-Ph για split phase ή τρίφασο
    ''' </summary>
    Function IsPhPh_EmptyWay() As Boolean

        ' True only when the parent is a non-switchboard db that is of type 3 or split phase, this
        ' spare is not first, and the previous sibling is a non-spare element of type 1 whose
        ' IsPhPh is set. For example, in a split-phase board, a type-1 Ph-Ph circuit at index 4
        ' makes the spare at index 5 return True.
        If Parent IsNot Nothing Then
            If Parent.TreeNodeType = TreeNode.EnumTreeNodeType.DB AndAlso DirectCast(Parent, db).isSwitchboard = False Then
                If DirectCast(Parent, db).type = 3 OrElse DirectCast(Parent, db).IsSplitPhase() Then
                    If Index > 0 AndAlso Parent.Nodes(Index - 1) IsNot Nothing AndAlso Parent.Nodes(Index - 1).TreeNodeType <> TreeNode.EnumTreeNodeType.Spare Then
                        Dim prev As element = Parent.Nodes(Index - 1)
                        If prev.type = 1 Then
                            If prev.IsPhPh Then
                                Return True
                            End If
                        End If
                    End If
                End If

            End If
        End If
        Return False

    End Function


End Class 'spare
