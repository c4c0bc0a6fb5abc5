' Fills a certificate object with defaults from the UK forms settings and with client, site
' address, company and engineer details read from the database, and rebinds a grid of the
' project's certificates. SetDataFromDatabase works in three passes. First it applies the settings
' colour and next-inspection defaults. Then it loads any row the caller did not pass, using the ID
' stored on the certificate. Finally it copies row fields into the properties of whichever
' concrete certificate type matched. For the electrical installation certificate, the default
' engineers named in settings also supply the designer, construction and inspection company
' blocks.
Imports ElectricalOMCommon

Partial Public Class UKForms
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebinds the grid so it shows the certificates as they are at this moment. Certificates added
    ''' to or removed from the project afterwards appear only after this is called again.
    ''' </summary>
    Sub RefreshCerts()

        ' ToArray takes the snapshot now, and the new BindingList replaces any previous data
        ' source instead of updating it.
        GridControl1.DataSource = New ComponentModel.BindingList(Of CertificateBase)(ElectricalOMCommon.Functions._ProjectData(False).Certificates.ToArray)

    End Sub

    ''' <summary>
    ''' Changes c in place and returns nothing. Client, Address, Company and Engineer may each be
    ''' Nothing; in that case the matching Associated ID on c is used to load the row. A row that is
    ''' still Nothing after that leaves its certificate fields untouched, so values already on c
    ''' survive.
    ''' </summary>
    Public Shared Sub SetDataFromDatabase(ByVal c As CertificateBase, ByVal Client As DataSetUKForms.ClientRow, ByVal Address As DataSetUKForms.AddressesRow, ByVal Company As DataSetUKForms.CompanyRow, ByVal Engineer As DataSetUKForms.EngineersRow)
        ' Everything runs inside one Try whose Catch discards the exception. A failure part way,
        ' for example a failed query, stops processing with no signal to the caller and keeps
        ' whatever fields were already assigned on c.
        Try
            ' The settings row is read once and reused below for the colour, the next-inspection
            ' defaults and the default engineers.
            Dim s As DataSetUKForms.SettingsRow = UKFormsSettings.GetSettings()
            ' The colour is applied only when DefaultColor is a non-empty numeric string, which is
            ' converted implicitly to the Integer ARGB argument. Text such as "red" fails
            ' IsNumeric and leaves c.Color unchanged. The fire alarm and emergency lighting
            ' branches further down replace this colour with their own.
            If s.DefaultColor IsNot Nothing AndAlso s.DefaultColor.Length > 0 AndAlso IsNumeric(s.DefaultColor) Then c.Color = Color.FromArgb(s.DefaultColor)

            ' Only these two certificate types get next-inspection defaults. The settings text is
            ' stored on the form field as it stands and is also passed, with Now, to
            ' GetDateFromString to set NextInsepctionDate.
            If TypeOf c Is ElectricalInstallationCertificate Then

                ' The reminder flag comes from settings here; the next two lines copy the default
                ' next-inspection text and derive the date from it.
                c.SetNextInsepctionDate = s.DefaultReminderNextInspection

                DirectCast(c, ElectricalInstallationCertificate).P1_NextInspection = s.DefaultNextInspection
                c.NextInsepctionDate = General.GetDateFromString(s.DefaultNextInspection, Now)
            ElseIf TypeOf c Is ElectricalInstallationConditionReport Then

                c.SetNextInsepctionDate = s.DefaultReminderNextInspection

                DirectCast(c, ElectricalInstallationConditionReport).P3_I_NextInspection = s.DefaultNextInspection
                c.NextInsepctionDate = General.GetDateFromString(s.DefaultNextInspection, Now)

            ElseIf TypeOf c Is MinorWorksCertificate Then

            End If

            ' Each of the four lookups runs only when the caller passed Nothing and the
            ' certificate holds an ID, so a caller-supplied row is never replaced. If a query
            ' returns several rows only the first is used, and an empty result leaves the
            ' parameter Nothing.
            If Client Is Nothing AndAlso c.AssociatedClientID IsNot Nothing Then
                Dim r = ClientTA.GetDataByID(c.AssociatedClientID)
                ' Rows(0) is a plain DataRow, and assigning it to the typed parameter relies on an
                ' implicit narrowing conversion. The three lookups below follow the same pattern.
                If r IsNot Nothing AndAlso r.Rows.Count > 0 Then Client = r.Rows(0)
            End If

            If Address Is Nothing AndAlso c.AssociatedAddressID IsNot Nothing Then
                Dim r = AddressTA.GetDataByID(c.AssociatedAddressID)
                If r IsNot Nothing AndAlso r.Rows.Count > 0 Then Address = r.Rows(0)
            End If

            If Company Is Nothing AndAlso c.AssociatedCompanyID IsNot Nothing Then
                Dim r = CompanyTA.GetDataByID(c.AssociatedCompanyID)
                If r IsNot Nothing AndAlso r.Rows.Count > 0 Then Company = r.Rows(0)
            End If

            If Engineer Is Nothing AndAlso c.AssociatedEngineerID IsNot Nothing Then
                Dim r = EngineersTA.GetDataByID(c.AssociatedEngineerID)
                If r IsNot Nothing AndAlso r.Rows.Count > 0 Then Engineer = r.Rows(0)
            End If

            ' The If/ElseIf chain is tested in order and only the first matching type is filled. A
            ' type that derives from another listed type must therefore appear before its base to
            ' reach its own branch.
            If TypeOf c Is ElectricalInstallationCertificate Then
                ' The implicit cast from CertificateBase cannot fail here because the TypeOf test
                ' above already matched.
                Dim typedCert As ElectricalInstallationCertificate = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If

                If Address IsNot Nothing Then
                    ' The installation name goes on its own line ahead of the formatted address.
                    ' For example, installation "Unit 4" gives "Unit 4 ", then a line break, then
                    ' GetAddress(Address).
                    typedCert.P1_InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.P1_InstallationPostcode = Address.PostCode
                End If

                ' Only the first design/construct/inspect name and signature file are filled. When
                ' OneEngineer is False, nothing from the Engineer row is copied to this
                ' certificate.
                If typedCert.OneEngineer AndAlso Engineer IsNot Nothing Then 'set all engineers to Engineer 1
                    typedCert.P1_DesignConstructInspect_1 = Engineer.FullName
                    typedCert.P1_DesignConstructInspect_1_Sign_File = Engineer.SignatureFile
                End If


                ' With OneEngineer set, the passed or looked-up company becomes designer 1.
                ' Otherwise designer 1 comes from the settings block below.
                If typedCert.OneEngineer AndAlso Company IsNot Nothing Then
                    typedCert.P2_Designer_1 = Company.Description
                    typedCert.P2_Designer_1_address = GetAddress(Company)
                    typedCert.P2_Designer_1_postcode = Company.PostCode
                    typedCert.P2_Designer_1_tel = Company.Tel
                    typedCert.P2_Designer_1_reg = Company.RegNo
                End If

                ' Each default engineer named in settings is resolved to an engineer row and then
                ' to that engineer's company. If either lookup returns Nothing, nothing is written
                ' for that block.
                If s IsNot Nothing Then
                    Dim e As DataSetUKForms.EngineersRow = Nothing
                    Dim com As DataSetUKForms.CompanyRow = Nothing

                    ' Designer 1 is taken from settings when OneEngineer is False or no company
                    ' row is available. So for a single-engineer certificate that has a company,
                    ' the block above wins and this one is skipped.
                    If typedCert.OneEngineer = False Or Company Is Nothing Then
                        e = UKFormsSettings.getEngieer(s.DefaultDesignEngineer1)
                        If e IsNot Nothing Then
                            com = UKFormsSettings.getCompany(e.CompanyID)
                            If com IsNot Nothing Then
                                typedCert.P2_Designer_1 = com.Description
                                typedCert.P2_Designer_1_address = GetAddress(com)
                                typedCert.P2_Designer_1_postcode = com.PostCode
                                typedCert.P2_Designer_1_tel = com.Tel
                                typedCert.P2_Designer_1_reg = com.RegNo
                            End If
                        End If
                    End If

                    ' Designer 2, construction and inspection are filled from settings whenever
                    ' the default engineer and company resolve, regardless of OneEngineer, and
                    ' they overwrite whatever the certificate already held. e and com are reused,
                    ' so each lookup replaces the previous result.
                    e = UKFormsSettings.getEngieer(s.DefaultDesignEngineer2)
                    If e IsNot Nothing Then
                        com = UKFormsSettings.getCompany(e.CompanyID)
                        If com IsNot Nothing Then
                            typedCert.P2_Designer_2 = com.Description
                            typedCert.P2_Designer_2_address = GetAddress(com)
                            typedCert.P2_Designer_2_postcode = com.PostCode
                            typedCert.P2_Designer_2_tel = com.Tel
                            typedCert.P2_Designer_2_reg = com.RegNo
                        End If
                    End If

                    ' The construction block comes from the company of the default construction
                    ' engineer, not from the Company argument.
                    e = UKFormsSettings.getEngieer(s.DefaultConstructionEngineer1)
                    If e IsNot Nothing Then
                        com = UKFormsSettings.getCompany(e.CompanyID)
                        If com IsNot Nothing Then
                            typedCert.P2_Construction = com.Description
                            typedCert.P2_Construction_address = GetAddress(com)
                            typedCert.P2_Construction_postcode = com.PostCode
                            typedCert.P2_Construction_tel = com.Tel
                            typedCert.P2_Construction_reg = com.RegNo
                        End If
                    End If

                    ' The inspection block comes from the company of the default qualified
                    ' supervisor, not from the Engineer or Company arguments.
                    e = UKFormsSettings.getEngieer(s.DefaultQualifiedSupervisor)
                    If e IsNot Nothing Then
                        com = UKFormsSettings.getCompany(e.CompanyID)
                        If com IsNot Nothing Then
                            typedCert.P2_Inspection = com.Description
                            typedCert.P2_Inspection_address = GetAddress(com)
                            typedCert.P2_Inspection_postcode = com.PostCode
                            typedCert.P2_Inspection_tel = com.Tel
                            typedCert.P2_Inspection_reg = com.RegNo
                        End If
                    End If

                End If

            ElseIf TypeOf c Is ElectricalInstallationConditionReport Then

                ' For the condition report, the client fills part 1 and the address row fills the
                ' occupier fields. The engineer fills the inspector name, position and signature,
                ' and the company fills the trading title block. No settings-based engineers are
                ' used here.
                Dim typedCert As ElectricalInstallationConditionReport = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If

                If Address IsNot Nothing Then
                    ' The occupier is taken from the site address row, not from the client row.
                    typedCert.P1_C_Occupier = Address.Occupier
                    typedCert.P1_C_OccupierAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.P1_C_OccupierPostCode = Address.PostCode
                End If

                ' Unlike the installation certificate, the Engineer row is copied here without any
                ' single-engineer condition.
                If Engineer IsNot Nothing Then
                    typedCert.P2_G_InspectionName = Engineer.FullName
                    typedCert.P2_G_InspectionPosition = Engineer.Title
                    typedCert.P2_G_InspectionSignatureFile = Engineer.SignatureFile
                End If

                If Company IsNot Nothing Then
                    typedCert.P3_J_TradingTitle = Company.Description
                    typedCert.P3_J_Address = GetAddress(Company)
                    typedCert.P3_J_PostCode = Company.PostCode
                    typedCert.P3_J_Tel = Company.Tel
                    typedCert.P3_J_Reg = Company.RegNo
                End If

            ElseIf TypeOf c Is MinorWorksCertificate Then

                ' For minor works, client name and address are stored together in one field with
                ' the name on the first line. No separate client name is set here.
                Dim typedCert As MinorWorksCertificate = c

                If Client IsNot Nothing Then
                    ' Example: client "Acme" gives "Acme ", then a line break, then the formatted
                    ' client address.
                    typedCert.ClientAddress = Client.Description & " " & vbCrLf & GetAddress(Client)
                    typedCert.ClientPostCode = Client.PostCode
                End If

                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If

                If Engineer IsNot Nothing Then
                    typedCert.Inspection_Name = Engineer.FullName
                    typedCert.Inspection_Position = Engineer.Title
                    typedCert.Inspection_SignatureFile = Engineer.SignatureFile
                End If

                ' The company supplies the on-behalf-of, registration and address fields; the
                ' telephone is not copied for this form.
                If Company IsNot Nothing Then
                    typedCert.Inspection_OnBehalfOf = Company.Description
                    typedCert.Inspection_Reg = Company.RegNo
                    typedCert.Inspection_Address = GetAddress(Company)
                    typedCert.Inspection_PostCode = Company.PostCode

                End If

            ElseIf TypeOf c Is FireAlarm4_DeviceList Then
                ' Fire alarm forms take the shared fire alarm colour from GlobalData, replacing
                ' any settings colour applied at the top.
                c.Color = GlobalData.UKFormsFAColor

                Dim typedCert As FireAlarm4_DeviceList = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If
                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If

                ' On the device list, the Engineer row fills the contractor name, position and
                ' signature file.
                If Engineer IsNot Nothing Then
                    typedCert.Contractor_Name = Engineer.FullName
                    typedCert.Contractor_Position = Engineer.Title
                    typedCert.Contractor_SignatureFile = Engineer.SignatureFile
                End If
                If Company IsNot Nothing Then
                    typedCert.Construction = Company.Description
                    typedCert.Construction_reg = Company.RegNo
                    typedCert.Construction_address = GetAddress(Company)
                    typedCert.Construction_postcode = Company.PostCode
                    typedCert.Construction_tel = Company.Tel
                End If
            ElseIf TypeOf c Is FireAlarm5_Inspection Then
                ' This inspection form receives client, address and company data, but nothing from
                ' the Engineer row.
                c.Color = GlobalData.UKFormsFAColor

                Dim typedCert As FireAlarm5_Inspection = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If
                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If

                If Company IsNot Nothing Then
                    typedCert.Construction = Company.Description
                    typedCert.Construction_reg = Company.RegNo
                    typedCert.Construction_address = GetAddress(Company)
                    typedCert.Construction_postcode = Company.PostCode
                    typedCert.Construction_tel = Company.Tel
                End If
            ElseIf TypeOf c Is FireAlarm8_Verification Then
                ' On the verification form, the Engineer row fills the acceptance name, position
                ' and signature file.
                c.Color = GlobalData.UKFormsFAColor

                Dim typedCert As FireAlarm8_Verification = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If
                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If

                If Engineer IsNot Nothing Then
                    typedCert.Accept_name = Engineer.FullName
                    typedCert.Accept_possition = Engineer.Title
                    typedCert.Accept_Sign_File = Engineer.SignatureFile
                End If
                If Company IsNot Nothing Then
                    typedCert.Construction = Company.Description
                    typedCert.Construction_reg = Company.RegNo
                    typedCert.Construction_address = GetAddress(Company)
                    typedCert.Construction_postcode = Company.PostCode
                    typedCert.Construction_tel = Company.Tel
                End If
            ElseIf TypeOf c Is FireAlarm9_Extinguishers Then
                ' The extinguisher form fills the contractor fields from the Engineer row, the
                ' same way as the device list.
                c.Color = GlobalData.UKFormsFAColor

                Dim typedCert As FireAlarm9_Extinguishers = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If
                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If

                If Engineer IsNot Nothing Then
                    typedCert.Contractor_Name = Engineer.FullName
                    typedCert.Contractor_Position = Engineer.Title
                    typedCert.Contractor_SignatureFile = Engineer.SignatureFile
                End If
                If Company IsNot Nothing Then
                    typedCert.Construction = Company.Description
                    typedCert.Construction_reg = Company.RegNo
                    typedCert.Construction_address = GetAddress(Company)
                    typedCert.Construction_postcode = Company.PostCode
                    typedCert.Construction_tel = Company.Tel
                End If
            ElseIf TypeOf c Is FireAlarm10_Dwelling Then
                ' The dwelling form fills the acceptance fields before the address. The order does
                ' not matter because each block writes separate properties.
                c.Color = GlobalData.UKFormsFAColor

                Dim typedCert As FireAlarm10_Dwelling = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If
                If Engineer IsNot Nothing Then
                    typedCert.Accept_name = Engineer.FullName
                    typedCert.Accept_possition = Engineer.Title
                    typedCert.Accept_Sign_File = Engineer.SignatureFile
                End If
                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If
                If Company IsNot Nothing Then
                    typedCert.Construction = Company.Description
                    typedCert.Construction_reg = Company.RegNo
                    typedCert.Construction_address = GetAddress(Company)
                    typedCert.Construction_postcode = Company.PostCode
                    typedCert.Construction_tel = Company.Tel
                End If
            ElseIf TypeOf c Is FireAlarm7_Modification Then
                ' The modification form uses the acceptance field names for the engineer, the same
                ' as verification.
                c.Color = GlobalData.UKFormsFAColor

                Dim typedCert As FireAlarm7_Modification = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If
                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If

                If Engineer IsNot Nothing Then
                    typedCert.Accept_name = Engineer.FullName
                    typedCert.Accept_possition = Engineer.Title
                    typedCert.Accept_Sign_File = Engineer.SignatureFile
                End If
                If Company IsNot Nothing Then
                    typedCert.Construction = Company.Description
                    typedCert.Construction_reg = Company.RegNo
                    typedCert.Construction_address = GetAddress(Company)
                    typedCert.Construction_postcode = Company.PostCode
                    typedCert.Construction_tel = Company.Tel
                End If
            ElseIf TypeOf c Is EmergencyLighting1_Small Then
                ' Emergency lighting forms use the shared emergency lighting colour from
                ' GlobalData instead of the fire alarm colour.
                c.Color = GlobalData.UKFormsELColor

                Dim typedCert As EmergencyLighting1_Small = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If
                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If

                If Engineer IsNot Nothing Then
                    typedCert.Accept_name = Engineer.FullName
                    typedCert.Accept_possition = Engineer.Title
                    typedCert.Accept_Sign_File = Engineer.SignatureFile
                End If
                If Company IsNot Nothing Then
                    typedCert.Construction = Company.Description
                    typedCert.Construction_reg = Company.RegNo
                    typedCert.Construction_address = GetAddress(Company)
                    typedCert.Construction_postcode = Company.PostCode
                    typedCert.Construction_tel = Company.Tel
                End If
            ElseIf TypeOf c Is EmergencyLighting3_Inspection Then
                ' The emergency lighting inspection form fills the same client, address,
                ' acceptance and construction fields as the small form.
                c.Color = GlobalData.UKFormsELColor

                Dim typedCert As EmergencyLighting3_Inspection = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If
                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If

                If Engineer IsNot Nothing Then
                    typedCert.Accept_name = Engineer.FullName
                    typedCert.Accept_possition = Engineer.Title
                    typedCert.Accept_Sign_File = Engineer.SignatureFile
                End If
                If Company IsNot Nothing Then
                    typedCert.Construction = Company.Description
                    typedCert.Construction_reg = Company.RegNo
                    typedCert.Construction_address = GetAddress(Company)
                    typedCert.Construction_postcode = Company.PostCode
                    typedCert.Construction_tel = Company.Tel
                End If
            ElseIf TypeOf c Is EmergencyLighting4_Large Then
                ' The large emergency lighting form fills the same fields as the other emergency
                ' lighting forms, then also receives test instrument defaults.
                c.Color = GlobalData.UKFormsELColor

                Dim typedCert As EmergencyLighting4_Large = c

                If Client IsNot Nothing Then
                    typedCert.P1_Client = Client.Description
                    typedCert.P1_ClientAddress = GetAddress(Client)
                    typedCert.P1_ClientPostCode = Client.PostCode
                End If
                If Address IsNot Nothing Then
                    typedCert.InstallationAddress = Address.Installation & " " & vbCrLf & GetAddress(Address)
                    typedCert.InstallationPostCode = Address.PostCode
                End If

                If Engineer IsNot Nothing Then
                    typedCert.Accept_name = Engineer.FullName
                    typedCert.Accept_possition = Engineer.Title
                    typedCert.Accept_Sign_File = Engineer.SignatureFile
                End If
                If Company IsNot Nothing Then
                    typedCert.Construction = Company.Description
                    typedCert.Construction_reg = Company.RegNo
                    typedCert.Construction_address = GetAddress(Company)
                    typedCert.Construction_postcode = Company.PostCode
                    typedCert.Construction_tel = Company.Tel
                End If
                ' Only this form gets test instrument defaults. The call receives the settings
                ' row, Nothing and False, and runs after all the row-based fields are set.
                SetTestInsutrumentDefaultSettings(typedCert, s, Nothing, False)

            ElseIf TypeOf c Is FireAlarm1_Acceptance Then
                ' These four fire alarm types receive only the colour; no client, address,
                ' engineer or company data is copied into them.
                c.Color = GlobalData.UKFormsFAColor


            ElseIf TypeOf c Is FireAlarm2_Commissioning Then
                c.Color = GlobalData.UKFormsFAColor


            ElseIf TypeOf c Is FireAlarm3_Design Then
                c.Color = GlobalData.UKFormsFAColor


            ElseIf TypeOf c Is FireAlarm6_Installation Then
                ' This is the last branch of the chain. A certificate type not matched anywhere
                ' keeps only the settings colour, plus the next-inspection defaults if it is one
                ' of the two types handled at the top.
                c.Color = GlobalData.UKFormsFAColor

            End If

        Catch ex As Exception

        End Try


    End Sub


End Class
