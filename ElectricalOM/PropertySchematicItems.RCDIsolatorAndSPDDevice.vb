' Exposes device-ID and label settings of RCD, isolator and SPD schematic symbols as editable
' property-grid entries, with one wrapper class per symbol family. Each class wraps a BaseShape
' passed to its constructor. Device-ID properties call SetElement(_Shape) to resolve the backing
' tree element into _element, read or write fields on it, and bracket each write in a begin/end
' undo pair before refreshing the editor's device IDs. Label properties work on the shape's
' _label_one object, record undo, reapply the label text and redraw the document. The SPD wrapper
' offers only the label properties.
Imports System.Windows.Forms.Control
Imports System.Reflection.Assembly
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.Geometry
Imports MiviTro.Professional.vdCollections
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Drawing
Imports JalnoRix
Imports MiviTro.Professional.vdObjects

Imports DevExpress.XtraEditors
''' <summary>
''' Property-grid wrapper for RCD symbols; an incomer RCD reads and writes the EFIn* fields instead
''' of the EF* fields, so both sets are edited through the same four entries.
''' </summary>
Public Class RCDPropertySchematicItems
    Inherits PropertySchematicItems


    ''' <summary>
    ''' Shape being edited, fixed at construction and returned by the BaseShape override that the
    ''' base class works from.
    ''' </summary>
    Public _Shape As BaseShape
    Public Overrides ReadOnly Property BaseShape() As BaseShape
        Get
            Return _Shape
        End Get
    End Property

    ''' <summary>
    ''' The "1." to "4." prefixes in the display names keep the Device ID entries in a fixed order
    ''' when the grid sorts alphabetically. When no element resolves, the getter returns False,
    ''' which converts to 0, the same value a false flag maps to below.
    ''' </summary>
    <Category("Device ID"), DisplayName("1.Use ID"), Browsable(True)>
    Public Property UseID() As EnumYesNo
        Get
            SetElement(_Shape)
            If _element Is Nothing Then
                Return False
            End If
            ' The incomer fields are used only when both the shape test in IsIncomer and the
            ' element's node type DeviceIncomer agree; if either fails, the plain EF* fields are
            ' used. The cast to db throws if the element is not of that type.
            If IsIncomer AndAlso _element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DeviceIncomer = True Then
                Return CType(If(DirectCast(_element, ElectricalOMCommon.db).EFInIDUse = True, 1, 0), PropertySchematicItems.EnumYesNo)
            End If
            Return CType(If(_element.EFIDUse = True, 1, 0), PropertySchematicItems.EnumYesNo)
        End Get
        Set(ByVal value As EnumYesNo)

            SetElement(_Shape)
            If _element Is Nothing Then
                Return
            End If
            ' Filled by _RaiseNeedsBeginUndo and passed back to _RaiseNeedsEndUndo so the end call
            ' closes the same undo step.
            Dim RaiseNeedsBeginUndoID As Int32
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, RaiseNeedsBeginUndoID)
            ' Same two-part incomer test as the getter, so a read and a write always reach the
            ' same field.
            If IsIncomer AndAlso _element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DeviceIncomer = True Then
                DirectCast(_element, ElectricalOMCommon.db).EFInIDUseProp = (value = EnumYesNo.Yes)
            Else
                _element.EFIDUseProp = (value = EnumYesNo.Yes)

            End If
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)

            ' Runs after the undo step is closed, so the editor's device ID display picks up the
            ' value just stored.
            _element.SetDeviceIDsToEditor()



        End Set
    End Property

    ''' <summary>
    ''' Shows "*Inactive*" when the shape has no backing element; writing in that state does nothing
    ''' and records no undo step.
    ''' </summary>
    <Category("Device ID"), DisplayName("2.Device ID"), Browsable(True)>
    Public Property PDID() As String
        Get
            SetElement(_Shape)
            If _element Is Nothing Then
                Return "*Inactive*"
            End If

            If IsIncomer AndAlso _element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DeviceIncomer = True Then
                Return DirectCast(_element, db).EFInID
            End If
            Return _element.EFID
        End Get
        Set(ByVal value As String)

            SetElement(_Shape)
            If _element Is Nothing Then
                Return
            End If
            Dim RaiseNeedsBeginUndoID As Int32
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, RaiseNeedsBeginUndoID)
            If IsIncomer AndAlso _element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DeviceIncomer = True Then
                DirectCast(_element, db).EFInIDProp = value
            Else
                _element.EFIDProp = value

            End If
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)

            _element.SetDeviceIDsToEditor()



        End Set
    End Property

    ''' <summary>
    ''' Flag that selects whether the custom description is used; it follows the same incomer/plain
    ''' field split and 1/0 mapping as UseID.
    ''' </summary>
    <Category("Device ID"), DisplayName("3.Use custom descr."), Browsable(True)>
    Public Property PDCustomUse() As EnumYesNo
        Get
            SetElement(_Shape)
            If _element Is Nothing Then
                Return False
            End If
            If IsIncomer AndAlso _element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DeviceIncomer = True Then
                Return CType(If(DirectCast(_element, ElectricalOMCommon.db).EFInCustomUse = True, 1, 0), PropertySchematicItems.EnumYesNo)
            End If
            Return CType(If(_element.EFCustomUse = True, 1, 0), PropertySchematicItems.EnumYesNo)
        End Get
        Set(ByVal value As EnumYesNo)

            SetElement(_Shape)
            If _element Is Nothing Then
                Return
            End If
            Dim RaiseNeedsBeginUndoID As Int32
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, RaiseNeedsBeginUndoID)
            If IsIncomer AndAlso _element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DeviceIncomer = True Then
                DirectCast(_element, ElectricalOMCommon.db).EFInCustomUseProp = (value = EnumYesNo.Yes)
            Else
                _element.EFCustomUseProp = (value = EnumYesNo.Yes)

            End If
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)

            _element.SetDeviceIDsToEditor()


        End Set
    End Property

    ''' <summary>
    ''' Edited through a multi-line text box editor, so the description may span lines; the value is
    ''' stored unchanged in EFInCustomProp or EFCustomProp.
    ''' </summary>
    <Category("Device ID"), DisplayName("4.Custom descr."), Browsable(True), System.ComponentModel.Editor(GetType(ElectricalOMCommon.MultiLinePGTextBox), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property PDCustom() As String
        Get
            SetElement(_Shape)
            If _element Is Nothing Then
                Return "*Inactive*"
            End If

            If IsIncomer AndAlso _element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DeviceIncomer = True Then
                Return DirectCast(_element, db).EFInCustom
            End If
            Return _element.EFCustom
        End Get
        Set(ByVal value As String)

            SetElement(_Shape)
            If _element Is Nothing Then
                Return
            End If
            Dim RaiseNeedsBeginUndoID As Int32
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, RaiseNeedsBeginUndoID)
            If IsIncomer AndAlso _element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DeviceIncomer = True Then
                DirectCast(_element, db).EFInCustomProp = value
            Else
                _element.EFCustomProp = value

            End If
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)

            _element.SetDeviceIDsToEditor()


        End Set
    End Property


    ''' <summary>
    ''' True only for an IncomerRCD shape that _at_tie_feeding_end reports as not at that end; any
    ''' other RCD shape, including an IncomerRCD for which it returns True, uses the non-incomer
    ''' fields.
    ''' </summary>
    Public ReadOnly Property IsIncomer() As Boolean
        Get
            If TypeOf _Shape Is IncomerRCD = True AndAlso _at_tie_feeding_end(_Shape) = False Then
                Return True
            End If

            Return False
        End Get
    End Property

    Sub New(ByVal s As BaseShape)
        _Shape = s
    End Sub

    ''' <summary>
    ''' Returns 0 when the shape has no label, so a zero in the grid can mean either a missing label
    ''' or a zero height.
    ''' </summary>
    <DisplayName("Size"), Category("Label")>
    Public Property LabelHeight As Double ' double
        Get
            If _Shape._label_one Is Nothing = False Then
                Return _Shape._label_one.Height
            End If
            Return 0
        End Get
        Set(ByVal Value As Double)
            ' Not (Value > 0) rejects zero, negatives and NaN, because every comparison with NaN
            ' is false. For example, -2.5 returns here with no undo step, while 3.0 continues,
            ' provided the label and owner exist.
            If Not (Value > 0) Then Return
            If _Shape._label_one Is Nothing Then Return
            If _Shape._owner Is Nothing Then Return
            Dim RaiseNeedsBeginUndoID As Int32
            ' Undo here goes through the main window's tree view, not _element.TreeView, because
            ' the label properties never resolve an element.
            _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label size", False, RaiseNeedsBeginUndoID)
            ' Called after the undo step opens and before the height changes, so the owner can
            ' record the state that undo will bring back.
            _Shape._owner._check_undo()
            _Shape._label_one.Height = Value
            ' Update lets the label take on the new height before its text is reapplied with
            ' False, which keeps the existing text.
            _Shape._label_one.Update()
            _Shape._apply_label_one(_Shape.label_text, False)
            _ActiveMain.TreeView1._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)
            ' Redraw comes after the undo step is closed, so the screen shows the final state.
            _Shape.Document.Redraw(True)

        End Set

    End Property

    ''' <summary>
    ''' Getter returns Nothing when the shape has no label. The setter ignores Nothing but accepts
    ''' an empty string, which is applied like any other text.
    ''' </summary>
    <Category("Label"), DisplayName("Text"), System.ComponentModel.Editor(GetType(ElectricalOMCommon.MultiLinePGTextBox), GetType(System.Drawing.Design.UITypeEditor)), Browsable(True)>
    Public Property SymbolLabel() As String
        Get

            If _Shape._label_one Is Nothing = False Then
                Return _Shape._label_one.TextString
            End If
            Return Nothing
        End Get
        Set(value As String)
            If value Is Nothing Then Return
            If _Shape._label_one Is Nothing Then Return
            If _Shape._owner Is Nothing Then Return
            Dim RaiseNeedsBeginUndoID As Int32
            _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label text", False, RaiseNeedsBeginUndoID)
            _Shape._owner._check_undo()
            ' Passes True, unlike the size setter, which reapplies the current label_text with
            ' False.
            _Shape._apply_label_one(value, True)
            _ActiveMain.TreeView1._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)
            _Shape.Document.Redraw(True)
        End Set
    End Property

End Class

''' <summary>
''' Property-grid wrapper for isolator symbols; all four device-ID entries use the Isol* fields of
''' the element cast to db, and IsIncomer does not change which fields they reach.
''' </summary>
Public Class IsolatorPropertySchematicItems
    Inherits PropertySchematicItems


    Public _Shape As BaseShape
    Public Overrides ReadOnly Property BaseShape() As BaseShape
        Get
            Return _Shape
        End Get
    End Property

    ''' <summary>
    ''' Pure type test: every IncomerIsolator counts, with no tie-feeding check like the RCD
    ''' version.
    ''' </summary>
    Public ReadOnly Property IsIncomer() As Boolean
        Get
            If TypeOf _Shape Is IncomerIsolator = True Then
                Return True
            End If

            Return False
        End Get
    End Property

    Sub New(ByVal s As BaseShape)
        _Shape = s
    End Sub

    ''' <summary>
    ''' Same guards and order as the RCD size setter: positive value, existing label and owner, then
    ''' undo, height, update, text reapply and redraw.
    ''' </summary>
    <DisplayName("Size"), Category("Label")>
    Public Property LabelHeight As Double ' double
        Get
            If _Shape._label_one Is Nothing = False Then
                Return _Shape._label_one.Height
            End If
            Return 0
        End Get
        Set(ByVal Value As Double)
            If Not (Value > 0) Then Return
            If _Shape._label_one Is Nothing Then Return
            If _Shape._owner Is Nothing Then Return
            Dim RaiseNeedsBeginUndoID As Int32
            _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label size", False, RaiseNeedsBeginUndoID)
            _Shape._owner._check_undo()
            _Shape._label_one.Height = Value
            _Shape._label_one.Update()
            _Shape._apply_label_one(_Shape.label_text, False)
            _ActiveMain.TreeView1._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)
            _Shape.Document.Redraw(True)

        End Set

    End Property
    <Category("Label"), DisplayName("Text"), System.ComponentModel.Editor(GetType(ElectricalOMCommon.MultiLinePGTextBox), GetType(System.Drawing.Design.UITypeEditor)), Browsable(True)>
    Public Property SymbolLabel() As String
        Get

            If _Shape._label_one Is Nothing = False Then
                Return _Shape._label_one.TextString
            End If
            Return Nothing
        End Get
        Set(value As String)
            ' Nothing is ignored; any other string, including an empty one, is applied and
            ' recorded for undo.
            If value Is Nothing Then Return
            If _Shape._label_one Is Nothing Then Return
            If _Shape._owner Is Nothing Then Return
            Dim RaiseNeedsBeginUndoID As Int32
            _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label text", False, RaiseNeedsBeginUndoID)
            _Shape._owner._check_undo()
            _Shape._apply_label_one(value, True)
            _ActiveMain.TreeView1._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)
            _Shape.Document.Redraw(True)
        End Set
    End Property

    ''' <summary>
    ''' Maps IsolIDUse to 1 or 0. A missing element yields False, which converts to 0, the same
    ''' value as an unset flag.
    ''' </summary>
    <Category("Device ID"), DisplayName("1.Use ID"), Browsable(True)>
    Public Property UseID() As EnumYesNo
        Get
            SetElement(_Shape)
            If _element Is Nothing Then
                Return False
            End If
            Return CType(If(DirectCast(_element, ElectricalOMCommon.db).IsolIDUse = True, 1, 0), PropertySchematicItems.EnumYesNo)
        End Get
        Set(ByVal value As EnumYesNo)

            SetElement(_Shape)
            If _element Is Nothing Then
                Return
            End If
            Dim RaiseNeedsBeginUndoID As Int32
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, RaiseNeedsBeginUndoID)
            ' Stores True only for EnumYesNo.Yes; any other enum value clears the flag.
            DirectCast(_element, ElectricalOMCommon.db).IsolIDUseProp = (value = EnumYesNo.Yes)
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)

            _element.SetDeviceIDsToEditor()

        End Set
    End Property

    ''' <summary>
    ''' Reads ISOLID and writes ISOLIDProp on the element cast to db; the cast throws if the element
    ''' is of another type.
    ''' </summary>
    <Category("Device ID"), DisplayName("2.Device ID"), Browsable(True)>
    Public Property PDID() As String
        Get
            SetElement(_Shape)
            If _element Is Nothing Then
                Return "*Inactive*"
            End If
            Return DirectCast(_element, ElectricalOMCommon.db).ISOLID

        End Get
        Set(ByVal value As String)

            SetElement(_Shape)
            If _element Is Nothing Then
                Return
            End If
            Dim RaiseNeedsBeginUndoID As Int32
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, RaiseNeedsBeginUndoID)
            DirectCast(_element, ElectricalOMCommon.db).ISOLIDProp = value
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)

            _element.SetDeviceIDsToEditor()

        End Set
    End Property

    ''' <summary>
    ''' Flag that selects whether the isolator's custom description is used; it is stored in
    ''' IsolCustomUseProp.
    ''' </summary>
    <Category("Device ID"), DisplayName("3.Use custom descr."), Browsable(True)>
    Public Property PDCustomUse() As EnumYesNo
        Get
            SetElement(_Shape)
            If _element Is Nothing Then
                Return False
            End If
            Return CType(If(DirectCast(_element, ElectricalOMCommon.db).IsolCustomUse = True, 1, 0), PropertySchematicItems.EnumYesNo)

        End Get
        Set(ByVal value As EnumYesNo)

            SetElement(_Shape)
            If _element Is Nothing Then
                Return
            End If
            Dim RaiseNeedsBeginUndoID As Int32
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, RaiseNeedsBeginUndoID)
            DirectCast(_element, ElectricalOMCommon.db).IsolCustomUseProp = (value = EnumYesNo.Yes)
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)

            _element.SetDeviceIDsToEditor()

        End Set
    End Property

    ''' <summary>
    ''' Multi-line description stored in IsolCustomProp, inside its own undo step, and followed by
    ''' an editor device ID refresh.
    ''' </summary>
    <Category("Device ID"), DisplayName("4.Custom descr."), Browsable(True), System.ComponentModel.Editor(GetType(ElectricalOMCommon.MultiLinePGTextBox), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property PDCustom() As String
        Get
            SetElement(_Shape)
            If _element Is Nothing Then
                Return "*Inactive*"
            End If
            Return DirectCast(_element, ElectricalOMCommon.db).IsolCustom

        End Get
        Set(ByVal value As String)

            SetElement(_Shape)
            If _element Is Nothing Then
                Return
            End If
            Dim RaiseNeedsBeginUndoID As Int32
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsBeginUndo("Device ID Property", False, RaiseNeedsBeginUndoID)
            DirectCast(_element, ElectricalOMCommon.db).IsolCustomProp = value
            CType(_element.TreeView, ElectricalOMCommon.Tree.TreeView)._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)

            _element.SetDeviceIDsToEditor()

        End Set
    End Property

End Class

''' <summary>
''' Property-grid wrapper for SPD symbols that exposes only the label size and text; it has no
''' Device ID category.
''' </summary>
Public Class SPDDevicePropertySchematicItems
    Inherits PropertySchematicItems


    Public _Shape As BaseShape
    Public Overrides ReadOnly Property BaseShape() As BaseShape
        Get
            Return _Shape
        End Get
    End Property

    ''' <summary>
    ''' True for every IncomerSPDDevice shape, with no tie-feeding check.
    ''' </summary>
    Public ReadOnly Property IsIncomer() As Boolean
        Get
            If TypeOf _Shape Is IncomerSPDDevice = True Then
                Return True
            End If

            Return False
        End Get
    End Property

    Sub New(ByVal s As BaseShape)
        _Shape = s
    End Sub

    <DisplayName("Size"), Category("Label")>
    Public Property LabelHeight As Double ' double
        Get
            If _Shape._label_one Is Nothing = False Then
                Return _Shape._label_one.Height
            End If
            Return 0
        End Get
        Set(ByVal Value As Double)
            ' Same checks as the other size setters; a non-positive or NaN value, a missing label
            ' or a missing owner leaves the shape unchanged.
            If Not (Value > 0) Then Return
            If _Shape._label_one Is Nothing Then Return
            If _Shape._owner Is Nothing Then Return
            Dim RaiseNeedsBeginUndoID As Int32
            _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label size", False, RaiseNeedsBeginUndoID)
            _Shape._owner._check_undo()
            _Shape._label_one.Height = Value
            _Shape._label_one.Update()
            _Shape._apply_label_one(_Shape.label_text, False)
            _ActiveMain.TreeView1._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)
            _Shape.Document.Redraw(True)

        End Set

    End Property
    <Category("Label"), DisplayName("Text"), System.ComponentModel.Editor(GetType(ElectricalOMCommon.MultiLinePGTextBox), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property SymbolLabel() As String
        Get

            If _Shape._label_one Is Nothing = False Then
                Return _Shape._label_one.TextString
            End If
            Return Nothing
        End Get
        Set(value As String)
            ' Text is applied with True and recorded as "Symbol label text", in the same order as
            ' in the other two wrappers.
            If value Is Nothing Then Return
            If _Shape._label_one Is Nothing Then Return
            If _Shape._owner Is Nothing Then Return
            Dim RaiseNeedsBeginUndoID As Int32
            _ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label text", False, RaiseNeedsBeginUndoID)
            _Shape._owner._check_undo()
            _Shape._apply_label_one(value, True)
            _ActiveMain.TreeView1._RaiseNeedsEndUndo(RaiseNeedsBeginUndoID)
            _Shape.Document.Redraw(True)
        End Set
    End Property


End Class
