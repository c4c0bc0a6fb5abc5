' Builds a two-language, multi-line tooltip for the TreeView1 node under the pointer and shows it
' beside the cursor for 30 seconds. The node's TreeNodeType picks the text builder. Supply nodes
' list voltage, voltage-drop limit and earthing system. Board nodes list voltages, diversity,
' power factor, conductor, protective conductor, protective devices and correction factors. Load
' nodes list the same kind of data for one final circuit. Every path reads shared form state (the
' ToolStripButtonShowTip toggle, TreeMenuOpened, ActiveSupply, the lang setting and
' GlobalData.CoreRegulation), and the tooltip is made inactive first and active again only after a
' Show call.
Imports ElectricalOMCommon

Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the NodeMouseHover event of _TreeView1, so e.Node is the node the pointer rests on;
    ''' the tooltip is positioned by hand from the cursor rather than by the automatic ToolTip
    ''' behaviour.
    ''' </summary>
    Private Sub TreeView1_enter(sender As Object, e As TreeNodeMouseHoverEventArgs) Handles _TreeView1.NodeMouseHover
        Dim showExtraInfo As Boolean = False
        Try
            ' Making the tooltip inactive first means it stays inactive on every path that never
            ' reaches a Show call. That covers the toggle being off, an open menu, a missing or
            ' unsupported node, and an exception absorbed by the Catch.
            ToolTipTree.Active = False

            ' The toolbar toggle is the user switch for these tooltips; when it is unchecked the
            ' handler returns here with the tooltip already inactive.
            If Not (ToolStripButtonShowTip.Checked) Then
                Exit Sub
            End If

            ' Setting an empty text for TreeView1 removes any automatic tooltip tied to the
            ' control, so only the text passed to Show below is displayed.
            ToolTipTree.SetToolTip(TreeView1, "")

            ' e.Node is a WinForms TreeNode, and assigning it to ElectricalOMCommon.Tree.TreeNode
            ' is an implicit narrowing conversion. A node of any other class therefore throws
            ' InvalidCastException, which the Catch at the end absorbs, leaving no tooltip.
            Dim MyTVnode As ElectricalOMCommon.Tree.TreeNode = e.Node

            Dim ToolTipString As String

            ' Nothing is built while the tree's context menu is open or when the hover carries no
            ' node; both cases fall to the final Else, which clears OLD_NODE and keeps the tooltip
            ' inactive.
            If Not TreeMenuOpened AndAlso MyTVnode IsNot Nothing Then

                ToolTipString = ""

                ' For supply nodes the node object is itself the supply, so CType casts it
                ' directly and throws if the node's class is not supply.
                If MyTVnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                    Dim currentsupply As supply
                    currentsupply = CType(MyTVnode, supply)

                    If ActiveSupply Is currentsupply Then
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        Else
                        End If
                    Else
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        Else
                        End If
                    End If

                    Dim TouchVoltageLimit As String = ""
                    If Not currentsupply._TransformerDC Then
                        TouchVoltageLimit = currentsupply.PremisesSettings.TouchVoltageSetting
                    End If
                    Dim AirGround As Integer = currentsupply.AirGround

                    If AirGround = 1 Then
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        Else
                        End If
                    Else
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        Else
                        End If
                    End If

                    ' Pstr holds the voltage part of the text. A DC transformer shows one
                    ' getVolts(...,1) value with "V DC", and type 1 shows that value with "1Ph +
                    ' N". Any other type shows getVolts(...,3) followed by getVolts(...,1); for
                    ' example, results 400 and 230 give "400V , 230V 3Ph + N ".
                    Dim Pstr As String = ""

                    If (currentsupply._TransformerDC) Then
                        Pstr = ElectricalOMCommon.Electrical2OMeditionFunctions.getVolts(currentsupply, 1, False) & "V DC"
                    Else
                        If (currentsupply.type = 1) Then
                            Pstr = ElectricalOMCommon.Electrical2OMeditionFunctions.getVolts(currentsupply, 1, False) & "V 1Ph" & " + N "
                        Else
                            Pstr = ElectricalOMCommon.Electrical2OMeditionFunctions.getVolts(currentsupply, 3, False) & "V , " & ElectricalOMCommon.Electrical2OMeditionFunctions.getVolts(currentsupply, 1, False) & "V 3Ph" & " + N "
                        End If
                    End If
                    ' Only the exact value "_en" selects English, and every other lang value falls
                    ' to the Greek strings. The same test is repeated for each piece of text in
                    ' this handler.
                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        ToolTipTree.ToolTipTitle = ("Supply information")
                        ' getMaxVDLimitString and systima_paroxis_description are read from the
                        ' hovered supply, not from ActiveSupply, so hovering a supply that is not
                        ' the active one still shows that supply's own data.
                        ToolTipString = ("Voltage: " & Pstr & vbCrLf & "Maximum voltage drop: " & currentsupply.getMaxVDLimitString() & vbCrLf & "Earthing system: " & currentsupply.systima_paroxis_description & vbCrLf)
                    Else
                        ToolTipTree.ToolTipTitle = ("Πληροφορίες Παροχής")
                        ToolTipString = ("Τάση παροχής: " & Pstr & vbCrLf & "Μέγιστη πτώση τάσης: " & currentsupply.getMaxVDLimitString() & vbCrLf & "Σύστημα Γείωσης: " & currentsupply.systima_paroxis_description & vbCrLf)
                    End If

                    ' The menu flag is tested again just before Show. The text is placed 30 pixels
                    ' right of and 30 pixels above the cursor, whose screen position is converted
                    ' to TreeView1 client coordinates, and the 30000 ms duration keeps it up for
                    ' 30 seconds. Setting Active afterwards undoes the deactivation done at the
                    ' start.
                    If Not TreeMenuOpened Then
                        ToolTipTree.Show(ToolTipString & vbCrLf,
                              TreeView1,
                              TreeView1.PointToClient(Cursor.Position).X + 30,
                              TreeView1.PointToClient(Cursor.Position).Y - 30,
                              30000)
                        ToolTipTree.Active = True
                    End If


                ElseIf MyTVnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    ' For board nodes, _db, _db1 and every later CType(MyTVnode, db) refer to the
                    ' same hovered board object.
                    Dim _db As db = CType(MyTVnode, db)
                    ' IsTails is read once here and later suppresses the protective conductor
                    ' block for both switchboards and ordinary boards.
                    Dim IsTails As Boolean = CType(MyTVnode, db).IsTails

                    ' supplyDeviceText annotates the protective device heading. When the board has
                    ' no device of its own (useCPD False), it reads " (incomer)" if
                    ' CheckCPDSameasIncomer returns True and " (from supply)" otherwise. With
                    ' useCPD True it stays empty, and AndAlso ensures CheckCPDSameasIncomer is
                    ' only called when useCPD is False.
                    Dim supplyDeviceText As String = ""
                    If Not _db.useCPD AndAlso _db.CheckCPDSameasIncomer() Then
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                            supplyDeviceText = " (incomer)"
                        Else
                            supplyDeviceText = " (άφιξη)"
                        End If
                    ElseIf Not _db.useCPD Then
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                            supplyDeviceText = " (from supply)"
                        Else
                            supplyDeviceText = " (από παροχή)"
                        End If
                    End If


                    Dim stringDiversity As String = ""
                    Dim stringPF As String = ""
                    ' A useDForPreDefineLoad value of 0 or 2 builds per-phase diversity and power
                    ' factor text. Every other value labels the board as having a predefined load
                    ' and lists PF_L1, PF_L2 and PF_L3 directly.
                    If _db.useDForPreDefineLoad = 0 OrElse _db.useDForPreDefineLoad = 2 Then

                        ' Ptemp, Qtemp and Stemp carry PF_L1, PF_L2 and PF_L3 respectively, and
                        ' these are the values printed after the L1, L2 and L3 power factor
                        ' labels.
                        Dim Ptemp As Double = _db.PF_L1
                        Dim Qtemp As Double = _db.PF_L2
                        Dim Stemp As Double = _db.PF_L3

                        If showExtraInfo And _db.HasPFC Then
                            Ptemp = _db.PFCValue
                            Qtemp = _db.PFCValue
                            Stemp = _db.PFCValue
                        End If

                        ' Type 3 boards list all three phases, with diversity taken from DF_L1 to
                        ' DF_L3 and each power factor passed through myRound with 2.
                        If _db.type = 3 Then
                            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then

                                stringDiversity = "Diversity per phase " & "L1" & ":" & _db.DF_L1 & "  " & "L2" & ":" & _db.DF_L2 & "  " & "L3" & ":" & _db.DF_L3
                                stringPF = "Power factor " & "L1" & ":" & Electrical2OMeditionFunctions.myRound(Ptemp, 2) & "  " & "L2" & ":" & Electrical2OMeditionFunctions.myRound(Qtemp, 2) & "  " & "L3" & ":" & Electrical2OMeditionFunctions.myRound(Stemp, 2)
                            Else

                                stringDiversity = "Ετεροχρονισμός Φάσεων " & "L1" & ":" & _db.DF_L1 & "  " & "L2" & ":" & _db.DF_L2 & "  " & "L3" & ":" & _db.DF_L3
                                stringPF = "Συντελεστής Ισχύος " & "L1" & ":" & Electrical2OMeditionFunctions.myRound(Ptemp, 2) & "  " & "L2" & ":" & Electrical2OMeditionFunctions.myRound(Qtemp, 2) & "  " & "L3" & ":" & Electrical2OMeditionFunctions.myRound(Stemp, 2)

                            End If
                        Else
                            ' Other board types report a single phase chosen by the board colour:
                            ' Sienna gives L1, Black gives L2 and Gray gives L3, and df supplies
                            ' the diversity. Any other colour leaves both stringDiversity and
                            ' stringPF empty, so only blank lines appear for them in the body.
                            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                                If _db.Color = Drawing.Color.Sienna Then
                                    stringDiversity = "Diversity per phase " & "L1" & ":" & _db.df
                                    stringPF = "Power factor " & "L1" & ":" & Electrical2OMeditionFunctions.myRound(Ptemp, 2)
                                ElseIf _db.Color = Drawing.Color.Black Then
                                    stringDiversity = "Diversity per phase " & "L2" & ":" & _db.df
                                    stringPF = "Power factor " & "L2" & ":" & Electrical2OMeditionFunctions.myRound(Qtemp, 2)
                                ElseIf _db.Color = Drawing.Color.Gray Then
                                    stringDiversity = "Diversity per phase " & "L3" & ":" & _db.df
                                    stringPF = "Power factor " & "L3" & ":" & Electrical2OMeditionFunctions.myRound(Stemp, 2)
                                End If
                            Else
                                If _db.Color = Drawing.Color.Sienna Then
                                    stringDiversity = "Ετεροχρονισμός Φάσεων " & "L1" & ":" & _db.df
                                    stringPF = "Συντελεστής Ισχύος " & "L1" & ":" & Electrical2OMeditionFunctions.myRound(Ptemp, 2)
                                ElseIf _db.Color = Drawing.Color.Black Then
                                    stringDiversity = "Ετεροχρονισμός Φάσεων " & "L2" & ":" & _db.df
                                    stringPF = "Συντελεστής Ισχύος " & "L2" & ":" & Electrical2OMeditionFunctions.myRound(Qtemp, 2)
                                ElseIf _db.Color = Drawing.Color.Gray Then
                                    stringDiversity = "Ετεροχρονισμός Φάσεων " & "L3" & ":" & _db.df
                                    stringPF = "Συντελεστής Ισχύος " & "L3" & ":" & Electrical2OMeditionFunctions.myRound(Stemp, 2)
                                End If
                            End If
                        End If
                    Else
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                            stringDiversity = "Board with predefined load"
                            stringPF = "Power factor " & "L1" & ":" & Electrical2OMeditionFunctions.myRound(_db.PF_L1, 2) & "  " & "L2" & ":" & Electrical2OMeditionFunctions.myRound(_db.PF_L2, 2) & "  " & "L3" & ":" & Electrical2OMeditionFunctions.myRound(_db.PF_L3, 2)
                        Else
                            stringDiversity = "Πίνακας με προκαθορισμένο φορτίο"
                            stringPF = "Συντελεστής Ισχύος " & "L1" & ":" & Electrical2OMeditionFunctions.myRound(_db.PF_L1, 2) & "  " & "L2" & ":" & Electrical2OMeditionFunctions.myRound(_db.PF_L2, 2) & "  " & "L3" & ":" & Electrical2OMeditionFunctions.myRound(_db.PF_L3, 2)
                        End If
                    End If

                    ' getInstallationMethod looks up the board's install_method_code and may
                    ' return Nothing; the tests below treat Nothing as matching no method, which
                    ' sends it to the Ci list.
                    Dim InstallationMethod As Hashtable = ElectricalOMCommon.Electrical2OMeditionFunctions.getInstallationMethod(_db.install_method_code)


                    Dim stringFactors As String = ""
                    ' Under the Iec core regulation only Cg and Ca are shown, whatever the
                    ' installation method. Otherwise the "method" entry of the Hashtable picks the
                    ' list, and comparing that Object entry with an Integer is resolved late bound
                    ' at run time.
                    If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.Iec Then

                        stringFactors = "Cg: " & _db.Cg & "  " & "Ca: " & _db.Ca

                    ElseIf InstallationMethod IsNot Nothing AndAlso InstallationMethod("method") = 22 Then

                        ' In this list and the next two, the "Cd" label prints Cc1, "Cs" prints
                        ' Cc2 and "Cf" prints Cd, while Cg, Ca, Ct and Ch print the fields of the
                        ' same name. The Ct part appears only when UseCt() returns True.
                        stringFactors = "    Cd: " & _db.Cc1 & "  " & "Cs: " & _db.Cc2 & "  " & "Cg: " & _db.Cg & "  " & "Ca: " & _db.Ca & If(UseCt(), "   Ct: " & _db.Ct, "") & "   Cf: " & _db.Cd & "   Ch: " & _db.Ch

                    Else

                        ' Methods 23 and 24 always take this list. Method 21 takes it only when
                        ' DeviceInSC.CheckForI2_ERA() returns False, and that call is made only
                        ' when the method is 21. "Cc: 0.9" leads the list only when UseCC() is
                        ' True, OmitOverloadForCC() is False and _StandardForCable is neither
                        ' "SANS" nor "FleXbus"; otherwise two spaces take its place.
                        If InstallationMethod IsNot Nothing AndAlso (InstallationMethod("method") = 23 OrElse InstallationMethod("method") = 24 OrElse (InstallationMethod("method") = 21 AndAlso Not _db.DeviceInSC.CheckForI2_ERA())) Then
                            '23 μεθοδος play με το ΙΕC 24 με insulation THR: High Temperature range εντος πινακα γενισκου 
                            stringFactors = If(UseCC() AndAlso Not _db.OmitOverloadForCC() AndAlso _db._StandardForCable <> "SANS" AndAlso _db._StandardForCable <> "FleXbus", "    Cc: 0.9", "  ") & "  Cd: " & _db.Cc1 & "  " & "Cs: " & _db.Cc2 & "  " & "Cg: " & _db.Cg & "  " & "Ca: " & _db.Ca & If(UseCt(), "   Ct: " & _db.Ct, "") & "   Cf: " & _db.Cd & "   Ch: " & _db.Ch
                        Else
                            ' Every remaining case, including a Nothing lookup and method 21 when
                            ' CheckForI2_ERA returns True, starts the list with Ci instead of the
                            ' Cd and Cs pair.
                            stringFactors = "    Ci: " & _db.Ci & "  Cg: " & _db.Cg & "  Ca: " & _db.Ca & If(UseCt(), "   Ct: " & _db.Ct, "") & "   Cf: " & _db.Cd & "   Ch: " & _db.Ch
                        End If

                    End If

                    Dim stringTension As String = ""
                    Dim stringVolts As String = ""
                    Dim stringCond2 As String = ""

                    ' Math.Round rounds half to even before the implicit conversion to String, so
                    ' 229.6 becomes "230" and 230.5 also becomes "230". Type 3 boards replace this
                    ' with the rounded VoltsThreePhase, which then leads the three-phase text,
                    ' followed by the phase voltage.
                    stringVolts = System.Math.Round(_db.VoltsPhase)

                    If _db.type = 3 Then
                        stringVolts = System.Math.Round(_db.VoltsThreePhase)
                    End If

                    ' Type 1 prints one voltage with "1Ph + N". Other types print both voltages
                    ' with "3Ph", adding "+ N" only when PhaseType is 0. The frequency comes from
                    ' ActiveSupply, not from the board, so if ActiveSupply is Nothing the
                    ' exception ends in the Catch with no tooltip shown.
                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        If _db.type = 1 Then
                            stringTension = "Supply voltage: " & stringVolts & "V" & " " & "1Ph" & " + N " & ActiveSupply.Frequency & "Hz"
                        Else
                            If _db.PhaseType = 0 Then
                                stringTension = "Supply voltage: " & stringVolts & "V , " & System.Math.Round(_db.VoltsPhase) & "V 3Ph" & " + N " & ActiveSupply.Frequency & "Hz"
                            Else
                                stringTension = "Supply voltage: " & stringVolts & "V , " & System.Math.Round(_db.VoltsPhase) & "V 3Ph" & " " & ActiveSupply.Frequency & "Hz"
                            End If
                        End If
                    Else
                        If _db.type = 1 Then
                            stringTension = "Τάση παροχής: : " & stringVolts & "V" & " " & "1Ph" & " + N " & ActiveSupply.Frequency & "Hz"
                        Else
                            If _db.PhaseType = 0 Then
                                stringTension = "Τάση παροχής: : " & stringVolts & "V , " & System.Math.Round(_db.VoltsPhase) & "V 3Ph" & " + N " & ActiveSupply.Frequency & "Hz"
                            Else
                                stringTension = "Τάση παροχής: : " & stringVolts & "V , " & System.Math.Round(_db.VoltsPhase) & "V 3Ph" & " " & ActiveSupply.Frequency & "Hz"
                            End If
                        End If

                    End If

                    ' With HideConductor set, stringCond2 stays empty and the conductor block is
                    ' left out. Otherwise the length passes through myRound with 1 and then
                    ' LengthText before it is displayed.
                    If Not _db.HideConductor Then

                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then

                            stringCond2 = "Conductor:" & vbCrLf _
                                        & "    " & _db._CableSymbolization & vbCrLf _
                                        & "    Length: " & _db.LengthText(Electrical2OMeditionFunctions.myRound(_db.length, 1), False) & vbCrLf _
                                        & "    C.S.A: " & _db.s1 & "mm²" & vbCrLf _
                                        & "    Installation: " & _db.MethodDescription & vbCrLf _
                                        & "    Type: " & _db.CableShortDiscription & vbCrLf

                        Else

                            stringCond2 = "Αγωγός:" & vbCrLf _
                                        & "    " & _db._CableSymbolization & vbCrLf _
                                        & "    Μήκος: " & _db.LengthText(Electrical2OMeditionFunctions.myRound(_db.length, 1), False) & vbCrLf _
                                        & "    Διατομή: " & _db.s1 & "mm²" & vbCrLf _
                                        & "    Εγκατάσταση: " & _db.MethodDescription & vbCrLf _
                                        & "    Είδος: " & _db.CableShortDiscription & vbCrLf

                        End If

                    End If

                    ' Switchboards get a title built from kind_description plus an optional
                    ' voltage-drop suffix, and a body with no "Shape" line. Other boards get a
                    ' fixed title and carry kind_description inside the body.
                    If CType(MyTVnode, db).isSwitchboard Then
                        Dim _db1 As db = CType(MyTVnode, db)

                        If Not _db1.useCPD AndAlso _db1.CheckCPDSameasIncomer() Then
                            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                                supplyDeviceText = " (incomer)"
                            Else
                                supplyDeviceText = " (άφιξη)"
                            End If
                        ElseIf Not _db1.useCPD Then
                            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                                supplyDeviceText = " (from supply)"
                            Else
                                supplyDeviceText = " (από παροχή)"
                            End If
                        End If

                        Dim stringCPC As String = ""
                        ' The protective conductor block appears only when the conductor is shown,
                        ' the board is not Class2, elv_with_no_cpc_check returns False and IsTails
                        ' is False. If any of these fails, stringCPC stays empty. total_s2 passes
                        ' through myRound with 2.
                        If Not _db1.HideConductor AndAlso Not _db1.Class2 AndAlso Not elv_with_no_cpc_check(_db1) Then

                            If Not IsTails Then

                                If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                                    stringCPC = "CPC:" & vbCrLf & "    Installation: " & _db1.CPC_Installation & vbCrLf & "    C.S.A: " & Electrical2OMeditionFunctions.myRound(_db1.total_s2, 2) & "mm²" & vbCrLf
                                Else
                                    stringCPC = "Προστατευτικός Αγωγός:" & vbCrLf & "    Εγκατάσταση: " & _db1.CPC_Installation & vbCrLf & "    Διατομή: " & Electrical2OMeditionFunctions.myRound(_db1.total_s2, 2) & "mm²" & vbCrLf
                                End If

                            End If

                        End If

                        Dim DropVoltageString As String = ""
                        ' The Greek label is the default, and English overwrites it only when lang
                        ' is "_en".
                        Dim DropVoltageString2 As String = "Όριο πτώσης τάσης"

                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                            DropVoltageString2 = "Voltage drop limit"
                        End If

                        ' Only kind "102" gets the title suffix. It pairs stringVolts with
                        ' TxVoltsPhaseEffective times the square root of the board type, passed
                        ' through myRound with 0. For type 3 and a value of 230 the product is
                        ' 398.37, shown as 398; for type 1 the factor is 1 and the value is
                        ' unchanged. TransformerVoltDrop follows as a percentage.
                        If _db1.kind = "102" Then
                            DropVoltageString = "  ( " & stringVolts & "V / " & Electrical2OMeditionFunctions.myRound(_db1.TxVoltsPhaseEffective() * Math.Sqrt(CType(MyTVnode, db).type), 0) & "V , " & DropVoltageString2 & " : " & _db1.TransformerVoltDrop & "% )"
                        End If

                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then

                            ToolTipTree.ToolTipTitle = CType(MyTVnode, db).kind_description & DropVoltageString
                            ' The body opens with two blank lines, then gives voltage, diversity,
                            ' power factor, third-harmonic total, conductor, protective conductor,
                            ' protective devices with the supplyDeviceText note, the RCD
                            ' description and correction factors. Blank lines separate the
                            ' sections, and sections left empty above still keep their separating
                            ' blank lines.
                            ToolTipString = vbCrLf & vbCrLf & stringTension & vbCrLf & vbCrLf & stringDiversity & vbCrLf & vbCrLf & stringPF & vbCrLf & vbCrLf & "3rd Harmonics (%): " & _db1.Harmonic_total_per & vbCrLf & vbCrLf & stringCond2 & vbCrLf & stringCPC & vbCrLf & "Protective devices:" & supplyDeviceText & vbCrLf _
                            & "     " & _db1.protection_description(True, False) & vbCrLf _
                            & "     " & _db1.getUseRCDDescription(True, True) & vbCrLf & vbCrLf _
                                & "Correction factors" & ":" & vbCrLf & stringFactors


                        Else
                            ToolTipTree.ToolTipTitle = CType(MyTVnode, db).kind_description & DropVoltageString
                            ToolTipString = vbCrLf & vbCrLf & stringTension & vbCrLf & vbCrLf & stringDiversity & vbCrLf & vbCrLf & stringPF & vbCrLf & vbCrLf & "3rd Harmonics(%): " & _db1.Harmonic_total_per & vbCrLf & vbCrLf & stringCond2 & vbCrLf & stringCPC & vbCrLf & "Μέσα Προστασίας:" & supplyDeviceText & vbCrLf _
                            & "     " & _db1.protection_description(True, False) & vbCrLf _
                            & "     " & _db1.getUseRCDDescription(True, True) & vbCrLf & vbCrLf _
                                & "Συντελεστές Διόρθωσης" & ":" & vbCrLf & stringFactors

                        End If
                    Else


                        Dim stringPhase As String = ""
                        If CType(MyTVnode, element).type = 1 Then
                            If CType(MyTVnode, element).IsPhPh = True Then
                                If CType(MyTVnode, element).PhPhHasL1 = True Then
                                    stringPhase = "L1"
                                End If
                                If CType(MyTVnode, element).PhPhHasL2 = True Then
                                    stringPhase = stringPhase & "L2"
                                End If
                                If CType(MyTVnode, element).PhPhHasL3 = True Then
                                    stringPhase = stringPhase & "L3"
                                End If
                            Else
                                If CType(MyTVnode, element).Color = Drawing.Color.Sienna Then
                                    stringPhase = "L1"
                                ElseIf CType(MyTVnode, element).Color = Drawing.Color.Black Then
                                    stringPhase = "L2"
                                ElseIf CType(MyTVnode, element).Color = Drawing.Color.Gray Then
                                    stringPhase = "L3"
                                End If
                            End If

                        Else
                            stringPhase = "L1,L2,L3"
                        End If
                        ' Non-switchboard boards take a fixed title: isSplitDB selects the
                        ' extension wording, and any other board gets the distribution board
                        ' wording.
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                            If CType(MyTVnode, db).isSplitDB Then
                                ToolTipTree.ToolTipTitle = "DB Extension"
                            Else
                                ToolTipTree.ToolTipTitle = "Distribution board"

                            End If
                        Else
                            If CType(MyTVnode, db).isSplitDB Then
                                ToolTipTree.ToolTipTitle = "Επιμέρους Πίνακα Διανομής"
                            Else
                                ToolTipTree.ToolTipTitle = "Πίνακας Διανομής"
                            End If
                        End If

                        Dim stringCPC As String = ""

                        ' These are the same protective conductor rules as for switchboards: a
                        ' hidden conductor, Class2, a true elv_with_no_cpc_check, or tails each
                        ' leave stringCPC empty.
                        If Not CType(MyTVnode, db).HideConductor AndAlso Not CType(MyTVnode, db).Class2 AndAlso Not elv_with_no_cpc_check(CType(MyTVnode, db)) Then

                            If Not IsTails Then
                                If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                                    stringCPC = "CPC:" & vbCrLf & "    Installation: " & CType(MyTVnode, db).CPC_Installation & vbCrLf & "    C.S.A: " & Electrical2OMeditionFunctions.myRound(CType(MyTVnode, db).total_s2, 2) & "mm²" & vbCrLf
                                Else
                                    stringCPC = "Προστατευτικός Αγωγός:" & vbCrLf & "    Εγκατάσταση: " & CType(MyTVnode, db).CPC_Installation & vbCrLf & "    Διατομή: " & Electrical2OMeditionFunctions.myRound(CType(MyTVnode, db).total_s2, 2) & "mm²" & vbCrLf
                                End If

                            End If

                        End If

                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then

                            ' This body starts with a "Shape" line holding kind_description; the
                            ' remaining sections follow the switchboard order, with the
                            ' third-harmonic total read through _db.
                            ToolTipString = vbCrLf & "Shape: " & CType(MyTVnode, db).kind_description & vbCrLf & vbCrLf & stringTension & vbCrLf & vbCrLf & stringDiversity & vbCrLf & vbCrLf & stringPF & vbCrLf & vbCrLf & "3rd Harmonics (%): " & _db.Harmonic_total_per & vbCrLf & vbCrLf & stringCond2 & vbCrLf & stringCPC & vbCrLf & "Protective device:" & supplyDeviceText & vbCrLf _
                            & "     " & CType(MyTVnode, db).protection_description(True, False) & vbCrLf _
                            & "     " & CType(MyTVnode, db).getUseRCDDescription(True, True) & vbCrLf & vbCrLf _
                            & "Correction factors" & ":" & vbCrLf & stringFactors


                        Else
                            ToolTipString = vbCrLf & "Μορφή: " & CType(MyTVnode, db).kind_description & vbCrLf & vbCrLf & stringTension & vbCrLf & vbCrLf & stringDiversity & vbCrLf & vbCrLf & stringPF & vbCrLf & vbCrLf & "3rd Harmonics (%): " & _db.Harmonic_total_per & vbCrLf & vbCrLf & stringCond2 & vbCrLf & stringCPC & vbCrLf & "Μέσα Προστασίας:" & supplyDeviceText & vbCrLf _
                            & "     " & CType(MyTVnode, db).protection_description(True, False) & vbCrLf _
                            & "     " & CType(MyTVnode, db).getUseRCDDescription(True, True) & vbCrLf & vbCrLf _
                            & "Συντελεστές Διόρθωσης" & ":" & vbCrLf & stringFactors

                        End If

                    End If

                    ' Board tooltips use the same placement, 30 second duration and reactivation
                    ' as supply tooltips.
                    If Not TreeMenuOpened Then
                        ToolTipTree.Show(ToolTipString & vbCrLf,
                            TreeView1,
                            TreeView1.PointToClient(Cursor.Position).X + 30,
                            TreeView1.PointToClient(Cursor.Position).Y - 30,
                            30000)
                        ToolTipTree.Active = True
                    End If


                ElseIf MyTVnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Load Then

                    ' For loads, stringPhase names the phases in use. In type 1, a phase-to-phase
                    ' load joins its flagged phases with no separator, so L1 and L3 set give
                    ' "L1L3"; otherwise the colour picks L1, L2 or L3, and any other colour leaves
                    ' it empty. Other types show TwoPhaseType when the type element is set to two
                    ' phases, and "L1,L2,L3" otherwise.
                    Dim stringPhase As String = ""
                    If CType(MyTVnode, element).type = 1 Then
                        If CType(MyTVnode, element).IsPhPh = True Then
                            If CType(MyTVnode, element).PhPhHasL1 = True Then
                                stringPhase = "L1"
                            End If
                            If CType(MyTVnode, element).PhPhHasL2 = True Then
                                stringPhase = stringPhase & "L2"
                            End If
                            If CType(MyTVnode, element).PhPhHasL3 = True Then
                                stringPhase = stringPhase & "L3"
                            End If
                        Else
                            If CType(MyTVnode, element).Color = Drawing.Color.Sienna Then
                                stringPhase = "L1"
                            ElseIf CType(MyTVnode, element).Color = Drawing.Color.Black Then
                                stringPhase = "L2"
                            ElseIf CType(MyTVnode, element).Color = Drawing.Color.Gray Then
                                stringPhase = "L3"
                            End If
                        End If
                    Else
                        If CType(MyTVnode, element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhases Then
                            stringPhase = CType(MyTVnode, element).TwoPhaseType
                        Else
                            stringPhase = "L1,L2,L3"
                        End If
                    End If

                    Dim _elem As element = CType(MyTVnode, element)


                    Dim supplyDeviceText As String = ""
                    ' Loads get only the " (from supply)" note, and only when useCPD is False;
                    ' unlike boards there is no incomer check.
                    If Not _elem.useCPD Then
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                            supplyDeviceText = " (from supply)"
                        Else
                            supplyDeviceText = " (από παροχή)"
                        End If
                    End If

                    Dim stringCPC As String = ""

                    ' For loads the protective conductor block depends only on Class2 and
                    ' elv_with_no_cpc_check; HideConductor and tails are not tested here.
                    If Not _elem.Class2 AndAlso Not elv_with_no_cpc_check(_elem) Then

                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then

                            stringCPC = "CPC:" & vbCrLf & "    Installation: " & _elem.CPC_Installation & vbCrLf & "    C.S.A: " & Electrical2OMeditionFunctions.myRound(_elem.total_s2, 2) & "mm²" & vbCrLf

                        Else

                            stringCPC = "Προστατευτικός Αγωγός:" & vbCrLf & "    Εγκατάσταση: " & _elem.CPC_Installation & vbCrLf & "    Διατομή: " & Electrical2OMeditionFunctions.myRound(_elem.total_s2, 2) & "mm²" & vbCrLf

                        End If

                    End If


                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then

                        Dim stringPF As String = "    Power factor: "
                        ' The title depends on the type element. A PFC unit gets its own title and
                        ' also renames the power factor label. A spare shows "SPD" when its SPD
                        ' flag is set and the spare title otherwise, and anything else gets the
                        ' final circuit title.
                        If _elem.TypeElement.IsPFC = True Then
                            ToolTipTree.ToolTipTitle = ("Power factor correction unit information")
                            stringPF = "    Power factor correction unit: "
                        Else
                            If _elem.TypeElement.IsSpare Then
                                If _elem.SPD Then
                                    ToolTipTree.ToolTipTitle = ("SPD")
                                Else
                                    ToolTipTree.ToolTipTitle = ("Spare item information")
                                End If
                            Else
                                ToolTipTree.ToolTipTitle = ("Final circuit information")

                            End If
                        End If

                        ' Correction factors follow the same rules as for boards, read from the
                        ' element's own fields and its own install_method_code.
                        Dim config As Hashtable = ElectricalOMCommon.Electrical2OMeditionFunctions.getInstallationMethod(_elem.install_method_code)


                        Dim stringFactors As String = ""
                        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.Iec Then

                            stringFactors = "Cg: " & _elem.Cg & "  " & "Ca: " & _elem.Ca

                        ElseIf config IsNot Nothing AndAlso config("method") = 22 Then


                            stringFactors = "    Cd: " & _elem.Cc1 & "  " & "Cs: " & _elem.Cc2 & "  " & "Cg: " & _elem.Cg & "  " & "Ca: " & _elem.Ca & If(UseCt(), "   Ct: " & _elem.Ct, "") & "   Cf: " & _elem.Cd & "   Ch: " & _elem.Ch

                        Else

                            If config IsNot Nothing AndAlso (config("method") = 23 OrElse config("method") = 24 OrElse (config("method") = 21 AndAlso Not _elem.DeviceInSC.CheckForI2_ERA())) Then
                                stringFactors = If(UseCC() AndAlso Not _elem.OmitOverloadForCC() AndAlso _elem._StandardForCable <> "SANS" AndAlso _elem._StandardForCable <> "FleXbus", "    Cc: 0.9", "  ") & "  Cd: " & _elem.Cc1 & "  " & "Cs: " & _elem.Cc2 & "  " & "Cg: " & _elem.Cg & "  " & "Ca: " & _elem.Ca & If(UseCt(), "   Ct: " & _elem.Ct, "") & "   Cf: " & _elem.Cd & "   Ch: " & _elem.Ch

                            Else
                                stringFactors = "    Ci: " & _elem.Ci & "  Cg: " & _elem.Cg & "  Ca: " & _elem.Ca & If(UseCt(), "   Ct: " & _elem.Ct, "") & "   Cf: " & _elem.Cd & "   Ch: " & _elem.Ch

                            End If
                        End If

                        Dim stringTension As String = ""
                        ' Type 1 loads show the rounded phase voltage with "1Ph + N". All other
                        ' types show both rounded voltages and always "+ N", without the PhaseType
                        ' test used for boards.
                        If _elem.type = 1 Then
                            stringTension = "Supply voltage: " & System.Math.Round(_elem.VoltsPhase) & "V" & " " & "1Ph" & " + N " & ActiveSupply.Frequency & "Hz"
                        Else
                            stringTension = "Supply voltage: " & System.Math.Round(_elem.VoltsThreePhase) & "V , " & System.Math.Round(_elem.VoltsPhase) & "V 3Ph" & " + N " & ActiveSupply.Frequency & "Hz"

                        End If

                        ' Spare elements of type 1 or 3 show only the protective devices with
                        ' their RCD description. A spare of any other type falls through to the
                        ' full listing, and And evaluates both operands.
                        If _elem.TypeElement.IsSpare And _elem.type = 1 Then

                            ToolTipString = vbCrLf _
                            & "Protective devices:" & supplyDeviceText & vbCrLf _
                            & "    " & _elem.protection_description(True, False) & vbCrLf _
                            & "    " & _elem.getUseRCDDescription(True, True) & vbCrLf

                        ElseIf _elem.TypeElement.IsSpare And _elem.type = 3 Then

                            ToolTipString = vbCrLf _
                            & "Protective devices:" & supplyDeviceText & vbCrLf _
                            & "    " & _elem.protection_description(True, False) & vbCrLf _
                            & "    " & _elem.getUseRCDDescription(True, True) & vbCrLf

                        Else

                            ' For motors, MotorType is appended in parentheses after the load
                            ' description; other loads add nothing.
                            Dim motorType As String = ""
                            If _elem.TypeElement.IsMotor Then
                                motorType = " (" & _elem.MotorType & ")"
                            End If

                            ' The English listing takes the load description from
                            ' getElementDescription on the project data for this form, keyed by
                            ' kind and type. Ib is shown with Math.Round to 2 places.
                            ToolTipString = vbCrLf _
                            & stringTension & vbCrLf _
                            & vbCrLf _
                            & "Load:" & vbCrLf _
                            & "    Type: " & ElectricalOMCommon.Functions._ProjectData(Me).getElementDescription(_elem.kind, _elem.type) & motorType & vbCrLf _
                            & "    Phase: " & stringPhase & vbCrLf _
                            & "    Ib: " & System.Math.Round(_elem.Ib, 2) & "A" & vbCrLf _
                            & "    Installation units: " & _elem.num & vbCrLf _
                            & stringPF & _elem.pf & vbCrLf _
                            & "    Diversity: " & _elem.df & vbCrLf _
                            & "    3rd Harmonics (%): " & _elem.Harmonic & vbCrLf _
                            & vbCrLf _
                            & "Conductor:" & vbCrLf _
                            & "    " & _elem._CableSymbolization & vbCrLf _
                            & "    Length: " & _elem.LengthText(Electrical2OMeditionFunctions.myRound(_elem.length, 1), False) & vbCrLf _
                            & "    C.S.A: " & _elem.s1 & "mm²" & vbCrLf _
                            & "    Installation: " & _elem.MethodDescription & vbCrLf _
                            & "    Type: " & _elem._CableShortDiscription & vbCrLf _
                            & vbCrLf _
                            & stringCPC & vbCrLf _
                            & "Protective devices:" & supplyDeviceText & vbCrLf _
                            & "    " & _elem.protection_description(True, False) & vbCrLf _
                            & "    " & _elem.getUseRCDDescription(True, True) & vbCrLf _
                            & vbCrLf _
                            & "Correction factors:" & vbCrLf _
                            & stringFactors

                        End If

                    Else
                        ' The Greek branch repeats the English title rules and factor logic with
                        ' Greek labels.
                        Dim stringPF As String = "    Συντελεστής Ισχύος: "
                        If _elem.TypeElement.IsPFC = True Then
                            ToolTipTree.ToolTipTitle = ("Πληροφορίες Πυκνωτή Διόρθωσης")
                            stringPF = "    Διόρθωση συντελεστή ισχύος: "
                        Else
                            If _elem.TypeElement.IsSpare Then
                                If _elem.SPD Then
                                    ToolTipTree.ToolTipTitle = ("SPD")
                                Else
                                    ToolTipTree.ToolTipTitle = ("Πληροφορίες Εφεδρικού Στοιχείου")
                                End If
                            Else
                                ToolTipTree.ToolTipTitle = ("Πληροφορίες Στοιχείου")

                            End If
                        End If

                        Dim config As Hashtable = ElectricalOMCommon.Electrical2OMeditionFunctions.getInstallationMethod(_elem.install_method_code)


                        Dim stringFactors As String = ""
                        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.Iec Then

                            stringFactors = "Cg: " & _elem.Cg & "  " & "Ca: " & _elem.Ca

                        ElseIf config IsNot Nothing AndAlso config("method") = 22 Then


                            stringFactors = "    Cd: " & _elem.Cc1 & "  " & "Cs: " & _elem.Cc2 & "  " & "Cg: " & _elem.Cg & "  " & "Ca: " & _elem.Ca & If(UseCt(), "   Ct: " & _elem.Ct, "") & "   Cf: " & _elem.Cd & "   Ch: " & _elem.Ch

                        Else

                            If config IsNot Nothing AndAlso (config("method") = 23 OrElse config("method") = 24 OrElse (config("method") = 21 AndAlso Not _elem.DeviceInSC.CheckForI2_ERA())) Then
                                stringFactors = If(UseCC() AndAlso Not _elem.OmitOverloadForCC() AndAlso _elem._StandardForCable <> "SANS" AndAlso _elem._StandardForCable <> "FleXbus", "    Cc: 0.9", "  ") & "  Cd: " & _elem.Cc1 & "  " & "Cs: " & _elem.Cc2 & "  " & "Cg: " & _elem.Cg & "  " & "Ca: " & _elem.Ca & If(UseCt(), "   Ct: " & _elem.Ct, "") & "   Cf: " & _elem.Cd & "   Ch: " & _elem.Ch

                            Else
                                stringFactors = "    Ci: " & _elem.Ci & "  Cg: " & _elem.Cg & "  Ca: " & _elem.Ca & If(UseCt(), "   Ct: " & _elem.Ct, "") & "   Cf: " & _elem.Cd & "   Ch: " & _elem.Ch

                            End If
                        End If

                        Dim stringTension As String = ""
                        If _elem.type = 1 Then
                            stringTension = "Τάση παροχής: " & System.Math.Round(_elem.VoltsPhase) & "V" & " " & "1Ph" & " + N " & ActiveSupply.Frequency & "Hz"
                        Else
                            stringTension = "Τάση παροχής: " & System.Math.Round(_elem.VoltsThreePhase) & "V , " & System.Math.Round(_elem.VoltsPhase) & "V 3Ph" & " + N " & ActiveSupply.Frequency & "Hz"
                        End If


                        If _elem.TypeElement.IsSpare And _elem.type = 1 Then

                            ToolTipString = vbCrLf _
                           & "Μέσα Προστασίας:" & supplyDeviceText & vbCrLf _
                           & "    " & _elem.protection_description(True, False) & vbCrLf _
                           & "    " & _elem.getUseRCDDescription(True, True) & vbCrLf

                        ElseIf _elem.TypeElement.IsSpare And _elem.type = 3 Then

                            ToolTipString = vbCrLf _
                           & "Μέσα Προστασίας:" & supplyDeviceText & vbCrLf _
                           & "    " & _elem.protection_description(True, False) & vbCrLf _
                           & "    " & _elem.getUseRCDDescription(True, True) & vbCrLf

                        Else

                            Dim motorType As String = ""
                            If _elem.TypeElement.IsMotor Then
                                motorType = " (" & _elem.MotorType & ")"
                            End If


                            ' The Greek listing uses kind_description directly and has no Ib line,
                            ' so the two languages differ in content as well as wording.
                            ToolTipString = vbCrLf _
                           & stringTension & vbCrLf _
                           & vbCrLf _
                           & "Φορτίο:" & vbCrLf _
                           & "    Είδος: " & _elem.kind_description & motorType & vbCrLf _
                           & "    Φάση: " & stringPhase & vbCrLf _
                           & "    Εγκατεστημένα σημεία: " & _elem.num & vbCrLf _
                           & stringPF & _elem.pf & vbCrLf _
                           & "    Ετεροχρονισμός: " & _elem.df & vbCrLf _
                           & "    3rd Harmonics (%): " & _elem.Harmonic & vbCrLf _
                           & vbCrLf _
                           & "Αγωγός:" & vbCrLf _
                           & "    " & _elem._CableSymbolization & vbCrLf _
                           & "    Μήκος: " & _elem.LengthText(Electrical2OMeditionFunctions.myRound(_elem.length, 1), False) & vbCrLf _
                           & "    Διατομή: " & _elem.s1 & "mm²" & vbCrLf _
                           & "    Εγκατάσταση: " & _elem.MethodDescription & vbCrLf _
                           & "    Είδος: " & _elem._CableShortDiscription & vbCrLf _
                           & vbCrLf _
                           & stringCPC & vbCrLf _
                           & "Μέσα Προστασίας:" & supplyDeviceText & vbCrLf _
                           & "    " & _elem.protection_description(True, False) & vbCrLf _
                           & "    " & _elem.getUseRCDDescription(True, True) & vbCrLf _
                           & vbCrLf _
                           & "Συντελεστές Διόρθωσης:" & vbCrLf _
                           & stringFactors


                        End If


                    End If

                    ' Load tooltips use the same placement, 30 second duration and reactivation as
                    ' the other node types.
                    If Not TreeMenuOpened Then
                        ToolTipTree.Show(ToolTipString & vbCrLf,
                        TreeView1,
                        TreeView1.PointToClient(Cursor.Position).X + 30,
                        TreeView1.PointToClient(Cursor.Position).Y - 30,
                        30000)
                        ToolTipTree.Active = True
                    End If

                Else
                    ' Any other node type clears OLD_NODE and leaves the tooltip inactive.
                    OLD_NODE = Nothing
                    ToolTipTree.Active = False
                End If

            Else
                ' Reached when the context menu is open or no node is hovered; it resets the same
                ' state as the unsupported-type case.
                OLD_NODE = Nothing
                ToolTipTree.Active = False
            End If

        Catch ex As Exception

        End Try


    End Sub


End Class
