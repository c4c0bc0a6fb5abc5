' Fills the text boxes and check boxes of whichever certificate panel is visible from the shared
' project data when Button3 is clicked. Button3_Click tests the panels in a fixed order (Panel_3,
' Panel_4, Panel_5, Panel_6, Panel2_eicr, Panel3_eicr, Panel6_eicr, Panel_8) and fills only the
' first one it finds visible. Name, address and date details come from
' ProjectData.EACCertificatesData and ProjectData.ProjectInfo. The electrical panels read Supply,
' ActiveSupply, DBs(0) and, when it is set, MainPVDB. Some steps write back into that shared
' model, such as a default territory and computed RCD values, so later reads of those objects see
' the filled-in values.
Imports System.Windows.Forms

Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each ElseIf branch fills one panel. The chain stops at the first visible panel, so if two
    ''' panels are visible at once the later one is not filled. Controls that a branch does not
    ''' assign keep whatever text or tick they already had.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' DBs(0) is read before any panel is checked, so DBs needs at least one entry even when
        ' the visible panel never uses db. In the Panel_6 branch db may later be replaced by
        ' MainPVDB.
        Dim db As ElectricalOMCommon.db = DBs(0)
        If Panel_3.Visible = True Then
            'Prwto eggrafo
            TextBox194.Text = ProjectData.EACCertificatesData.CustomerFullaname
            TextBox195.Text = ProjectData.EACCertificatesData.CustomerAddress
            ' Concatenation with & treats a Nothing postal code or town as empty, so missing data
            ' gives just the "T.K: " prefix instead of an error.
            TextBox196.Text = "T.K: " & ProjectData.EACCertificatesData.CustomerTK & " " & ProjectData.EACCertificatesData.ClientTown
            ' The project address boxes are filled only when the project address or postal code
            ' differs from the customer's. When both match and the customer address is non-empty,
            ' the three boxes are cleared. When both match and that address is empty or Nothing,
            ' none of the three is touched, so earlier text stays.
            If (ProjectData.EACCertificatesData.CustomerAddress <> ProjectData.EACCertificatesData.ProjectAddress) Or (ProjectData.EACCertificatesData.CustomerTK <> ProjectData.EACCertificatesData.ProjectTK) Then
                TextBox197.Text = ProjectData.EACCertificatesData.ProjectAddress
                TextBox198.Text = "T.K: " & ProjectData.EACCertificatesData.ProjectTK
                TextBox199.Text = ""
            ElseIf ProjectData.EACCertificatesData.CustomerAddress IsNot Nothing AndAlso ProjectData.EACCertificatesData.CustomerAddress.Length > 0 Then
                TextBox197.Text = ""
                TextBox198.Text = ""
                TextBox199.Text = ""
            End If

            ' ProjectType 0, 1 or 2 ticks one of three boxes. Nothing here unticks the other two,
            ' and any other value ticks none, so earlier ticks can remain.
            If ProjectData.EACCertificatesData.ProjectType = 0 Then
                CheckBox1.Checked = True
            ElseIf ProjectData.EACCertificatesData.ProjectType = 1 Then
                CheckBox2.Checked = True
            ElseIf ProjectData.EACCertificatesData.ProjectType = 2 Then
                CheckBox3.Checked = True
            End If

            TextBox12.Text = ProjectData.EACCertificatesData.ConsultandHMY
            TextBox24.Text = ProjectData.EACCertificatesData.CondructorHMY
            TextBox22.Text = ProjectData.ProjectInfo.DesignDate
            ' ToUpper is called only on a non-Nothing name, because calling it on Nothing throws a
            ' NullReferenceException. A Nothing name leaves the box's earlier text in place, and
            ' the same holds for the guarded email boxes below.
            If ProjectData.EACCertificatesData.CondructorFullname IsNot Nothing Then TextBox21.Text = ProjectData.EACCertificatesData.CondructorFullname.ToUpper
            If ProjectData.EACCertificatesData.ConsultandFullname IsNot Nothing Then TextBox14.Text = ProjectData.EACCertificatesData.ConsultandFullname.ToUpper

            If ProjectData.EACCertificatesData.ConsultandEmail IsNot Nothing Then TextBox17.Text = ProjectData.EACCertificatesData.ConsultandEmail
            If ProjectData.EACCertificatesData.CondructorEmail IsNot Nothing Then TextBox105.Text = ProjectData.EACCertificatesData.CondructorEmail

            TextBox10.Text = ProjectData.ProjectInfo.DesignDate
            TextBox22.Text = ProjectData.ProjectInfo.DesignDate


            TextBox13.Text = ProjectData.EACCertificatesData.ConsultandLimit
            TextBox23.Text = ProjectData.EACCertificatesData.CondructorLimit
            TextBox9.Text = ProjectData.EACCertificatesData.ConsultandOrganisation
            TextBox19.Text = ProjectData.EACCertificatesData.ConsultandAddress
            ' This prefix uses the Greek capitals Τ and Κ, while the customer and project postal
            ' codes use the Latin "T.K: ", so the two labels are different strings even though
            ' they look the same.
            TextBox18.Text = "Τ.Κ: " & ProjectData.EACCertificatesData.ConsultandTK
            TextBox16.Text = ProjectData.EACCertificatesData.ConsultandTEL

            TextBox103.Text = ProjectData.EACCertificatesData.CondructorOrganisation
            TextBox107.Text = ProjectData.EACCertificatesData.CondructorAddress
            TextBox106.Text = "Τ.Κ: " & ProjectData.EACCertificatesData.CondructorTK
            TextBox104.Text = ProjectData.EACCertificatesData.CondructorTEL
        ElseIf Panel_4.Visible = True Then
            'Deutero eggrafo
            If ProjectData.EACCertificatesData.ConsultandFullname IsNot Nothing Then TextBox37.Text = ProjectData.EACCertificatesData.ConsultandFullname
            ' As with the names, Temaxio and FSxedio are copied only when not Nothing, so a
            ' missing value keeps the box's previous text.
            If ProjectData.EACCertificatesData.Temaxio IsNot Nothing Then TextBox34.Text = ProjectData.EACCertificatesData.Temaxio
            If ProjectData.EACCertificatesData.FSxedio IsNot Nothing Then TextBox35.Text = ProjectData.EACCertificatesData.FSxedio

            ' Unlike the first panel, this panel always writes the project address and postal
            ' code, whether or not they match the customer's.
            TextBox32.Text = ProjectData.EACCertificatesData.ProjectAddress
            TextBox33.Text = "T.K: " & ProjectData.EACCertificatesData.ProjectTK
            TextBox26.Text = ProjectData.ProjectInfo.DesignDate

            ' The customer's name and telephone fill two pairs of boxes with the same values.
            TextBox28.Text = ProjectData.EACCertificatesData.CustomerFullaname
            TextBox29.Text = ProjectData.EACCertificatesData.CustomerTEL
            TextBox30.Text = ProjectData.EACCertificatesData.CustomerFullaname
            TextBox31.Text = ProjectData.EACCertificatesData.CustomerTEL

            TextBox38.Text = ProjectData.EACCertificatesData.ConsultandHMY
            TextBox40.Text = ProjectData.EACCertificatesData.CondructorFullname
            TextBox41.Text = ProjectData.EACCertificatesData.CondructorHMY
            TextBox48.Text = ProjectData.EACCertificatesData.ConsultandTEL
            TextBox49.Text = ProjectData.EACCertificatesData.ConsultandAddress
            TextBox50.Text = "T.K: " & ProjectData.EACCertificatesData.ConsultandTK
            If ProjectData.EACCertificatesData.ConsultandEmail IsNot Nothing Then TextBox93.Text = ProjectData.EACCertificatesData.ConsultandEmail

            TextBox53.Text = ProjectData.EACCertificatesData.CondructorTEL
            TextBox55.Text = ProjectData.EACCertificatesData.CondructorAddress
            TextBox54.Text = "T.K: " & ProjectData.EACCertificatesData.CondructorTK
            If ProjectData.EACCertificatesData.CondructorEmail IsNot Nothing Then TextBox99.Text = ProjectData.EACCertificatesData.CondructorEmail

            ' A Nothing territory is replaced in the project data itself, not only on screen. The
            ' default therefore stays in ProjectData after this click, and the StartsWith checks
            ' below never see Nothing.
            If ProjectData.EACCertificatesData.ProjectTeretory Is Nothing Then ProjectData.EACCertificatesData.ProjectTeretory = "Λευκωσίας - Κερύνειας - Μόρφου"
            ' Known territories are matched by their leading English text and shown with fixed
            ' Greek text. A value that matches none of them is copied unchanged, and that includes
            ' one already stored in Greek, such as the default above.
            If ProjectData.EACCertificatesData.ProjectTeretory.StartsWith("Nicosia - Kyrenia - Morphou") Then
                TextBox25.Text = "Λευκωσίας - Κερύνειας - Μόρφου"
            ElseIf ProjectData.EACCertificatesData.ProjectTeretory.StartsWith("Limassol") Then
                TextBox25.Text = "Λεμεσού"
            ElseIf ProjectData.EACCertificatesData.ProjectTeretory.StartsWith("Famagusta - Larnaca") Then
                TextBox25.Text = "Αμμοχώστου - Λάρνακας"
            ElseIf ProjectData.EACCertificatesData.ProjectTeretory.StartsWith("Paphos") Then
                TextBox25.Text = "Πάφου"
            Else
                TextBox25.Text = ProjectData.EACCertificatesData.ProjectTeretory
            End If

            ' Both dates are built as "31/12/" followed by the four-digit year from the local
            ' clock, not from the project data.
            TextBox39.Text = "31/12/" & Now.Year
            TextBox42.Text = "31/12/" & Now.Year
            TextBox43.Text = ProjectData.EACCertificatesData.ConsultandLimit
            TextBox46.Text = ProjectData.EACCertificatesData.CondructorLimit
            TextBox47.Text = ProjectData.EACCertificatesData.CondructorLimit

            TextBox27.Text = ProjectData.EACCertificatesData.ProjectID

            ' The supply description comes from Supply, not from the certificate data.
            TextBox36.Text = Supply.SystemDetailDescriptionVELROTEC

        ElseIf Panel_5.Visible = True Then
            'Tritro eggrafo
            If ProjectData.EACCertificatesData.ProjectType = 0 Then
                ' ProjectType 0 ticks CheckBox6, and both 1 and 2 tick CheckBox7. As in the first
                ' panel, no box is ever unticked here.
                CheckBox6.Checked = True
            ElseIf ProjectData.EACCertificatesData.ProjectType = 1 Or ProjectData.EACCertificatesData.ProjectType = 2 Then
                CheckBox7.Checked = True
            End If
            ' Index 0 ticks CheckBox5 and index 1 ticks CheckBox4; other values tick neither. The
            ' same index later decides whether the impedance or Ra is reported.
            If Supply.systima_paroxis_index = 0 Then
                CheckBox5.Checked = True
            ElseIf Supply.systima_paroxis_index = 1 Then
                CheckBox4.Checked = True
            End If

            TextBox74.Text = ProjectData.ProjectInfo.DesignDate
            TextBox75.Text = ProjectData.ProjectInfo.DesignDate
        ElseIf Panel_6.Visible = True Then
            'Tetarto eggrafo
            TextBox82.Text = Supply.type
            ' The text starts with the numeric supply type, then appends the voltage of db rounded
            ' to a whole number. Type 3 uses VoltsThreePhase and every other type uses VoltsPhase,
            ' so type 3 at 415.3 gives "3/415V" and type 1 at 240.2 gives "1/240V".
            If Supply.type = 3 Then
                TextBox82.Text &= "/" & Math.Round(db.VoltsThreePhase) & "V"
            Else
                TextBox82.Text &= "/" & Math.Round(db.VoltsPhase) & "V"
            End If

            ' With UseEACProtection set, the shown current is Supply.maxDemandEAC, prefixed "3x"
            ' unless Supply.type is 1, so 60 on type 3 shows "3x60". Otherwise it is db.Ib passed
            ' through myRound with 1, and the prefix depends on db.type instead.
            If Supply.UseEACProtection Then
                If Supply.type = 1 Then
                    TextBox86.Text = Supply.maxDemandEAC
                Else
                    TextBox86.Text = "3x" & Supply.maxDemandEAC
                End If
            Else
                If db.type = 1 Then
                    TextBox86.Text = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(db.Ib, 1)
                Else
                    TextBox86.Text = "3x" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(db.Ib, 1)
                End If
            End If
            ' Math.Round to one or two decimals uses banker's rounding at exact midpoints, so 2.25
            ' becomes 2.2, not 2.3.
            TextBox85.Text = Math.Round(Supply.imax1, 1)
            TextBox87.Text = Math.Round(db.VD_TOTAL_REPORT, 2)


            'Start Connection
            Dim SC_DB As ElectricalOMCommon.db = db
            ' SC_DB starts as db. It is then taken from DBs(0) when that entry is an
            ' ElectricalOMCommon.db, or from the first node of ActiveSupply when MainsInFirstPage
            ' has more than one entry. Any exception in this choice is swallowed, which leaves
            ' SC_DB at the last value assigned before it.
            Try
                If TypeOf (DBs(0)) Is ElectricalOMCommon.db Then
                    SC_DB = DBs(0)
                End If
                If MainsInFirstPage.Count > 1 Then SC_DB = ActiveSupply.Nodes(0)
            Catch ex As Exception
            End Try
            TextBox97.Text = SC_DB.AHKMOhms17
            'End Connection

            TextBox83.Text = ""
            TextBox98.Text = ""
            ' Index 0 reports the magnitude of the Re_circuit and Xe_circuit pair, sqrt(Re² +
            ' Xe²), through myRound with 2 in TextBox98; Re 0.3 and Xe 0.4 give 0.5. Any other
            ' index reports Ra in TextBox83. Both boxes are cleared first, so only one of them
            ' shows a value.
            If Supply.systima_paroxis_index = 0 Then
                TextBox98.Text = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(Math.Sqrt(Supply.Re_circuit * Supply.Re_circuit + Supply.Xe_circuit * Supply.Xe_circuit), 2)
            Else
                TextBox83.Text = Math.Round(Supply.Ra, 2)
            End If

            TextBox84.Text = ""
            TextBox80.Text = ""

            ' cableElement starts as the first node of ActiveSupply. cable stays Nothing unless
            ' the MainPV case below sets it, so the checks on cable further down apply only to a
            ' main PV board.
            Dim cableElement As ElectricalOMCommon.db = ActiveSupply.Nodes(0)
            Dim cable As ElectricalOMCommon.db = Nothing

            'Check if there is unknown Cable
            If MainPV AndAlso MainPVDB IsNot Nothing Then
                ' From here on db, cableElement and cable all refer to MainPVDB, so the later
                ' fallbacks to db also read MainPVDB. The type, current, voltage-drop and
                ' impedance boxes above were already filled from the earlier db.
                cableElement = MainPVDB
                db = MainPVDB
                cable = MainPVDB
            End If

            ' The cable text is the getTypeOFCable result, a slash, an optional parallel count and
            ' s1 rounded to two decimals; 2 parallel cables of 16 give "<type>/2x16mm²". The CPC
            ' box is written only when total_s2 is above zero.
            If cable IsNot Nothing Then 'We have a known cable here
                TextBox84.Text = Functions.getTypeOFCable(cable, False) & "/"
                If cable.ParallelCables > 1 Then TextBox84.Text &= cable.ParallelCables & "x"
                TextBox84.Text &= Math.Round(cable.s1, 2) & "mm²"
                If cable.total_s2 > 0 Then TextBox80.Text = "CPC:" & Math.Round(cable.total_s2, 2) & "mm²"
            ElseIf cableElement.HideConductor AndAlso cableElement.IsTails AndAlso ActiveSupply.usemeterTails2 Then 'Unknown Cable

                ' For hidden meter tails the text comes from the meter-tail cable selection
                ' instead of a db. The prefix is "C/" unless an InstallationSetting exists, in
                ' which case getCableCodeForEACForms supplies the code. The parallel count follows
                ' when it is above 1, then S: code X, 2 parallel and S 25 give "X/2x25mm²".
                Dim ParallelstrCounter As String = ""
                If ActiveSupply.CableSelectionMeterTail.Parallel > 1 Then ParallelstrCounter = Supply.CableSelectionMeterTail.Parallel & "x" & ParallelstrCounter
                Dim CableCodeStr As String = "C/"
                If ActiveSupply.CableSelectionMeterTail.InstallationSetting IsNot Nothing Then CableCodeStr = ActiveSupply.CableSelectionMeterTail.getCableCodeForEACForms & "/"
                TextBox84.Text = CableCodeStr & ParallelstrCounter & Supply.CableSelectionMeterTail.S & "mm²"

                'CPC
                If ActiveSupply.useEarthingConductor Then
                    ' The CPC size comes from the earthing conductor selection only when
                    ' useEarthingConductor is set; otherwise TextBox80 stays empty from the clear
                    ' above.
                    TextBox80.Text = "CPC:" & ActiveSupply.CableSelectionEartingConductor.S & "mm²"
                End If

            Else 'Unknown Cable
                ' This branch is reached only when cable is Nothing, so db is still DBs(0) here.
                ' The text is built the same way as for the known cable.
                TextBox84.Text = Functions.getTypeOFCable(db, False) & "/"
                If db.ParallelCables > 1 Then TextBox84.Text &= db.ParallelCables & "x"
                TextBox84.Text &= Math.Round(db.s1, 2) & "mm²"
                If db.total_s2 > 0 Then TextBox80.Text = "CPC:" & Math.Round(db.total_s2, 2) & "mm²"
            End If

            ' These five boxes are ticked on every fill, with no condition on the data.
            CheckBox9.Checked = True
            CheckBox10.Checked = True
            CheckBox61.Checked = True
            CheckBox62.Checked = True
            CheckBox63.Checked = True


            ' The breaking capacity and rating come from the first source that applies, in this
            ' order: cable with useCPD, cable with useIncomerSC, cableElement with useCPD,
            ' cableElement's incomer, db with useCPD, db with useIncomerSC, then
            ' Supply.EACProtectionDeviceIn. If none applies, TextBox94 and TextBox89 keep their
            ' old text and DeviceIn stays Nothing.
            Dim DeviceIn As ElectricalOMCommon.DeviceIn = Nothing

            If cable IsNot Nothing AndAlso cable.useCPD Then
                TextBox94.Text = cable.protection_KA
                TextBox89.Text = cable.Inn
                DeviceIn = cable.DeviceInSC
            ElseIf cable IsNot Nothing AndAlso cable.useIncomerSC Then
                TextBox94.Text = cable.IncomerSCUltimeate_kA
                TextBox89.Text = cable.IncomerInn
                DeviceIn = cable.DeviceInIncomerSC
            ElseIf cableElement.useCPD Then
                TextBox94.Text = cableElement.protection_KA
                TextBox89.Text = cableElement.Inn
                DeviceIn = cableElement.DeviceInSC
            ElseIf cableElement.useIncomerSC AndAlso (cableElement.HideConductor OrElse cableElement.IsTails OrElse cableElement.DeviceInIncomerSC.IDn_RCD(cableElement.DeviceSettingsIncomer) > 0) Then
                TextBox94.Text = cableElement.IncomerSCUltimeate_kA
                TextBox89.Text = cableElement.IncomerInn
                DeviceIn = cableElement.DeviceInIncomerSC
            ElseIf db.useCPD Then
                TextBox94.Text = db.protection_KA
                TextBox89.Text = db.Inn
                DeviceIn = db.DeviceInSC
            ElseIf db.useIncomerSC Then
                DeviceIn = db.DeviceInIncomerSC
                TextBox94.Text = db.IncomerSCUltimeate_kA
                TextBox89.Text = db.IncomerInn
            ElseIf Supply.UseEACProtection Then
                DeviceIn = Supply.EACProtectionDeviceIn

                ' Supply type 1 uses the device's Icu240, and every other type uses Icu415.
                TextBox94.Text = If(Supply.type = 1, DeviceIn.Icu240, DeviceIn.Icu415)
                TextBox89.Text = DeviceIn.Rating
            End If

            TextBox92.Text = ""
            ' The device family enum name is shown, with "/" and MCBCurveType appended only for
            ' the MCB and RCBO families. With no device the box stays empty.
            If DeviceIn IsNot Nothing Then
                TextBox92.Text = DeviceIn.DeviceFamelyType.ToString()
                If DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB Or DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO Then
                    TextBox92.Text &= "/" & DeviceIn.MCBCurveType
                End If
            End If

            ' RCD values follow the same order: cable, then cableElement, then db. A direct RCD
            ' (use_rcd, or a _useCPD device whose IDn_RCD is above zero) is shown as stored. An
            ' incomer RCD may first be computed.
            If cable IsNot Nothing AndAlso (cable.use_rcd OrElse (cable._useCPD AndAlso cable.DeviceInSC.IDn_RCD(cable.DeviceSettings) > 0)) Then
                TextBox90.Text = cable.AHKmA
                TextBox91.Text = cable.VELROTECTime
            ElseIf cable IsNot Nothing AndAlso (cable.useIncomerEarth OrElse (cable._useIncomerSC AndAlso cable.DeviceInIncomerSC.IDn_RCD(cable.DeviceSettingsIncomer) > 0)) Then
                ' When the stored AHKmA is not numeric, the incomer values are computed and
                ' written back into the model. Later fills then find numeric values and reuse them
                ' instead of recomputing.
                If Not IsNumeric(cable.AHKmA) Then
                    If cable.useIncomerEarth Then
                        If cable.DeviceInIncomerRCD.RCD_Adjustable Then
                            cable.AHKmA = cableElement._IncomerIDn_RCD
                            ' For an adjustable incomer RCD the time is IncomerRCDAdjustableSec
                            ' multiplied by 1000, so 0.3 becomes 300.
                            cable.VELROTECTime = cableElement.IncomerRCDAdjustableSec * 1000
                        Else
                            cable.AHKmA = cableElement.DeviceInIncomerRCD.IDn_RCD(Nothing)
                            ' A fixed incomer RCD takes its IDn_RCD and the y of the last
                            ' CurveRCDMaxPoints point times 1000, so that curve list must be
                            ' non-empty.
                            cable.VELROTECTime = cableElement.DeviceInIncomerRCD.CurveRCDMaxPoints(cable.DeviceInIncomerRCD.CurveRCDMaxPoints.Count - 1).y * 1000
                        End If
                    Else
                        ' Without an incomer earth device, the incomer short-circuit device
                        ' supplies both values, with DeviceSettingsIncomer passed to IDn_RCD.
                        cable.AHKmA = cable.DeviceInIncomerSC.IDn_RCD(cable.DeviceSettingsIncomer)
                        cable.VELROTECTime = cable.DeviceInIncomerSC.CurveRCDMaxPoints(cable.DeviceInIncomerSC.CurveRCDMaxPoints.Count - 1).y * 1000
                    End If

                End If
                TextBox90.Text = cable.AHKmA
                TextBox91.Text = cable.VELROTECTime
            ElseIf cableElement.use_rcd OrElse (cableElement._useCPD AndAlso cableElement.DeviceInSC.IDn_RCD(cableElement.DeviceSettings) > 0) Then
                TextBox90.Text = cableElement.AHKmA
                TextBox91.Text = cableElement.VELROTECTime
            ElseIf cableElement.useIncomerEarth OrElse (cableElement.useIncomerSC AndAlso (cableElement.DeviceInIncomerSC.IDn_RCD(cableElement.DeviceSettingsIncomer) > 0)) Then
                ' This is the same computation as for cable, applied to cableElement and stored on
                ' it.
                If Not IsNumeric(cableElement.AHKmA) Then
                    If cableElement.useIncomerEarth Then
                        If cableElement.DeviceInIncomerRCD.RCD_Adjustable Then
                            cableElement.AHKmA = cableElement._IncomerIDn_RCD
                            cableElement.VELROTECTime = cableElement.IncomerRCDAdjustableSec * 1000
                        Else
                            cableElement.AHKmA = cableElement.DeviceInIncomerRCD.IDn_RCD(Nothing)
                            cableElement.VELROTECTime = cableElement.DeviceInIncomerRCD.CurveRCDMaxPoints(cableElement.DeviceInIncomerRCD.CurveRCDMaxPoints.Count - 1).y * 1000
                        End If
                    Else
                        cableElement.AHKmA = cableElement.DeviceInIncomerSC.IDn_RCD(cableElement.DeviceSettingsIncomer)
                        cableElement.VELROTECTime = cableElement.DeviceInIncomerSC.CurveRCDMaxPoints(cableElement.DeviceInIncomerSC.CurveRCDMaxPoints.Count - 1).y * 1000
                    End If

                End If
                TextBox90.Text = cableElement.AHKmA
                TextBox91.Text = cableElement.VELROTECTime
            ElseIf db.use_rcd OrElse (db._useCPD AndAlso db.DeviceInSC.IDn_RCD(db.DeviceSettings) > 0) Then
                TextBox90.Text = db.AHKmA
                TextBox91.Text = db.VELROTECTime
            ElseIf db.useIncomerEarth OrElse (db.useIncomerSC AndAlso (db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer) > 0)) Then
                ' This is the same computation again, applied to db and stored on db.
                If Not IsNumeric(db.AHKmA) Then
                    If db.useIncomerEarth Then
                        If db.DeviceInIncomerRCD.RCD_Adjustable Then
                            db.AHKmA = db._IncomerIDn_RCD
                            db.VELROTECTime = db.IncomerRCDAdjustableSec * 1000
                        Else
                            db.AHKmA = db.DeviceInIncomerRCD.IDn_RCD(Nothing)
                            db.VELROTECTime = db.DeviceInIncomerRCD.CurveRCDMaxPoints(db.DeviceInIncomerRCD.CurveRCDMaxPoints.Count - 1).y * 1000
                        End If
                    Else
                        db.AHKmA = db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer)
                        db.VELROTECTime = db.DeviceInIncomerSC.CurveRCDMaxPoints(db.DeviceInIncomerSC.CurveRCDMaxPoints.Count - 1).y * 1000
                    End If

                End If
                TextBox90.Text = db.AHKmA
                TextBox91.Text = db.VELROTECTime
            Else
                ' When no RCD applies at any level, both boxes are cleared, unlike the
                ' breaking-capacity boxes above.
                TextBox90.Text = ""
                TextBox91.Text = ""

            End If
            ' The six SPD boxes are cleared first so that a missing SPD shows nothing. An empty
            ' TextBox101 also tells the db search below to run.
            TextBox101.Text = ""
            TextBox102.Text = ""
            TextBox130.Text = ""
            TextBox131.Text = ""
            TextBox132.Text = ""
            TextBox133.Text = ""

            ' k is always the first node of ActiveSupply, even when cableElement and db were
            ' switched to MainPVDB.
            Dim k As ElectricalOMCommon.db = ActiveSupply.Nodes(0)


            ' Only a hidden or tails node is searched here. Its own incomer SPD takes priority;
            ' otherwise the first child whose TreeNodeType is box and whose SPD flag is set is
            ' used, and children of other types are skipped.
            If k.HideConductor OrElse k.IsTails Then
                Dim myspd As ElectricalOMCommon.SPDSettings = Nothing
                If k.useIncomerSPD Then
                    myspd = k.SPDSettings
                Else
                    For Each x As ElectricalOMCommon.element In k.Nodes
                        If x.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.box Then
                            If x.SPD Then
                                myspd = x.SPDSettings
                                Exit For
                            End If
                        End If
                    Next
                End If

                If myspd IsNot Nothing Then
                    TextBox101.Text = "SPD"
                    TextBox102.Text = myspd.Type
                    TextBox130.Text = myspd.Up
                    ' A Type containing "1" shows Iimp and one containing "2" shows Imax, so a
                    ' type such as "1+2" fills both.
                    If myspd.Type.Contains("1") Then TextBox131.Text = myspd.Iimp
                    If myspd.Type.Contains("2") Then TextBox132.Text = myspd.Imax
                    TextBox133.Text = myspd.Uc
                End If

            End If

            ' db is searched the same way, but only when the search on k found nothing.
            If TextBox101.Text = "" Then
                Dim myspd As ElectricalOMCommon.SPDSettings = Nothing
                If db.useIncomerSPD Then
                    myspd = db.SPDSettings
                Else
                    For Each x As ElectricalOMCommon.element In db.Nodes
                        If x.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.box Then
                            If x.SPD Then
                                myspd = x.SPDSettings
                                Exit For
                            End If
                        End If
                    Next
                End If

                If myspd IsNot Nothing Then
                    TextBox101.Text = "SPD"
                    TextBox102.Text = myspd.Type
                    TextBox130.Text = myspd.Up
                    If myspd.Type.Contains("1") Then TextBox131.Text = myspd.Iimp
                    If myspd.Type.Contains("2") Then TextBox132.Text = myspd.Imax
                    TextBox133.Text = myspd.Uc
                End If
            End If


        ElseIf Panel2_eicr.Visible Then
            ' The box is cleared first, so the text shows only while EAC_EICR_Z_Check is set.
            TextBox211.Text = ""
            If ProjectData.EAC_EICR_Z_Check Then TextBox211.Text = ProjectData.EAC_EICR_Z_txt

        ElseIf Panel3_eicr.Visible Then
            'Prwto eggrafo
            TextBox139.Text = ProjectData.EACCertificatesData.CustomerFullaname
            TextBox138.Text = "Τηλ.: " & ProjectData.EACCertificatesData.CustomerTEL
            TextBox136.Text = ProjectData.EACCertificatesData.CustomerAddress
            TextBox135.Text = "T.K: " & ProjectData.EACCertificatesData.CustomerTK
            TextBox134.Text = ProjectData.EACCertificatesData.ClientTown


            TextBox150.Text = ProjectData.EAC_EICR_B_Skopos
            TextBox151.Text = ProjectData.EAC_EICR_G_Owner
            TextBox171.Text = ProjectData.EAC_EICR_G_Address
            TextBox172.Text = ProjectData.EAC_EICR_G_date_before
            TextBox173.Text = ProjectData.EAC_EICR_G_any_hystory


            ' Each box is set to the result of its own comparison, so exactly one is ticked for
            ' values 0 to 3 and all four are unticked otherwise.
            CheckBox15.Checked = (ProjectData.EAC_EICR_G_PremisesType = 0)
            CheckBox16.Checked = (ProjectData.EAC_EICR_G_PremisesType = 1)
            CheckBox17.Checked = (ProjectData.EAC_EICR_G_PremisesType = 2)
            CheckBox18.Checked = (ProjectData.EAC_EICR_G_PremisesType = 3)
            ' The other-premises text is shown only for type 3 and is cleared for every other
            ' type.
            TextBox174.Text = ""
            If ProjectData.EAC_EICR_G_PremisesType = 3 Then TextBox174.Text = ProjectData.EAC_EICR_G_PremisesOther
            TextBox175.Text = ProjectData.EAC_EICR_G_Age
            ' The years box is cleared first and filled only when alterations are recorded, so a
            ' "no" answer always shows an empty years box.
            TextBox177.Text = ""
            If ProjectData.EAC_EICR_G_Alternations Then
                TextBox176.Text = "ΝΑΙ"
                TextBox177.Text = ProjectData.EAC_EICR_G_AlternationsYears
            Else
                TextBox176.Text = "ΟΧΙ"
            End If
            TextBox178.Text = ProjectData.EAC_EICR_G_Hystory_from


            TextBox179.Text = ProjectData.EAC_EICR_D1
            TextBox181.Text = ProjectData.EAC_EICR_D2

            TextBox182.Text = ProjectData.EACCertificatesData.ConsultandHMY
            TextBox210.Text = ProjectData.EACCertificatesData.CondructorHMY

            TextBox183.Text = ProjectData.EACCertificatesData.ConsultandLimit
            TextBox209.Text = ProjectData.EACCertificatesData.CondructorLimit

            TextBox184.Text = ProjectData.ProjectInfo.DesignDate
            TextBox207.Text = ProjectData.ProjectInfo.DesignDate

            If ProjectData.EACCertificatesData.ConsultandFullname IsNot Nothing Then TextBox185.Text = ProjectData.EACCertificatesData.ConsultandFullname.ToUpper
            If ProjectData.EACCertificatesData.CondructorFullname IsNot Nothing Then TextBox206.Text = ProjectData.EACCertificatesData.CondructorFullname.ToUpper

            TextBox186.Text = ProjectData.EACCertificatesData.ConsultandOrganisation
            TextBox191.Text = ProjectData.EACCertificatesData.ConsultandAddress
            TextBox200.Text = "Τ.Κ: " & ProjectData.EACCertificatesData.ConsultandTK
            TextBox187.Text = ProjectData.EACCertificatesData.ConsultandTEL
            If ProjectData.EACCertificatesData.ConsultandEmail IsNot Nothing Then TextBox188.Text = ProjectData.EACCertificatesData.ConsultandEmail

            TextBox205.Text = ProjectData.EACCertificatesData.CondructorOrganisation
            TextBox202.Text = ProjectData.EACCertificatesData.CondructorAddress
            TextBox201.Text = "Τ.Κ: " & ProjectData.EACCertificatesData.CondructorTK
            TextBox204.Text = ProjectData.EACCertificatesData.CondructorTEL
            If ProjectData.EACCertificatesData.CondructorEmail IsNot Nothing Then TextBox203.Text = ProjectData.EACCertificatesData.CondructorEmail

        ElseIf Panel6_eicr.Visible = True Then
            'Tetarto eggrafo
            TextBox144.Text = Supply.type
            ' The supply type and voltage text is built the same way as in the Panel_6 branch.
            If Supply.type = 3 Then
                TextBox144.Text &= "/" & Math.Round(db.VoltsThreePhase) & "V"
            Else
                TextBox144.Text &= "/" & Math.Round(db.VoltsPhase) & "V"
            End If

            If Supply.UseEACProtection Then
                If Supply.type = 1 Then
                    TextBox169.Text = Supply.maxDemandEAC
                Else
                    TextBox169.Text = "3x" & Supply.maxDemandEAC
                End If
            Else
                If db.type = 1 Then
                    TextBox169.Text = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(db.Ib, 1)
                Else
                    TextBox169.Text = "3x" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(db.Ib, 1)
                End If
            End If
            TextBox168.Text = Math.Round(Supply.imax1, 1)
            TextBox170.Text = Math.Round(db.VD_TOTAL_REPORT, 2)


            'Start Connection
            Dim SC_DB As ElectricalOMCommon.db = db
            Try
                If TypeOf (DBs(0)) Is ElectricalOMCommon.db Then
                    SC_DB = DBs(0)
                End If
                If MainsInFirstPage.Count > 1 Then SC_DB = ActiveSupply.Nodes(0)
            Catch ex As Exception
            End Try
            TextBox142.Text = SC_DB.AHKMOhms17
            'End Connection

            TextBox97.Text = SC_DB.AHKMOhms17

            TextBox141.Text = ""
            TextBox143.Text = ""
            ' This makes the same choice as Panel_6 between the Re/Xe magnitude and Ra, each in
            ' its own cleared box.
            If Supply.systima_paroxis_index = 0 Then
                TextBox141.Text = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(Math.Sqrt(Supply.Re_circuit * Supply.Re_circuit + Supply.Xe_circuit * Supply.Xe_circuit), 2)

            Else
                TextBox143.Text = Math.Round(Supply.Ra, 2)
            End If

            TextBox152.Text = ""
            TextBox145.Text = ""

            ' No MainPV substitution happens in this branch, so db stays DBs(0) and cableElement
            ' stays the first ActiveSupply node throughout.
            Dim cableElement As ElectricalOMCommon.db = ActiveSupply.Nodes(0)

            ' Here the meter-tail text has no cable code prefix, so 2 parallel of 25 gives
            ' "2x25mm²", and no CPC text is written.
            If cableElement.HideConductor AndAlso cableElement.IsTails AndAlso ActiveSupply.usemeterTails2 Then 'Unknown Cable

                Dim ParallelstrCounter As String = ""
                If ActiveSupply.CableSelectionMeterTail.Parallel > 1 Then ParallelstrCounter = Supply.CableSelectionMeterTail.Parallel & "x" & ParallelstrCounter
                TextBox152.Text = ParallelstrCounter & Supply.CableSelectionMeterTail.S & "mm²"
            Else 'Unknown Cable
                TextBox152.Text = Functions.getTypeOFCable(db, False) & "/"
                If db.ParallelCables > 1 Then TextBox152.Text &= db.ParallelCables & "x"
                TextBox152.Text &= Math.Round(db.s1, 2) & "mm²"
                ' Tails show no CPC. Other cables always show one, so a total_s2 of 0 gives
                ' "CPC:0mm²".
                If db.IsTails Then
                    TextBox145.Text = ""
                Else
                    TextBox145.Text = "CPC:" & Math.Round(db.total_s2, 2) & "mm²"
                End If
            End If
            CheckBox8.Checked = True
            CheckBox11.Checked = True
            CheckBox12.Checked = True
            CheckBox14.Checked = True
            CheckBox13.Checked = True

            ' The breaking capacity and rating always come from db here, whichever device is
            ' chosen for the type text below.
            TextBox146.Text = db.protection_KA
            TextBox149.Text = db.Inn

            Dim DeviceIn As ElectricalOMCommon.DeviceIn = Nothing


            ' The device choice is shorter than in Panel_6: db's useCPD device first, then its
            ' incomer device only when the conductor is hidden, then the EAC protection device.
            If db.useCPD Then
                DeviceIn = db.DeviceInSC
            ElseIf db.useIncomerSC AndAlso db.HideConductor Then
                DeviceIn = db.DeviceInIncomerSC
            ElseIf Supply.UseEACProtection Then
                DeviceIn = Supply.EACProtectionDeviceIn
            End If
            TextBox140.Text = ""
            If DeviceIn IsNot Nothing Then
                TextBox140.Text = DeviceIn.DeviceFamelyType.ToString()
                If DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB Or DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO Then
                    TextBox140.Text &= "/" & DeviceIn.MCBCurveType
                End If

            End If

            ' Only db's own RCD is considered. Without one, both boxes are cleared and no incomer
            ' values are computed.
            If db.use_rcd OrElse (db._useCPD AndAlso db.DeviceInSC.IDn_RCD(db.DeviceSettings) > 0) Then
                TextBox148.Text = db.AHKmA
                TextBox147.Text = db.VELROTECTime
            Else
                TextBox148.Text = ""
                TextBox147.Text = ""
            End If




        ElseIf Panel_8.Visible = True Then
            'Deuteri selida
            TextBox180.Text = ProjectData.EACCertificatesData.CondructorFullname
            ' This page fills only three boxes, from the contractor fields and the project design
            ' date.
            TextBox212.Text = ProjectData.EACCertificatesData.CondructorHMY
            TextBox213.Text = ProjectData.ProjectInfo.DesignDate
        End If

    End Sub

End Class
