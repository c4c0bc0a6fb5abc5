' Recomputes one tree node's phase colour, its phase text and its tree icon. It uses the kind of
' the node's parent, the node's own flags and, for some children, the colour of the sibling just
' before it. Control runs in three stages. First the fromOpen flag is raised. Then one of three
' parent branches (switchboard DB, other DB, Supply) settles the colour and picks an icon for the
' node type. Finally a last pass applies the split-phase three-wire override and calls
' _splitPhasePoleIcon. The shared state is the node's Color or __color field, phaseForSwitchBoard,
' ImageIndex, SelectedImageIndex and the neighbours' current colours, so siblings are expected to
' be refreshed in index order.
Imports ElectricalOMCommon
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Cable.Quote
Imports ElectricalOMCommon.Cable.Schedule
Imports ElectricalOMCommon.Data._3DFaces
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Helpers
Imports ElectricalOMCommon.Parcel
Imports ElectricalOMCommon.Tree

Namespace Global.ElectricalOMCommon
Partial Public Class element
    Inherits TreeNode
    Implements ISerializable

#Region " PROPRIETA'  "


#Disable Warning CA2020 ' Prevent behavioral change
    ''' <summary>
    ''' Recomputes this node's phase colour, phaseForSwitchBoard and tree icon from its parent, its
    ''' preceding sibling and its own flags. Colours encode phases: Sienna is L1, Black is L2, Gray
    ''' is L3, and White is all three (L1L2L3), as the mapping further down shows. Icons come in
    ''' matching sets: suffix 1, 2 or 3 for a single phase, and an unsuffixed variant for White.
    ''' Nodes whose parent is neither a DB nor a Supply node get only the final split-phase steps at
    ''' the end.
    ''' </summary>
    Public Sub RefreshNote(Optional ByVal fromOpen As Boolean = False)
        ' The local refers to the current node itself, not a copy, so every assignment made
        ' through it changes this node's own state directly.
        Dim element As element = Me
        ' The flag is set before the parent check, so a node without a parent exits still carrying
        ' the passed value. On every other path it is cleared again at the end of the method. It
        ' is not cleared if an exception escapes, since there is no Finally block.
        element.fromOpen = fromOpen
        ' Root nodes are left as they are, because every rule below derives colour or icon from
        ' the parent.
        If element.Parent Is Nothing Then Exit Sub
        ' Two parent kinds are handled: a distribution board (DB) and a Supply node. Within the DB
        ' case, switchboard and non-switchboard parents use separate colour rules but largely
        ' parallel icon tables. A change to one icon mapping usually has to be repeated in both,
        ' and in the Supply branch as well. A parent reporting TreeNodeType DB is cast to db, so
        ' it must be a db instance or the cast throws InvalidCastException.
        If element.Parent.TreeNodeType = EnumTreeNodeType.DB Then
            ' Under a switchboard parent, the child's colour comes from the parent or from the
            ' child's own stored phase, never from its siblings.
            If CType(element.Parent, db).isSwitchboard Then
                ' A LineB switchboard can feed children on any phase, so each child keeps its own
                ' phase instead of inheriting White.
                If CType(element.Parent, db).type = EnumType.LineB Then
                    ' These LineB-switchboard rules treat every child node type alike, whether
                    ' board, final circuit or spare. The node's own TreeNodeType is tested only
                    ' later, when the icon is chosen.
                    If element.type = EnumType.LineB Then
                        ' A LineB child under a LineB switchboard is always White, with phase
                        ' "L1L2L3".
                        element.phaseForSwitchBoard = "L1L2L3"
                        ' Unlike the neighbouring cases, this assigns the __color field rather
                        ' than the Color property, so any logic in the Color setter is not run for
                        ' this node on this path.
                        element.__color = Color.White
                    ElseIf _PhPh > 0 Then
                        ' A positive _PhPh outranks the phase text. For example, _PhPh = 3 with
                        ' phaseForSwitchBoard "L1" gives Gray, and the text stays "L1" because
                        ' this path never rewrites it. A value above 3 matches no case and leaves
                        ' the colour unchanged. Zero or a negative value falls through to the text
                        ' check below.
                        If _PhPh = 1 Then
                            ' Each of the three values maps to the same colour as the matching
                            ' phase text below, so _PhPh = 1 and "L1" both give Sienna.
                            element.Color = Color.Sienna
                        ElseIf _PhPh = 2 Then
                            element.Color = Color.Black
                        ElseIf _PhPh = 3 Then
                            element.Color = Color.Gray
                        End If
                    Else
                        ' Falls back to the stored phase text. Only the exact strings "L1", "L2"
                        ' and "L3" are recognised; anything else leaves the colour unchanged.
                        If element.phaseForSwitchBoard = "L1" Then
                            ' This text-to-colour mapping is the inverse of the colour-to-text
                            ' mapping used for inherited colours further down, so a value
                            ' round-trips. Black written there becomes "L2", and "L2" read here
                            ' gives Black again.
                            element.Color = Color.Sienna
                        ElseIf element.phaseForSwitchBoard = "L2" Then
                            element.Color = Color.Black
                        ElseIf element.phaseForSwitchBoard = "L3" Then
                            element.Color = Color.Gray
                        End If
                    End If
                ElseIf element.type = EnumType.LineA AndAlso CType(element.Parent, db).IsSplitPhase Then


                    ' A split-phase parent carries only two phases, Sienna and Black. An existing
                    ' Sienna or Black choice is kept, so a manual assignment survives a refresh.
                    ' Gray, White or any other colour is reset to Sienna. phaseForSwitchBoard is
                    ' not updated on this path.
                    If Not element.Color = Color.Sienna AndAlso Not element.Color = Color.Black Then
                        ' Example: a child left Gray from an earlier three-phase parent becomes
                        ' Sienna here, while one already Black stays Black. This path assigns the
                        ' Color property, so the change goes through its setter, unlike the
                        ' __color writes used under non-switchboard parents.
                        element.Color = Color.Sienna
                    End If

                Else
                    ' Every other child takes the parent's colour, and its phase text is derived
                    ' from that colour. If the inherited colour is White, phaseForSwitchBoard is
                    ' left as it was, because no case below handles White.
                    element.Color = CType(element.Parent, db).Color
                    ' Example: a child of a Gray LineA switchboard becomes Gray and gets the phase
                    ' text "L3". This branch covers every child not handled above. That includes a
                    ' LineB child of a LineA switchboard, a non-LineA child of a split-phase
                    ' switchboard and a LineA child of a LineA switchboard that is not
                    ' split-phase.
                    If element.Color = Color.Sienna Then
                        ' The text stored here is what the LineB-switchboard path above reads back
                        ' when _PhPh is not positive, so this child keeps its phase if it is later
                        ' refreshed there.
                        element.phaseForSwitchBoard = "L1"
                    ElseIf element.Color = Color.Black Then
                        element.phaseForSwitchBoard = "L2"
                    ElseIf element.Color = Color.Gray Then
                        element.phaseForSwitchBoard = "L3"
                    End If
                End If

                ' The colour is settled at this point, and the icon tables below only read it. The
                ' exception is non-switchboard boards, whose colour is recomputed before their
                ' icon is picked.
                If element.TreeNodeType = EnumTreeNodeType.DB Then
                    ' In this branch the parent is already a switchboard DB, so the second line of
                    ' the condition is always true and IsPhPh alone decides. Under a
                    ' non-switchboard parent the same test also requires the parent to be LineA.
                    If element.IsPhPh AndAlso element.Parent.TreeNodeType = EnumTreeNodeType.DB AndAlso
                             (CType(element.Parent, db).isSwitchboard OrElse CType(element.Parent, db).type = db.EnumType.LineA) Then
                        ' Only non-DC transformers get the phase-to-phase transformer icons. A DC
                        ' transformer with IsPhPh set shows the phase-to-phase board icons
                        ' instead.
                        If CType(element, db).IsTransformer AndAlso Not CType(element, db)._TransformerDC Then
                            ' The icon depends on PhPh alone, not on colour. A PhPh outside 1 to 3
                            ' leaves the previous icon in place.
                            If element.PhPh = 1 Then
                                ' ImageIndex and SelectedImageIndex are always set to the same
                                ' image, so selecting a node does not swap its icon for the tree
                                ' view's default selected image.
                                element.ImageIndex = Bmp.PhPhTransformer1
                                element.SelectedImageIndex = Bmp.PhPhTransformer1
                            ElseIf element.PhPh = 2 Then
                                ' Example: PhPh = 2 gives PhPhTransformer2 for a non-DC
                                ' transformer and PhPhDB2 for any other board, including a DC
                                ' transformer.
                                element.ImageIndex = Bmp.PhPhTransformer2
                                element.SelectedImageIndex = Bmp.PhPhTransformer2
                            ElseIf element.PhPh = 3 Then
                                element.ImageIndex = Bmp.PhPhTransformer3
                                element.SelectedImageIndex = Bmp.PhPhTransformer3
                            End If

                        Else
                            ' The board variants of the phase-to-phase icons use the same 1 to 3
                            ' numbering as the transformer ones, so PhPh alone picks the suffix in
                            ' both tables.
                            If element.PhPh = 1 Then
                                element.ImageIndex = Bmp.PhPhDB1
                                element.SelectedImageIndex = Bmp.PhPhDB1
                            ElseIf element.PhPh = 2 Then
                                element.ImageIndex = Bmp.PhPhDB2
                                element.SelectedImageIndex = Bmp.PhPhDB2
                            ElseIf element.PhPh = 3 Then
                                element.ImageIndex = Bmp.PhPhDB3
                                element.SelectedImageIndex = Bmp.PhPhDB3
                            End If
                        End If
                    Else
                        ' Test order matters: SPD and spare flags take precedence over kind, so an
                        ' SPD switchboard shows the SPD icon whatever its kind. A colour outside
                        ' the four handled leaves the previous icon.
                        If CType(element, db).isSwitchboard Then
                            ' Each of the four colours has its own SPD icon, with White taking the
                            ' L1L2L3 variant. An SPD switchboard of kind "102", for example, still
                            ' lands here and never reaches the transformer icons.
                            If CType(element, db).SPD Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L1
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L2
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L3
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L1L2L3
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L1L2L3
                                End If
                            ElseIf CType(element, db).isSpare Then
                                ' A switchboard with both flags shows the SPD icon, because SPD is
                                ' tested first. The spare table uses Spare0 for White instead of
                                ' an unsuffixed name, but it is picked in the same White slot as
                                ' the unsuffixed icons elsewhere.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Spare1
                                    element.SelectedImageIndex = Bmp.Spare1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Spare2
                                    element.SelectedImageIndex = Bmp.Spare2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Spare3
                                    element.SelectedImageIndex = Bmp.Spare3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.Spare0
                                    element.SelectedImageIndex = Bmp.Spare0
                                End If
                            ElseIf element.kind = "100" Then
                                ' kind is compared as text against the codes "100" to "104".
                                ' StreetLight is tested before UnknownNet, so a node with both
                                ' flags shows the street-light icon.
                                If CType(element, db).StreetLight Then
                                    ' Example: a kind "100" street-light switchboard that
                                    ' inherited Black from its parent shows StreetLight2. If it
                                    ' were White, it would show the unsuffixed StreetLight.
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.StreetLight1
                                        element.SelectedImageIndex = Bmp.StreetLight1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.StreetLight2
                                        element.SelectedImageIndex = Bmp.StreetLight2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.StreetLight3
                                        element.SelectedImageIndex = Bmp.StreetLight3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.StreetLight
                                        element.SelectedImageIndex = Bmp.StreetLight
                                    End If
                                ElseIf CType(element, db).UnknownNet Then
                                    ' UnknownNet matters only when StreetLight is off. The suffix
                                    ' numbering follows the same order as every other table here:
                                    ' Sienna 1, Black 2, Gray 3.
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown_phase1
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown_phase2
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown_phase3
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown
                                    End If
                                Else
                                    ' A kind "100" switchboard with neither street-light flag
                                    ' falls through to the MST lighting set, which, unlike its
                                    ' Supply-branch copy, includes a White case.
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.MST_Lighting1
                                        element.SelectedImageIndex = Bmp.MST_Lighting1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.MST_Lighting2
                                        element.SelectedImageIndex = Bmp.MST_Lighting2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.MST_Lighting3
                                        element.SelectedImageIndex = Bmp.MST_Lighting3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.MST_Lighting
                                        element.SelectedImageIndex = Bmp.MST_Lighting
                                    End If
                                End If
                            ElseIf element.kind = "101" Then
                                ' For kind "101" the same StreetLight and UnknownNet tests come
                                ' first. Only when neither is set does the node get the PILC
                                ' lighting icons.
                                If CType(element, db).StreetLight Then
                                    ' This street-light table matches the one for kind "100", so
                                    ' both kinds show the same icon when StreetLight or UnknownNet
                                    ' is set. Only the fallback with no flag differs between the
                                    ' two kinds.
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.StreetLight1
                                        element.SelectedImageIndex = Bmp.StreetLight1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.StreetLight2
                                        element.SelectedImageIndex = Bmp.StreetLight2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.StreetLight3
                                        element.SelectedImageIndex = Bmp.StreetLight3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.StreetLight
                                        element.SelectedImageIndex = Bmp.StreetLight
                                    End If
                                ElseIf CType(element, db).UnknownNet Then
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown_phase1
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown_phase2
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown_phase3
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown
                                    End If
                                Else
                                    ' Example: a Gray kind "101" switchboard with neither flag
                                    ' shows PILC_LIGHTING3. A White one shows the unsuffixed
                                    ' PILC_LIGHTING.
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.PILC_LIGHTING1
                                        element.SelectedImageIndex = Bmp.PILC_LIGHTING1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.PILC_LIGHTING2
                                        element.SelectedImageIndex = Bmp.PILC_LIGHTING2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.PILC_LIGHTING3
                                        element.SelectedImageIndex = Bmp.PILC_LIGHTING3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.PILC_LIGHTING
                                        element.SelectedImageIndex = Bmp.PILC_LIGHTING
                                    End If
                                End If
                            ElseIf element.kind = "102" Then
                                ' Inverter and DC-to-DC icons have no phase variants, so colour is
                                ' ignored for them. They are tested before _TransformerDC, so a
                                ' node with several of these flags shows the inverter icon first,
                                ' then DC-to-DC.
                                If CType(element, db)._TransformerInverter Then
                                    ' No colour is tested, so this icon is set even when the
                                    ' colour is outside the four handled. The phase tables, by
                                    ' contrast, keep the old icon in that case.
                                    element.ImageIndex = Bmp.Transformer_inverter
                                    element.SelectedImageIndex = Bmp.Transformer_inverter
                                ElseIf CType(element, db).IsRectifierDCtoDC Then
                                    element.ImageIndex = Bmp.Transformer_DC_DC
                                    element.SelectedImageIndex = Bmp.Transformer_DC_DC
                                ElseIf CType(element, db)._TransformerDC Then
                                    ' Reached only when _TransformerInverter and IsRectifierDCtoDC
                                    ' are both false. The TransformerDC set then follows colour
                                    ' like the other tables, with White picking the unsuffixed
                                    ' TransformerDC.
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.TransformerDC1
                                        element.SelectedImageIndex = Bmp.TransformerDC1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.TransformerDC2
                                        element.SelectedImageIndex = Bmp.TransformerDC2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.TransformerDC3
                                        element.SelectedImageIndex = Bmp.TransformerDC3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.TransformerDC
                                        element.SelectedImageIndex = Bmp.TransformerDC
                                    End If
                                Else
                                    ' The plain transformer set is the fallback for kind "102"
                                    ' when none of the three transformer flags is set.
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.Transformer1
                                        element.SelectedImageIndex = Bmp.Transformer1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.Transformer2
                                        element.SelectedImageIndex = Bmp.Transformer2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.Transformer3
                                        element.SelectedImageIndex = Bmp.Transformer3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.Transformer
                                        element.SelectedImageIndex = Bmp.Transformer
                                    End If
                                End If

                            ElseIf element.kind = "103" Then
                                ' Kind "103" has no flag checks, so colour alone decides. White
                                ' maps to PhPhTr1_2_3 rather than to an unsuffixed name.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.PhPhTr1
                                    element.SelectedImageIndex = Bmp.PhPhTr1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.PhPhTr2
                                    element.SelectedImageIndex = Bmp.PhPhTr2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.PhPhTr3
                                    element.SelectedImageIndex = Bmp.PhPhTr3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.PhPhTr1_2_3
                                    element.SelectedImageIndex = Bmp.PhPhTr1_2_3
                                End If
                            ElseIf element.kind = "104" Then
                                ' Kind "104" likewise depends on colour only, with no flag checks
                                ' before it.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.BUS_BAR1
                                    element.SelectedImageIndex = Bmp.BUS_BAR1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.BUS_BAR2
                                    element.SelectedImageIndex = Bmp.BUS_BAR2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.BUS_BAR3
                                    element.SelectedImageIndex = Bmp.BUS_BAR3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.BUS_BAR
                                    element.SelectedImageIndex = Bmp.BUS_BAR
                                End If
                            Else
                                ' Reached for any kind other than "100" to "104", including an
                                ' unknown code. Trunking section is tested before trunking system,
                                ' and a switchboard with neither flag gets the plain switchboard
                                ' icons.
                                If CType(element, db).BusBarTrunkingSection Then
                                    ' Example: a switchboard whose kind is not one of the five
                                    ' codes, has BusBarTrunkingSection set and is Sienna shows
                                    ' BUS_TRUNKING_SECTION1.
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.BUS_TRUNKING_SECTION1
                                        element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.BUS_TRUNKING_SECTION2
                                        element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.BUS_TRUNKING_SECTION3
                                        element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.BUS_TRUNKING_SECTION
                                        element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION
                                    End If
                                ElseIf CType(element, db).BusBarTrunkingSystem Then
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM1
                                        element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM2
                                        element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM3
                                        element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM
                                        element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM
                                    End If
                                Else
                                    ' This is the last fallback for switchboards under a
                                    ' switchboard parent: no kind or trunking flag matched. White
                                    ' shows Switchboard_L1L2L3.
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.Switchboard_L1
                                        element.SelectedImageIndex = Bmp.Switchboard_L1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.Switchboard_L2
                                        element.SelectedImageIndex = Bmp.Switchboard_L2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.Switchboard_L3
                                        element.SelectedImageIndex = Bmp.Switchboard_L3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.Switchboard_L1L2L3
                                        element.SelectedImageIndex = Bmp.Switchboard_L1L2L3
                                    End If
                                End If
                            End If
                        Else
                            ' A non-switchboard board under a switchboard recomputes its colour
                            ' here, overriding what the block above assigned. A LineA board takes
                            ' its colour from phaseForSwitchBoard. If that text is not "L1", "L2"
                            ' or "L3", the colour set above stays. Any other type becomes White.
                            Dim db As db = element
                            ' The conversion to db succeeds only if this node is a db instance. db
                            ' and element then refer to the same node, so the colour written
                            ' through db is what the icon tests below read through element.
                            If db.type = db.EnumType.LineA Then
                                If db.phaseForSwitchBoard = "L1" Then
                                    ' Example: under a split-phase switchboard, the block above
                                    ' may force Sienna. A LineA board whose phaseForSwitchBoard is
                                    ' "L3" is then turned back to Gray here.
                                    db.Color = Color.Sienna
                                ElseIf db.phaseForSwitchBoard = "L2" Then
                                    db.Color = Color.Black
                                ElseIf db.phaseForSwitchBoard = "L3" Then
                                    db.Color = Color.Gray
                                End If
                            Else
                                ' Every non-LineA board, for instance a LineB board, becomes White
                                ' whatever the parent's colour. It therefore gets the Spare0,
                                ' Mainswitch or LineB icon below.
                                db.Color = Color.White
                            End If
                            ' Spare is tested before isSplitDB here, the reverse of the order used
                            ' under a non-switchboard parent.
                            If db.isSpare Then
                                ' A spare board that is also a split board still shows the spare
                                ' icon, because this test runs first in this branch.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Spare1
                                    element.SelectedImageIndex = Bmp.Spare1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Spare2
                                    element.SelectedImageIndex = Bmp.Spare2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Spare3
                                    element.SelectedImageIndex = Bmp.Spare3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.Spare0
                                    element.SelectedImageIndex = Bmp.Spare0
                                End If
                            ElseIf db.isSplitDB Then
                                ' Split boards use the MainSwitch set, and White selects the
                                ' unsuffixed Mainswitch.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.MainSwitch_L1
                                    element.SelectedImageIndex = Bmp.MainSwitch_L1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.MainSwitch_L2
                                    element.SelectedImageIndex = Bmp.MainSwitch_L2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.MainSwitch_L3
                                    element.SelectedImageIndex = Bmp.MainSwitch_L3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.Mainswitch
                                    element.SelectedImageIndex = Bmp.Mainswitch
                                End If
                            Else
                                ' Plain boards use the bare L1, L2 and L3 icons, and White shows
                                ' the LineB icon.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.L1
                                    element.SelectedImageIndex = Bmp.L1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.L2
                                    element.SelectedImageIndex = Bmp.L2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.L3
                                    element.SelectedImageIndex = Bmp.L3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.LineB
                                    element.SelectedImageIndex = Bmp.LineB
                                End If
                            End If
                        End If
                    End If
                ElseIf element.TreeNodeType = EnumTreeNodeType.FC OrElse (element.TreeNodeType = EnumTreeNodeType.Spare AndAlso CType(element, spare).IsPhPh_EmptyWay) Then
                    ' Final circuits, and spare ways flagged IsPhPh_EmptyWay, under a switchboard.
                    ' Unlike the non-switchboard branch, IsPhPh here does not depend on the
                    ' parent's type, and a spare way does not need a final circuit before it.
                    If element.type = EnumType.LineA Then
                        ' Only LineA circuits reach this test. Phase-to-phase icons here depend on
                        ' PhPh, so the colour assigned above does not affect the icon of a
                        ' phase-to-phase circuit.
                        If element.IsPhPh Then

                            ' Lighting points get their own phase-to-phase set. A PhPh outside 1
                            ' to 3 leaves the icon unchanged.
                            If element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.LightingPoint Then
                                ' Under a switchboard parent, a spare way reads its own
                                ' TypeElement here and in the tables below. It does not read the
                                ' preceding circuit's type, as the non-switchboard branch does.
                                If element.PhPh = 1 Then
                                    element.ImageIndex = Bmp.PhPhLighting1
                                    element.SelectedImageIndex = Bmp.PhPhLighting1
                                ElseIf element.PhPh = 2 Then
                                    element.ImageIndex = Bmp.PhPhLighting2
                                    element.SelectedImageIndex = Bmp.PhPhLighting2
                                ElseIf element.PhPh = 3 Then
                                    element.ImageIndex = Bmp.PhPhLighting3
                                    element.SelectedImageIndex = Bmp.PhPhLighting3
                                End If
                            Else
                                ' Non-lighting phase-to-phase circuits use PhPh1 to PhPh3, the
                                ' same icons the non-LineA table gives to DP circuits.
                                If element.PhPh = 1 Then
                                    element.ImageIndex = Bmp.PhPh1
                                    element.SelectedImageIndex = Bmp.PhPh1
                                ElseIf element.PhPh = 2 Then
                                    element.ImageIndex = Bmp.PhPh2
                                    element.SelectedImageIndex = Bmp.PhPh2
                                ElseIf element.PhPh = 3 Then
                                    element.ImageIndex = Bmp.PhPh3
                                    element.SelectedImageIndex = Bmp.PhPh3
                                End If
                            End If
                        Else
                            ' Single-phase circuits pick their icon from colour, and the first
                            ' matching test wins. Lighting with gear losses is tested before plain
                            ' lighting, and the element's SPD flag before the type's IsSpare. Only
                            ' the SPD table has a White case, so a White LineA circuit of any
                            ' other category keeps whatever icon it had.
                            If element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.LightingPoint AndAlso element.TypeElement.LightingWithGearLosses Then
                                ' Example: a Black lighting point with gear losses shows LIGHT2.
                                ' The same point without gear losses reaches the next test and
                                ' shows light_switch2.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.LIGHT1
                                    element.SelectedImageIndex = Bmp.LIGHT1

                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.LIGHT2
                                    element.SelectedImageIndex = Bmp.LIGHT2

                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.LIGHT3
                                    element.SelectedImageIndex = Bmp.LIGHT3
                                End If
                            ElseIf element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.LightingPoint Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.light_switch1
                                    element.SelectedImageIndex = Bmp.light_switch1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.light_switch2
                                    element.SelectedImageIndex = Bmp.light_switch2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.light_switch3
                                    element.SelectedImageIndex = Bmp.light_switch3
                                End If
                            ElseIf element.SPD Then
                                ' The SPD flag is read from the node itself, while every other
                                ' test in this chain reads TypeElement.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L1
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L2
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L3
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L1L2L3
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L1L2L3
                                End If
                            ElseIf element.TypeElement.IsSpare Then
                                ' Spare types on a LineA circuit use Spare1 to Spare3. Spare0 is
                                ' never chosen in this chain.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Spare1
                                    element.SelectedImageIndex = Bmp.Spare1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Spare2
                                    element.SelectedImageIndex = Bmp.Spare2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Spare3
                                    element.SelectedImageIndex = Bmp.Spare3
                                End If
                            ElseIf element.TypeElement.IsPFC Then
                                ' PFC types are tested after spare types, so a type flagged as
                                ' both shows the spare icon.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.PFC1
                                    element.SelectedImageIndex = Bmp.PFC1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.PFC2
                                    element.SelectedImageIndex = Bmp.PFC2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.PFC3
                                    element.SelectedImageIndex = Bmp.PFC3
                                End If
                            ElseIf element.TypeElement.IsPVPanel Then
                                ' PV panels come before socket outlets, motors and cooking
                                ' appliances, so a PV type in any of those categories shows the
                                ' panel icons.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.PHOTOVOLTAIC_PANEL1
                                    element.SelectedImageIndex = Bmp.PHOTOVOLTAIC_PANEL1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.PHOTOVOLTAIC_PANEL2
                                    element.SelectedImageIndex = Bmp.PHOTOVOLTAIC_PANEL2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.PHOTOVOLTAIC_PANEL3
                                    element.SelectedImageIndex = Bmp.PHOTOVOLTAIC_PANEL3
                                End If
                            ElseIf element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                                ' Example: a Gray socket-outlet circuit with no earlier flag set
                                ' shows Power3.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Power1
                                    element.SelectedImageIndex = Bmp.Power1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Power2
                                    element.SelectedImageIndex = Bmp.Power2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Power3
                                    element.SelectedImageIndex = Bmp.Power3
                                End If
                            ElseIf element.TypeElement.IsMotor Then
                                ' Motors rank below socket outlets here but above them in the
                                ' non-LineA table. A motor type in the socket-outlet category
                                ' therefore shows Power icons when LineA and the Motor icon
                                ' otherwise.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Motor1
                                    element.SelectedImageIndex = Bmp.Motor1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Motor2
                                    element.SelectedImageIndex = Bmp.Motor2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Motor3
                                    element.SelectedImageIndex = Bmp.Motor3
                                End If
                            ElseIf element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.CookingAppliance OrElse element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket Then
                                ' Both cooking categories share the fixed-appliance icons.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.FIXED_APPLIANCES1
                                    element.SelectedImageIndex = Bmp.FIXED_APPLIANCES1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.FIXED_APPLIANCES2
                                    element.SelectedImageIndex = Bmp.FIXED_APPLIANCES2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.FIXED_APPLIANCES3
                                    element.SelectedImageIndex = Bmp.FIXED_APPLIANCES3
                                End If
                            Else
                                ' Any category not matched above shows the same PHOTOVOLTAIC_PANEL
                                ' icons as the IsPVPanel case, so in the tree an unmatched circuit
                                ' and a PV panel look the same.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.PHOTOVOLTAIC_PANEL1
                                    element.SelectedImageIndex = Bmp.PHOTOVOLTAIC_PANEL1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.PHOTOVOLTAIC_PANEL2
                                    element.SelectedImageIndex = Bmp.PHOTOVOLTAIC_PANEL2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.PHOTOVOLTAIC_PANEL3
                                    element.SelectedImageIndex = Bmp.PHOTOVOLTAIC_PANEL3
                                End If
                            End If
                        End If
                    Else
                        ' A non-LineA circuit uses icons with no phase suffix, so its colour plays
                        ' no part. Motor and socket-outlet tests come before the DP tests, so a DP
                        ' motor or DP socket circuit still shows the motor or power icon.
                        If element.TypeElement.IsMotor Then
                            ' Example: a LineB motor circuit shows Motor whatever its colour. The
                            ' same motor on LineA would show Motor1 to Motor3 by phase, unless an
                            ' earlier test in that chain matched.
                            element.ImageIndex = Bmp.Motor
                            element.SelectedImageIndex = Bmp.Motor
                        ElseIf element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                            element.ImageIndex = Bmp.power
                            element.SelectedImageIndex = Bmp.power
                        ElseIf element.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP AndAlso element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.LightingPoint Then
                            ' TwoPhaseType is matched as exact text, with a comma and a space, in
                            ' the forms "L1, L2", "L2, L3" and "L1, L3". Any other spelling or
                            ' order leaves the icon unchanged. DP lighting is tested before plain
                            ' lighting, so it gets the phase-pair lighting icons.
                            If element.TwoPhaseType = "L1, L2" Then
                                ' Example: TwoPhaseType "L2, L3" selects the second icon of the
                                ' set. Note that "L1, L3" maps to the third, not the second.
                                element.ImageIndex = Bmp.PhPhLighting1
                                element.SelectedImageIndex = Bmp.PhPhLighting1
                            ElseIf element.TwoPhaseType = "L2, L3" Then
                                element.ImageIndex = Bmp.PhPhLighting2
                                element.SelectedImageIndex = Bmp.PhPhLighting2
                            ElseIf element.TwoPhaseType = "L1, L3" Then
                                element.ImageIndex = Bmp.PhPhLighting3
                                element.SelectedImageIndex = Bmp.PhPhLighting3
                            End If
                        ElseIf element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.LightingPoint Then
                            ' Reached only by lighting points that are not DP.
                            element.ImageIndex = Bmp.Light_Point
                            element.SelectedImageIndex = Bmp.Light_Point
                        ElseIf element.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP Then
                            ' Non-lighting DP circuits use the PhPh set, with the same
                            ' pair-to-number mapping as the DP lighting case above.
                            If element.TwoPhaseType = "L1, L2" Then
                                element.ImageIndex = Bmp.PhPh1
                                element.SelectedImageIndex = Bmp.PhPh1
                            ElseIf element.TwoPhaseType = "L2, L3" Then
                                element.ImageIndex = Bmp.PhPh2
                                element.SelectedImageIndex = Bmp.PhPh2
                            ElseIf element.TwoPhaseType = "L1, L3" Then
                                element.ImageIndex = Bmp.PhPh3
                                element.SelectedImageIndex = Bmp.PhPh3
                            End If
                        ElseIf element.SPD Then
                            ' The SPD three-phase icon goes to any non-LineA SPD circuit that is
                            ' not a motor, a socket outlet, a lighting point or a DP circuit,
                            ' since those tests come first.
                            element.ImageIndex = Bmp.Switchboard_SPD_L1L2L3
                            element.SelectedImageIndex = Bmp.Switchboard_SPD_L1L2L3
                        ElseIf element.TypeElement.IsSpare Then
                            ' Non-LineA spare types take Spare0, the same icon a White spare board
                            ' gets.
                            element.ImageIndex = Bmp.Spare0
                            element.SelectedImageIndex = Bmp.Spare0
                        ElseIf element.TypeElement.IsPFC Then
                            element.ImageIndex = Bmp.PFC
                            element.SelectedImageIndex = Bmp.PFC
                        Else
                            ' Circuit is the final fallback for every non-LineA type that none of
                            ' the tests above matched.
                            element.ImageIndex = Bmp.Circuit
                            element.SelectedImageIndex = Bmp.Circuit
                        End If
                    End If
                End If
            Else

                ' Under a non-switchboard parent, a LineA child of a split-phase LineA parent
                ' alternates between the two split phases by position. It is Sienna, unless the
                ' sibling just before it is Sienna, in which case it is Black. Example: three such
                ' children refreshed in index order become Sienna, Black, Sienna. The result reads
                ' the previous sibling's colour as it stands now, so siblings must be refreshed in
                ' index order for the pattern to hold.
                If CType(element.Parent, element).type = element.EnumType.LineA AndAlso element.type = element.EnumType.LineA AndAlso CType(element.Parent, element).IsSplitPhase Then
                    ' These colour paths write __color, but the neighbour test reads Color. The
                    ' alternation therefore works only while Color reflects the value last written
                    ' to __color.
                    element.__color = Color.Sienna
                    ' Reading the previous sibling's colour requires that sibling to be an element
                    ' instance. Its node type and line type are not checked, so a Sienna board or
                    ' a Sienna circuit before this node counts the same. The Index > 0 guard keeps
                    ' the first child at Sienna.
                    If element.Index > 0 AndAlso CType(element.Parent.Nodes(element.Index - 1), element).Color = Color.Sienna Then
                        element.__color = Color.Black
                    End If
                ElseIf CType(element.Parent, element).type = element.EnumType.LineA Then
                    ' Any other child of a LineA parent inherits the parent's single phase,
                    ' whatever the child's own type.
                    element.__color = CType(element.Parent, element).Color
                ElseIf CType(element.Parent, db).type = db.EnumType.LineB Then
                    ' Under a LineB parent, only LineA and LineB children are coloured. If neither
                    ' parent test above matches, the colour is left as it was.
                    If element.type = element.EnumType.LineA Then
                        ' Each LineA child under a LineB parent takes the phase after its previous
                        ' sibling's: Sienna, Black, Gray, then back to Sienna. A White
                        ' (three-phase) sibling restarts the cycle at Sienna, and so does the
                        ' first child. Example: children LineA, LineA, LineA, LineB, LineA become
                        ' Sienna, Black, Gray, White, Sienna. If the previous sibling has a colour
                        ' outside these four, this child's colour is left unchanged. Like the
                        ' split-phase case, this reads the neighbour's current colour, so refresh
                        ' order matters.
                        If element.Index > 0 Then
                            ' The previous sibling may be of any line type or node type, because
                            ' only its colour counts. A White LineB board or a Black final circuit
                            ' before this node therefore moves the cycle on in the same way as a
                            ' LineA sibling.
                            If CType(element.Parent.Nodes(element.Index - 1), element).Color = Color.Sienna Then
                                element.__color = Color.Black
                            ElseIf CType(element.Parent.Nodes(element.Index - 1), element).Color = Color.Black Then
                                element.__color = Color.Gray
                            ElseIf CType(element.Parent.Nodes(element.Index - 1), element).Color = Color.Gray Then
                                element.__color = Color.Sienna
                            ElseIf CType(element.Parent.Nodes(element.Index - 1), element).Color = Color.White Then
                                element.__color = Color.Sienna
                            End If
                        Else
                            element.__color = Color.Sienna
                        End If
                    ElseIf element.type = EnumType.LineB Then
                        ' A LineB child under a LineB parent is White, which the text step below
                        ' records as "L1L2L3".
                        element.__color = Color.White
                    End If
                End If
                ' Keeps phaseForSwitchBoard in step with the colour just chosen. Here White maps
                ' to "L1L2L3", which the switchboard-parent branch does not do for inherited
                ' colours. A colour outside the four leaves the text unchanged.
                If element.Color = Color.Sienna Then
                    ' Example: a child given Black by the LineB cycle gets "L2". A child of a Gray
                    ' LineA parent gets "L3".
                    element.phaseForSwitchBoard = "L1"
                ElseIf element.Color = Color.Black Then
                    element.phaseForSwitchBoard = "L2"
                ElseIf element.Color = Color.Gray Then
                    element.phaseForSwitchBoard = "L3"
                ElseIf element.Color = Color.White Then
                    element.phaseForSwitchBoard = "L1L2L3"
                End If

                ' The colour and phase text are final at this point. Unlike the switchboard-parent
                ' branch, no board colour is recomputed before its icon is chosen.
                If element.TreeNodeType = EnumTreeNodeType.DB Then
                    ' Here the parent is a DB but not a switchboard, so the condition reduces to
                    ' IsPhPh on a child of a LineA board. A phase-to-phase board under a LineB
                    ' board falls through to the colour-based icons.
                    If element.IsPhPh AndAlso element.Parent.TreeNodeType = EnumTreeNodeType.DB AndAlso
                            (CType(element.Parent, db).isSwitchboard OrElse CType(element.Parent, db).type = EnumType.LineA) Then
                        If CType(element, db).IsTransformer AndAlso Not CType(element, db)._TransformerDC Then
                            If element.PhPh = 1 Then
                                element.ImageIndex = Bmp.PhPhTransformer1
                                element.SelectedImageIndex = Bmp.PhPhTransformer1
                            ElseIf element.PhPh = 2 Then
                                element.ImageIndex = Bmp.PhPhTransformer2
                                element.SelectedImageIndex = Bmp.PhPhTransformer2
                            ElseIf element.PhPh = 3 Then
                                element.ImageIndex = Bmp.PhPhTransformer3
                                element.SelectedImageIndex = Bmp.PhPhTransformer3
                            End If

                        Else
                            If element.PhPh = 1 Then
                                element.ImageIndex = Bmp.PhPhDB1
                                element.SelectedImageIndex = Bmp.PhPhDB1
                            ElseIf element.PhPh = 2 Then
                                element.ImageIndex = Bmp.PhPhDB2
                                element.SelectedImageIndex = Bmp.PhPhDB2
                            ElseIf element.PhPh = 3 Then
                                element.ImageIndex = Bmp.PhPhDB3
                                element.SelectedImageIndex = Bmp.PhPhDB3
                            End If
                        End If
                    Else
                        ' For a switchboard child here, only kind and the trunking flags decide.
                        ' SPD and spare flags are not consulted, unlike under a switchboard
                        ' parent, where they come first.
                        If CType(element, db).isSwitchboard Then
                            ' Example: a Sienna kind "100" switchboard with UnknownNet set and
                            ' StreetLight off shows Streetlighting_Unknown_phase1.
                            If CType(element, db).kind = "100" Then
                                If CType(element, db).StreetLight Then
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.StreetLight1
                                        element.SelectedImageIndex = Bmp.StreetLight1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.StreetLight2
                                        element.SelectedImageIndex = Bmp.StreetLight2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.StreetLight3
                                        element.SelectedImageIndex = Bmp.StreetLight3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.StreetLight
                                        element.SelectedImageIndex = Bmp.StreetLight
                                    End If
                                ElseIf CType(element, db).UnknownNet Then
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown_phase1
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown_phase2
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown_phase3
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.Streetlighting_Unknown
                                        element.SelectedImageIndex = Bmp.Streetlighting_Unknown
                                    End If
                                Else
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.MST_Lighting1
                                        element.SelectedImageIndex = Bmp.MST_Lighting1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.MST_Lighting2
                                        element.SelectedImageIndex = Bmp.MST_Lighting2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.MST_Lighting3
                                        element.SelectedImageIndex = Bmp.MST_Lighting3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.MST_Lighting
                                        element.SelectedImageIndex = Bmp.MST_Lighting
                                    End If
                                End If
                            ElseIf CType(element, db).kind = "101" Then
                                ' Unlike the switchboard-parent branch, kind "101" here shows the
                                ' PILC lighting icons without checking StreetLight or UnknownNet.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.PILC_LIGHTING1
                                    element.SelectedImageIndex = Bmp.PILC_LIGHTING1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.PILC_LIGHTING2
                                    element.SelectedImageIndex = Bmp.PILC_LIGHTING2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.PILC_LIGHTING3
                                    element.SelectedImageIndex = Bmp.PILC_LIGHTING3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.PILC_LIGHTING
                                    element.SelectedImageIndex = Bmp.PILC_LIGHTING
                                End If
                            ElseIf CType(element, db).kind = "102" Then
                                ' Inverter and DC-to-DC icons here ignore colour, as under a
                                ' switchboard parent, and the inverter flag is tested first.
                                If CType(element, db)._TransformerInverter Then
                                    element.ImageIndex = Bmp.Transformer_inverter
                                    element.SelectedImageIndex = Bmp.Transformer_inverter
                                ElseIf CType(element, db).IsRectifierDCtoDC Then
                                    element.ImageIndex = Bmp.Transformer_DC_DC
                                    element.SelectedImageIndex = Bmp.Transformer_DC_DC
                                ElseIf CType(element, db)._TransformerDC Then
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.TransformerDC1
                                        element.SelectedImageIndex = Bmp.TransformerDC1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.TransformerDC2
                                        element.SelectedImageIndex = Bmp.TransformerDC2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.TransformerDC3
                                        element.SelectedImageIndex = Bmp.TransformerDC3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.TransformerDC
                                        element.SelectedImageIndex = Bmp.TransformerDC
                                    End If
                                Else
                                    If element.Color = Color.Sienna Then
                                        element.ImageIndex = Bmp.Transformer1
                                        element.SelectedImageIndex = Bmp.Transformer1
                                    ElseIf element.Color = Color.Black Then
                                        element.ImageIndex = Bmp.Transformer2
                                        element.SelectedImageIndex = Bmp.Transformer2
                                    ElseIf element.Color = Color.Gray Then
                                        element.ImageIndex = Bmp.Transformer3
                                        element.SelectedImageIndex = Bmp.Transformer3
                                    ElseIf element.Color = Color.White Then
                                        element.ImageIndex = Bmp.Transformer
                                        element.SelectedImageIndex = Bmp.Transformer
                                    End If
                                End If

                            ElseIf CType(element, db).kind = "103" Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.PhPhTr1
                                    element.SelectedImageIndex = Bmp.PhPhTr1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.PhPhTr2
                                    element.SelectedImageIndex = Bmp.PhPhTr2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.PhPhTr3
                                    element.SelectedImageIndex = Bmp.PhPhTr3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.PhPhTr1_2_3
                                    element.SelectedImageIndex = Bmp.PhPhTr1_2_3
                                End If
                            ElseIf CType(element, db).kind = "104" Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.BUS_BAR1
                                    element.SelectedImageIndex = Bmp.BUS_BAR1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.BUS_BAR2
                                    element.SelectedImageIndex = Bmp.BUS_BAR2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.BUS_BAR3
                                    element.SelectedImageIndex = Bmp.BUS_BAR3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.BUS_BAR
                                    element.SelectedImageIndex = Bmp.BUS_BAR
                                End If
                            ElseIf CType(element, db).BusBarTrunkingSection Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SECTION1
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SECTION2
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SECTION3
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SECTION
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION
                                End If
                            ElseIf CType(element, db).BusBarTrunkingSystem Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM1
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM2
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM3
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM
                                End If
                            Else
                                ' A switchboard here with SPD or isSpare set still lands in this
                                ' plain set when no kind or trunking flag matches.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Switchboard_L1
                                    element.SelectedImageIndex = Bmp.Switchboard_L1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Switchboard_L2
                                    element.SelectedImageIndex = Bmp.Switchboard_L2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Switchboard_L3
                                    element.SelectedImageIndex = Bmp.Switchboard_L3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.Switchboard_L1L2L3
                                    element.SelectedImageIndex = Bmp.Switchboard_L1L2L3
                                End If
                            End If

                        ElseIf CType(element, db).isSplitDB Then

                            ' Among non-switchboard boards, the first matching flag wins:
                            ' isSplitDB, then SPD, then isSpare. A board with none of these gets
                            ' the plain phase icons, with White showing the LineB icon.
                            If element.Color = Color.Sienna Then
                                ' Example: a Gray split board shows MainSwitch_L3 even if it is
                                ' also SPD or spare, because isSplitDB is tested first here.
                                element.ImageIndex = Bmp.MainSwitch_L1
                                element.SelectedImageIndex = Bmp.MainSwitch_L1
                            ElseIf element.Color = Color.Black Then
                                element.ImageIndex = Bmp.MainSwitch_L2
                                element.SelectedImageIndex = Bmp.MainSwitch_L2
                            ElseIf element.Color = Color.Gray Then
                                element.ImageIndex = Bmp.MainSwitch_L3
                                element.SelectedImageIndex = Bmp.MainSwitch_L3
                            ElseIf element.Color = Color.White Then
                                element.ImageIndex = Bmp.Mainswitch
                                element.SelectedImageIndex = Bmp.Mainswitch
                            End If
                        ElseIf CType(element, db).SPD Then
                            ' SPD boards here get the same Switchboard_SPD set as SPD switchboards
                            ' under a switchboard parent, including the L1L2L3 icon for White.
                            If element.Color = Color.Sienna Then
                                element.ImageIndex = Bmp.Switchboard_SPD_L1
                                element.SelectedImageIndex = Bmp.Switchboard_SPD_L1
                            ElseIf element.Color = Color.Black Then
                                element.ImageIndex = Bmp.Switchboard_SPD_L2
                                element.SelectedImageIndex = Bmp.Switchboard_SPD_L2
                            ElseIf element.Color = Color.Gray Then
                                element.ImageIndex = Bmp.Switchboard_SPD_L3
                                element.SelectedImageIndex = Bmp.Switchboard_SPD_L3
                            ElseIf element.Color = Color.White Then
                                element.ImageIndex = Bmp.Switchboard_SPD_L1L2L3
                                element.SelectedImageIndex = Bmp.Switchboard_SPD_L1L2L3
                            End If
                        ElseIf CType(element, db).isSpare Then
                            If element.Color = Color.Sienna Then
                                element.ImageIndex = Bmp.Spare1
                                element.SelectedImageIndex = Bmp.Spare1
                            ElseIf element.Color = Color.Black Then
                                element.ImageIndex = Bmp.Spare2
                                element.SelectedImageIndex = Bmp.Spare2
                            ElseIf element.Color = Color.Gray Then
                                element.ImageIndex = Bmp.Spare3
                                element.SelectedImageIndex = Bmp.Spare3
                            ElseIf element.Color = Color.White Then
                                element.ImageIndex = Bmp.Spare0
                                element.SelectedImageIndex = Bmp.Spare0
                            End If
                        Else
                            ' A LineB board under a LineB parent is White and shows the LineB
                            ' icon. Under a LineA parent it inherits a single phase and shows L1,
                            ' L2 or L3 instead.
                            If element.Color = Color.Sienna Then
                                element.ImageIndex = Bmp.L1
                                element.SelectedImageIndex = Bmp.L1
                            ElseIf element.Color = Color.Black Then
                                element.ImageIndex = Bmp.L2
                                element.SelectedImageIndex = Bmp.L2
                            ElseIf element.Color = Color.Gray Then
                                element.ImageIndex = Bmp.L3
                                element.SelectedImageIndex = Bmp.L3
                            ElseIf element.Color = Color.White Then
                                element.ImageIndex = Bmp.LineB
                                element.SelectedImageIndex = Bmp.LineB
                            End If
                        End If
                    End If
                ElseIf element.TreeNodeType = EnumTreeNodeType.FC OrElse (element.TreeNodeType = EnumTreeNodeType.Spare AndAlso CType(element, spare).IsPhPh_EmptyWay AndAlso element.Parent.Nodes(element.Index - 1).TreeNodeType = EnumTreeNodeType.FC) Then

                    ' An empty phase-to-phase spare way is treated as a final circuit only when
                    ' the node before it is a final circuit. All other spare nodes go to
                    ' RefreshNodeSpare at the end of this chain.
                    If element.type = EnumType.LineA Then
                        ' [type] is bracketed because Type is a keyword. For a spare way it is
                        ' taken from the preceding final circuit, so the empty way shows the same
                        ' load icon as the circuit it follows. Only the colour-based tables below
                        ' read [type]; the phase-to-phase test and the non-LineA branch read
                        ' element.TypeElement directly.
                        Dim [type] As FinalCircuitType = element.TypeElement
                        ' [type] starts as this node's own TypeElement and is replaced only for
                        ' spare ways.
                        If element.TreeNodeType = EnumTreeNodeType.Spare Then
                            ' The condition above already required the node at Index - 1 to be a
                            ' final circuit for a spare way, so on this path the copied type
                            ' always comes from a circuit node.
                            [type] = CType(element.Parent.Nodes(element.Index - 1), element).TypeElement
                        End If

                        ' Phase-to-phase icons are used only when the parent board is LineA. Under
                        ' a LineB parent, an IsPhPh circuit gets a single-phase icon chosen from
                        ' its colour instead.
                        If CType(element.Parent, db).type = db.EnumType.LineA AndAlso element.IsPhPh Then
                            ' Example: a LineA circuit with IsPhPh and PhPh = 2 under a LineB
                            ' board skips this block. If its cycled colour is Black and it is a
                            ' socket-outlet circuit with no earlier flag, it shows Power2.
                            If element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.LightingPoint Then
                                If element.PhPh = 1 Then
                                    element.ImageIndex = Bmp.PhPhLighting1
                                    element.SelectedImageIndex = Bmp.PhPhLighting1
                                ElseIf element.PhPh = 2 Then
                                    element.ImageIndex = Bmp.PhPhLighting2
                                    element.SelectedImageIndex = Bmp.PhPhLighting2
                                ElseIf element.PhPh = 3 Then
                                    element.ImageIndex = Bmp.PhPhLighting3
                                    element.SelectedImageIndex = Bmp.PhPhLighting3
                                End If
                            Else
                                If element.PhPh = 1 Then
                                    element.ImageIndex = Bmp.PhPh1
                                    element.SelectedImageIndex = Bmp.PhPh1
                                ElseIf element.PhPh = 2 Then
                                    element.ImageIndex = Bmp.PhPh2
                                    element.SelectedImageIndex = Bmp.PhPh2
                                ElseIf element.PhPh = 3 Then
                                    element.ImageIndex = Bmp.PhPh3
                                    element.SelectedImageIndex = Bmp.PhPh3
                                End If
                            End If

                        Else
                            ' Same precedence as under a switchboard parent, but driven by [type].
                            ' There is no White case outside SPD, so a White circuit keeps its
                            ' previous icon.
                            If [type].DiversityCategory = FinalCircuitType.EnumDiversityCategories.LightingPoint AndAlso [type].LightingWithGearLosses Then
                                ' The icon suffix still comes from this node's own colour. A spare
                                ' way therefore copies the circuit's icon family but not
                                ' necessarily its phase.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.LIGHT1
                                    element.SelectedImageIndex = Bmp.LIGHT1

                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.LIGHT2
                                    element.SelectedImageIndex = Bmp.LIGHT2

                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.LIGHT3
                                    element.SelectedImageIndex = Bmp.LIGHT3
                                End If
                            ElseIf [type].DiversityCategory = FinalCircuitType.EnumDiversityCategories.LightingPoint Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.light_switch1
                                    element.SelectedImageIndex = Bmp.light_switch1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.light_switch2
                                    element.SelectedImageIndex = Bmp.light_switch2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.light_switch3
                                    element.SelectedImageIndex = Bmp.light_switch3
                                End If

                            ElseIf element.SPD Then
                                ' SPD is read from the node itself, not from [type], so a spare
                                ' way does not take on the SPD icon because the preceding circuit
                                ' is SPD.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L1
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L2
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L3
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.Switchboard_SPD_L1L2L3
                                    element.SelectedImageIndex = Bmp.Switchboard_SPD_L1L2L3
                                End If

                            ElseIf [type].IsSpare Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Spare1
                                    element.SelectedImageIndex = Bmp.Spare1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Spare2
                                    element.SelectedImageIndex = Bmp.Spare2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Spare3
                                    element.SelectedImageIndex = Bmp.Spare3
                                End If
                            ElseIf [type].IsPFC Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.PFC1
                                    element.SelectedImageIndex = Bmp.PFC1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.PFC2
                                    element.SelectedImageIndex = Bmp.PFC2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.PFC3
                                    element.SelectedImageIndex = Bmp.PFC3
                                End If
                            ElseIf [type].DiversityCategory = FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                                ' Example: a Black spare way that follows a socket-outlet circuit,
                                ' with no earlier flag set, shows Power2.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Power1
                                    element.SelectedImageIndex = Bmp.Power1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Power2
                                    element.SelectedImageIndex = Bmp.Power2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Power3
                                    element.SelectedImageIndex = Bmp.Power3
                                End If
                            ElseIf [type].IsMotor Then
                                ' Motors follow socket outlets here too, so a motor type in the
                                ' socket-outlet category shows Power icons on this LineA path.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Motor1
                                    element.SelectedImageIndex = Bmp.Motor1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Motor2
                                    element.SelectedImageIndex = Bmp.Motor2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Motor3
                                    element.SelectedImageIndex = Bmp.Motor3
                                End If
                            ElseIf [type].DiversityCategory = FinalCircuitType.EnumDiversityCategories.CookingAppliance OrElse [type].DiversityCategory = FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.FIXED_APPLIANCES1
                                    element.SelectedImageIndex = Bmp.FIXED_APPLIANCES1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.FIXED_APPLIANCES2
                                    element.SelectedImageIndex = Bmp.FIXED_APPLIANCES2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.FIXED_APPLIANCES3
                                    element.SelectedImageIndex = Bmp.FIXED_APPLIANCES3
                                End If

                            Else
                                ' As under a switchboard parent, categories that match nothing
                                ' above share the PV panel icons.
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.PHOTOVOLTAIC_PANEL1
                                    element.SelectedImageIndex = Bmp.PHOTOVOLTAIC_PANEL1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.PHOTOVOLTAIC_PANEL2
                                    element.SelectedImageIndex = Bmp.PHOTOVOLTAIC_PANEL2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.PHOTOVOLTAIC_PANEL3
                                    element.SelectedImageIndex = Bmp.PHOTOVOLTAIC_PANEL3
                                End If
                            End If
                        End If
                    Else
                        ' Colour-independent icons for non-LineA circuits, in the same precedence
                        ' as under a switchboard parent.
                        If element.TypeElement.IsMotor Then
                            element.ImageIndex = Bmp.Motor
                            element.SelectedImageIndex = Bmp.Motor
                        ElseIf element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                            element.ImageIndex = Bmp.power
                            element.SelectedImageIndex = Bmp.power

                        ElseIf element.TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.LightingPoint AndAlso element.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP Then

                            ' Same pair mapping as elsewhere: "L1, L2" is 1, "L2, L3" is 2 and
                            ' "L1, L3" is 3.
                            If element.TwoPhaseType = "L1, L2" Then
                                element.ImageIndex = Bmp.PhPhLighting1
                                element.SelectedImageIndex = Bmp.PhPhLighting1
                            ElseIf element.TwoPhaseType = "L2, L3" Then
                                element.ImageIndex = Bmp.PhPhLighting2
                                element.SelectedImageIndex = Bmp.PhPhLighting2
                            ElseIf element.TwoPhaseType = "L1, L3" Then
                                element.ImageIndex = Bmp.PhPhLighting3
                                element.SelectedImageIndex = Bmp.PhPhLighting3
                            End If

                        ElseIf element.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP Then
                            If element.TwoPhaseType = "L1, L2" Then
                                element.ImageIndex = Bmp.PhPh1
                                element.SelectedImageIndex = Bmp.PhPh1
                            ElseIf element.TwoPhaseType = "L2, L3" Then
                                element.ImageIndex = Bmp.PhPh2
                                element.SelectedImageIndex = Bmp.PhPh2
                            ElseIf element.TwoPhaseType = "L1, L3" Then
                                element.ImageIndex = Bmp.PhPh3
                                element.SelectedImageIndex = Bmp.PhPh3
                            End If
                        ElseIf element.SPD Then
                            element.ImageIndex = Bmp.Switchboard_SPD_L1L2L3
                            element.SelectedImageIndex = Bmp.Switchboard_SPD_L1L2L3
                        ElseIf element.TypeElement.IsSpare Then
                            element.ImageIndex = Bmp.Spare0
                            element.SelectedImageIndex = Bmp.Spare0
                        ElseIf element.TypeElement.IsPFC Then
                            element.ImageIndex = Bmp.PFC
                            element.SelectedImageIndex = Bmp.PFC
                        Else
                            element.ImageIndex = Bmp.Circuit
                            element.SelectedImageIndex = Bmp.Circuit
                        End If
                    End If

                ElseIf element.TreeNodeType = EnumTreeNodeType.Spare Then
                    ' Spare nodes that did not qualify above refresh through their own routine.
                    ' Any other node type under a non-switchboard board gets a colour here but no
                    ' icon change.
                    CType(element, spare).RefreshNodeSpare()
                End If
            End If
        ElseIf element.Parent.TreeNodeType = EnumTreeNodeType.Supply Then
            ' Directly under a Supply node, the phase comes from the supply itself, through
            ' getPhaseColor for LineA or as White for LineB. Neighbours play no part. Node types
            ' other than DB under a Supply get no change in this branch.
            If element.TreeNodeType = EnumTreeNodeType.DB Then
                If CType(element, db).isSwitchboard Then
                    ' A switchboard whose type is neither LineA nor LineB gets no colour or icon
                    ' change here, apart from the final split-phase override.
                    If element.type = EnumType.LineA Then
                        ' Unlike under a DB parent, switchboards here are not checked for SPD or
                        ' spare flags. Several tables in this branch (MST lighting, PILC,
                        ' transformer, PhPhTr, trunking and plain switchboard) have no White case.
                        ' For those kinds, a White colour from getPhaseColor leaves the previous
                        ' icon in place.
                        element.Color = CType(element.Parent, supply).getPhaseColor
                        ' phaseForSwitchBoard is not rewritten anywhere in the Supply branch, so
                        ' afterwards the text may disagree with the colour taken from
                        ' getPhaseColor. The parent is cast to supply, so it must be a supply
                        ' instance.
                        If element.kind = "100" Then
                            ' The street-light, unknown-net, DC transformer and bus-bar tables
                            ' here do include White. Those kinds still change icon when
                            ' getPhaseColor returns White.
                            If CType(element, db).StreetLight Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.StreetLight1
                                    element.SelectedImageIndex = Bmp.StreetLight1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.StreetLight2
                                    element.SelectedImageIndex = Bmp.StreetLight2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.StreetLight3
                                    element.SelectedImageIndex = Bmp.StreetLight3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.StreetLight
                                    element.SelectedImageIndex = Bmp.StreetLight
                                End If
                            ElseIf CType(element, db).UnknownNet Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Streetlighting_Unknown_phase1
                                    element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Streetlighting_Unknown_phase2
                                    element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Streetlighting_Unknown_phase3
                                    element.SelectedImageIndex = Bmp.Streetlighting_Unknown_phase3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.Streetlighting_Unknown
                                    element.SelectedImageIndex = Bmp.Streetlighting_Unknown
                                End If
                            Else
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.MST_Lighting1
                                    element.SelectedImageIndex = Bmp.MST_Lighting1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.MST_Lighting2
                                    element.SelectedImageIndex = Bmp.MST_Lighting2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.MST_Lighting3
                                    element.SelectedImageIndex = Bmp.MST_Lighting3
                                End If
                            End If
                        ElseIf element.kind = "101" Then
                            ' As under a non-switchboard parent, kind "101" ignores StreetLight
                            ' and UnknownNet here.
                            If element.Color = Color.Sienna Then
                                element.ImageIndex = Bmp.PILC_LIGHTING1
                                element.SelectedImageIndex = Bmp.PILC_LIGHTING1
                            ElseIf element.Color = Color.Black Then
                                element.ImageIndex = Bmp.PILC_LIGHTING2
                                element.SelectedImageIndex = Bmp.PILC_LIGHTING2
                            ElseIf element.Color = Color.Gray Then
                                element.ImageIndex = Bmp.PILC_LIGHTING3
                                element.SelectedImageIndex = Bmp.PILC_LIGHTING3
                            End If
                        ElseIf element.kind = "102" Then
                            ' Inverter and DC-to-DC icons are set whatever colour the supply gave,
                            ' even White.
                            If CType(element, db)._TransformerInverter Then
                                element.ImageIndex = Bmp.Transformer_inverter
                                element.SelectedImageIndex = Bmp.Transformer_inverter
                            ElseIf CType(element, db).IsRectifierDCtoDC Then
                                element.ImageIndex = Bmp.Transformer_DC_DC
                                element.SelectedImageIndex = Bmp.Transformer_DC_DC
                            ElseIf CType(element, db)._TransformerDC Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.TransformerDC1
                                    element.SelectedImageIndex = Bmp.TransformerDC1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.TransformerDC2
                                    element.SelectedImageIndex = Bmp.TransformerDC2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.TransformerDC3
                                    element.SelectedImageIndex = Bmp.TransformerDC3
                                ElseIf element.Color = Color.White Then
                                    element.ImageIndex = Bmp.TransformerDC
                                    element.SelectedImageIndex = Bmp.TransformerDC
                                End If
                            Else
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Transformer1
                                    element.SelectedImageIndex = Bmp.Transformer1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Transformer2
                                    element.SelectedImageIndex = Bmp.Transformer2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Transformer3
                                    element.SelectedImageIndex = Bmp.Transformer3
                                End If
                            End If
                        ElseIf element.kind = "103" Then
                            If element.Color = Color.Sienna Then
                                element.ImageIndex = Bmp.PhPhTr1
                                element.SelectedImageIndex = Bmp.PhPhTr1
                            ElseIf element.Color = Color.Black Then
                                element.ImageIndex = Bmp.PhPhTr2
                                element.SelectedImageIndex = Bmp.PhPhTr2
                            ElseIf element.Color = Color.Gray Then
                                element.ImageIndex = Bmp.PhPhTr3
                                element.SelectedImageIndex = Bmp.PhPhTr3
                            End If
                        ElseIf element.kind = "104" Then
                            If element.Color = Color.Sienna Then
                                element.ImageIndex = Bmp.BUS_BAR1
                                element.SelectedImageIndex = Bmp.BUS_BAR1
                            ElseIf element.Color = Color.Black Then
                                element.ImageIndex = Bmp.BUS_BAR2
                                element.SelectedImageIndex = Bmp.BUS_BAR2
                            ElseIf element.Color = Color.Gray Then
                                element.ImageIndex = Bmp.BUS_BAR3
                                element.SelectedImageIndex = Bmp.BUS_BAR3
                            ElseIf element.Color = Color.White Then
                                element.ImageIndex = Bmp.BUS_BAR
                                element.SelectedImageIndex = Bmp.BUS_BAR
                            End If
                        Else
                            If CType(element, db).BusBarTrunkingSection Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SECTION1
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SECTION2
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SECTION3
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION3
                                End If

                            ElseIf CType(element, db).BusBarTrunkingSystem Then
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM1
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM2
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM3
                                    element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM3
                                End If
                            Else
                                If element.Color = Color.Sienna Then
                                    element.ImageIndex = Bmp.Switchboard_L1
                                    element.SelectedImageIndex = Bmp.Switchboard_L1
                                ElseIf element.Color = Color.Black Then
                                    element.ImageIndex = Bmp.Switchboard_L2
                                    element.SelectedImageIndex = Bmp.Switchboard_L2
                                ElseIf element.Color = Color.Gray Then
                                    element.ImageIndex = Bmp.Switchboard_L3
                                    element.SelectedImageIndex = Bmp.Switchboard_L3
                                End If
                            End If
                        End If
                    ElseIf element.type = element.EnumType.LineB Then
                        ' A LineB switchboard is always White, so its unsuffixed three-phase icon
                        ' is picked directly without testing colour. Trunking section is still
                        ' tested before trunking system.
                        element.Color = Color.White
                        ' With the colour fixed to White, each kind maps to exactly one icon. For
                        ' example, kind "104" always gives BUS_BAR, and an unmatched kind with no
                        ' trunking flag gives Switchboard_L1L2L3.
                        If element.kind = "100" Then
                            If CType(element, db).StreetLight Then
                                element.ImageIndex = Bmp.StreetLight
                                element.SelectedImageIndex = Bmp.StreetLight
                            ElseIf CType(element, db).UnknownNet Then
                                element.ImageIndex = Bmp.Streetlighting_Unknown
                                element.SelectedImageIndex = Bmp.Streetlighting_Unknown
                            Else
                                element.ImageIndex = Bmp.MST_Lighting
                                element.SelectedImageIndex = Bmp.MST_Lighting
                            End If

                        ElseIf element.kind = "101" Then
                            element.ImageIndex = Bmp.PILC_LIGHTING
                            element.SelectedImageIndex = Bmp.PILC_LIGHTING
                        ElseIf element.kind = "102" Then
                            If CType(element, db)._TransformerInverter Then
                                element.ImageIndex = Bmp.Transformer_inverter
                                element.SelectedImageIndex = Bmp.Transformer_inverter
                            ElseIf CType(element, db).IsRectifierDCtoDC Then
                                element.ImageIndex = Bmp.Transformer_DC_DC
                                element.SelectedImageIndex = Bmp.Transformer_DC_DC
                            ElseIf CType(element, db)._TransformerDC Then
                                element.ImageIndex = Bmp.TransformerDC
                                element.SelectedImageIndex = Bmp.TransformerDC
                            Else
                                element.ImageIndex = Bmp.Transformer
                                element.SelectedImageIndex = Bmp.Transformer
                            End If

                        ElseIf element.kind = "103" Then
                            element.ImageIndex = Bmp.PhPhTr1_2_3
                            element.SelectedImageIndex = Bmp.PhPhTr1_2_3
                        ElseIf element.kind = "104" Then
                            element.ImageIndex = Bmp.BUS_BAR
                            element.SelectedImageIndex = Bmp.BUS_BAR
                        ElseIf CType(element, db).BusBarTrunkingSection Then
                            element.ImageIndex = Bmp.BUS_TRUNKING_SECTION
                            element.SelectedImageIndex = Bmp.BUS_TRUNKING_SECTION

                        ElseIf CType(element, db).BusBarTrunkingSystem Then
                            element.ImageIndex = Bmp.BUS_TRUNKING_SYSTEM
                            element.SelectedImageIndex = Bmp.BUS_TRUNKING_SYSTEM
                        Else
                            element.ImageIndex = Bmp.Switchboard_L1L2L3
                            element.SelectedImageIndex = Bmp.Switchboard_L1L2L3
                        End If
                    End If

                Else

                    ' The L1 icon set here is a fallback. It stays only if getPhaseColor returns a
                    ' colour outside the four tested below. A board of any other type keeps its
                    ' colour and, unless that colour is one of the four, its icon.
                    If element.type = element.EnumType.LineA Then
                        ' Example: if getPhaseColor returns Gray, the L1 icon set on the next
                        ' lines is replaced by L3 in the table below.
                        element.Color = CType(element.Parent, supply).getPhaseColor
                        element.ImageIndex = Bmp.L1
                        element.SelectedImageIndex = Bmp.L1
                    ElseIf element.type = element.EnumType.LineB Then
                        ' LineB boards become White and so get the LineB icon. Unlike the
                        ' switchboard case, this path does not look at kind or at the trunking
                        ' flags.
                        element.Color = Color.White
                    End If
                    If element.Color = Color.Sienna Then
                        element.ImageIndex = Bmp.L1
                        element.SelectedImageIndex = Bmp.L1
                    ElseIf element.Color = Color.Black Then
                        element.ImageIndex = Bmp.L2
                        element.SelectedImageIndex = Bmp.L2
                    ElseIf element.Color = Color.Gray Then
                        element.ImageIndex = Bmp.L3
                        element.SelectedImageIndex = Bmp.L3
                    ElseIf element.Color = Color.White Then
                        element.ImageIndex = Bmp.LineB
                        element.SelectedImageIndex = Bmp.LineB
                    End If
                End If
            End If
        End If
        ' Runs after every branch above and overrides their icon. A split-phase three-wire board
        ' fed straight from a Supply always shows PhPhDB1, whatever its colour or kind. Moving
        ' this earlier would let the branches overwrite it. The TypeOf test comes first, so the
        ' cast to db only runs for db nodes.
        If element.Parent.TreeNodeType = EnumTreeNodeType.Supply AndAlso TypeOf element Is db AndAlso CType(element, db).IsSplitPhase3W Then
            ' Example: a LineA switchboard of kind "104" under a Supply, with IsSplitPhase3W set,
            ' first gets a BUS_BAR icon above and then PhPhDB1 here.
            element.ImageIndex = Bmp.PhPhDB1
            element.SelectedImageIndex = Bmp.PhPhDB1
        End If
        ' Clears the flag set at the top, so it is true only while this refresh runs.
        ' _splitPhasePoleIcon is called after the clear, so it always sees fromOpen as False.
        element.fromOpen = False
        ' Runs last, so it starts from the final colour and icon chosen above.
        Call _splitPhasePoleIcon(element)
    End Sub
#Enable Warning CA2020 ' Prevent behavioral change
#End Region


End Class

End Namespace
