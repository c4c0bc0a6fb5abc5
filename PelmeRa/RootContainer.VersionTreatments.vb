' Rebuilds a RootContainer from a SerializationInfo and provides helpers for saving drawing groups
' and for deciding which saved format numbers need upgrade treatment. The constructor reads
' entries by name: some are required and a missing one ends the load, while optional ones sit in
' Try blocks so files without them still open with default values. Layer-keyed data is saved by
' integer layer id or array position and mapped back to vdLayer objects through
' _obtain_layer_from_id. The version predicates are plain numeric thresholds for the caller to
' check against a file's format number.
Imports System.Runtime.Serialization
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports System.Drawing.Imaging
Imports CustomVDFObjects.Schematic
Imports System.ComponentModel
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPath
Imports Wintellect.PowerCollections
Imports PelmeRa.Primitives

Partial Public Class RootContainer
    Implements ISerializable, ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner
    Private _from_label_index_for_menu As Integer = -1
    Protected _has_been_notified As Boolean = False
    Public _switches_configurations As New SwitchesConfigurations
    Public _ties As New List(Of TieConnection)
    Private _displaced_collection As New Bag(Of CircuitOM)
    ''' <summary>
    ''' These defaults apply to new containers; the deserializing constructor always overwrites pX
    ''' and pY, and overwrites the four fields below unless an old beta file is being opened.
    ''' </summary>
    <NonSerialized> Public pX As Double = 2.5
    <NonSerialized> Public pY As Double = 2.5
    ''' <summary>
    ''' Declared as Object, so after loading they hold boxed Double values read from the file.
    ''' </summary>
    <NonSerialized> Public minpX As Object = 2.5
    <NonSerialized> Public minpY As Object = 2.5
    <NonSerialized> Public switches_adjustment_pX As Object = 1
    <NonSerialized> Public switches_adjustment_pY As Object = 1
    ''' <summary>
    ''' Saved as an array whose position is the layer id; the constructor maps each position back to
    ''' its layer.
    ''' </summary>
    <NonSerialized> Public _groups_coord As New ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM))
    <NonSerialized> Public _Custom_Symbols As New List(Of String)
    <NonSerialized> Public _undo_history As New RootContainerUndoHistory
    Public _new_frames_scale_title_block As Boolean = True
    <NonSerialized> Public _layers_trackbar_values_dictionary As New ExtendedDictionary(Of vdLayer, Integer)
    <NonSerialized> Public _layers_vdgroups_dictionary As New ExtendedDictionary(Of vdLayer, vdGroup)
    <NonSerialized> Public _zero_layer_vdgroup As New vdGroup
    ''' <summary>
    ''' The default handlers ignore their arguments and return Nothing, so a call made before a real
    ''' handler is assigned has no effect.
    ''' </summary>
    <NonSerialized> Private _pext As ExtendedMouseHandler = Function(sender As Object, e As MouseEventArgs) Nothing
    <NonSerialized> Private _pmouse_move As MouseMoveHandler = Function(sender As Object, e As MouseEventArgs) Nothing
    Public getReadyForReplacement As Boolean = False
    Public getReadyForReplacement2times As Boolean = False
    Public SkipZoomAfterLayerSelected As Boolean = False
    Public SkipRedrawAfterLayerSelected As Boolean = False
    Public DicTempStyles As New Dictionary(Of vdFigure, List(Of Object))
    Public DicTempTxtStyles As New Dictionary(Of vdFigure, List(Of Object))
    Private _move_canceled As Boolean = False
    <NonSerialized> Private _drawn_while_not_in_the_tree As New List(Of CircuitOM)
    <NonSerialized> Private _drawn_after_a_paste As New HashSet(Of CircuitOM)
    <NonSerialized> Public _AllowMoveFrame As Boolean = False
    Public under_moving As Boolean = False
    Public under_action_skip_multiselection As Boolean = False
    Public _force_remove_supply_source As Boolean = False
    Private ReadOnly _pasted_section_places As New List(Of PastedSectionPlace)

    Public Sub New(info As SerializationInfo, context As StreamingContext)
        ' The global is set before any entry is read, so code that runs while nested objects
        ' deserialize can consult it.
        ElectricalOMCommon.GlobalData.CurrentVersionDuringOpening = _current_version
        ' False unless the file has an "FrScTB" entry, so older files without it load with False
        ' while new containers start with True.
        _new_frames_scale_title_block = False
        Dim groupsCoord() As OrderedSet(Of ComparableBaseOM)
        Try
            version = CStr(info.GetValue("SERIALIZE_VERSION", GetType(String)))
            SERIALIZE_VERSION = version
            ' TryParse stores 0 when the text is not a whole number; for example "b1" leaves
            ' DeserialisingVersion at 0.
            Integer.TryParse(SERIALIZE_VERSION, ElectricalOMCommon.GlobalData.DeserialisingVersion)
        Catch ex As SerializationException
        End Try
        ' The shared flag is set here, so the message shows only while the flag is still off. The
        ' same flag later skips the minimum and adjustment entries below.
        If version = "b1" AndAlso Not ElectricalOMCommon.Functions.BetaVersionOldOpening Then
            ElectricalOMCommon.Functions.BetaVersionOldOpening = True
            MessageBox.Show("Outdated version. Trying to recreated the project", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
        ' No Try here: a missing project data entry throws and aborts the load.
        ElectricalOMCommon.Functions._GlobalData.AddProjectData(CType(info.GetValue("_ProjectData", GetType(ElectricalOMCommon.ProjectData)), ElectricalOMCommon.ProjectData))
        Try
            Atoms = CType(info.GetValue("Atoms", GetType(Groups.Container(Of CircuitOM))), Groups.Container(Of CircuitOM))
        Catch ex As Exception
            ' A failure to read Atoms is rethrown, so the container is never built without its
            ' circuits.
            Throw
        End Try
        ' For "b1" files the first atom's tree node is kept as the supply to recreate; a node that
        ' is not a supply makes the cast throw.
        If version = "b1" AndAlso Atoms.Count > 0 Then
            ElectricalOMCommon.Functions.BetaRecreateSupply = CType(Atoms.Item(0).TreeNode, ElectricalOMCommon.supply)
        End If
        pX = CDbl(info.GetValue("px", GetType(Double)))
        pY = CDbl(info.GetValue("py", GetType(Double)))
        If Not ElectricalOMCommon.Functions.BetaVersionOldOpening Then
            minpX = info.GetValue("minpX", GetType(Double))
            minpY = info.GetValue("minpY", GetType(Double))
            switches_adjustment_pX = info.GetValue("switches_adjustment_pX", GetType(Double))
            switches_adjustment_pY = info.GetValue("switches_adjustment_pY", GetType(Double))
            ' Entry i belongs to the layer whose id is i; for example the third array entry goes
            ' to layer 2.
            groupsCoord = CType(info.GetValue("_groups_coord", GetType(OrderedSet(Of ComparableBaseOM)())), OrderedSet(Of ComparableBaseOM)())
            For i As Integer = 0 To groupsCoord.Length - 1
                Dim layer As vdLayer = _obtain_layer_from_id(i)
                _groups_coord(layer) = groupsCoord(i)
            Next
        End If
        _layers_circuits_dictionary = CType(info.GetValue("_layers_circuits_dictionary", GetType(ExtendedDictionary(Of Integer, List(Of CircuitOM)))), ExtendedDictionary(Of Integer, List(Of CircuitOM)))
        _numbered_labels_dictionary = CType(info.GetValue("_numbered_labels_dictionary", GetType(ExtendedDictionary(Of Integer, String))), ExtendedDictionary(Of Integer, String))
        _numbered_frames_dictionary = CType(info.GetValue("_numbered_frames_dictionary", GetType(ExtendedDictionary(Of Integer, Frame))), ExtendedDictionary(Of Integer, Frame))
        _numbered_trackbar_values_dictionary = CType(info.GetValue("_numbered_trackbar_values_dictionary", GetType(ExtendedDictionary(Of Integer, Integer))), ExtendedDictionary(Of Integer, Integer))
        _numbered_vdgroups_dictionary = CType(info.GetValue("_numbered_vdgroups_dictionary", GetType(ExtendedDictionary(Of Integer, List(Of Byte())))), ExtendedDictionary(Of Integer, List(Of Byte())))
        _zero_layer_list = CType(info.GetValue("_zero_layer_vdgroup", GetType(List(Of Byte()))), List(Of Byte()))
        ' Saved under the TreeNode type and cast to supply on reading.
        _active_supply = CType(info.GetValue("_active_supply", GetType(ElectricalOMCommon.Tree.TreeNode)), ElectricalOMCommon.supply)
        Try
            ' Both reads share one Try, so if the active layer fails, the extents are not read
            ' either and keep their prior value.
            _active_layer = _obtain_layer_from_id(CInt(info.GetValue("_active_layer", GetType(Integer))))
            _extents = VDFTypes.Serialization._deserialize_box(CStr(info.GetValue("_extents", GetType(String))))
        Catch ex As Exception
        End Try
        _Show_Calcs = CBool(info.GetValue("_Show_Calcs", GetType(Boolean)))
        Try
            _switches_configurations = CType(info.GetValue("_switches_configurations", GetType(SwitchesConfigurations)), SwitchesConfigurations)
        Catch ex As Exception
        End Try
        ' Cleared first so a file without this entry leaves it Nothing.
        _ordered_pages = Nothing
        Try
            _ordered_pages = CType(info.GetValue("_ordered_pages", GetType(List(Of Integer))), List(Of Integer))
        Catch ex As Exception
        End Try
        Try
            AllowMultiTreeSources = CBool(info.GetValue("AllowMultiTreeSources", GetType(Boolean)))
        Catch ex As Exception
        End Try
        Try
            LocalCustomAttributes = CType(info.GetValue("LocalCustomAttributes", GetType(Dictionary(Of String, ElectricalOMCommon.CustomAttribute))), Dictionary(Of String, ElectricalOMCommon.CustomAttribute))
        Catch ex As Exception
        End Try
        Try
            _ties = CType(info.GetValue("_ties", GetType(List(Of TieConnection))), List(Of TieConnection))
        Catch ex As Exception
        End Try
        ' Covers a file that stored Nothing; if the read threw instead, the list from the field
        ' initializer is kept.
        If _ties Is Nothing Then
            _ties = New List(Of TieConnection)
        End If
        Try
            _new_frames_scale_title_block = info.GetBoolean("FrScTB")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only live figures that belong to doc are saved, each as one byte array, in the group's
    ''' order.
    ''' </summary>
    Public Shared Function _serialize_vdgroup(_group As vdGroup, doc As vdDocument) As List(Of Byte())
        Dim result As New List(Of Byte())
        For Each figure As vdFigure In _group
            If Not figure.Deleted AndAlso figure.Document Is doc Then
                If TypeOf figure Is vdLeader Then
                    Dim leader As vdLeader = CType(figure, vdLeader)
                    ' The arrow size is copied into XProperties so it is saved along with the
                    ' leader; a failure there skips the copy but the leader is still saved.
                    If leader.ArrowBlock IsNot Nothing Then
                        Try
                            leader.XProperties("arrow_size") = leader.ArrowSize
                        Catch ex As Exception
                        End Try
                    End If
                End If
                result.Add(VDFTypes.Serialization._serialize(Of vdPrimary)(figure))
                ' Content figures are also exploded, and each part is saved right after its figure
                ' and tagged with the figure's Id, so the parts can be traced back to it. A failed
                ' explode saves the figure alone.
                Dim contentFigure As SchematicContentFigure = TryCast(figure, SchematicContentFigure)
                If contentFigure IsNot Nothing Then
                    Try
                        Dim entities As vdEntities = contentFigure.Explode()
                        If entities IsNot Nothing Then
                            For Each part As vdFigure In entities
                                part.XProperties("_content_proxy_of_") = contentFigure.Id
                                result.Add(VDFTypes.Serialization._serialize(Of vdPrimary)(part))
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' For example version 8 returns True and version 9 returns False.
    ''' </summary>
    Public Shared Function _versions_needing_treatment_for_supply_paddings(_version As UInteger) As Boolean
        Return _version < 9
    End Function

    ''' <summary>
    ''' Versions 0 through 9 return True; 10 and later return False.
    ''' </summary>
    Public Shared Function _versions_needing_treatment_for_supply_overcurrent_option(_version As UInteger) As Boolean
        Return _version < 10
    End Function

    ''' <summary>
    ''' The bound is inclusive: version 3 returns True and version 4 returns False.
    ''' </summary>
    Public Shared Function _versions_needing_treatment_for_device_orientations(_version As UInteger) As Boolean
        Return _version <= 3
    End Function

    ''' <summary>
    ''' Versions 0 through 6 return True; 7 and later return False.
    ''' </summary>
    Public Shared Function _versions_needing_treatment_for_conductor_paddings(_version As UInteger) As Boolean
        Return _version < 7
    End Function
End Class
