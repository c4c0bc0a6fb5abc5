' Adds a copy constructor, undo-tracked PV and test-result properties, a label-height property
' with two storage paths, read-only solar panel display strings, and copying of protective-device
' fields between nodes. Setters pass the previous value to _add_undo_item before assigning, so
' undo can restore it. The LabelHeight setter wraps its change in begin/end undo events on the
' tree view, then marks the document as changed and redraws the schematic. The PV display
' properties return an empty string when no PV string is attached.
Imports System.Math
Imports ElectricalOMCommon.Tree
Imports System.ComponentModel

Partial Public Class element
    Inherits TreeNode
    Implements System.Runtime.Serialization.ISerializable

    Public Sub New(_cp As element, e As Integer)
        ' Mirroring happens only when the source's runtime type is exactly element, not a derived
        ' type. Otherwise the new node keeps its default state.
        If _cp IsNot Nothing AndAlso _cp.GetType() Is GetType(element) Then
            _mirror(CType(_cp, TreeNode))
        End If
    End Sub

    Public Property PVString As PV
        Get
            Return _PVString
        End Get
        Set(value As PV)
            ' The old value is captured before assignment so the undo action holds the prior
            ' object. There is no equality check, so setting the same value still records an undo
            ' entry.
            _add_undo_item(New ProperyUndoAction(Me, NameOf(PVString), _PVString))
            _PVString = value
        End Set

    End Property

    Public Property TestResOW As TestOW
        Get
            Return _TestResOW
        End Get
        Set(value As TestOW)
            _add_undo_item(New ProperyUndoAction(Me, NameOf(TestResOW), _TestResOW))
            _TestResOW = value
        End Set
    End Property


    <Category("[General]")>
    <DefaultValue("")>
    <System.ComponentModel.Browsable(True)>
    <DisplayName("Description size")>
    <Description("Description label's size in schematic")>
    Public Overridable Property LabelHeight As Double
        Get
            ' Kind "1000" nodes read their height from the schedule parent's spare-label lookup,
            ' keyed by this node's Tag. A kind "1000" node with no schedule parent returns 0.0; it
            ' does not fall through to the figure branch. Any Nothing link in either chain also
            ' yields 0.0.
            If _kind = "1000" AndAlso Not Tag Is Nothing AndAlso Not Tag.Internal Is Nothing Then
                If Not ParentForSchedules() Is Nothing AndAlso
                        Not ParentForSchedules.Tag Is Nothing Then
                    Return ParentForSchedules.Tag.getSpareLabelHeight(Tag)
                End If
            ElseIf Not Tag Is Nothing AndAlso Not Tag.Internal Is Nothing AndAlso Not Tag.Internal.ActiveFigureForLabelHeight Is Nothing AndAlso Not Tag.Internal.ActiveFigureForLabelHeight._label_one Is Nothing Then
                Return Tag.Internal.ActiveFigureForLabelHeight._label_one.Height
            End If
            Return 0.0
        End Get
        Set(value As Double)
            If _kind = "1000" AndAlso Not Tag Is Nothing AndAlso Not Tag.Internal Is Nothing Then
                If Not ParentForSchedules() Is Nothing AndAlso
                        Not ParentForSchedules.Tag Is Nothing Then
                    ' The old value is read through the getter, so the comparison uses the same
                    ' source that _update_spare_label writes. An equal value skips the undo entry
                    ' and the redraw.
                    Dim old_label_height As Double = LabelHeight
                    If old_label_height <> value Then
                        Dim main = ___main
                        ' When ___main is Nothing, nothing changes, not even the stored height.
                        If Not main Is Nothing Then
                            Dim undo_id As Integer
                            ' undo_id is filled by reference here and must be passed back to
                            ' _RaiseNeedsEndUndo. This groups the undo item and the label update
                            ' into one undo step.
                            CType(TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("LabelHeight", False, undo_id)
                            _add_undo_item(New ProperyUndoAction(Me, NameOf(LabelHeight), old_label_height))
                            ParentForSchedules.Tag._update_spare_label(Tag, value)
                            CType(TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undo_id)
                            main.is_save()
                            main.RedrawSchematic()
                        End If
                    End If
                End If
            ElseIf Not Tag Is Nothing AndAlso Not Tag.Internal Is Nothing AndAlso Not Tag.Internal.ActiveFigureForLabelHeight Is Nothing AndAlso Not Tag.Internal.ActiveFigureForLabelHeight._label_one Is Nothing Then
                Dim old_label_height As Double = Tag.Internal.ActiveFigureForLabelHeight._label_one.Height
                ' An unchanged height exits early, so it creates no undo entry and no redraw.
                If old_label_height = value Then Exit Property
                Dim main = ___main
                If Not main Is Nothing Then
                    Dim undo_id As Integer
                    CType(TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("LabelHeight", False, undo_id)
                    _add_undo_item(New ProperyUndoAction(Me, NameOf(LabelHeight), old_label_height))
                    ' The height is set, the label is refreshed, and the label text is applied
                    ' again, in that order, so the figure shows the new size.
                    Tag.Internal.ActiveFigureForLabelHeight._label_one.Height = value
                    Tag.Internal.ActiveFigureForLabelHeight._label_one.Update()
                    Tag.Internal.ActiveFigureForLabelHeight._apply_label_one(Tag.Internal.ActiveFigureForLabelHeight.label_text, False)
                    CType(TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undo_id)
                    main.is_save()
                    main.RedrawSchematic()
                End If
            End If
        End Set
    End Property


    <Category("Solar PV Panel")>
    <DefaultValue("")>
    <System.ComponentModel.Browsable(True)>
    <DisplayName("Wp")>
    <Description("Solar Panel Wp")>
    Public ReadOnly Property WpProp As String
        Get
            If Not _PVString Is Nothing Then
                ' Returns the watt value with a "W" suffix, but only when a PV string is attached.
                Return CStr(watt) & "W"
            Else
                Return ""
            End If
        End Get
    End Property

    <Category("Solar PV Panel")>
    <DefaultValue("")>
    <System.ComponentModel.Browsable(True)>
    <DisplayName("Isc_MAX")>
    <Description("Solar Panel Isc_MAX")>
    Public ReadOnly Property Isc_MAXProp As String
        Get
            Dim s As String
            If _PVString IsNot Nothing Then

                ' A zero Kcorr is replaced with defaults on the shared PV object itself, so
                ' reading this property can change that object.
                If _PVString.Kcorr = 0 Then
                    _PVString._Kcorr = 1.0
                    _PVString.Kcorr_type = Enum_KCorrType.Manual
                    _PVString.Kcorr_Isc_BNPI = 15.4
                End If

                ' Example: Isc_stc 10 with Kcorr 1.0 gives 10 × 1.0 × 1.25 = 12.5, which returns
                ' "12.5A".
                s = Round(_PVString.Isc_stc * _PVString.Kcorr * 1.25, 2) & "A"
            Else
                s = ""
            End If
            Return s
        End Get
    End Property

    <Category("Solar PV Panel")>
    <DefaultValue("")>
    <System.ComponentModel.Browsable(True)>
    <DisplayName("Uoc_MAX")>
    <Description("Solar Panel Uoc_MAX")>
    Public ReadOnly Property Uoc_MAXProp As String
        Get
            Dim s As String
            If _PVString IsNot Nothing Then
                ' The PV string's Uoc_MAX is multiplied by num. For example, 45.2 with num 20
                ' returns "904V".
                s = CStr(_PVString.Uoc_MAX * num) & "V"
            Else
                s = ""
            End If
            Return s
        End Get
    End Property

    <Category("Solar PV Panel")>
    <DefaultValue("")>
    <System.ComponentModel.Browsable(True)>
    <DisplayName("Uoc_STC")>
    <Description("Solar Panel Uoc_STC")>
    Public ReadOnly Property Uoc_STCProp As String
        Get
            Dim s As String
            If _PVString IsNot Nothing Then
                ' Unlike Uoc_MAXProp, this value is not multiplied by num.
                s = CStr(_PVString.Uoc_stc) & "V"
            Else
                s = ""
            End If
            Return s
        End Get
    End Property


    ''' <summary>
    ''' Copies protective-device fields from _from_node onto this node. The ocpd and rcd flags
    ''' select which group of fields is copied.
    ''' </summary>
    Public Overridable Sub _mirror_devices(_from_node As element, _
                                           Optional ocpd As Boolean = True, _
                                           Optional rcd As Boolean = True, _
                                           Optional incomer_ocpd As Boolean = True, _
                                           Optional incomer_rcd As Boolean = True, _
                                           Optional incomer_isolator As Boolean = True, _
                                           Optional spd As Boolean = True)

        If ocpd Then

            ' The time-current curve is set to Nothing rather than copied from the source.
            Me.TimeAmperesCurve = Nothing
            Me._useCPD = _from_node._useCPD
            Me._PDSCId = _from_node._PDSCId
            ' Settings are copied only when the source device has settings and a settings object.
            ' Otherwise this node keeps its own DeviceSettings.
            If _from_node.DeviceInSC.HasSettings AndAlso Not _from_node.DeviceSettings Is Nothing Then
                Me.DeviceSettings = DeviceIn.CopySettings(_from_node.DeviceInSC, _from_node.DeviceSettings, True)
            End If
            ' The BiDir and RDCDD fields are copied in both groups, so passing either flag alone
            ' carries them over.
            Me._BiDir = _from_node._BiDir
            Me._BiDir_NA = _from_node._BiDir_NA
            Me._rcbo_type = _from_node._rcbo_type
            Me._RDCDD = _from_node._RDCDD
            Me._cpd_load_end = _from_node._cpd_load_end
        End If

        If rcd Then
            Me._use_rcd = _from_node._use_rcd

            ' The earth time-current curve is cleared in the same way as the overcurrent curve.
            Me.TimeAmperesCurveEarth = Nothing
            Me._RCD_Backup = _from_node._RCD_Backup

            Me._BiDir = _from_node._BiDir
            Me._BiDir_NA = _from_node._BiDir_NA

            Me._rcd_classification_type = _from_node._rcd_classification_type
            Me._rcd_load_end = _from_node._rcd_load_end
            Me._RCDId = _from_node._RCDId
            Me._RCDAdjustableSec = _from_node._RCDAdjustableSec
            Me._Inn_RCD = _from_node._Inn_RCD
            Me._IDn_RCD = _from_node._IDn_RCD

            Me._RDCDD = _from_node._RDCDD
        End If

    End Sub

End Class
