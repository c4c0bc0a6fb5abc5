Imports System.ComponentModel

''' <summary>
''' Wraps an object for a property grid and lists only the properties allowed by a name list and by
''' per-type rules. The descriptors come from the wrapped object and GetPropertyOwner returns it, so
''' edits go to that object.
''' </summary>
Public Class PropertyElement

    Implements ICustomTypeDescriptor

    Public OriginalObject As Object
    ''' <summary>
    ''' When set, replaces both the tree-node and the symbol lists.
    ''' </summary>
    Private _prop_list() As String = Nothing


    ''' <summary>
    ''' Returns the System.ComponentModel.AttributeCollection for this object
    ''' </summary>
    ''' <returns>AttributeCollection containing the attributes</returns>
    Function GetAttributes() As System.ComponentModel.AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the class name for this object.
    ''' Returns Nothing to use the default type name.
    ''' </summary>
    ''' <returns>class name as string</returns>
    Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the component name for this object.
    ''' Returns Nothing to use the default component name.
    ''' </summary>
    ''' <returns>component name as string</returns>
    Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the converter for this object.  
    ''' Returns Nothing to use the default converter.
    ''' </summary>
    ''' <returns>TypeConverter for this object</returns>
    Function GetConverter() As System.ComponentModel.TypeConverter Implements ICustomTypeDescriptor.GetConverter
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the default System.ComponentModel.EventDescriptor for this object.
    ''' This is usually the designer-supplied default event of the component.
    ''' </summary>
    ''' <returns>An EventDescriptor containing the designer-supplied default event
    ''' of the component, or Nothing if there is no default event.</returns>
    Function GetDefaultEvent() As System.ComponentModel.EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the default System.ComponentModel.PropertyDescriptor for this object.
    ''' This is usually the designer-supplied default property of the component.
    ''' </summary>
    ''' <returns>A PropertyDescriptor containing the designer-supplied default 
    ''' property of the component, or Nothing if there is no default property.</returns>
    Function GetDefaultProperty() As System.ComponentModel.PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns an instance of the specified editor (Type) for this object - such as the 
    ''' System.Drawing.Design.UITypeEditor.
    ''' Returns Nothing if no editors exist.
    ''' </summary>
    ''' <param name="editorBaseType">the base type of the editor you are searching for.</param>
    ''' <returns>an editor of the specified type, or Nothing if none exists.</returns>
    Function GetEditor(editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
        ' noCustomTypeDesc is True, so the lookup ignores this descriptor and cannot call back
        ' into it.
        Return System.ComponentModel.TypeDescriptor.GetEditor(Me, editorBaseType, True)
    End Function

    ''' <summary>
    ''' Returns the System.ComponentModel.EventDescriptorCollection for the specified 
    ''' Attribute array for this object.  
    ''' Returns Nothing if no events exist.
    ''' </summary>
    ''' <param name="attributes">The array of Attributes</param>
    ''' <returns>Returns the System.ComponentModel.EventDescriptorCollection for the 
    ''' specified Attribute array</returns>
    Function GetEvents(attributes() As System.Attribute) As System.ComponentModel.EventDescriptorCollection Implements System.ComponentModel.ICustomTypeDescriptor.GetEvents
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the System.ComponentModel.EventDescriptorCollection for this object.  
    ''' The default is computed using the default attributes.  
    ''' Returns Nothing if no events exist.
    ''' </summary>
    ''' <returns>Returns the System.ComponentModel.EventDescriptorCollection for this object</returns>
    Function GetEvents() As System.ComponentModel.EventDescriptorCollection Implements System.ComponentModel.ICustomTypeDescriptor.GetEvents
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns a System.ComponentModel.PropertyDescriptorCollection for the specified
    ''' Attribute array for this object.
    ''' Returns Nothing if no properties exist.
    ''' </summary>
    ''' <param name="attributes">An array of Attributes that is used to filter the properties returned</param>
    ''' <returns>Returns the System.ComponentModel.PropertyDescriptorCollection for the specified Attribute array</returns>
    Function GetProperties(attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection Implements System.ComponentModel.ICustomTypeDescriptor.GetProperties
        ' With no wrapped object the grid gets Nothing rather than an empty collection.
        If OriginalObject Is Nothing Then Return Nothing

        Dim newProps As List(Of System.ComponentModel.PropertyDescriptor) = New List(Of System.ComponentModel.PropertyDescriptor)()
        Dim instanceProps As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(OriginalObject)
        ' Name is read late-bound, so every wrapped object needs a Name member or this throws at
        ' run time.
        Dim prop_list() As String = Functions.TreeNodeAvailableProperties
        If OriginalObject.Name = "Symbol" Then prop_list = Functions.SymbolAvailableProperties
        If Not Me._prop_list Is Nothing Then prop_list = _prop_list
        For Each origProp As System.ComponentModel.PropertyDescriptor In instanceProps
            ' Exact, case-sensitive match against the chosen list; nothing outside it is ever
            ' shown.
            If prop_list.Contains(origProp.Name) Then
                ' Rules run in order. Some assign add outright and can undo an earlier hide, such
                ' as the Show options; others only narrow it with AndAlso. Keep that in mind when
                ' moving a rule.
                Dim add As Boolean = True

                ' A spare shows only WaysPosition and EditWaysPosition properties, and none at all
                ' when its parent is a DB node.
                If TypeOf OriginalObject Is spare Then
                    If Not origProp.Name.StartsWith("WaysPosition") AndAlso Not origProp.Name.StartsWith("EditWaysPosition") Then add = False
                    If Not CType(OriginalObject, spare).Parent Is Nothing AndAlso CType(OriginalObject, spare).Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                        add = False
                    End If
                End If
                ' Under a DB node, the ways position is hidden for a db as well.
                If TypeOf OriginalObject Is db AndAlso Not CType(OriginalObject, db).Parent Is Nothing AndAlso CType(OriginalObject, db).Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    If origProp.Name.StartsWith("WaysPosition") OrElse origProp.Name.StartsWith("EditWaysPosition") Then
                        add = False
                    End If
                End If

                If TypeOf OriginalObject Is element Then
                    Dim _element As element = OriginalObject
                    ' Categories are matched as literal text, so renaming a category in its
                    ' attribute changes what is shown.
                    If GlobalData.IsASNZS3000 AndAlso origProp.Category = "Zs - No load conditions" Then add = False

                    ' A DC inverter load hides its Zs, fault, design load, design current and
                    ' display categories, except a DB that is a rectifier inverter. AndAlso keeps
                    ' the db cast from running on other node types.
                    If _element.InverterLoad AndAlso _element.DC Then
                        If Not (_element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(_element, db).IsRectifierInverter) Then
                            If origProp.Category.StartsWith("Zs") Then
                                add = False
                            ElseIf origProp.Category = "Fault currents" Then
                                add = False
                            ElseIf origProp.Category = "Design load" Then
                                add = False
                            ElseIf origProp.Category = "Design current" Then
                                add = False
                            ElseIf origProp.Category = "Display options" Then
                                add = False
                            End If
                        End If
                    End If

                    If origProp.Name.StartsWith("ShowAsSingleLine") OrElse origProp.Name.StartsWith("ShowWattsProp") OrElse
                        origProp.Name.StartsWith("ShowIbProp") OrElse origProp.Name.StartsWith("ShowZsProp") OrElse
                        origProp.Name.StartsWith("ShowPFCProp") OrElse origProp.Name.StartsWith("ShowPfProp") OrElse
                        origProp.Name.StartsWith("ShowKVAProp") OrElse origProp.Name.StartsWith("ShowLoadEndVolts") Then
                        ' These options show only on FC or DB nodes that are not inverter loads,
                        ' whatever earlier rules decided.
                        add = (_element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC OrElse
                               _element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB) AndAlso
                               Not _element.InverterLoad
                    End If

                    If origProp.Name = "WpProp" OrElse
                       origProp.Name = "Isc_MAXProp" OrElse
                       origProp.Name = "Uoc_MAXProp" OrElse
                       origProp.Name = "Uoc_STCProp" Then
                        ' Shown only for an FC node with kind "888", and hidden everywhere else.
                        add = _element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso
                                _element.kind = "888"
                    End If

                    If origProp.Name = "UseLengthAllowanceForPropertyGrid" OrElse
                       origProp.Name = "LengthAllowancePercentForPropertyGrid" Then
                        ' Only narrows add. The percent also needs length allowance switched on.
                        add = add AndAlso Not _element.HideConductor AndAlso
                            Not _element.SPD AndAlso
                                _element.kind <> "1000" AndAlso
                                _element.LengthAllowanceApplies
                        If origProp.Name = "LengthAllowancePercentForPropertyGrid" Then add = add AndAlso _element._UseLengthAllowance
                    End If
                End If

                If TypeOf OriginalObject Is db Then
                    If CType(OriginalObject, db).IsRectifier Then
                        If origProp.Name = "InfoDesignLoad_L1" OrElse
                            origProp.Name = "InfoDesignLoad_L2" OrElse
                            origProp.Name = "InfoDesignLoad_L3" Then
                            add = False
                        End If
                    End If

                    ' A db without a parent hides every property.
                    If CType(OriginalObject, db).Parent IsNot Nothing Then
                        If origProp.Name = "ShowPagesProb" Then
                            If TypeOf CType(OriginalObject, db).Parent Is supply Then
                                add = False
                            ElseIf CType(OriginalObject, db).BusBarTrunkingSection Then
                                add = False
                            End If
                        End If
                        ' Assigned outright: HideOL shows only on motor starters, and HideVoltage
                        ' only on AC transformers and AC-to-DC rectifiers.
                        If origProp.Name = "HideOL" Then add = CType(OriginalObject, db).IsMotorStarter
                        If origProp.Name = "HideVoltage" Then add = CType(OriginalObject, db).IsTransformerAC OrElse
                                                                    CType(OriginalObject, db).IsRectifierACtoDC
                        If origProp.Name = "HideDBLabelProp" Then
                            Dim _db = CType(OriginalObject, db)
                            ' Hidden for split DBs, kinds of 100 or more, and busbar trunking
                            ' sections.
                            If _db.isSplitDB OrElse Not (_db.kind < 100) OrElse
                                _db.BusBarTrunkingSection Then add = False
                        End If

                        If CType(OriginalObject, db).BusBarTrunkingSection AndAlso origProp.Name = "HideCableDescriptionProperty" Then
                            add = False
                        ElseIf origProp.Name = "DBKindForPropertyGrid" OrElse
                            origProp.Name = "WaySelection" Then
                            ' Hidden for switchboards and for kinds above 4.
                            If CType(OriginalObject, db).isSwitchboard Or
                               CType(OriginalObject, db).kind > 4 Then add = False
                        ElseIf origProp.Name = "InfoIb" OrElse origProp.Name = "InfoNECContLoad" Then
                            add = False
                        ElseIf origProp.Name = "phaseForSwitchBoardPropertyGrid" Then
                            ' Hidden by default, and shown only for an AC sub-board whose parent
                            ' is a DB_board db that is a switchboard. The TypeOf test keeps the
                            ' parent cast from failing.
                            add = False
                            If CType(OriginalObject, db).type = db.EnumType.SinglePhase AndAlso
                            CType(OriginalObject, db).Parent IsNot Nothing AndAlso
                            TypeOf CType(OriginalObject, db).Parent Is db AndAlso
                            CType(CType(OriginalObject, db).Parent, db).type = db.EnumType.ThreePhase AndAlso
                            CType(CType(OriginalObject, db).Parent, db).isSwitchboard AndAlso
                            Not CType(OriginalObject, db).DC Then add = True
                        ElseIf origProp.Name = "UseCableIDForPropertyGrid" Then
                            If CType(OriginalObject, db).BusBarTrunkingSection Then add = False
                        ElseIf origProp.Name = "Max1phPhFaultProperty" Then
                            add = False
                        End If
                    Else
                        add = False
                    End If
                ElseIf OriginalObject.Name.ToString.StartsWith("ELEMENT") Then
                    ' An element without a parent hides every property.
                    If CType(OriginalObject, element).Parent IsNot Nothing Then
                        If origProp.Name.Contains("InfoDesignLoad") Then
                            add = False
                        ElseIf origProp.Name = "phaseForSwitchBoardPropertyGrid" Then
                            add = False
                            ' Same sub-board rule as for a db.
                            If CType(OriginalObject, element).type = db.EnumType.SinglePhase AndAlso
                        CType(OriginalObject, element).Parent IsNot Nothing AndAlso
                            TypeOf CType(OriginalObject, element).Parent Is db AndAlso
                            CType(CType(OriginalObject, element).Parent, db).isSwitchboard AndAlso
                        CType(CType(OriginalObject, element).Parent, db).type = db.EnumType.ThreePhase AndAlso
                            Not CType(OriginalObject, element).DC Then add = True
                        ElseIf origProp.Name = "CableIDForPropertyGrid" OrElse
                                origProp.Name = "UseCableIDForPropertyGrid" Then
                            If CType(OriginalObject, element).kind = "1000" Then add = False
                        End If
                        ' Assigned outright: ShowPagesProb shows only for floating elements.
                        If origProp.Name = "ShowPagesProb" Then add = CType(OriginalObject, element).Floating
                    Else
                        add = False
                    End If
                End If
                If add Then newProps.Add(origProp)
            End If
        Next

        ' Empty when nothing passes, and never Nothing once an object is wrapped.
        Return New System.ComponentModel.PropertyDescriptorCollection(newProps.ToArray())
    End Function

    ''' <summary>
    ''' Returns the System.ComponentModel.PropertyDescriptorCollection for this object.  
    ''' The default is computed using the default attributes.  
    ''' Returns Nothing if no properties exist.
    ''' </summary>
    ''' <returns>Returns the System.ComponentModel.PropertyDescriptorCollection for this object</returns>
    Function GetProperties() As System.ComponentModel.PropertyDescriptorCollection Implements System.ComponentModel.ICustomTypeDescriptor.GetProperties

        ' Only the overload taking attributes applies the filter; this one returns Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns an object that contains the specified property descriptor.
    ''' </summary>
    ''' <param name="pd">A System.ComponentModel.PropertyDescriptor that represents the property whose owner is to be
    ''' found.</param>
    ''' <returns>Returns System.Object.</returns>
    Function GetPropertyOwner(pd As System.ComponentModel.PropertyDescriptor) As Object Implements System.ComponentModel.ICustomTypeDescriptor.GetPropertyOwner
        Return OriginalObject
    End Function

#Region "ICustomTypeDescriptorEx"

    Public ReadOnly Property RequireRegisteredTypes() As Boolean?
        Get
            Return Nothing
        End Get
    End Property

    Public Function GetConverterFromRegisteredType() As TypeConverter
        Return GetConverter()
    End Function

    Public Function GetEventsFromRegisteredType() As EventDescriptorCollection
        Return GetEvents()
    End Function

    Public Function GetPropertiesFromRegisteredType() As PropertyDescriptorCollection
        ' Forwards to the parameterless overloads, so this also returns Nothing for properties.
        Return GetProperties()
    End Function

    ''' <summary>
    ''' Uses TreeNodeAvailableProperties, or SymbolAvailableProperties when Name is "Symbol".
    ''' </summary>
    Sub New(obj As Object)
        OriginalObject = obj
    End Sub
    ''' <summary>
    ''' prop_list replaces both default lists; Nothing falls back to them.
    ''' </summary>
    Sub New(obj As Object, prop_list() As String)
        OriginalObject = obj
        _prop_list = prop_list
    End Sub
#End Region

End Class
