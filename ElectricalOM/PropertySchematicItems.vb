' Connects schematic shapes to a property grid. Each class wraps one shape and exposes grid
' properties whose getters and setters work directly on that shape. In the CPD class, every Device
' ID accessor first calls SetElement(_Shape) and then uses _element, choosing the incomer variant
' of each property whenever IsIncomer is True. Setters that change data wrap the change in a
' begin/end undo pair, so one grid edit is one undo step, and then refresh the editor or redraw
' the document. The SPD and placeholder classes share only the label-size logic.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports ElectricalOMCommon

''' <summary>
''' Grid wrapper for a CPD shape. The numeric prefixes in the DisplayName values keep the Device ID
''' entries in this order when the grid sorts them by name.
''' </summary>
Public Class CPDPropertySchematicItems
    Inherits PropertySchematicItems
    ''' <summary>
    ''' Set by the constructor, and read or replaced only through DeviceIn.
    ''' </summary>
    Public _IntermediateDevice As IntermediateDevice
    ''' <summary>
    ''' The wrapped shape, read by BaseShape, IsIncomer, each SetElement call and both label
    ''' properties.
    ''' </summary>
    Public _Shape As PelmeRa.VDFTypes.BaseShape
    <Browsable(True), DisplayName("1.Use ID"), Category("Device ID")>
    Public Property UseID As EnumYesNo
        Set(value As EnumYesNo)
            ' Re-resolve _element from the shape on every access; if it comes back Nothing, the
            ' setter does nothing at all.
            SetElement(_Shape)
            Dim undo_section_id As Integer
            If _element IsNot Nothing Then
                If _element.TreeView IsNot Nothing Then
                    ' The same undo_section_id variable goes to the begin call and the later end
                    ' call, so the end closes the section this begin opened.
                    CType(_element.TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, undo_section_id)
                End If
                If IsIncomer Then
                    ' The right-hand side is a comparison, so the stored flag is True only for
                    ' EnumYesNo.Yes, and No stores False.
                    CType(_element, db).PDInIDUseProp = value = EnumYesNo.Yes
                Else
                    _element.PDIDUseProp = value = EnumYesNo.Yes
                End If
                If _element.TreeView IsNot Nothing Then
                    CType(_element.TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undo_section_id)
                End If
                ' Runs after the undo section is closed and only when an element exists, so editor
                ' refreshes are not recorded inside it.
                _element.SetDeviceIDsToEditor()
            End If
        End Set
        Get
            Dim ret As EnumYesNo
            SetElement(_Shape)
            If _element Is Nothing Then
                ' With no element the grid still gets a value, No, instead of an error.
                ret = EnumYesNo.No
            Else
                ' The incomer flag is read whenever IsIncomer is True; otherwise the element
                ' shows its own PDIDUse.
                ret = If(If(IsIncomer, CType(_element, db).PDInIDUse, _element.PDIDUse), EnumYesNo.Yes, EnumYesNo.No)
            End If
            Return ret
        End Get
    End Property
    <Browsable(True), DisplayName("2.Device ID"), Category("Device ID")>
    Public Property PDID As String
        Set(value As String)
            SetElement(_Shape)
            Dim undo_section_id As Integer
            If _element IsNot Nothing Then
                If _element.TreeView IsNot Nothing Then
                    CType(_element.TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, undo_section_id)
                End If
                If IsIncomer Then
                    ' Incomer shapes write the incomer-specific ID rather than the element's own
                    ' PDIDProp.
                    CType(_element, db).PDInIDProp = value
                Else
                    _element.PDIDProp = value
                End If
                If _element.TreeView IsNot Nothing Then
                    CType(_element.TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undo_section_id)
                End If
                _element.SetDeviceIDsToEditor()
            End If
        End Set
        Get
            Dim ret As String
            SetElement(_Shape)
            If _element Is Nothing Then
                ' When no element resolves, the grid shows the text *Inactive* instead of an ID.
                ret = "*Inactive*"
            Else
                ret = If(IsIncomer, CType(_element, db).PDInID, _element.PDID)
            End If
            Return ret
        End Get
    End Property
    <Browsable(True), DisplayName("3.Use custom descr."), Category("Device ID")>
    Public Property PDCustomUse As EnumYesNo
        Set(value As EnumYesNo)
            SetElement(_Shape)
            Dim undo_section_id As Integer
            If _element IsNot Nothing Then
                If _element.TreeView IsNot Nothing Then
                    CType(_element.TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, undo_section_id)
                End If
                If IsIncomer Then
                    CType(_element, db).PDInCustomUseProp = value = EnumYesNo.Yes
                Else
                    _element.PDCustomUseProp = value = EnumYesNo.Yes
                End If
                If _element.TreeView IsNot Nothing Then
                    CType(_element.TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undo_section_id)
                End If
                _element.SetDeviceIDsToEditor()
            End If
        End Set
        Get
            Dim ret As EnumYesNo
            SetElement(_Shape)
            If _element Is Nothing Then
                ret = EnumYesNo.No
            Else
                ' Same mapping as UseID: a True flag reads as Yes and a False flag as No.
                ret = If(If(IsIncomer, CType(_element, db).PDInCustomUse, _element.PDCustomUse), EnumYesNo.Yes, EnumYesNo.No)
            End If
            Return ret
        End Get
    End Property
    <Editor(GetType(MultiLinePGTextBox), GetType(UITypeEditor)), Browsable(True), DisplayName("4.Custom descr."), Category("Device ID")>
    Public Property PDCustom As String
        Set(value As String)
            SetElement(_Shape)
            Dim undo_section_id As Integer
            If _element IsNot Nothing Then
                CType(_element.TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, undo_section_id)
                If IsIncomer Then
                    ' The incomer description is written separately from the element's own
                    ' PDCustomProp.
                    CType(_element, db).PDInCustomProp = value
                Else
                    _element.PDCustomProp = value
                End If
                CType(_element.TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undo_section_id)
                _element.SetDeviceIDsToEditor()
            End If
        End Set
        Get
            Dim ret As String
            SetElement(_Shape)
            If _element Is Nothing Then
                ret = "*Inactive*"
            Else
                ret = If(IsIncomer, CType(_element, db).PDInCustom, _element.PDCustom)
            End If
            Return ret
        End Get
    End Property
    <Browsable(True), DisplayName("5.Show device details"), Category("Device ID")>
    Public Property PDDetailsShow As EnumYesNo
        Set(value As EnumYesNo)
            SetElement(_Shape)
            Dim undo_section_id As Integer
            If _element IsNot Nothing Then
                CType(_element.TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, undo_section_id)
                If IsIncomer Then
                    ' The grid asks "show", but the element stores a hide flag, so the value is
                    ' inverted: Yes stores False and No stores True.
                    CType(_element, db).PDInHideProp = value = EnumYesNo.No
                Else
                    _element.PDHideProp = value = EnumYesNo.No
                End If
                CType(_element.TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undo_section_id)
                _element.SetDeviceIDsToEditor()
            End If
        End Set
        Get
            Dim ret As EnumYesNo
            SetElement(_Shape)
            If _element Is Nothing Then
                ret = EnumYesNo.No
            Else
                ' Read back with the same inversion: hide True shows No, hide False shows Yes. A
                ' missing element also shows No.
                ret = If(If(IsIncomer, CType(_element, db).PDInHide, _element.PDHide), EnumYesNo.No, EnumYesNo.Yes)
            End If
            Return ret
        End Get
    End Property
    Public Overrides ReadOnly Property BaseShape As PelmeRa.VDFTypes.BaseShape
        Get
            Return _Shape
        End Get
    End Property
    Public ReadOnly Property IsIncomer As Boolean
        Get
            ' True only for an IncomerCPD shape for which _at_tie_feeding_end returns False. Any
            ' other shape, or an incomer where it returns True, uses the element's ordinary
            ' properties.
            Return If(TypeOf _Shape Is PelmeRa.VDFTypes.IncomerCPD AndAlso Not _at_tie_feeding_end(_Shape), True, False)
        End Get
    End Property
    ''' <summary>
    ''' Hidden from the grid by Browsable(False) even though it names a selection editor. It only
    ''' stores and returns _IntermediateDevice, with no undo step and no redraw.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"), Browsable(False), Category("Devices"),
DefaultValue(""),
Description("Select device"),
DisplayName("Device"),
TypeConverter(GetType(ExpandableObjectConverter)), EditorBrowsable(EditorBrowsableState.Always), Editor(GetType(DeviceInConverter.DeviceInSelectionPropertyGridEditor), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property DeviceIn As IntermediateDevice
        Set(value As IntermediateDevice)
            _IntermediateDevice = value
        End Set
        Get
            Return _IntermediateDevice
        End Get
    End Property

    ''' <summary>
    ''' Both arguments are stored as given without Nothing checks, and _element is not resolved
    ''' until an accessor calls SetElement.
    ''' </summary>
    Sub New(s As PelmeRa.VDFTypes.BaseShape, id As IntermediateDevice)
        _Shape = s
        _IntermediateDevice = id
    End Sub
    <DisplayName("Size"), Category("Label")>
    Property LabelHeight As Double
        Set(Value As Double)
            ' Zero or negative sizes, or a shape without a label or owner, are ignored silently.
            ' For example, setting 0 leaves the current height unchanged.
            If Value > 0 AndAlso _Shape._label_one IsNot Nothing AndAlso _Shape._owner IsNot Nothing Then
                Dim undo_section_id As Integer
                ' The undo section goes through the main window's tree, not _element's, because
                ' the label properties never resolve an element.
                _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label size", False, undo_section_id)
                ' The owner's _check_undo runs inside the open section, before the label is
                ' changed.
                _Shape._owner._check_undo()
                _Shape._label_one.Height = Value
                _Shape._label_one.Update()
                ' After the new height is set and the label updated, the existing label_text is
                ' reapplied with False, unlike the True that SymbolLabel passes when it changes
                ' the text.
                _Shape._apply_label_one(_Shape.label_text, False)
                _ActiveMain.TreeView1._RaiseNeedsEndUndo(undo_section_id)
                ' The redraw comes after the undo section is closed, so the drawing shows the
                ' final label.
                _Shape.Document.Redraw(True)
            End If
        End Set
        Get
            ' A shape with no label reports 0, a value the setter would itself reject.
            Return If(_Shape._label_one Is Nothing, 0, _Shape._label_one.Height)
        End Get
    End Property
    <Editor(GetType(MultiLinePGTextBox), GetType(UITypeEditor)), Browsable(True), DisplayName("Text"), Category("Label")>
    Property SymbolLabel As String
        Set(Value As String)
            ' A Nothing value, or a shape without a label or owner, leaves the label untouched and
            ' opens no undo section.
            If Value IsNot Nothing AndAlso _Shape._label_one IsNot Nothing AndAlso _Shape._owner IsNot Nothing Then
                Dim undo_section_id As Integer
                _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label text", False, undo_section_id)
                _Shape._owner._check_undo()
                ' New text goes straight to _apply_label_one with True; the label height is left
                ' as it is.
                _Shape._apply_label_one(Value, True)
                _ActiveMain.TreeView1._RaiseNeedsEndUndo(undo_section_id)
                _Shape.Document.Redraw(True)
            End If
        End Set
        Get
            ' A shape with no label reports Nothing, which the grid shows as an empty text.
            Return If(_Shape._label_one Is Nothing, Nothing, _Shape._label_one.TextString)
        End Get
    End Property
End Class
''' <summary>
''' Grid wrapper for an SPD shape that exposes only the label size; its constructor takes just the
''' shape.
''' </summary>
Public Class SPDPropertySchematicItems
    Inherits PropertySchematicItems
    Public _IntermediateDevice As IntermediateDevice
    Public _Shape As PelmeRa.VDFTypes.BaseShape
    Public Overrides ReadOnly Property BaseShape As PelmeRa.VDFTypes.BaseShape
        Get
            Return _Shape
        End Get
    End Property
    Sub New(s As PelmeRa.VDFTypes.BaseShape)
        _Shape = s
    End Sub
    <DisplayName("Size"), Category("Label")>
    Property LabelHeight As Double
        Set(Value As Double)
            ' Same rules and step order as the CPD LabelHeight: it needs a positive value, a label
            ' and an owner, then runs begin undo, _check_undo, resize, reapply the text, end undo
            ' and redraw.
            If Value > 0 AndAlso _Shape._label_one IsNot Nothing AndAlso _Shape._owner IsNot Nothing Then
                Dim undo_section_id As Integer
                _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label size", False, undo_section_id)
                _Shape._owner._check_undo()
                _Shape._label_one.Height = Value
                _Shape._label_one.Update()
                _Shape._apply_label_one(_Shape.label_text, False)
                _ActiveMain.TreeView1._RaiseNeedsEndUndo(undo_section_id)
                _Shape.Document.Redraw(True)
            End If
        End Set
        Get
            ' No label reads as 0.
            Return If(_Shape._label_one Is Nothing, 0, _Shape._label_one.Height)
        End Get
    End Property
End Class
''' <summary>
''' Grid wrapper for a placeholder shape, again limited to the label size and built from the shape
''' alone.
''' </summary>
Public Class PlaceHolderPropertySchematicItems
    Inherits PropertySchematicItems
    Public _IntermediateDevice As IntermediateDevice
    Public _Shape As PelmeRa.VDFTypes.BaseShape
    Public Overrides ReadOnly Property BaseShape As PelmeRa.VDFTypes.BaseShape
        Get
            Return _Shape
        End Get
    End Property
    Sub New(s As PelmeRa.VDFTypes.BaseShape)
        _Shape = s
    End Sub
    <DisplayName("Size"), Category("Label")>
    Property LabelHeight As Double
        Set(Value As Double)
            ' Same guard and order as the other two LabelHeight setters, so the three must be
            ' changed together to keep their undo and redraw behaviour identical.
            If Value > 0 AndAlso _Shape._label_one IsNot Nothing AndAlso _Shape._owner IsNot Nothing Then
                Dim undo_section_id As Integer
                _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label size", False, undo_section_id)
                _Shape._owner._check_undo()
                _Shape._label_one.Height = Value
                _Shape._label_one.Update()
                _Shape._apply_label_one(_Shape.label_text, False)
                _ActiveMain.TreeView1._RaiseNeedsEndUndo(undo_section_id)
                _Shape.Document.Redraw(True)
            End If
        End Set
        Get
            ' No label reads as 0, matching the rejected non-positive inputs.
            Return If(_Shape._label_one Is Nothing, 0, _Shape._label_one.Height)
        End Get
    End Property
End Class
