' Prepares panel data for a Revit link and writes it out. Rvt_ExportRevit walks the top-level
' supplies of the main tree. It gathers each supply's first child, or the switchboard behind an
' empty first child, plus the elements held in its RVT_Keys map. Each keyed element becomes an XML
' record in eom_rvt.xml, and panels (db elements) also get a record of their ways in
' eom_rvt_panels.xml. CheckAddSpares pads a three-phase board with spare ways so that phase colors
' keep a Sienna, Black, Gray rotation, and _apply_default_section_settings stamps a db with one
' fixed set of busbar trunking values.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Xml
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Svg.CommonSvgImages
Imports DevExpress.XtraPrinting.Native.WebClientUIControl
Imports DevExpress.XtraSpreadsheet.Commands
Imports JalnoRix.Annotations
Imports PelmeRa.Primitives
Imports ExpandableGridView
Imports ExpandableGridView.GridView
Imports Newtonsoft.Json
Imports SchematicsVDF
Imports System.Runtime.InteropServices
Imports PelmeRa
Imports MiviTro.Geometry
Imports System.Xml.Linq
Partial Public Module Revit

    ''' <summary>
    ''' Overwrites the cable, install method and symbol fields of the given db with one fixed busbar
    ''' trunking set and flags it as a switchboard and a busbar, so any values set earlier are lost.
    ''' CheckAddSpares returns early once BusBarTrunkingSection is set, so a db passed through here
    ''' never gets spare padding.
    ''' </summary>
    Public Sub _apply_default_section_settings(_db As ElectricalOMCommon.db)
        _db.BusBarTrunkingSection = True
        _db.isSwitchboard = True
        _db._StandardForCable = "BTS"
        _db.cable = 30
        _db.cable_code = "BUSBAR"
        _db.CableActualCode = "BUSBAR"
        _db.install_method_code = "999/2/3"
        _db.install_method = 999
        _db._CableSymbolization = "BTS 25A"
        _db._CableShortDiscription = "Busbar Trunking System"
        _db.IsBusbar = True
        _db.ways_value = 2
    End Sub
    ''' <summary>
    ''' Appends spare ways to a three-phase panel before a way of color_to_add is added, so that
    ''' phase colors follow the cycle Sienna, Black, Gray, Sienna. For example, with the last way
    ''' Sienna and color_to_add Gray, the cycle needs Black between them, so one Black spare is
    ''' added. White is handled like Sienna. If the last way already comes just before the new color
    ''' in the cycle, or either color is outside this set, nothing is added.
    ''' </summary>
    Public Sub CheckAddSpares(parentDb As ElectricalOMCommon.db, color_to_add As Color)


        ' Busbar sections, busbar systems, panels that are not three-phase and panels with no ways
        ' are all left unchanged.
        If parentDb.BusBarTrunkingSection = True Then
            Exit Sub
        End If

        If parentDb.BusBarTrunkingSystem = True Then
            Exit Sub
        End If

        If parentDb.type <> ElectricalOMCommon.db.EnumType.ThreePhase Then
            Exit Sub
        End If
        If parentDb.Nodes.Count = 0 Then
            Exit Sub
        End If

        ' Only the last way decides the padding; earlier ways are not checked.
        Dim lastway As ElectricalOMCommon.element
        lastway = parentDb.Nodes(parentDb.Nodes.Count - 1)

        If color_to_add = Color.White OrElse color_to_add = Color.Sienna Then

            ' Switchboards get plain element spares marked by kind "1000", zero watts, the Spare
            ' plan prefix and no CPD, and Rvt_ExportRevit later reports these with IsSpare. Other
            ' panels get spare objects that carry only a color, and these are reported with
            ' IsEmpty.
            If parentDb.isSwitchboard Then


                ' With the last way Black and the next way Sienna, Gray is missing from the cycle,
                ' so one Gray spare fills the gap.
                If lastway.Color = Color.Black Then
                    Dim spare As New ElectricalOMCommon.element
                    spare.__color = Color.Gray
                    spare._kind = "1000"
                    spare._watt = 0
                    spare._PlanPrefix = "Spare"
                    spare._useCPD = False
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If

                ' With the last way Sienna and the next way Sienna, Black and then Gray go in, in
                ' that order, before the new way.
                If lastway.Color = Color.Sienna Then
                    Dim spare As New ElectricalOMCommon.element
                    spare.__color = Color.Black
                    spare._kind = "1000"
                    spare._watt = 0
                    spare._PlanPrefix = "Spare"
                    spare._useCPD = False
                    parentDb.Nodes.Add(spare)

                    spare = New ElectricalOMCommon.element
                    spare.__color = Color.Gray
                    spare._kind = "1000"
                    spare._watt = 0
                    spare._PlanPrefix = "Spare"
                    spare._useCPD = False
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If

            Else
                If lastway.Color = Color.Black Then
                    Dim spare As New ElectricalOMCommon.spare
                    spare.__color = Color.Gray
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If

                If lastway.Color = Color.Sienna Then
                    Dim spare As New ElectricalOMCommon.spare
                    spare.__color = Color.Black
                    parentDb.Nodes.Add(spare)

                    Dim spare2 As New ElectricalOMCommon.spare
                    spare2.__color = Color.Gray
                    parentDb.Nodes.Add(spare2)
                    Exit Sub
                End If

            End If

        ElseIf color_to_add = Color.Black Then


            ' For a new Black way, Gray and then Sienna are added after a Black, only Sienna is
            ' added after a Gray, and nothing is added after a Sienna.
            If parentDb.isSwitchboard Then


                If lastway.Color = Color.Black Then
                    Dim spare As New ElectricalOMCommon.element
                    spare.__color = Color.Gray
                    spare._kind = "1000"
                    spare._watt = 0
                    spare._PlanPrefix = "Spare"
                    spare._useCPD = False
                    parentDb.Nodes.Add(spare)

                    spare = New ElectricalOMCommon.element
                    spare.__color = Color.Sienna
                    spare._kind = "1000"
                    spare._watt = 0
                    spare._PlanPrefix = "Spare"
                    spare._useCPD = False
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If

                If lastway.Color = Color.Gray Then
                    Dim spare As New ElectricalOMCommon.element
                    spare.__color = Color.Sienna
                    spare._kind = "1000"
                    spare._watt = 0
                    spare._PlanPrefix = "Spare"
                    spare._useCPD = False
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If
            Else

                If lastway.Color = Color.Black Then
                    Dim spare As New ElectricalOMCommon.spare
                    spare.__color = Color.Gray
                    parentDb.Nodes.Add(spare)

                    spare = New ElectricalOMCommon.spare
                    spare.__color = Color.Sienna
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If

                If lastway.Color = Color.Gray Then
                    Dim spare As New ElectricalOMCommon.spare
                    spare.__color = Color.Sienna
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If

            End If


        ElseIf color_to_add = Color.Gray Then

            ' For a new Gray way, Sienna and then Black are added after a Gray, only Black is
            ' added after a Sienna, and nothing is added after a Black.
            If parentDb.isSwitchboard Then


                If lastway.Color = Color.Gray Then
                    Dim spare As New ElectricalOMCommon.element
                    spare.__color = Color.Sienna
                    spare._kind = "1000"
                    spare._watt = 0
                    spare._PlanPrefix = "Spare"
                    spare._useCPD = False
                    parentDb.Nodes.Add(spare)

                    spare = New ElectricalOMCommon.element
                    spare.__color = Color.Black
                    spare._kind = "1000"
                    spare._watt = 0
                    spare._PlanPrefix = "Spare"
                    spare._useCPD = False
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If

                If lastway.Color = Color.Sienna Then
                    Dim spare As New ElectricalOMCommon.element
                    spare.__color = Color.Black
                    spare._kind = "1000"
                    spare._watt = 0
                    spare._PlanPrefix = "Spare"
                    spare._useCPD = False
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If
            Else

                If lastway.Color = Color.Gray Then
                    Dim spare As New ElectricalOMCommon.spare
                    spare.__color = Color.Sienna
                    parentDb.Nodes.Add(spare)

                    spare = New ElectricalOMCommon.spare
                    spare.__color = Color.Black
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If

                If lastway.Color = Color.Sienna Then
                    Dim spare As New ElectricalOMCommon.spare
                    spare.__color = Color.Black
                    parentDb.Nodes.Add(spare)
                    Exit Sub
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds both XML files and writes them into the project's Revit_LinkPath folder, backing up
    ''' any previous copies first. It stops before doing any work if the warning prompt is declined.
    ''' It sets the module-level rvt_main to the given form before any records are built.
    ''' </summary>
    Public Sub Rvt_ExportRevit(_main As main)
        If _main.ShowAnyWarningMessageForReportsContinue(Nothing) = False Then
            Exit Sub
        End If
        rvt_main = _main
        _main.Cursor = Cursors.WaitCursor
        Dim xDoc As XDocument = New XDocument
        Dim xRoot As XElement = New XElement("EOMS")
        xDoc.Add(xRoot)
        Dim xDoc_panel As XDocument = New XDocument
        Dim xRoot_panel As XElement = New XElement("EOM_Panels")
        xDoc_panel.Add(xRoot_panel)

        '********************************************************

        Dim list_eom_to_export As List(Of ElectricalOMCommon.element) = New List(Of ElectricalOMCommon.element)
        ' Each top-level node is a supply, and a supply with no children adds nothing. The first
        ' child is exported as the supply's own entry, and every value in RVT_Keys is added after
        ' it.
        For Each sup As ElectricalOMCommon.supply In _main.TreeView1.Nodes
            If sup.Nodes.Count > 0 Then
                ' AndAlso keeps the cast to spare from running unless the first child is an empty
                ' node. When that empty node holds a switchboard, the switchboard's tree node is
                ' exported in its place.
                If sup.Nodes(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.EmptyNode AndAlso CType(sup.Nodes(0), ElectricalOMCommon.spare).Switchboard IsNot Nothing Then
                    Dim swb As SwitchBoardOM = CType(sup.Nodes(0), ElectricalOMCommon.spare).Switchboard
                    list_eom_to_export.Add(swb.TreeNode)
                Else
                    list_eom_to_export.Add(sup.Nodes(0))
                End If

                For Each rvt_key As String In sup.RVT_Keys.Keys
                    Dim el As ElectricalOMCommon.element = sup.RVT_Keys(rvt_key)
                    list_eom_to_export.Add(el)
                Next
            End If
        Next

        '********************************************************
        For Each el In list_eom_to_export


            ' Elements without a Rvt_Key get no record in either file. A modal warning is shown
            ' for each one, so the loop pauses on every such element.
            If el.Rvt_Key Is Nothing Then
                MessageBox.Show("The element: """ & el.Description & """ has not been assigned to a revit id and will not include any eom parameters in the revit family instance when imported to revit!",
                                "Warning",
                                 buttons:=MessageBoxButtons.OK,
                                icon:=MessageBoxIcon.Warning)
                Continue For
            End If

            ' Every keyed element goes into eom_rvt.xml, whether or not it is a panel.
            Dim xEle As XElement = getXelementRevit(_main:=_main, el:=el)
            If ElectricalOMCommon.GlobalData.UseLocalRegs = True Then _main.Options.LocalRegME()
            xRoot.Add(xEle)

            ' Panels also get an EOM_Panel record that lists each direct child way in tree order.
            ' A missing FI_Id is written as an empty attribute. A way without a Rvt_Key gets an
            ' empty Id, so unkeyed ways still hold their position in the list.
            If TypeOf el Is ElectricalOMCommon.db Then
                Dim xEle_panel As XElement = New XElement("EOM_Panel", New XAttribute("Id", el.Rvt_Key),
                                                          New XAttribute("FI_Id", If(el.Rvt_FI_Id Is Nothing, "", el.Rvt_FI_Id)),
                                                          New XAttribute("Phase", el.type),
                                                          New XAttribute("Kind", el.kind_description))

                For Each way As ElectricalOMCommon.element In el.Nodes

                    Dim rvt_key_way As String = ""
                    If way.Rvt_Key IsNot Nothing Then
                        rvt_key_way = way.Rvt_Key
                    End If

                    ' IsSpare is true for kind "1000", the marker CheckAddSpares gives to
                    ' switchboard spares. IsEmpty is true for spare objects. IsSPD needs both kind
                    ' "1000" and SPD to be set.
                    Dim xEle_way As XElement = New XElement("EOM_way", New XAttribute("Id", rvt_key_way),
                                                            New XAttribute("IsPanel", TypeOf way Is ElectricalOMCommon.db),
                                                            New XAttribute("IsEmpty", TypeOf way Is ElectricalOMCommon.spare),
                                                            New XAttribute("Phase", way.type),
                                                            New XAttribute("IsSpare", way.kind = "1000"),
                                                            New XAttribute("IsSPD", way.kind = "1000" AndAlso way.SPD = True))
                    xEle_panel.Add(xEle_way)
                Next


                xRoot_panel.Add(xEle_panel)
            End If


        Next
        '********************************************************
        Try
            ' Existing files are copied to .bak with overwrite, so only the latest previous export
            ' is kept. A failed copy only shows a warning, and the export still goes on to
            ' overwrite the originals.
            If System.IO.File.Exists(_main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt.xml") Then
                File.Copy(_main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt.xml", _main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt.xml.bak", True)
            End If
            If System.IO.File.Exists(_main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt_panels.xml") Then
                File.Copy(_main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt_panels.xml", _main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt_panels.xml.bak", True)
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to make the export .bak files!" & vbCrLf & "Error:" & ex.Message, "Error", buttons:=MessageBoxButtons.OK, icon:=MessageBoxIcon.Warning)
        End Try
        ' Both files are saved outside the Try, so a save error propagates out of this method.
        xDoc.Save(_main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt.xml")
        xDoc_panel.Save(_main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt_panels.xml")
        _main.Cursor = Cursors.Default
        MessageBox.Show("Successful export ElectricalOM results file. Please import from Revit.", "Message", buttons:=MessageBoxButtons.OK, icon:=MessageBoxIcon.Information)
    End Sub

End Module
