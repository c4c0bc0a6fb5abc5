' Builds and shows the report form for the active supply, working on a copy of the supply so the
' live tree is not changed while data is prepared. VELROTEC fills the first page of the report
' from the main board, pushes the board's protective and RCD device data down to its direct
' circuits, gathers the boards to tabulate, and opens the form modally, saving when it returns OK.
' fixMultiSourceSpares walks a board tree recursively and replaces spares that point to another
' switchboard with a mirrored board node.
Imports ElectricalOMCommon.Constants.Filters
Imports System.Management
Imports System.Runtime.InteropServices
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.GlobalData
Imports ElectricalOMCommon.db_functions
Imports ElectricalOMCommon.element_functions
Imports ElectricalOMCommon.ActiveElement
Imports ElectricalOMCommon.excel_functions
Imports ElectricalOMCommon.solova_functions
Imports ElectricalOMCommon.ProtectionDeviceFunctions
Imports ElectricalOMCommon.cable_functions
Imports ElectricalOMCommon.OMcircuits_functions
Imports ElectricalOMCommon.ErrorFunctions
Imports ElectricalOMCommon.ExternalDocs
Imports System.Net.Sockets
Imports System.Drawing.Printing
Imports DevExpress.Docs.V17.OfficeDescriptors
Imports MiviTro.Serialize
Imports MiviTro.Geometry
Imports DevExpress.CodeParser
Imports ElectricalOMCommon.Tree
Imports DevExpress.Pdf.Native.BouncyCastle.Asn1.Esf
Imports DevExpress.Utils
Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Geometry.Vector3D
Imports DevExpress.Utils.Frames
Imports DevExpress.Xpo.DB.Helpers
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports ElectricalOMCommon.CableLengthOMBooks
Imports DevExpress.XtraPrinting.Native
Imports ElectricalOMCommon
Imports ElectricalOM.db_formulas
Imports MiviTro.Professional.Control
Imports ExpandableGridView
Imports System.Xml.XPath
Imports System.Dynamic
Imports MiviTro.Geometry.Angle
Imports DevExpress.Data.ODataLinq.Helpers
Imports MathNet.Numerics
Imports DevExpress.XtraBars
Imports DevExpress.DataProcessing.InMemoryDataProcessor
Imports System.Security.Cryptography.Xml
Imports MiviTro.Geometry.NetTopologySuite.Geometries.StrTree
Imports ElectricalOMCommon.CableCalculations
Imports ElectricalOMCommon.cable_calculations_functions
Imports ElectricalOMCommon.PDSC
Imports System.Windows.Forms.VisualStyles
Imports JalnoRix
Imports MiviTro.Professional.Constants

Partial Public Class main
    Inherits Form
    Implements Undo.IUndoRedo
    Implements Undo.IUndoHistoryOwner

    ''' <summary>
    ''' Order matters: the supply is copied while AllowCalcsGlobalCopy is True, the first-page data
    ''' is then filled on the copy, the board list is built, and only then is the form shown.
    ''' </summary>
    Friend Sub VELROTEC()
        Dim Form As New VELROTEC_FORMS
        ' When the warning check returns False, the form is disposed before anything is copied or
        ' shown.
        If ShowAnyWarningMessageForReportsContinue(Form) = False Then
            Form.Dispose()
            Exit Sub
        End If
        Dim selectedDbs As New List(Of db)
        Form.new_main = Me
        AllowCalcsGlobalCopy = True
        ' Every change below is made on this copy. ActiveSupply is read for meter tail, earthing
        ' and EAC data and is passed to the form as OriginalSupply.
        Dim tempSupply As supply = copy_supply(ActiveSupply, True, False, Nothing, True)
        If tempSupply.MainDb IsNot Nothing Then
            ' The first node of the copied supply is treated as the main board.
            Dim maindb As db = tempSupply.Nodes(0)
            If maindb.HideConductor() Then
                '1st page special case where db hide conductor is checked
                '------------------------ 1st part
                Dim oneSubDb As db = Nothing
                ' Stays True while at most one active sub-board has been seen. With oneSubDb set,
                ' it means there is exactly one.
                Dim one As Boolean = True
                ' Only direct children of the main board are scanned. Active elements go onto the
                ' first page, and the first active sub-board is remembered.
                For Each node As TreeNode In maindb.Nodes
                    If TypeOf node Is element AndAlso CType(node, element).IsActiveSaved Then
                        Form.MainsInFirstPage.Add(CType(node, element))
                    End If
                    If TypeOf node Is db AndAlso CType(node, db).IsActiveSaved Then
                        If oneSubDb Is Nothing Then
                            oneSubDb = node
                        Else
                            one = False
                        End If
                    End If
                Next
                '------------- 2nd part
                '------------- filling main part with the data used for the calculation of the oneSubDb circuit only for the 1st page
                'this is a special case that runs where the data differ from circuit to circuit...whatever data exist at first page the special cases will not be included at rest pages
                For Each ele As element In Form.MainsInFirstPage
                    ' Only circuits without their own protective device are filled. The main
                    ' board's incomer device comes first, then the board's own device, then the
                    ' supply's EAC protection device. getRCDTime is multiplied by 1000, so 0.04
                    ' becomes 40 in VELROTECTime.
                    If Not (ele._useCPD) Then
                        If maindb._useIncomerSC Then
                            ele._useCPD = True
                            ele._PDSCId = maindb.DeviceInIncomerSC.Id
                            ele.Inn = maindb.DeviceInIncomerSC.Rating
                            ele.protection_KA = maindb.DeviceInIncomerSC.Icu415
                            ele.VELROTECZs = maindb.VELROTECZe
                            If maindb.useIncomerSC() AndAlso maindb.DeviceInIncomerSC.IDn_RCD(maindb.DeviceSettingsIncomer) > 0 Then
                                ele.AHKmA = maindb.DeviceInIncomerSC.IDn_RCD(maindb.DeviceSettingsIncomer)
                                ele.VELROTECTime = getRCDTime(maindb.DeviceInIncomerSC, ele.Ief, maindb.DeviceSettingsIncomer) * 1000
                            End If
                        ElseIf maindb.useCPD() Then
                            ele._useCPD = True
                            ele._PDSCId = maindb.DeviceInSC.Id
                            ele.Inn = maindb.DeviceInSC.Rating
                            ele.protection_KA = maindb.DeviceInSC.Icu415
                            ele.VELROTECZs = maindb.VELROTECZe
                            If maindb.useCPD() AndAlso maindb.DeviceInSC.IDn_RCD(maindb.DeviceSettings) > 0 Then
                                ele.AHKmA = maindb.DeviceInSC.IDn_RCD(maindb.DeviceSettings)
                                ele.VELROTECTime = getRCDTime(maindb.DeviceInSC, ele.Ief, maindb.DeviceSettings) * 1000
                            End If
                        Else
                            If ActiveSupply.UseEACProtection AndAlso ActiveSupply.EACProtectionDeviceIn IsNot Nothing Then
                                ele._useCPD = True
                                ele._PDSCId = ActiveSupply.EACProtectionDeviceIn.Id
                                ele.Inn = ActiveSupply.EACProtectionDeviceIn.Rating
                                ele.protection_KA = ActiveSupply.EACProtectionDeviceIn.Icu415
                                ele._CPDPoles = ActiveSupply.EACProtectionDevicePoles
                                ele.VELROTECZs = maindb.VELROTECZe
                            End If
                        End If
                    End If
                    ' Like the CPD step above, an RCD is filled only when the circuit has none. An
                    ' adjustable device gives its setting in seconds, and other devices use
                    ' getRCDTime. Both are multiplied by 1000, so 0.3 s becomes 300.
                    If Not (ele.use_rcd) Then
                        If maindb.useIncomerEarth Then
                            ele._use_rcd = True
                            ele._RCDId = maindb._RCDIncomerId
                            ele.AHKmA = maindb.IncomerIDn_RCD
                            ' The incomer branch also copies the incomer trip current into AHKmA.
                            If maindb.DeviceInIncomerRCD.RCD_Adjustable Then
                                ele.VELROTECTime = CType(maindb.IncomerRCDAdjustableSec, Double) * 1000
                            Else
                                ele.VELROTECTime = getRCDTime(maindb.DeviceInIncomerRCD, ele.Ief, Nothing) * 1000
                            End If
                        ElseIf maindb.use_rcd Then
                            ele._use_rcd = True
                            ele._RCDId = maindb._RCDId
                            If maindb.DeviceInRCD.RCD_Adjustable Then
                                ele.VELROTECTime = maindb.RCDAdjustableSec * 1000
                            Else
                                ele.VELROTECTime = getRCDTime(maindb.DeviceInRCD, ele.Ief, Nothing) * 1000
                            End If
                        End If
                    End If
                Next
                ' The main board goes through the same fallback as its circuits, but without its
                ' own device as a middle step: first the incomer SC device, then the EAC device.
                ' If neither exists, it is taken off the first page and a warning is shown. The
                ' report still continues.
                If Not maindb._useCPD Then
                    If maindb._useIncomerSC Then
                        maindb._useCPD = True
                        maindb._PDSCId = maindb.DeviceInIncomerSC.Id
                        maindb.Inn = maindb.DeviceInIncomerSC.Rating
                        maindb.protection_KA = maindb.DeviceInIncomerSC.Icu415
                        maindb.VELROTECZs = maindb.VELROTECZe
                        If maindb.useIncomerSC() AndAlso maindb.DeviceInIncomerSC.IDn_RCD(maindb.DeviceSettingsIncomer) > 0 Then
                            maindb.AHKmA = maindb.DeviceInIncomerSC.IDn_RCD(maindb.DeviceSettingsIncomer)
                            maindb.VELROTECTime = getRCDTime(maindb.DeviceInIncomerSC, maindb.Ief, maindb.DeviceSettingsIncomer) * 1000
                        End If
                    ElseIf ActiveSupply.UseEACProtection AndAlso ActiveSupply.EACProtectionDeviceIn IsNot Nothing Then
                        maindb._useCPD = True
                        maindb._PDSCId = ActiveSupply.EACProtectionDeviceIn.Id
                        maindb.Inn = ActiveSupply.EACProtectionDeviceIn.Rating
                        maindb.protection_KA = ActiveSupply.EACProtectionDeviceIn.Icu415
                        maindb._CPDPoles = ActiveSupply.EACProtectionDevicePoles
                        maindb.VELROTECZs = maindb.VELROTECZe
                    Else
                        ' Removes the main board from the first page only if it was listed there.
                        If Form.MainsInFirstPage.Contains(maindb) Then
                            Form.MainsInFirstPage.Remove(maindb)
                        End If
                        MessageBox.Show("Δεν υπάρχουν πληροφορίες για κεντρικό μέσο προστασίας", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                End If
                ' The incomer earth RCD is applied to the main board only when the board has no
                ' RCD of its own.
                If maindb.useIncomerEarth AndAlso Not maindb.use_rcd Then
                    maindb._use_rcd = True
                    maindb._RCDId = maindb._RCDIncomerId
                    maindb.AHKmA = maindb.IncomerIDn_RCD
                    If maindb.DeviceInIncomerRCD.RCD_Adjustable Then
                        maindb.VELROTECTime = maindb.IncomerRCDAdjustableSec * 1000
                    Else
                        maindb.VELROTECTime = getRCDTime(maindb.DeviceInIncomerRCD, maindb.Ief, Nothing) * 1000

                    End If
                End If
                ' With exactly one active sub-board, the main board is taken off the first page
                ' and off the copied supply. The sub-board is detached from it and added to the
                ' supply's top-level nodes in its place.
                If oneSubDb IsNot Nothing AndAlso one Then
                    Form.MainsInFirstPage.Remove(maindb)
                    tempSupply.Nodes.Remove(maindb)
                    maindb.Nodes.Remove(oneSubDb)
                    tempSupply.Nodes.Add(oneSubDb)
                Else
                    ' With zero or several sub-boards, the main board stays. Its conductor values
                    ' are taken from the supply's meter tail and earthing conductor cables, and
                    ' each resistance goes through myRound with 2.
                    If ActiveSupply.usemeterTails2 Then
                        maindb.s1 = ActiveSupply.CableSelectionMeterTail.S
                        maindb.R1 = myRound(ActiveSupply.CableSelectionMeterTail.R, 2)
                        maindb.R1_1ph = myRound(ActiveSupply.CableSelectionMeterTail.R, 2)
                    End If
                    If ActiveSupply.useEarthingConductor Then
                        maindb.total_s2 = ActiveSupply.CableSelectionEartingConductor.S
                        maindb.R2 = myRound(ActiveSupply.CableSelectionEartingConductor.R, 2)
                        maindb.AHKR2 = myRound(ActiveSupply.CableSelectionEartingConductor.R, 2)
                    End If
                End If
            Else
                ' When conductors are not hidden, the main board itself is the only first-page
                ' entry.
                Form.MainsInFirstPage.Add(maindb)
            End If
            '---------- 2nd part
            '-------------define first circuits from their main and their link to the sub circuits
            Dim _db As New List(Of String)
            Dim allNeutrals As New List(Of db)
            If tempSupply.MainDb IsNot Nothing Then
                ModifyDBsForVELROTECTables(tempSupply.Nodes(0), selectedDbs, True, False, _db, allNeutrals)
            End If
            ' Any board reported in allNeutrals is dropped from the selection.
            For Each nittro As db In allNeutrals
                If selectedDbs.Contains(nittro) Then
                    selectedDbs.Remove(nittro)
                End If
            Next
        End If
        ' Reset before either exit path that follows.
        AllowCalcsGlobalCopy = False
        If selectedDbs.Count = 0 Then
            MessageBox.Show("Δεν βρέθηκαν κυκλώματα!", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Me.Cursor = Cursors.Default
            Form.Dispose()
            Exit Sub
        Else
            ' When the first selected board does not hide conductors, it is inserted again at the
            ' front. For example, [A, B] becomes [A, A, B], so A fills both index 0 and index 1.
            ' With HideConductor True, the list is kept as built.
            If selectedDbs(0).HideConductor = False Then
                selectedDbs.Insert(0, selectedDbs(0))
            End If
        End If
        ' The form gets the modified copy as Supply and the live ActiveSupply as OriginalSupply.
        Form.DBs = selectedDbs
        Form.Supply = tempSupply
        Form.OriginalSupply = ActiveSupply
        Me.Cursor = Cursors.Default
        ActiveAHKFORMS = Form
        ' The form follows the parent's Enabled state. It is shown, and later disposed, only when
        ' that state is True.
        ActiveAHKFORMS.Enabled = Me.Parent.Enabled
        If ActiveAHKFORMS.Enabled Then
            If Form.ShowDialog() = DialogResult.OK Then
                is_save()
            End If
            Form.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Recursive. Each call handles one board's direct children, then repeats for each sub-board
    ''' that was present before any replacement.
    ''' </summary>
    Friend Sub fixMultiSourceSpares(ByVal d As db)
        Dim MultiSpares As New List(Of TreeNode)
        Dim SubDbsList As New List(Of db)
        ' Nodes are first collected into lists, because inserting into or removing from d.Nodes
        ' inside this loop would change the collection being enumerated.
        For Each item As element In d.Nodes
            If TypeOf item Is spare Then
                Dim sp As spare = CType(item, spare)
                If sp.Switchboard IsNot Nothing Then
                    MultiSpares.Add(sp)
                End If
            ElseIf TypeOf item Is db Then
                SubDbsList.Add(CType(item, db))
            End If
        Next
        ' Every collected spare is removed, but only Sienna or White spares are replaced by a
        ' board first. Spares of any other colour are simply dropped.
        For Each item As spare In MultiSpares
            ' The new board mirrors the tree node of the switchboard the spare points to.
            If item.Color = Color.Sienna OrElse item.Color = Color.White Then
                Dim it As New db
                it._mirror(item.Switchboard.Treenode)
                ' Inserting at the spare's index moves the spare one place down. Removing it next
                ' leaves the new board where the spare was. For example, a spare at index 2 ends
                ' up with the mirrored board at 2.
                d.Nodes.Insert(item.Index, it)
            End If
            ' Removed whatever its colour.
            item.Remove()
        Next
        ' SubDbsList was filled before the replacements, so boards created by _mirror in this call
        ' are not walked here.
        For Each sdb As db In SubDbsList
            fixMultiSourceSpares(sdb)
        Next
    End Sub
End Class
