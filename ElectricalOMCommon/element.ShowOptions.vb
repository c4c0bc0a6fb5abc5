' Builds the text shown for an element's description and controls which extra values appear beside
' it, alongside a few helpers that decide whether earth faults apply. The path helpers climb the
' chain of db parents and join their descriptions with " > ". The display flags come in pairs: a
' plain property and a property-grid "Prop" version that read and write the same backing field.
' Each setter records an undo entry with the old value before it writes. When the element is
' attached to a tree view and events are not suppressed, the setter asks Tag to rebuild its
' general description. The Prop versions also redraw the document and, for FC nodes, push the flag
' into the main form's final circuit editor and refresh the tree node text.
Imports ElectricalOMCommon.Tree

Partial Public Class element

    Inherits TreeNode


    ''' <summary>
    ''' Gives "N/A" when no colour group is assigned, otherwise the group's own Description.
    ''' </summary>
    Public Function ColorGroupDescription() As String

        Dim rtn = "N/A"

        ' Reads the backing field directly, so this check does not go through any property logic.
        If _ColorGroup IsNot Nothing Then rtn = _ColorGroup.Description

        Return rtn

    End Function
    ''' <summary>
    ''' True only for db instances with BusBarTrunkingSection set; AndAlso stops the CType from
    ''' running on any other type.
    ''' </summary>
    Public Function IsBTSSection() As Boolean
        Return TypeOf Me Is db AndAlso CType(Me, db).BusBarTrunkingSection
    End Function
    ''' <summary>
    ''' Maps exactly three colours to single letters: Sienna to "R", Black to "Y" and Gray to "B".
    ''' Any other colour reaches the end of the function, which then returns Nothing.
    ''' </summary>
    Public Function getMEColorTxt() As String

        If Color = Color.Sienna Then
            Return "R"
        ElseIf Color = Color.Black Then
            Return "Y"
        ElseIf Color = Color.Gray Then
            Return "B"
        End If


    End Function
    ''' <summary>
    ''' No return type is declared, so the result is typed Object. A db returns its own Description,
    ''' while any other element is prefixed with its parent circuit's label. Being Overridable,
    ''' subclasses may replace this text.
    ''' </summary>
    Public Overridable Function TextForCircuitDetailsGrids()

        If TypeOf Me Is db Then
            Return Description
        Else
            Dim cct As db = Parent

            ' PlanPrefix is preferred over DescriptionNoPrefix, and an empty string counts the
            ' same as Nothing. For example, a parent with PlanPrefix "L1" and a description of
            ' "Lights" gives "L1->Lights". With no usable prefix, the plain Description is
            ' returned.
            If cct.PlanPrefix IsNot Nothing AndAlso cct.PlanPrefix.Length > 0 Then

                Return CType(Parent, db).PlanPrefix & "->" & Description
            ElseIf cct.DescriptionNoPrefix IsNot Nothing AndAlso cct.DescriptionNoPrefix.Length > 0 Then

                Return cct.DescriptionNoPrefix & "->" & Description

            Else
                Return Description
            End If
        End If

    End Function
    ''' <summary>
    ''' An explicitly assigned schedule parent overrides the tree parent, which lets schedules group
    ''' an element under a node other than where it sits in the tree.
    ''' </summary>
    Public Function ParentForSchedules() As TreeNode
        If _ParentForSchedules Is Nothing Then Return Parent

        Return _ParentForSchedules

    End Function
    ''' <summary>
    ''' Walks up from the direct db parent and builds an "A &gt; B &gt; C" path. It stops after
    ''' prepending the parent of the first motor-starter db it meets, or at the topmost db. It
    ''' returns "" when the direct parent is not a db.
    ''' </summary>
    Public Function getDescriptionToMotorStarterDBParent()
        If Parent IsNot Nothing AndAlso Parent.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then


            Dim DBParent As db = Parent
            Dim dbtext As String = DBParent.Description

            ' Trace: the element sits under C, C under B (a motor starter), and B under A. The
            ' text starts as "C". C is not a starter, so the walk moves to B and the text becomes
            ' "B > C". B is a starter, so "A > B > C" is produced and the loop ends.
            While TypeOf DBParent.Parent Is db
                If TypeOf DBParent.Parent Is db Then
                    If (DBParent.IsMotorStarter = True) Then

                        ' The motor starter's own parent is included as the last step, whether or
                        ' not it is a starter itself.
                        dbtext = CType(DBParent.Parent, db).Description & " > " & dbtext
                        Exit While

                    Else
                        DBParent = DBParent.Parent
                        dbtext = DBParent.Description & " > " & dbtext

                    End If
                Else
                    Exit While
                End If


            End While


            Return dbtext
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the path from the direct db parent up towards dbparent. After deep_limit steps the
    ''' middle of the path is replaced by " &gt; ... &gt; " and dbparent is put in front. If the
    ''' element's parent is not a db, only dbparent's description is returned.
    ''' </summary>
    Public Function getDescriptionToDBParent(ByVal dbparent As db, Optional ByVal deep_limit As Integer = 3)
        If Parent IsNot Nothing AndAlso Parent.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then


            Dim currentDB As db = Parent
            Dim dbtext As String = currentDB.Description
            ' deep counts the descriptions already in dbtext. It is compared using =, so a
            ' deep_limit below 1 never matches and the path is never shortened.
            Dim deep As Integer = 1
            While currentDB IsNot dbparent

                ' Reaching the root or a non-db ancestor ends the walk. If dbparent is not an
                ' ancestor at all, the text stops at the top db reached without mentioning
                ' dbparent.
                If currentDB.Parent Is Nothing OrElse currentDB.Parent.TreeNodeType <> TreeNode.EnumTreeNodeType.DB Then

                    Exit While

                Else
                    currentDB = CType(currentDB.Parent, db)
                    ' Trace with deep_limit 3 and the chain P1 > P2 > P3 > P4 > P5, where P5 is
                    ' dbparent: the text grows to "P3 > P2 > P1" with deep at 3. Moving to P4,
                    ' which is not dbparent, then gives "P5 > ... > P3 > P2 > P1". Had P4 been
                    ' dbparent, it would have been added normally.
                    If currentDB IsNot dbparent AndAlso deep = deep_limit Then
                        dbtext = dbparent.Description & " > ... > " & dbtext

                        Exit While
                    End If
                    dbtext = currentDB.Description & " > " & dbtext
                    deep += 1

                End If

            End While

            Return dbtext
        Else
            Return dbparent.Description
        End If
    End Function

    ''' <summary>
    ''' Earth faults are allowed only when all of these hold: the element is not Class2, VoltsEarth
    ''' is above MinVoltsForEarth(), IsReg419(reg) is false, the conductor is not hidden, and it is
    ''' not an FC whose kind is "1000".
    ''' </summary>
    Public Function AllowEarthFaults(ByVal reg As GlobalData.EnumRegulation) As Boolean
        Return Not Class2 AndAlso Not (VoltsEarth <= MinVoltsForEarth()) AndAlso Not IsReg419(reg) AndAlso Not HideConductor AndAlso Not (TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso kind = "1000")
    End Function

    ''' <summary>
    ''' Uses the same conditions as AllowEarthFaults in a different order. With AndAlso, the order
    ''' only changes which calls are evaluated before one fails, not the result.
    ''' </summary>
    Public Function AllowEarthFaultsITThouchVolts(ByVal reg As GlobalData.EnumRegulation) As Boolean

        Return Not (VoltsEarth <= MinVoltsForEarth()) AndAlso Not Class2 AndAlso Not IsReg419(reg) AndAlso Not HideConductor AndAlso Not (TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso kind = "1000")
    End Function

    ''' <summary>
    ''' Phase faults are permitted for every element under every regulation, and reg is not
    ''' consulted.
    ''' </summary>
    Public Function AllowPhaseFaults(ByVal reg As GlobalData.EnumRegulation) As Boolean

        Return True
    End Function

    Public Property EqTag() As String
        Get
            Return _EqTag
        End Get
        Set(ByVal value As String)

            ' Setting an equal value does nothing and adds no undo entry. VB string comparison
            ' treats Nothing as "", so a change between them is also ignored.
            If value <> _EqTag Then

                ' The old value is captured before assignment so that undo can restore it.
                _add_undo_item(New ProperyUndoAction(Me, "EqTag", _EqTag))
                _EqTag = value
            End If
        End Set
    End Property

    Public Property EqTagColor() As Integer
        Get
            Return _EqTagColor
        End Get
        Set(ByVal value As Integer)
            ' Same pattern as EqTag. No description rebuild follows, so changing the colour alone
            ' does not refresh any text.
            If value <> _EqTagColor Then

                _add_undo_item(New ProperyUndoAction(Me, "EqTagColor", _EqTagColor))
                _EqTagColor = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' The plain flag rebuilds the description but neither redraws the document nor syncs the
    ''' editor. It suits code changing the flag outside the property grid.
    ''' </summary>
    Public Property ShowWatts() As Boolean


        Get

            Return _ShowWatts

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowWatts Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowWatts", _ShowWatts))

                _ShowWatts = Value

                ' The rebuild is skipped when regeneration is disabled, when there is no Tag, when
                ' the node is not in a TreeView, or when events are suppressed. This way, batch
                ' changes and loading only update the field and the undo list.
                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()

                End If
            End If

        End Set

    End Property

    ''' <summary>
    ''' These attributes expose the property in the property grid under "Display options" as a
    ''' Yes/No choice. The numeric prefix on DisplayName orders the entries within the category.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
       ComponentModel.TypeConverter(GetType(YesNoConverter)),
       System.ComponentModel.Category("Display options"),
       System.ComponentModel.DefaultValue(""),
       System.ComponentModel.Description("Set whether the options are displayed in a single line or multiple lines."),
       System.ComponentModel.DisplayName("0.Single line")>
    Public Property ShowAsSingleLine() As Boolean


        Get

            Return _DOSL

        End Get
        Set(ByVal Value As Boolean)

            If Value <> _DOSL Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowAsSingleLine", _DOSL))

                _DOSL = Value

                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()

                    ' Redrawing after the rebuild makes the canvas show the new layout straight
                    ' away.
                    Tag.Document.Redraw(True)


                End If

                ' The main form is reached by late binding through Object, so its members are
                ' resolved at run time. Any failure is swallowed, which leaves the field change
                ' and undo entry in place even when the form or editor is absent.
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing Then
                        ' Only FC nodes are mirrored into the final circuit editor, and their tree
                        ' node text is then rebuilt with the form's current tree show options.
                        If TreeNodeType = EnumTreeNodeType.FC Then

                            mainForm.FinalCircuitEditor1.DescriptionShowWatts = Value
                            SetNodeText(Me, True, mainForm.getTreeShowOptions(), False)
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

        End Set

    End Property

    ''' <summary>
    ''' Shares _ShowWatts with ShowWatts and records undo under the same name "ShowWatts". It adds
    ''' the document redraw and editor sync that the plain property omits.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
       ComponentModel.TypeConverter(GetType(YesNoConverter)),
       System.ComponentModel.Category("Display options"),
       System.ComponentModel.DefaultValue(""),
       System.ComponentModel.Description("Set if the watts will be displayed with the description"),
       System.ComponentModel.DisplayName("1.Show Watts")>
    Public Property ShowWattsProp() As Boolean


        Get

            Return _ShowWatts

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowWatts Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowWatts", _ShowWatts))

                _ShowWatts = Value


                ' Uses the same guard as ShowWatts; only the redraw is extra here.
                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then
                    Tag.GeneralDescription()

                    Tag.Document.Redraw(True)

                End If
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing Then
                        If TreeNodeType = EnumTreeNodeType.FC Then

                            ' The editor's watts flag is kept in step with this node's flag so
                            ' that the editor shows the same choice.
                            mainForm.FinalCircuitEditor1.DescriptionShowWatts = Value
                            SetNodeText(Me, True, mainForm.getTreeShowOptions(), False)
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

        End Set

    End Property


    ''' <summary>
    ''' The plain kVA flag rebuilds the description only, with no redraw or editor update.
    ''' </summary>
    Public Property ShowKVA() As Boolean


        Get

            Return _ShowKVA

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowKVA Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowKVA", _ShowKVA))

                _ShowKVA = Value

                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()


                End If
            End If

        End Set

    End Property


    ''' <summary>
    ''' Shares _ShowKVA and its undo name with ShowKVA, adding the redraw and the FC editor sync.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
        ComponentModel.TypeConverter(GetType(YesNoConverter)),
        System.ComponentModel.Category("Display options"),
        System.ComponentModel.DefaultValue(""),
        System.ComponentModel.Description("Set if the kVA will be displayed with the description"),
        System.ComponentModel.DisplayName("3.Show kVA")>
    Public Property ShowKVAProp() As Boolean


        Get

            Return _ShowKVA

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowKVA Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowKVA", _ShowKVA))

                _ShowKVA = Value
                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()
                    Tag.Document.Redraw(True)

                End If

                ' As in the other Prop setters, errors from the late-bound form calls are
                ' discarded after the value has been stored.
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing Then
                        If TreeNodeType = EnumTreeNodeType.FC Then

                            mainForm.FinalCircuitEditor1.DescriptionShowKVA = Value
                            SetNodeText(Me, True, mainForm.getTreeShowOptions(), False)

                        End If
                    End If
                Catch ex As Exception
                End Try


            End If

        End Set

    End Property


    ''' <summary>
    ''' The plain Ib flag rebuilds the description only.
    ''' </summary>
    Public Property ShowIb() As Boolean


        Get

            Return _ShowIb

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowIb Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowIb", _ShowIb))

                _ShowIb = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()

                End If
            End If

        End Set

    End Property

    ''' <summary>
    ''' Shares _ShowIb with ShowIb, adding the redraw and the FC editor sync.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
        ComponentModel.TypeConverter(GetType(YesNoConverter)),
        System.ComponentModel.Category("Display options"),
        System.ComponentModel.DefaultValue(""),
        System.ComponentModel.Description("Set if the Ib will be displayed with the description"),
        System.ComponentModel.DisplayName("2.Show Ib")>
    Public Property ShowIbProp() As Boolean


        Get

            Return _ShowIb

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowIb Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowIb", _ShowIb))

                _ShowIb = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()
                    Tag.Document.Redraw(True)

                End If
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing Then
                        If TreeNodeType = EnumTreeNodeType.FC Then

                            mainForm.FinalCircuitEditor1.DescriptionShowIb = Value
                            SetNodeText(Me, True, mainForm.getTreeShowOptions(), False)

                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

        End Set

    End Property

    ''' <summary>
    ''' An alternative grid entry for the same flag, labelled as load current. It delegates fully to
    ''' ShowIbProp, so it shares the state, the undo entry and every side effect.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
        ComponentModel.TypeConverter(GetType(YesNoConverter)),
        System.ComponentModel.Category("Display options"),
        System.ComponentModel.DefaultValue(""),
        System.ComponentModel.Description("Set if the load current will be displayed with the description"),
        System.ComponentModel.DisplayName("2.Show Load Current")>
    Public Property ShowNECIbProp() As Boolean


        Get
            ' Reading through ShowIbProp keeps this entry and "2.Show Ib" always equal.
            Return ShowIbProp
        End Get

        Set(ByVal Value As Boolean)
            ShowIbProp = Value
        End Set

    End Property


    ''' <summary>
    ''' The plain Zs flag rebuilds the description only.
    ''' </summary>
    Public Property ShowZs() As Boolean
        Get

            Return _ShowZs

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowZs Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowZs", _ShowZs))

                _ShowZs = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()

                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Shares _ShowZs with ShowZs, adding the redraw and the FC editor sync.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
        ComponentModel.TypeConverter(GetType(YesNoConverter)),
        System.ComponentModel.Category("Display options"),
        System.ComponentModel.DefaultValue(""),
        System.ComponentModel.Description("Set if the Zs will be displayed with the description"),
        System.ComponentModel.DisplayName("8.Show Zs")>
    Public Property ShowZsProp() As Boolean


        Get

            Return _ShowZs

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowZs Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowZs", _ShowZs))

                _ShowZs = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()
                    Tag.Document.Redraw(True)

                End If
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing Then
                        If TreeNodeType = EnumTreeNodeType.FC Then

                            mainForm.FinalCircuitEditor1.DescriptionShowZs = Value
                            SetNodeText(Me, True, mainForm.getTreeShowOptions(), False)
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

        End Set

    End Property
    ''' <summary>
    ''' The plain flag for the 80% Zs value rebuilds the description only.
    ''' </summary>
    Public Property ShowZs80() As Boolean


        Get

            Return _ShowZs80

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowZs80 Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowZs80", _ShowZs80))

                _ShowZs80 = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()

                End If
            End If

        End Set

    End Property

    ''' <summary>
    ''' Shares _ShowZs80 with ShowZs80, adding the redraw and the FC editor sync.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
        ComponentModel.TypeConverter(GetType(YesNoConverter)),
        System.ComponentModel.Category("Display options"),
        System.ComponentModel.DefaultValue(""),
        System.ComponentModel.Description("Set if the 80% Zs(m), expected measured Zs(m) considering there is no load, will be displayed with the description"),
        System.ComponentModel.DisplayName("9.Show Zs(m) 80%")>
    Public Property ShowZs80Prop() As Boolean


        Get

            Return _ShowZs80

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowZs80 Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowZs80", _ShowZs80))

                _ShowZs80 = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()
                    Tag.Document.Redraw(True)

                End If
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing Then
                        If TreeNodeType = EnumTreeNodeType.FC Then
                            mainForm.FinalCircuitEditor1.DescriptionShowZs80 = Value
                            SetNodeText(Me, True, mainForm.getTreeShowOptions(), False)
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

        End Set

    End Property

    ''' <summary>
    ''' The plain PFC flag rebuilds the description only.
    ''' </summary>
    Public Property ShowPFC() As Boolean


        Get

            Return _ShowPFC

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowPFC Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowPFC", _ShowPFC))

                _ShowPFC = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()

                End If
            End If

        End Set

    End Property


    ''' <summary>
    ''' Shares _ShowPFC with ShowPFC and is shown in the grid as PSCC, with the redraw and the FC
    ''' editor sync.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
        ComponentModel.TypeConverter(GetType(YesNoConverter)),
        System.ComponentModel.Category("Display options"),
        System.ComponentModel.DefaultValue(""),
        System.ComponentModel.Description("Set if the Prospective Short Circuit Current will be displayed with the description"),
        System.ComponentModel.DisplayName("5.Show PSCC")>
    Public Property ShowPFCProp() As Boolean


        Get

            Return _ShowPFC

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowPFC Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowPFC", _ShowPFC))

                _ShowPFC = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()
                    Tag.Document.Redraw(True)

                End If
                Try
                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing Then
                        If TreeNodeType = EnumTreeNodeType.FC Then
                            mainForm.FinalCircuitEditor1.DescriptionShowPFC = Value
                            SetNodeText(Me, True, mainForm.getTreeShowOptions(), False)
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

        End Set

    End Property

    ''' <summary>
    ''' The plain power factor flag rebuilds the description only.
    ''' </summary>
    Public Property ShowPf() As Boolean


        Get

            Return _ShowPf

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowPf Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowPf", _ShowPf))

                _ShowPf = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()

                End If
            End If

        End Set

    End Property


    ''' <summary>
    ''' Shares _ShowPf with ShowPf, adding the redraw and the FC editor sync.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
      ComponentModel.TypeConverter(GetType(YesNoConverter)),
      System.ComponentModel.Category("Display options"),
      System.ComponentModel.DefaultValue(""),
      System.ComponentModel.Description("Set if the Power factor will be displayed with the description"),
      System.ComponentModel.DisplayName("4.Show Pf")>
    Public Property ShowPfProp() As Boolean


        Get

            Return _ShowPf

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowPf Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowPf", _ShowPf))

                _ShowPf = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()
                    Tag.Document.Redraw(True)

                End If
                ' The Try covers only the editor update, so the redraw above has already happened
                ' if this part fails.
                Try

                    Dim mainForm As Object = ___main
                    If mainForm IsNot Nothing Then
                        If TreeNodeType = EnumTreeNodeType.FC Then

                            mainForm.FinalCircuitEditor1.DescriptionShowPf = Value
                            SetNodeText(Me, True, mainForm.getTreeShowOptions(), False)

                        End If
                    End If
                Catch ex As Exception
                End Try

            End If

        End Set

    End Property
    ''' <summary>
    ''' The LEV flag has no grid counterpart here. Its setter records undo and rebuilds the
    ''' description under the usual guard, but does not redraw or touch the editor.
    ''' </summary>
    Public Property ShowLEV() As Boolean


        Get

            Return _ShowLEV

        End Get

        Set(ByVal Value As Boolean)

            If Value <> _ShowLEV Then
                _add_undo_item(New ProperyUndoAction(Me, "ShowLEV", _ShowLEV))

                _ShowLEV = Value


                If Not _disableGeneralDiscrChange AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then

                    Tag.GeneralDescription()

                End If
            End If

        End Set

    End Property


End Class
