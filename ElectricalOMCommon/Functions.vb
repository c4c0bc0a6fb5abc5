' Shared helpers for the application. Accessors reach the active drawing, the panel drawing and
' the project data through the module field _GlobalData, so that field must be set before any of
' them runs, and a set _ActiveDoc4 replaces the window-based drawing lookup. Other helpers cover
' per-user data, temp and auto-save folders, a registry settings key, per-thread culture setup
' that callers run before XML reads and writes, XML and reflection setters, and image and text
' conversion. GenCablesList turns the cable and method tables of Electrical2OMeditionFunctions
' into XML files and calls GenCPCMethods and GenMethodsList for the full export. Deserialize4 and
' DeserializeTemplate4 hand file work to a helper process and return its standard output.
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading.Thread
Imports System.Windows.Forms.DialogResult
Imports System.Xml
Imports System.Xml.Linq
Imports DevExpress.Utils.Commands
Imports DevExpress.XtraReports.UI
Imports Microsoft.Win32
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports _21X21_OM
Imports UKF.Shares.Declarations


Public Module Functions

    Public BetaRecreateSupply As supply
    ''' <summary>
    ''' Root of every accessor below (_ActiveDoc, _ActiveDocPanel, _ActiveMain, _ProjectData). It
    ''' must be assigned before any of them is called, or they fail with a null reference.
    ''' </summary>
    Public _GlobalData As GlobalData
    Public UnderApplyingCalcsToSchematic As Boolean = False
    Public SkipUnchangedSchematicLabels As Boolean = False
    Public SkipExtensionForImportSpeed As Boolean = False
    Public SkipRaiseDrawConductor As Boolean = False
    Public Presentation_mode_GLOBAL As Boolean = False
    Public BetaVersionOldOpening As Boolean = False
    Public DisableAutoSave As Boolean = False
    ''' <summary>
    ''' Untyped shared state. ReportLicenseLabelInternal reads the "Power" and "LisenceClient"
    ''' entries from it, so both must be stored before a report footer is built.
    ''' </summary>
    Public stateVars As New Hashtable
    Public SymbolAvailableProperties As String() = {"SymbolLabel",
                                                        "Price", "DeviceIn", "LabelHeight", "UseID", "PDID", "PDCustomUse", "PDCustom", "PDDetailsShow", "LineSize"}

    ''' <summary>
    ''' Stays Nothing until InitTreeNodeAvailableProperties fills it, so code that reads it must
    ''' call that method first.
    ''' </summary>
    Public TreeNodeAvailableProperties As String() = Nothing

    Public GeneralSymbolExcludeProperties As String() = {"Properties", "Label", "Draw3DFlag", "ExtrusionVector", "FadeEffect", "Handle", "Layer", "Printable", "PrintSymbolColor", "ToolTip", "TransparencyMethod", "URL", "visibility", "XProperties", "HiddenInSubPages"}

    ''' <summary>
    ''' Builds the list only once. CoreRegulation is read only on the first call, so changing the
    ''' regulation later keeps the list chosen first.
    ''' </summary>
    Public Sub InitTreeNodeAvailableProperties()
        If TreeNodeAvailableProperties Is Nothing Then
            ' The NEC list uses the InfoNEC and ShowNEC entries and LengthFeetForPropertyGrid. It
            ' has none of the Zs entries (CalcedZsProperty, MaxEarthFaultZs, ShowZsProp and
            ' related).
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                TreeNodeAvailableProperties = {"HideSupplyFaultLevels",
                                    "HideSupplyDetails", "HideSupplyRating", "HideSupplyEarthingSystem", "HideSupplyPhaseFault", "HideSupplyEarthFault", "HideSupplyZe",
                                   "HideSupplyVoltage", "CableDisplayShcemeForPropertyGrid",
                           "ShowLengthProp", "HideCableDescriptionProperty", "LengthForPropertyGrid", "ZeForPropertyGrid", "EarthFaultForPropertyGrid", "PhaseFaultForPropertyGrid",
                          "VoltageForPropertyGrid", "EarthingSystemForPropertyGrid", "phaseForSwitchBoardPropertyGrid", "WaysPosition",
                           "NotesForSchematicPropertyGridOption", "PlanPrefixForPropertyGrid", "DescriptionForPropertyGrid",
                           "DBKindForPropertyGrid", "WaySelection",
                           "InfoDesignLoad_L1", "InfoDesignLoad_L2", "InfoDesignLoad_L3", "InfoVoltsLoadEnd", "InfoVoltageDrop_Total",
                           "InfoVoltageDrop_Circuit", "InfoVoltageDrop_L1", "InfoVoltageDrop_L2", "InfoVoltageDrop_L3",
                           "InfoNECIbDB", "InfoNECLoadCurrent", "InfoPf", "InfoNECContLoad",
                           "InfoNECDesignCurrent",
                           "InfoNECPf",
                           "MaxPhaseFaultProperty",
                           "Max1phPhFaultProperty", "MaxPhPhFaultProperty", "MinPhaseFaultProperty",
                          "EarthFaultProperty", "CableIDForPropertyGrid", "IscMaxStartingPointGrid", "IscMinStartingPointGrid",
                        "HideCalcsProp",
                          "HideDBLabelProp",
                          "ShowAsSingleLine",
                          "ShowWattsProp",
                          "ShowKVAProp",
                          "ShowNECIbProp",
                          "ShowPFCProp",
                          "ShowPfProp",
                          "LabelHeight",
                          "ShowMethodProp",
                          "MaxLengthForVD",
                          "IsActiveSavedProperty", "HideOL", "HideVoltage", "WpProp", "Isc_MAXProp", "Uoc_MAXProp", "Uoc_STCProp", "EditWaysPosition", "ShowPagesProb", "ShowLoadEndVolts", "ShowNECDutyIb", "LengthFeetForPropertyGrid", "UseLengthAllowanceForPropertyGrid", "LengthAllowancePercentForPropertyGrid"}
            Else
                ' The list for every other regulation. It swaps the NEC current entries for
                ' InfoIbDB/InfoIb/ShowIbProp/ShowDutyIb and adds the earth fault loop impedance
                ' (Zs) entries.
                TreeNodeAvailableProperties = {"HideSupplyFaultLevels",
                                     "HideSupplyDetails", "HideSupplyRating", "HideSupplyEarthingSystem", "HideSupplyPhaseFault", "HideSupplyEarthFault", "HideSupplyZe",
                                     "HideSupplyVoltage", "CableDisplayShcemeForPropertyGrid",
                           "ShowLengthProp", "HideCableDescriptionProperty", "LengthForPropertyGrid", "ZeForPropertyGrid", "EarthFaultForPropertyGrid", "PhaseFaultForPropertyGrid",
                          "VoltageForPropertyGrid", "EarthingSystemForPropertyGrid", "phaseForSwitchBoardPropertyGrid", "WaysPosition",
                           "NotesForSchematicPropertyGridOption", "PlanPrefixForPropertyGrid", "DescriptionForPropertyGrid",
                           "DBKindForPropertyGrid", "WaySelection",
                           "InfoDesignLoad_L1", "InfoDesignLoad_L2", "InfoDesignLoad_L3", "InfoVoltsLoadEnd", "InfoVoltageDrop_Total",
                           "InfoVoltageDrop_Circuit", "InfoVoltageDrop_L1", "InfoVoltageDrop_L2", "InfoVoltageDrop_L3",
                           "InfoIbDB", "InfoIb", "InfoPf",
                           "MaxPhaseFaultProperty",
                           "Max1phPhFaultProperty", "MaxPhPhFaultProperty", "MinPhaseFaultProperty",
                          "EarthFaultProperty", "CalcedZsProperty", "CalcedZs80Property", "MaxEarthFaultZs", "MaxEarthFaultZs80", "CableIDForPropertyGrid", "IscMaxStartingPointGrid", "IscMinStartingPointGrid",
                        "HideCalcsProp",
                          "HideDBLabelProp",
                          "ShowAsSingleLine",
                          "ShowWattsProp",
                          "ShowKVAProp",
                          "ShowIbProp",
                          "ShowZsProp",
                          "ShowZs80Prop",
                          "ShowPFCProp",
                          "ShowPfProp",
                          "LabelHeight",
                          "ShowMethodProp",
                          "MaxLengthForVD",
                          "IsActiveSavedProperty", "HideOL", "HideVoltage", "WpProp", "Isc_MAXProp", "Uoc_MAXProp", "Uoc_STCProp", "EditWaysPosition", "ShowPagesProb", "ShowLoadEndVolts", "ShowDutyIb", "UseLengthAllowanceForPropertyGrid", "LengthAllowancePercentForPropertyGrid"}
            End If
        End If
    End Sub

    Public MustDeactivateOnExit As Boolean = False

    ''' <summary>
    ''' Every call looks up the drawing again, so the result always follows whichever project window
    ''' is active at that moment.
    ''' </summary>
    Public Function _ActiveDoc() As vdDocument
        ' The repair helper (DeserializeHelp4) has no project window: its drawing is _ActiveDoc4 (GlobalData.SetActiveDoc4).
        If _ActiveDoc4 IsNot Nothing Then Return _ActiveDoc4
        ' Chain from the main form to its active project window, then the schematics control and
        ' its current document. A null link anywhere in this chain throws.
        Return _GlobalData._MainFormObject.ActiveMain._schematics_control.vdfBaseControl.ActiveDocument
    End Function

    ''' <summary>
    ''' Same chain as _ActiveDoc, but through the panel control. There is no _ActiveDoc4 shortcut
    ''' here.
    ''' </summary>
    Public Function _ActiveDocPanel() As vdDocument
        Return _GlobalData._MainFormObject.ActiveMain._panel_control.vdfBaseControl.ActiveDocument
    End Function

    ''' <summary>
    ''' Returns Object, so callers use the project window late-bound.
    ''' </summary>
    Public Function _ActiveMain()
        Return _GlobalData._MainFormObject.ActiveMain
    End Function

    ''' <summary>
    ''' Two modes. With singleInstance set, one ProjectData held on _GlobalData is created on first
    ''' use and then reused. Otherwise the data is looked up per active project window in
    ''' ProjectsData.
    ''' </summary>
    Public Function _ProjectData(Optional singleInstance As Boolean = False) As ProjectData

        ' Lazy creation. The first singleInstance call builds the ProjectData, and every later
        ' call gets the same instance.
        If singleInstance Then
            If _GlobalData.ProjectData Is Nothing Then
                _GlobalData.ProjectData = New ProjectData(_GlobalData)
            End If
            Return _GlobalData.ProjectData
        End If

        ' ProjectsData is keyed by the project window object itself, so the lookup follows
        ' whichever window is active.
        Dim main = _GlobalData._MainFormObject.ActiveMain
        If main IsNot Nothing AndAlso _GlobalData.ProjectsData.ContainsKey(main) Then
            Return _GlobalData.ProjectsData(main)
        Else
            ' A missing entry is an error only while the main form is still alive. During disposal
            ' the method falls through and returns Nothing, so shutdown code must handle Nothing.
            If Not _GlobalData._MainFormObject.Disposing Then
                Throw New Exception("Project data not found. Please restart the Application.")
            End If
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Overload for a known window. Nothing falls back to the active-window lookup above.
    ''' </summary>
    Public Function _ProjectData(main As Form) As ProjectData
        If main Is Nothing Then
            Return _ProjectData(False)
        End If
        ' Direct dictionary indexer: a window with no ProjectsData entry throws
        ' KeyNotFoundException instead of returning Nothing.
        Return _GlobalData.ProjectsData(main)
    End Function

    ''' <summary>Fetches the Access runtime installer from address (the maintenance menu gives it from its settings) and runs it.</summary>
    Public Sub InstallAccessUKFroms(Optional address As String = "https://vendor-site.example/site/dl/AccessDatabaseEngine_X64.exe")
        ' A random name for the downloaded installer, so a new run does not collide with an
        ' earlier download still in the temp folder.
        Dim fn As String = getGUID() & ".exe"

        ' WriteAllText replaces any earlier batch file. Its first line uses PowerShell
        ' BitsTransfer to download address into the temp folder under the random name.
        IO.File.WriteAllText(TempDirectory() & "access_runtime.bat", "powershell ""Import-Module BitsTransfer; Start-BitsTransfer '" &
                             address _
                             & "' '" & TempDirectory() & fn & "' " & vbNewLine)
        ' The second line runs the downloaded installer with /passive. The batch therefore
        ' installs only after the download line has finished.
        IO.File.AppendAllText(TempDirectory() & "access_runtime.bat", """" & TempDirectory() & fn & """ /passive")

        ' The batch is started through the shell and not awaited, so this method returns while the
        ' download may still be running.
        OpenFileWebSiteProccess(TempDirectory() & "access_runtime.bat")

    End Sub

    ''' <summary>
    ''' The per-user application data folder. It is created when missing on every call, and the
    ''' returned path ends with a separator so callers can append a file name directly.
    ''' </summary>
    Public Function DataDirectory() As String

        ' Directory.CreateDirectory does nothing when the folder already exists, so calling this
        ' often is cheap and never fails on an existing folder.
        Dim d = Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GARVAVIK Ltd", "ElectricalOM")).FullName & Path.DirectorySeparatorChar

        Return d
    End Function

    ''' <summary>
    ''' Chooses the auto-save folder in three steps: a registry override, then a folder under
    ''' Documents, then a folder under application data. Each returned path ends with a backslash.
    ''' </summary>
    Public Function AutoSaveDirectory() As String

        Try
            ' A registry failure is swallowed by the Catch below and leads to the Documents
            ' fallback.
            Dim rgkSettings = ValitadeRegistry()

            ' The registry value is used only when that folder still exists. A stale or deleted
            ' path falls back to the default location; it is not recreated.
            If rgkSettings.GetValue("AutoSaveFolder") IsNot Nothing AndAlso Directory.Exists(CType(rgkSettings.GetValue("AutoSaveFolder"), String)) Then

                Dim f = CType(rgkSettings.GetValue("AutoSaveFolder"), String)

                ' Adds the trailing backslash so the result matches the default paths, which
                ' always end with one.
                If Not f.EndsWith("\") Then
                    f &= "\"
                End If
                rgkSettings.Dispose()
                Return f

            End If

        Catch ex As Exception

        End Try

        ' Used when there is no valid registry folder. The folder under Documents is created if
        ' needed.
        Try
            Dim d = Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GARVAVIK ElectricalOM AutoSaves").FullName & "\"

            Return d
        Catch ex As Exception

            ' Reached only when the Documents folder cannot be created, for example when
            ' MyDocuments is unavailable. It falls back to the same application data tree
            ' DataDirectory uses.
            Return Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\GARVAVIK Ltd\ElectricalOM\GARVAVIK ElectricalOM AutoSaves").FullName & "\"
        End Try


    End Function


    ''' <summary>
    ''' Subfolder of DataDirectory, created on demand. The Access installer batch and its download
    ''' are written here.
    ''' </summary>
    Public Function TempDirectory() As String
        Dim d = Directory.CreateDirectory(DataDirectory() & "Temp").FullName & "\"

        Return d
    End Function

    ''' <summary>
    ''' Another subfolder of DataDirectory, created on demand, with a trailing backslash.
    ''' </summary>
    Public Function FTDirectory() As String
        Return Directory.CreateDirectory(DataDirectory() & "FT").FullName & "\"
    End Function
    ''' <summary>
    ''' One cached culture per thread. It starts as Nothing on each thread, so the first SetCulture
    ''' call on a thread always installs a culture.
    ''' </summary>
    <ThreadStatic()>
    Private _set_culture As CultureInfo

    ''' <summary>
    ''' Puts en-GB with "." as decimal separator on the calling thread. With setsymbol True it keeps
    ''' the currency symbol the thread already had; with False it uses "£". Example: a thread using
    ''' a culture with "," and "€" becomes en-GB with "." and "€" when setsymbol is True.
    ''' </summary>
    Public Sub SetCulture(Optional setsymbol As Boolean = True)
        ' Captured before the culture is replaced, because the new en-GB culture would otherwise
        ' bring its own symbol.
        Dim defaultsymbol = CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol
        Dim currentCulture = CurrentThread.CurrentCulture

        ' Skips the rebuild when this thread's culture is still the instance installed last time
        ' and still has the wanted separator and symbol. Frequent calls, such as one per XML
        ' attribute, then cost only a few comparisons.
        Dim skipSet = ReferenceEquals(currentCulture, _set_culture) AndAlso
                  currentCulture.NumberFormat.NumberDecimalSeparator = "." AndAlso
                  currentCulture.NumberFormat.CurrencySymbol = If(setsymbol, defaultsymbol, "£")
        If Not skipSet Then
            ' A newly constructed CultureInfo is writable, so its NumberFormat can be changed in
            ' the next lines. The separator assignment makes "." explicit no matter what en-GB
            ' holds.
            CurrentThread.CurrentCulture = New CultureInfo("en-GB")
            CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."

            ' The symbol comes from the culture in place before this call, captured in
            ' defaultsymbol, not from en-GB.
            If Not setsymbol Then
                CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol = "£"
            Else
                CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol = defaultsymbol
            End If
            ' Remembers the installed instance for the skip test above. A culture set elsewhere on
            ' the thread is a different instance and causes a rebuild.
            _set_culture = CurrentThread.CurrentCulture

        End If
    End Sub
    ''' <summary>
    ''' Returns the Description attribute text of an enum member, or the member name when it has
    ''' none. The value must be a named member: ToString of an undefined number gives digits,
    ''' GetField then finds no field, and fi is Nothing.
    ''' </summary>
    Function GetPropertyDescription(ByVal EnumConstant As [Enum]) As String
        ' Finds the field by the member's name, because attributes sit on the enum's fields and
        ' not on its values.
        Dim fi As FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim aattr() As System.ComponentModel.DescriptionAttribute =
            DirectCast(fi.GetCustomAttributes(GetType(System.ComponentModel.DescriptionAttribute), False),
                System.ComponentModel.DescriptionAttribute())
        ' Uses the first Description attribute found. Inherited attributes are not searched,
        ' because the call passes False.
        If aattr.Length > 0 Then
            Return aattr(0).Description
        Else
            Return EnumConstant.ToString()
        End If
    End Function

    ''' <summary>
    ''' Sets the property of sender that has the same name as the attribute's local name, converting
    ''' the text by the property's type name. Attributes with no matching property, or with a
    ''' read-only property, are skipped silently.
    ''' </summary>
    Public Sub SetPropertyValueFromXAttribute(sender As Object, a As XAttribute)
        ' Ensures "." is the decimal separator on this thread before CDbl. A value such as "0.5"
        ' then reads as 0.5 even when the user's culture uses ",".
        Functions.SetCulture()
        ' Case-sensitive lookup on the runtime type, so the attribute name must match the property
        ' name exactly.
        Dim p As PropertyInfo = sender.GetType().GetProperty(a.Name.LocalName)
        If p IsNot Nothing AndAlso p.CanWrite Then
            ' An enum property is matched when its type name contains "enum". Example: a property
            ' of type Enum_KCorrType has the name "enum_kcorrtype" in lower case, so the text "2"
            ' is set through CInt as 2 (Manual).
            If p.PropertyType.Name.ToLower() = "int32" OrElse p.PropertyType.Name.ToLower().Contains("enum") Then
                p.SetValue(sender, CInt(a.Value))
            ElseIf p.PropertyType.Name.ToLower() = "double" Then
                p.SetValue(sender, CDbl(a.Value))
            ElseIf p.PropertyType.Name.ToLower() = "boolean" Then
                p.SetValue(sender, CBool(a.Value))
            Else
                ' Any other type is given the raw string, so the property must accept a String
                ' value or SetValue throws.
                p.SetValue(sender, a.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Extension that writes an attribute and reports the value back through param. This lets a
    ''' caller update the XML and its own field in one call.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SetXElementValue(_Xelement As XElement, Attribute As String, Optional ByRef param As Object = Nothing, Optional value As Object = Nothing, Optional createNewAttr As Boolean = True)
        Functions.SetCulture()
        If _Xelement IsNot Nothing Then
            ' A missing attribute is added only when createNewAttr is True. Otherwise the element
            ' stays unchanged, but param is still set below.
            If _Xelement.Attribute(Attribute) Is Nothing Then
                If createNewAttr Then
                    _Xelement.Add(New XAttribute(Attribute, value))
                End If
            Else
                ' An existing attribute is overwritten with CStr of the value. CStr follows the
                ' thread culture, which SetCulture fixed above.
                _Xelement.Attribute(Attribute).Value = CStr(value)
            End If
        End If
        ' Runs even when the element is Nothing or no attribute was written, so param always ends
        ' up equal to value.
        param = value
    End Sub

    ''' <summary>
    ''' Returns the attribute text, or Nothing when the attribute is missing. The element must not
    ''' be Nothing, because it is dereferenced without a check.
    ''' </summary>
    Public Function GetXElementValue(_Xelement As XElement, Attribute As String)
        Functions.SetCulture()
        ' A missing attribute gives Nothing instead of an empty string, so callers can tell
        ' "absent" apart from "empty".
        If _Xelement.Attribute(Attribute) Is Nothing Then
            Return Nothing
        Else
            Return _Xelement.Attribute(Attribute).Value
        End If
    End Function

    ''' <summary>
    ''' Public entry point to getUID. The same short or long form applies.
    ''' </summary>
    Public Function getGUID(Optional small As Boolean = False) As String
        Return getUID(small)
    End Function

    ''' <summary>
    ''' Builds an uppercase hex id from hash codes of new GUID strings. The short form is one 32-bit
    ''' hash of at most 8 hex digits. The long form joins three, giving at most 24 characters.
    ''' </summary>
    Private Function getUID(Optional small As Boolean = False) As String
        If small Then
            ' Formatting an Int32 with "x" writes negative hashes as their two's complement, for
            ' example -1 becomes "ffffffff". Leading zeros are dropped, so the length can be
            ' shorter than 8.
            Return UCase(Guid.NewGuid().ToString().GetHashCode().ToString("x"))
        Else
            ' Three independent GUID hashes are joined to make a longer id than the short form.
            Return UCase(Guid.NewGuid().ToString().GetHashCode().ToString("x") & Guid.NewGuid().ToString().GetHashCode().ToString("x") & Guid.NewGuid().ToString().GetHashCode().ToString("x"))
        End If
    End Function

    ''' <summary>
    ''' Gives a node a new Key and derives its Name from that Key and the node type. Late binding is
    ''' used, so _node must expose writable Key and Name members.
    ''' </summary>
    Public Sub _apply_unique_id(_node)
        _node.Key = getGUID()

        ' Prefix by type. Example: a db with Key "A1B2C3" gets the Name "DB_A1B2C3". Any type
        ' other than supply or db gets "ELEMENT_".
        If TypeOf (_node) Is supply Then
            _node.Name = "Supply_" & _node.Key
        ElseIf TypeOf (_node) Is db Then
            _node.Name = "DB_" & _node.Key
        Else
            _node.Name = "ELEMENT_" & _node.Key
        End If
    End Sub

    ''' <summary>
    ''' Returns Yes only when the PDF library's registry key exists with at least one subkey.
    ''' Otherwise it offers the download and returns No, whatever the user answers.
    ''' </summary>
    Public Function CheckForGhostScript() As DialogResult

        ' Treated as not installed unless proven otherwise. Any registry error below also counts
        ' as missing.
        Dim rk_not_exists As Boolean = False
        ' Opens the key read-only under HKLM. A key with no subkeys counts as no installation.
        Try
            Dim k = Registry.LocalMachine.OpenSubKey("Software\GPL Ghostscript", False)
            If k Is Nothing Then
                rk_not_exists = True
            Else
                If k.GetSubKeyNames.Count = 0 Then
                    rk_not_exists = True
                End If
            End If
        Catch ex As Exception

            rk_not_exists = True
        End Try

        ' Everything in the download offer is inside Try, so a failure shows the error and still
        ' returns No.
        Try
            If rk_not_exists Then
                If MessageBox.Show("PDF files currently not supported. A proccess will start to download and install the required libraries... Restart is required after the installation.", "Messsage", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes Then

                    Dim _exe As String = "gs922w32.exe"

                    ' Picks the 64-bit installer on a 64-bit OS and the 32-bit one otherwise.
                    If System.Environment.Is64BitOperatingSystem Then
                        _exe = "gs922w64.exe"
                    End If

                    Dim _url = "http://vendor-site.example/Applications/Electrical_Eng/ElectricalOM/Misc/" & _exe

                    Dim Wb As New WebBrowser
                    Wb.Url = New Uri(_url)

                    Wb.Refresh()

                End If
                ' No is returned after the prompt even when the user agreed, because a restart is
                ' needed before PDF support works.
                Return System.Windows.Forms.DialogResult.No
            End If

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return System.Windows.Forms.DialogResult.No
        End Try
        ' Reached only when the registry check found an installation.
        Return System.Windows.Forms.DialogResult.Yes
    End Function

    ''' <summary>
    ''' Returns the named subkey under the product key from ValitadeRegistry, opened for writing.
    ''' CreateSubKey on an existing key opens it, so an extra create call does no harm. The caller
    ''' owns the returned key.
    ''' </summary>
    Public Function getRegistryKey(RegistryName As String) As Microsoft.Win32.RegistryKey

        Dim rRoot = ValitadeRegistry()

        If Not Registry.CurrentUser.GetSubKeyNames.Contains(RegistryName) Then
            rRoot.CreateSubKey(RegistryName)
        End If

        ' Replaces rRoot with the writable subkey. OpenSubKey returns Nothing if the subkey does
        ' not exist at this point.
        rRoot = rRoot.OpenSubKey(RegistryName, True)

        Return rRoot

    End Function

    ''' <summary>
    ''' Footer text for reports. It is an empty string when the user set the registry flag that
    ''' hides footers.
    ''' </summary>
    Public Function ReportLicenseLabel(Regulation As String, Optional MULTILINE As Boolean = False) As String

        ' The flag is read from the registry on every call, so a change takes effect on the next
        ' report without a restart.
        If getReports_hide_footerFromRegistry() Then

            Return ""
        End If

        Return ReportLicenseLabelInternal(Regulation, MULTILINE)
    End Function

    ''' <summary>
    ''' Reads the reports_hide_footer value. A missing value or any registry or conversion error
    ''' gives False, so the footer stays visible.
    ''' </summary>
    Public Function getReports_hide_footerFromRegistry() As Boolean
        Try
            Dim rRoot = ValitadeRegistry()

            If rRoot.GetValue("reports_hide_footer") IsNot Nothing Then

                ' CBool converts the stored value, so a DWORD 1 or the text "True" both hide the
                ' footer.
                Return CBool(rRoot.GetValue("reports_hide_footer"))
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Ensures the vendor and product keys and a Settings subkey exist under HKCU\SOFTWARE, then
    ''' returns the product key opened for writing, not the Settings key. Values such as
    ''' AutoSaveFolder and reports_hide_footer are read straight from this returned key.
    ''' </summary>
    Public Function ValitadeRegistry() As Microsoft.Win32.RegistryKey
        ' Opened writable so the subkeys below can be created.
        Dim rRoot = Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
        ' First run: the whole path is created step by step, and each new key is reopened writable
        ' before its child is created.
        If Not rRoot.GetSubKeyNames.Contains("GARVAVIK LTD") Then
            rRoot.CreateSubKey("GARVAVIK LTD")
            rRoot = rRoot.OpenSubKey("GARVAVIK LTD", True)
            rRoot.CreateSubKey("ElectricalOM")
            rRoot = rRoot.OpenSubKey("ElectricalOM", True)
            rRoot.CreateSubKey("Settings")


        Else
            rRoot = rRoot.OpenSubKey("GARVAVIK LTD", True)
            If Not rRoot.GetSubKeyNames.Contains("ElectricalOM") Then
                rRoot.CreateSubKey("ElectricalOM")
            End If
            ' Existing setups: each missing level is created separately, so a partly present tree
            ' is completed.
            rRoot = rRoot.OpenSubKey("ElectricalOM", True)

            If Not rRoot.GetSubKeyNames.Contains("Settings") Then
                rRoot.CreateSubKey("Settings")
            End If
        End If

        ' Both branches end on the product key. The caller owns this key and should dispose it.
        Return rRoot

    End Function

    ''' <summary>
    ''' True gives the tick. False gives an empty string, so an unticked box prints blank; XSymbol
    ''' is not used here.
    ''' </summary>
    Public Function BoolToTickOrXSymbol(bool As Boolean) As String
        If bool Then
            Return TickSymbol()
        Else
            Return ""

        End If
    End Function
    ''' <summary>
    ''' Same as BoolToTickOrXSymbol, but false gives "N/A" so a report shows the item as not
    ''' applicable.
    ''' </summary>
    Public Function BoolToTickOrNA(bool As Boolean) As String
        If bool Then
            Return TickSymbol()
        Else
            Return "N/A"

        End If
    End Function

    '-------------------------------
    ' CONVERT STRING TO BOOL
    ' checks if tick symbol otherwise false
    '<arg:string
    '>return bool
    '------------------------------
    <System.Runtime.CompilerServices.Extension()>
    Public Function TickOrXSymbolToBool(symbol As String) As Boolean
        ' Exact match with the tick only. The cross, an empty string, "N/A" and Nothing all give
        ' False.
        If symbol IsNot Nothing AndAlso symbol = TickSymbol() Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The one place that defines the tick. TickOrXSymbolToBool compares against this text, so
    ''' changing it also changes how stored ticks are read back.
    ''' </summary>
    Public Function TickSymbol() As String
        Return "✔"
    End Function
    Public Function XSymbol() As String
        Return "✖"
    End Function

    ''' <summary>
    ''' Encodes an image as bytes, as PNG when no format is given. Nothing in gives Nothing out.
    ''' DeclarationSignature calls this with Nothing as the format and so gets PNG.
    ''' </summary>
    Public Function ImageToByte(img As System.Drawing.Image, Optional format As ImageFormat = Nothing) As Byte()
        If img Is Nothing Then Return Nothing
        If format Is Nothing Then
            format = ImageFormat.Png
        End If
        Dim b() As Byte = New Byte() {}
        Using ms As New System.IO.MemoryStream()
            img.Save(ms, format)
            ' MemoryStream.ToArray still works after Close, so the bytes are read after the stream
            ' is closed.
            ms.Close()
            b = ms.ToArray()
        End Using
        Return b
    End Function


    ''' <summary>
    ''' Builds the licence line from the program version, the "Power" state value, the regulation
    ''' and the licensee. Example: Regulation "BS 7671" with MULTILINE False gives a single line
    ''' ending in "The Licensee: " and the client name.
    ''' </summary>
    Private Function ReportLicenseLabelInternal(Regulation As String, MULTILINE As Boolean) As String
        Dim user_lic_text As String = "The Licensee: "
        ' Any language setting other than "_en" switches the licensee prefix to the Greek text.
        If Not Electrical2OMeditionFunctions.lang = "_en" Then
            user_lic_text = "Ο έχων άδεια χρήσης: "
        End If

        ' MULTILINE puts the licensee on a second line. The client name has "&amp;" turned back
        ' into "&" because it is stored escaped. A missing LisenceClient entry throws at ToString.
        If MULTILINE Then
            Return "GARVAVIK ElectricalOM " & My.Application.Info.Version.ToString & " (" & stateVars("Power") & ") - " & Regulation & " (www.vendor-site.example)" & vbNewLine & user_lic_text & Functions.stateVars("LisenceClient").ToString.Replace("&amp;", "&")
        Else
            Return "GARVAVIK ElectricalOM " & My.Application.Info.Version.ToString & " (" & stateVars("Power") & ") - " & Regulation & " (www.vendor-site.example). " & user_lic_text & Functions.stateVars("LisenceClient").ToString.Replace("&amp;", "&")
        End If

    End Function

    ''' <summary>
    ''' Makes a short text safe for file names. Path separators, wildcards, quotes, angle brackets
    ''' and dots become "_", and the result is cut to 40 characters. An empty string is returned
    ''' unchanged.
    ''' </summary>
    Public Function GetExportFileDescription(desc As String) As String
        Dim _export_file_description = desc
        If _export_file_description.Length > 0 Then
            ' Dots are replaced as well, so the text cannot add a false extension. Example: "Plan
            ' 1/2: Ground.pdf" becomes "Plan 1_2_ Ground_pdf".
            _export_file_description = _export_file_description.Replace("#", "_").Replace("\", "_") _
                                            .Replace("/", "_") _
                                            .Replace("?", "_") _
                                            .Replace("%", "_") _
                                            .Replace("*", "_") _
                                            .Replace(":", "_") _
                                            .Replace("|", "_") _
                                            .Replace("""", "_") _
                                            .Replace("<", "_") _
                                            .Replace(">", "_") _
                                            .Replace(".", "_")

            ' Truncation happens after replacement, so the 40-character limit applies to the
            ' cleaned text.
            If _export_file_description.Length > 40 Then
                _export_file_description = _export_file_description.Substring(0, 40)
            End If
        End If
        Return _export_file_description
    End Function

    ''' <summary>
    ''' Ways a circuit protective conductor (CPC) can be provided. The numbers are written as
    ''' integers into the exported XML (CPCtype ID), so renumbering a member changes the meaning of
    ''' files already written.
    ''' </summary>
    Public Enum CPCType
        ''' <summary>
        ''' -1 marks "no choice made", apart from every real option, which starts at 0.
        ''' </summary>
        Notset = -1
        Separate = 0
        Integral = 1
        Multi_Separate = 2
        Multi_Integral = 3
        Armour = 4
        Sheath = 5
        Armour_integral_only = 6
        Sheath_integral_only = 7
        Armour_separate_only = 8
        Sheath_separate_only = 9
        Armour_and_integral = 10
        Sheath_and_integral = 11
        Armour_and_separate = 12
        Sheath_and_separate = 13
        Conduit = 14
        Conduit_integral_only = 15
        Conduit_separate_only = 16
        Conduit_and_integral = 17
        Conduit_and_separate = 18
        Trunking = 19
        Trunking_integral_only = 20
        Trunking_separate_only = 21
        Trunking_and_integral = 22
        Trunking_and_separate = 23
        Twin_integral = 24
        Twin_integral_and_separate = 25
        Twin_separate_only = 26
        Armour_single = 27
        Armour_single_separate_only = 28
        Armour_single_and_separate = 29
        BusbarCase = 30
        BusbarIn = 31
        BusbarCaseAndIn = 32
        Screen_integral = 33
        Screen_integral_and_separate = 34
        Screen_separate_only = 35
        ET_Twin_integral = 36
        ET_Twin_integral_and_separate = 37
        ET_Twin_separate_only = 38
        MultiCore_Split_Concentric = 39
        SingleCore_Split_Concentric = 40
        Armour_and_integral_and_separate = 41
        Multi_Integral_Separate = 42
        ET_SEPARATE_PVC = 43
    End Enum

    ''' <summary>
    ''' Reads an image file and returns it as Base64 in the file's own format (RawFormat), with no
    ''' conversion. A null path throws ArgumentNullException.
    ''' </summary>
    Public Function ImageToString(path As String) As String
        If path Is Nothing Then
            Throw New ArgumentNullException(NameOf(path))
        End If

        Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(path)
        Dim m = New System.IO.MemoryStream()
        ' RawFormat keeps the original encoding, so a PNG stays PNG.
        img.Save(m, img.RawFormat)
        Return Convert.ToBase64String(m.ToArray())
    End Function

    ''' <summary>
    ''' Returns Base64 of a Bitmap copy of the image, or Nothing when image is Nothing.
    ''' </summary>
    Public Function ImageToString(image As System.Drawing.Image, Optional formal As ImageFormat = Nothing) As String

        If image Is Nothing Then
            Return Nothing
        End If
        Dim bmp = New Bitmap(image)
        Dim strm As New MemoryStream
        ' Always JPEG, whatever the source format, so any transparency is lost and the result is
        ' lossy.
        bmp.Save(strm, System.Drawing.Imaging.ImageFormat.Jpeg)
        strm.Close()
        Dim data As Byte() = strm.ToArray()
        strm.Dispose()
        Return Convert.ToBase64String(data)

    End Function

    ''' <summary>
    ''' Decodes Base64 into an Image. Nothing gives Nothing, and text that is not valid Base64
    ''' throws FormatException.
    ''' </summary>
    Public Function StringToImage(imageString As String) As Image
        If imageString Is Nothing Then
            Return Nothing
        End If
        Dim x = System.Convert.FromBase64String(imageString)
        Dim mm = New MemoryStream(x)
        ' The memory stream is deliberately left open, because an Image loaded with FromStream
        ' needs its stream for as long as the image is used.
        Return System.Drawing.Image.FromStream(mm)
    End Function

    Public Function BoolToYesNo(bool As Boolean) As String
        If bool Then
            Return "Yes"
        Else
            Return "No"
        End If
    End Function

    ''' <summary>
    ''' Exports the cable table. For each cable it writes an element with attributes, install
    ''' methods and CPC options. The output depends on the arguments: min writes cables.min.xml,
    ''' full writes cables.xml plus the CPC and method lists, and a given dicRevitCodes with min
    ''' fills that dictionary instead of writing files.
    ''' </summary>
    Public Sub GenCablesList(min As Boolean, Optional ByRef dicRevitCodes As Dictionary(Of String, String()) = Nothing)
        Dim root As New XDocument()
        Dim list As New XElement("Cables")

        Dim MethodsToUse As New List(Of String)
        ' Collects each CPC type used by any cable together with its first menu text and note.
        ' GenCPCMethods writes it out.
        Dim CPCtypes As New Dictionary(Of CPCType, Dictionary(Of String, String))

        For Each e As Integer In Electrical2OMeditionFunctions.cables.Keys
            Dim st As String = "BS"
            If Electrical2OMeditionFunctions.cables(e).ContainsKey("Standard") Then
                st = Electrical2OMeditionFunctions.cables(e).Item("Standard")
            End If
            If st = "EN" Or st = "BTS" Or 1 = 1 Then
                Dim ci As New XElement("Cable")
                ci.Add(New XAttribute("ID", e))
                ci.Add(New XAttribute("Description", Electrical2OMeditionFunctions.cables(e)("description_new_en")))
                ci.Add(New XAttribute("Core", Electrical2OMeditionFunctions.cables(e)("core")))

                ' Default phase list "1,3". The listed twin, flat, antenna and single-core
                ' concentric codes are single-phase only. The next group, and any cable with a
                ' "3POnly" key, are three-phase only.
                Dim ph As String = "1,3"
                If Electrical2OMeditionFunctions.cables(e).item("code") = "TWINPVC70/M/Cu" Or
                        Electrical2OMeditionFunctions.cables(e).item("code") = "TWINXLPE90/M/Cu" Or
                        Electrical2OMeditionFunctions.cables(e).item("code") = "ET_TWINPVC70/M/Cu" Or
                        Electrical2OMeditionFunctions.cables(e).item("code") = "TFL-DC/M/Cu" Or
                        Electrical2OMeditionFunctions.cables(e).item("code") = "Antenna/M/Cu" Or
                        Electrical2OMeditionFunctions.cables(e).item("code") = "ConcentricLSZHBS7870/S/Al" Or
                        Electrical2OMeditionFunctions.cables(e).item("code") = "SplitConcentricBS7870/S/Al" Then
                    ph = "1"
                ElseIf Electrical2OMeditionFunctions.cables(e).item("code") = "WaveformBS7870/M/Al" Or
                        Electrical2OMeditionFunctions.cables(e).item("code") = "ConcentricLSZHBS7870/M/Al" Or
                        Electrical2OMeditionFunctions.cables(e).item("code") = "3PLUSVFD/M/Cu" Or
                        Electrical2OMeditionFunctions.cables(e).item("code") = "SplitConcentricBS7870/M/Al" Then
                    ph = "3"
                ElseIf Electrical2OMeditionFunctions.cables(e).ContainsKey("3POnly") Then
                    ph = "3"
                End If
                ci.Add(New XAttribute("Phase", ph))
                ci.Add(New XAttribute("Element", Electrical2OMeditionFunctions.cables(e).Item("element")))
                ci.Add(New XAttribute("Standard", st))
                ci.Add(New XAttribute("Insultation", Electrical2OMeditionFunctions.cables(e).Item("insulation")))
                ci.Add(New XAttribute("Armour", Electrical2OMeditionFunctions.cables(e).Item("armour_en")))
                ' The DC flag is true just when a "DC_only" key is present; its value is not read.
                ci.Add(New XAttribute("DC", Electrical2OMeditionFunctions.cables(e).ContainsKey("DC_only").ToString))

                Dim flexib As Boolean = False
                If Electrical2OMeditionFunctions.cables(e).ContainsKey("flexible_cable") Then
                    flexib = Electrical2OMeditionFunctions.cables(e).ContainsKey("flexible_cable")
                End If

                ci.Add(New XAttribute("Flexible_Cable", flexib.ToString))

                ' Per-cable set used to add each method reference (or reference and phase pair)
                ' only once to the compact "Methods" elements.
                Dim methodsList As New List(Of String)
                Dim methodsNode As New XElement("Methods")
                For Each i As String In Electrical2OMeditionFunctions.cables(e)("methods")
                    Dim mi As New XElement("Method", New XAttribute("ID", i))
                    methodsNode.Add(mi)

                    If Not MethodsToUse.Contains(i) Then
                        MethodsToUse.Add(i)
                    End If

                    Dim m_ref As String = Electrical2OMeditionFunctions.methods(i)("reference17")
                    Dim m_phase As String = Electrical2OMeditionFunctions.methods(i)("phase")
                    ' With dicRevitCodes given, methods are grouped by reference and phase,
                    ' because the Revit keys built below include the phase. Example: two methods
                    ' with reference "C" and phase "1" give one element.
                    If dicRevitCodes IsNot Nothing Then
                        If Not methodsList.Contains(m_ref & "_" & m_phase) Then
                            methodsList.Add(m_ref & "_" & m_phase)
                            Dim m_e = New XElement("Methods", New XAttribute("R", m_ref), New XAttribute("M", i), New XAttribute("Phase", m_phase))
                            ci.Add(m_e)
                        End If
                    ElseIf min Then
                        ' min without a Revit dictionary groups by reference only, so methods that
                        ' differ only by phase collapse into one element.
                        If Not methodsList.Contains(m_ref) Then
                            methodsList.Add(m_ref)
                            Dim m_e = New XElement("Methods", New XAttribute("R", m_ref), New XAttribute("M", i))
                            ci.Add(m_e)
                        End If
                    End If
                Next

                ' The full export adds method, category and CPC sub-elements. The min export keeps
                ' only the compact Methods elements, which is why the Revit loop below sees only
                ' those.
                If Not min Then
                    ci.Add(methodsNode)
                    Dim catNode As New XElement("Categories")
                    For Each cat As Integer In Electrical2OMeditionFunctions.cables(e)("categories")
                        Dim catXElement = New XElement("Category", New XAttribute("ID", cat))
                        catNode.Add(catXElement)
                    Next
                    ci.Add(catNode)

                    '    <CPCtype ID="2" />
                    Dim cpcSubNode As New XElement("CPCtypes")
                    ' CPCtypesToUse, CPCtypes_Menu and CPCtypes_Menu_Note are parallel lists.
                    ' Every branch below adds the same number of items to each, in the same order,
                    ' because the loop at the end pairs them by index.
                    Dim CPCtypesToUse As New List(Of CPCType)
                    Dim core_ind As Integer = 0
                    ' Core code "S" means single-core (index 0). Any other code takes the
                    ' multi-core branches.
                    If Electrical2OMeditionFunctions.cables(e)("core") = "S" Then
                        core_ind = 0
                    Else
                        core_ind = 1
                    End If

                    Dim isArmourSheath As Boolean = False
                    Dim _isBusbar As Boolean = False
                    Dim is_armour_neutral As Boolean = False
                    Dim isArmoured As Boolean = False
                    Dim _cpc_default As Boolean = False

                    Dim _cableCode As String = Electrical2OMeditionFunctions.cables(e)("code")

                    ' Only the text "No" means unarmoured. When IsArmourSheath is present it takes
                    ' priority over IsBusbar.
                    If Electrical2OMeditionFunctions.cables(e)("armour_en") = "No" Then
                        isArmoured = False
                    Else
                        isArmoured = True
                        If Electrical2OMeditionFunctions.cables(e).ContainsKey("IsArmourSheath") Then
                            isArmourSheath = True
                        ElseIf Electrical2OMeditionFunctions.cables(e).ContainsKey("IsBusbar") Then
                            _isBusbar = True
                        End If
                    End If

                    If Electrical2OMeditionFunctions.cables(e).ContainsKey("armour_neutral") Then
                        is_armour_neutral = True
                    End If

                    If Electrical2OMeditionFunctions.cables(e).Item("cpc_default") Then
                        _cpc_default = True
                    End If

                    Dim CPCtypes_Menu As New List(Of String)
                    Dim CPCtypes_Menu_Note As New List(Of String)

                    ' Unarmoured cables: a single core can only have a separate CPC. A multi-core
                    ' with cpc_default offers twin, flat-twin or screen options by cable code, and
                    ' other multi-cores offer core-based options.
                    If Not isArmoured Then
                        If core_ind = 0 Then
                            CPCtypes_Menu.Add("Separate conductor")
                            CPCtypes_Menu_Note.Add("The CPC will be a separate conductor")
                            CPCtypesToUse.Add(CPCType.Separate)
                        ElseIf _cpc_default Then
                            CPCtypes_Menu.Add("Integral conductor")
                            CPCtypes_Menu_Note.Add("The CPC will be the earthing conductor of the cable")
                            CPCtypes_Menu.Add("Separate conductor")
                            CPCtypes_Menu_Note.Add("The CPC will be a separate conductor")
                            CPCtypes_Menu.Add("Integral and separate conductor")
                            CPCtypes_Menu_Note.Add("The CPC will be the earthing conductor of the cable and extra CPC will be installed separately from the cable")

                            ' The same three menu texts map to different CPC types by cable code,
                            ' so the exported IDs tell twin, flat-twin and screened cables apart.
                            If _cableCode = "TWINPVC70/M/Cu" Or _cableCode = "TWINXLPE90/M/Cu" Then
                                CPCtypesToUse.Add(CPCType.Twin_integral)
                                CPCtypesToUse.Add(CPCType.Twin_separate_only)
                                CPCtypesToUse.Add(CPCType.Twin_integral_and_separate)
                            ElseIf _cableCode = "ET_TWINPVC70/M/Cu" Then
                                CPCtypesToUse.Add(CPCType.ET_Twin_integral)
                                CPCtypesToUse.Add(CPCType.ET_Twin_separate_only)
                                CPCtypesToUse.Add(CPCType.ET_Twin_integral_and_separate)
                            Else
                                CPCtypesToUse.Add(CPCType.Screen_integral)
                                CPCtypesToUse.Add(CPCType.Screen_separate_only)
                                CPCtypesToUse.Add(CPCType.Screen_integral_and_separate)
                            End If
                        Else
                            CPCtypes_Menu.Add("Integral conductor")
                            CPCtypes_Menu_Note.Add("The CPC will be installed in one of the cores of the cable")
                            CPCtypes_Menu.Add("Separate conductor")
                            CPCtypes_Menu_Note.Add("The CPC will be a separate conductor")
                            CPCtypes_Menu.Add("Integral and separate conductor")
                            CPCtypes_Menu_Note.Add("The CPC will be installed in one of the cores of the cable with an extra separate conductor")
                            CPCtypesToUse.Add(CPCType.Multi_Integral)
                            CPCtypesToUse.Add(CPCType.Multi_Separate)
                            CPCtypesToUse.Add(CPCType.Multi_Integral_Separate)
                        End If
                    Else
                        ' Armoured single-core: sheath, busbar and armour cases each get their own
                        ' option set.
                        If core_ind = 0 Then
                            If isArmourSheath Then
                                CPCtypes_Menu.Add("Cable sheath")
                                CPCtypes_Menu_Note.Add("Only cable sheath will be used as the CPC")
                                CPCtypes_Menu.Add("Separate conductor")
                                CPCtypes_Menu_Note.Add("The CPC will be a separate conductor")
                                CPCtypes_Menu.Add("Cable sheath and separate conductor")
                                CPCtypes_Menu_Note.Add("Cable sheath will be used as the CPC and extra CPC will be installed separately")

                                CPCtypesToUse.Add(CPCType.Sheath)
                                CPCtypesToUse.Add(CPCType.Sheath_separate_only)
                                CPCtypesToUse.Add(CPCType.Sheath_and_separate)

                            ElseIf _isBusbar Then
                                CPCtypes_Menu.Add("Busbar trunking case")
                                CPCtypes_Menu_Note.Add("The busbar trunking case will be used as the CPC")
                                CPCtypes_Menu.Add("Internal busbar")
                                CPCtypes_Menu_Note.Add("An internal busbar will be used as the CPC")
                                CPCtypes_Menu.Add("Busbar trunking case and Internal busbar")
                                CPCtypes_Menu_Note.Add("The busbar trunking case and an internal busbar will be used as the CPC")

                                CPCtypesToUse.Add(CPCType.BusbarCase)
                                CPCtypesToUse.Add(CPCType.BusbarIn)
                                CPCtypesToUse.Add(CPCType.BusbarCaseAndIn)

                            Else

                                ' A cable with an armour neutral is shown as an earth continuity
                                ' conductor, and its first type becomes
                                ' SingleCore_Split_Concentric instead of Armour_single.
                                If is_armour_neutral Then

                                    CPCtypes_Menu.Add("Earth continuity conductor")
                                    CPCtypes_Menu_Note.Add("Neutral  and  earth  conductor  are  wrapped  helically  over  core  cable  and separated from each other by fillers")
                                Else
                                    CPCtypes_Menu.Add("Cable armour")
                                    CPCtypes_Menu_Note.Add("Only cable armour will be used as the CPC")
                                End If

                                ' armour_cpc_only drops the separate-conductor options from both
                                ' the menu and the type list, so the lists stay the same length
                                ' (one item instead of three).
                                If Not Electrical2OMeditionFunctions.cables(e).ContainsKey("armour_cpc_only") Then
                                    CPCtypes_Menu.Add("Separate conductor")
                                    CPCtypes_Menu_Note.Add("The CPC will be a separate conductor")
                                    CPCtypes_Menu.Add("Cable armour and separate conductor")
                                    CPCtypes_Menu_Note.Add("Cable armour will be used as the CPC and extra CPC will be installed separately")
                                End If

                                ' Keyed again on the same entry as is_armour_neutral, so it
                                ' matches the menu text chosen above.
                                If Electrical2OMeditionFunctions.cables(e).ContainsKey("armour_neutral") Then
                                    CPCtypesToUse.Add(CPCType.SingleCore_Split_Concentric)
                                Else
                                    CPCtypesToUse.Add(CPCType.Armour_single)
                                End If
                                If Not Electrical2OMeditionFunctions.cables(e).ContainsKey("armour_cpc_only") Then

                                    CPCtypesToUse.Add(CPCType.Armour_single_separate_only)
                                    CPCtypesToUse.Add(CPCType.Armour_single_and_separate)
                                End If

                            End If
                        ElseIf isArmourSheath Then
                            ' Armoured multi-core with a sheath: five options, adding
                            ' integral-core variants to the single-core set.
                            CPCtypes_Menu.Add("Cable sheath")
                            CPCtypes_Menu_Note.Add("Only cable sheath will be used as the CPC")
                            CPCtypes_Menu.Add("Separate conductor")
                            CPCtypes_Menu_Note.Add("The CPC will be a separate conductor")
                            CPCtypes_Menu.Add("Integral conductor")
                            CPCtypes_Menu_Note.Add("The CPC will be installed in one of the cores of the cable")
                            CPCtypes_Menu.Add("Cable sheath and separate conductor")
                            CPCtypes_Menu_Note.Add("Cable sheath will be used as the CPC and extra CPC will be installed separately")
                            CPCtypes_Menu.Add("Cable sheath and integral conductor")
                            CPCtypes_Menu_Note.Add("Cable sheath will be used as the CPC and extra CPC will be installed in one of the cores of the cable")


                            CPCtypesToUse.Add(CPCType.Sheath)
                            CPCtypesToUse.Add(CPCType.Sheath_separate_only)
                            CPCtypesToUse.Add(CPCType.Sheath_integral_only)
                            CPCtypesToUse.Add(CPCType.Sheath_and_separate)
                            CPCtypesToUse.Add(CPCType.Sheath_and_integral)

                        ElseIf _isBusbar Then
                            CPCtypes_Menu.Add("Busbar trunking case")
                            CPCtypes_Menu_Note.Add("The busbar trunking case will be used as the CPC")
                            CPCtypes_Menu.Add("Internal busbar")
                            CPCtypes_Menu_Note.Add("An internal busbar will be used as the CPC")
                            CPCtypes_Menu.Add("Busbar trunking case and Internal busbar")
                            CPCtypes_Menu_Note.Add("The busbar trunking case and an internal busbar will be used as the CPC")

                            CPCtypesToUse.Add(CPCType.BusbarCase)
                            CPCtypesToUse.Add(CPCType.BusbarIn)
                            CPCtypesToUse.Add(CPCType.BusbarCaseAndIn)

                        Else
                            ' Armoured multi-core cable: armour or split-concentric first, then
                            ' five more options unless armour_cpc_only. That gives six or one in
                            ' each list.
                            If is_armour_neutral Then

                                CPCtypes_Menu.Add("Earth continuity conductor")
                                CPCtypes_Menu_Note.Add("Neutral  and  earth  conductor  are  wrapped  helically  over  core  cable  and separated from each other by fillers")
                            Else
                                CPCtypes_Menu.Add("Cable armour")
                                CPCtypes_Menu_Note.Add("Only cable armour will be used as the CPC")
                            End If

                            ' The menu order here must match the type order at the next
                            ' armour_cpc_only check: separate, integral, armour+separate,
                            ' armour+integral, armour+integral+separate.
                            If Not Electrical2OMeditionFunctions.cables(e).ContainsKey("armour_cpc_only") Then

                                CPCtypes_Menu.Add("Separate conductor")
                                CPCtypes_Menu_Note.Add("The CPC will be a separate conductor")
                                CPCtypes_Menu.Add("Integral conductor")
                                CPCtypes_Menu_Note.Add("The CPC will be installed in one of the cores of the cable")
                                CPCtypes_Menu.Add("Cable armour and separate conductor")
                                CPCtypes_Menu_Note.Add("Cable armour will be used as the CPC and extra CPC will be installed separately")
                                CPCtypes_Menu.Add("Cable armour and integral conductor")
                                CPCtypes_Menu_Note.Add("Cable armour will be used as the CPC and extra CPC will be installed in one of the cores of the cable")
                                CPCtypes_Menu.Add("Cable armour, core and separate conductor")
                                CPCtypes_Menu_Note.Add("Cable armour will be used as the CPC, extra CPC will be installed in one of the cores of the cable and extra CPC will be installed separately")
                            End If

                            If Electrical2OMeditionFunctions.cables(e).ContainsKey("armour_neutral") Then
                                CPCtypesToUse.Add(CPCType.MultiCore_Split_Concentric)
                            Else
                                CPCtypesToUse.Add(CPCType.Armour)
                            End If

                            If Not Electrical2OMeditionFunctions.cables(e).ContainsKey("armour_cpc_only") Then

                                CPCtypesToUse.Add(CPCType.Armour_separate_only)
                                CPCtypesToUse.Add(CPCType.Armour_integral_only)
                                CPCtypesToUse.Add(CPCType.Armour_and_separate)
                                CPCtypesToUse.Add(CPCType.Armour_and_integral)
                                CPCtypesToUse.Add(CPCType.Armour_and_integral_and_separate)
                            End If

                        End If
                    End If

                    ' Pairs each type with its menu text and note by index, which works only
                    ' because every branch above kept the three lists the same length.
                    For i = 0 To CPCtypesToUse.Count - 1
                        Dim _cpcid = CPCtypesToUse(i)
                        Dim _cpcdescription = CPCtypes_Menu(i)
                        Dim _cpcNote = CPCtypes_Menu_Note(i)

                        Dim ctI As New XElement("CPCtype", New XAttribute("ID", CInt(_cpcid)))
                        cpcSubNode.Add(ctI)
                        ' The first cable to use a CPC type fixes its description. Later cables
                        ' with the same type are not compared.
                        If Not CPCtypes.ContainsKey(_cpcid) Then
                            Dim extraInfoDic = New Dictionary(Of String, String)
                            extraInfoDic.Add("d", _cpcdescription)
                            extraInfoDic.Add("n", _cpcNote)
                            CPCtypes.Add(_cpcid, extraInfoDic)
                        End If
                    Next
                    ci.Add(cpcSubNode)

                End If

                ' AddFirst puts each cable before the earlier ones, so the file lists cables in
                ' reverse order of the table keys.
                list.AddFirst(ci)
            End If
        Next

        root.Add(list)

        ' Files are written only when no Revit dictionary is given.
        If dicRevitCodes Is Nothing Then

            If min Then

                ' Writes to a fixed folder, C:\tmp, which must already exist, or Save throws.
                root.Save("C:\tmp\cables.min.xml")
            Else

                ' Only the full export also writes the CPC type and method lists, using what was
                ' collected above.
                root.Save("C:\tmp\cables.xml")
                GenCPCMethods(CPCtypes)
                GenMethodsList(MethodsToUse)

            End If

        Else
            ' With a Revit dictionary and min False, nothing is written or filled.
            If min Then


                ' In min mode each cable's child elements are the compact Methods elements, each
                ' with R, M and Phase attributes added for the Revit case.
                For Each ba In list.Elements
                    For Each [me] In ba.Elements
                        ' Key format: phase_standard element description (reference). Example:
                        ' phase "1", standard "BS", element "Cu", description "SWA", reference "C"
                        ' gives "1_BS Cu SWA (C)".
                        Dim ff = [me].Attribute("Phase").Value & "_" & ba.Attribute("Standard").Value & " " & ba.Attribute("Element").Value & " " & ba.Attribute("Description").Value & " (" & [me].Attribute("R").Value & ")"
                        ' Dictionary.Add throws on a repeated key, so two cables that build the
                        ' same text, or a dictionary already holding it, stop the export. Value:
                        ' cable ID, method ID, element, standard.
                        dicRevitCodes.Add(ff, {ba.Attribute("ID").Value, [me].Attribute("M").Value, ba.Attribute("Element").Value, ba.Attribute("Standard").Value})
                    Next
                Next

            End If
        End If


    End Sub

    ''' <summary>
    ''' Writes one CPCType element per collected type, with its integer ID, description and note, to
    ''' C:\tmp\cpctypes.xml.
    ''' </summary>
    Public Sub GenCPCMethods(cpctypes As Dictionary(Of CPCType, Dictionary(Of String, String)))
        Dim root As New XDocument()
        Dim list As New XElement("CPCTypes")

        ' Dictionary order is not guaranteed to follow the enum numbers, so readers should key on
        ' the ID attribute.
        For Each cp In cpctypes.Keys
            list.Add(New XElement("CPCType", New XAttribute("ID", CInt(cp)), New XAttribute("Description", cpctypes(cp)("d")), New XAttribute("Note", cpctypes(cp)("n"))))
        Next

        root.Add(list)

        root.Save("C:\tmp\cpctypes.xml")
    End Sub

    ''' <summary>
    ''' Writes each method used by any cable, with phase, reference, category, a short description
    ''' and a composite number, to C:\tmp\methods.xml.
    ''' </summary>
    Public Sub GenMethodsList(MethodsToUse As List(Of String))
        Dim root As New XDocument()
        Dim list As New XElement("Methods")

        For Each m In MethodsToUse
            Dim i As New XElement("Method", New XAttribute("ID", m), New XAttribute("Phase", Electrical2OMeditionFunctions.methods(m)("phase")), New XAttribute("Reference", Electrical2OMeditionFunctions.methods(m)("reference17")), New XAttribute("Category", Electrical2OMeditionFunctions.methods(m)("category")))
            ' Prefers short_description_en and otherwise reads m_short_description_en, so each
            ' description entry must have one of the two.
            If Electrical2OMeditionFunctions.methods_descriptions(Electrical2OMeditionFunctions.methods(m)("info_code")).ContainsKey("short_description_en") Then
                i.Add(New XAttribute("Description", Electrical2OMeditionFunctions.methods_descriptions(Electrical2OMeditionFunctions.methods(m)("info_code"))("short_description_en")))
            Else
                i.Add(New XAttribute("Description", Electrical2OMeditionFunctions.methods_descriptions(Electrical2OMeditionFunctions.methods(m)("info_code"))("m_short_description_en")))
            End If
            Dim id As String = Nothing
            Dim mid As String = Nothing
            If Electrical2OMeditionFunctions.methods_descriptions(Electrical2OMeditionFunctions.methods(m)("info_code")).ContainsKey("id") Then
                id = Electrical2OMeditionFunctions.methods_descriptions(Electrical2OMeditionFunctions.methods(m)("info_code"))("id")
            End If
            If Electrical2OMeditionFunctions.methods_descriptions(Electrical2OMeditionFunctions.methods(m)("info_code")).ContainsKey("m_id") Then
                mid = Electrical2OMeditionFunctions.methods_descriptions(Electrical2OMeditionFunctions.methods(m)("info_code"))("m_id")
            End If
            ' Builds the No attribute from id and m_id. Equal values or an id that already holds
            ' "/" give id alone. Example: id "4" and m_id "A1" give "4/A1", while id "4/A1" and
            ' m_id "B" give "4/A1".
            If id IsNot Nothing AndAlso mid IsNot Nothing Then
                ' The "/" test keeps an id that is already composite from gaining a second part.
                If id = mid Or id.Contains("/") Then
                    i.Add(New XAttribute("No", id))
                Else
                    i.Add(New XAttribute("No", id & "/" & mid))
                End If
            ElseIf id IsNot Nothing Then
                i.Add(New XAttribute("No", id))
            ElseIf mid IsNot Nothing Then
                i.Add(New XAttribute("No", mid))
            End If
            list.Add(i)
        Next

        root.Add(list)

        root.Save("C:\tmp\methods.xml")
    End Sub

    ''' <summary>
    ''' Runs the helper DeserializeHelp4 in mode 0 on two file paths. With start_attr_v2 it runs
    ''' visibly and returns a fixed marker. Otherwise it runs hidden and returns its standard output
    ''' as one line.
    ''' </summary>
    Public Function Deserialize4(_file As String, _sfile As String, Optional start_attr_v2 As Boolean = False) As String

        ' Visible mode: the helper gets a shell window, no output is captured, and the caller only
        ' learns that it finished.
        If start_attr_v2 Then
            Dim DirName As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\"
            Dim p As New Process()
            p.StartInfo.FileName = (DirName & "Helpers\DeserializeHelp4.exe").Replace("\"c, IO.Path.DirectorySeparatorChar)
            p.StartInfo.UseShellExecute = True
            ' NUL characters are removed from the paths, and each path is quoted so spaces survive
            ' as one argument.
            p.StartInfo.Arguments = "0 """ & _file.Replace(vbNullChar, "") & """ """ & _sfile.Replace(vbNullChar, "") & """"
            p.Start()
            p.WaitForExit()
            p.Close()
            ' Returned after the helper has exited, because WaitForExit blocks until then.
            Return "start_attr_v2"
        Else

            Dim DirName As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\"
            Dim p As New Process()
            p.StartInfo.FileName = (DirName & "Helpers\DeserializeHelp4.exe").Replace("\"c, IO.Path.DirectorySeparatorChar)
            ' Redirection requires UseShellExecute False. The helper's output then comes back
            ' through the pipe.
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardInput = True
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.RedirectStandardError = True
            p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            p.StartInfo.Arguments = "0 """ & _file.Replace(vbNullChar, "") & """ """ & _sfile.Replace(vbNullChar, "") & """"
            p.Start()

            ' Output is read to the end before waiting for exit, so the helper can finish writing
            ' without blocking on a full pipe.
            Dim output = p.StandardOutput.ReadToEnd()

            Dim er = p.StandardError.ReadToEnd()

            p.WaitForExit()

            ' Removes full newline pairs first. The regex below then strips any lone CR, LF and
            ' NUL, so the caller gets one continuous string.
            output = output.Replace(Environment.NewLine, "")

            p.Close()

            ' Remove line breaks and null characters
            Dim cleanedString As String = Regex.Replace(output, "[\r\n\0]", "")

            ' An empty string means the helper wrote nothing to standard output.
            Return cleanedString
        End If

    End Function

    ''' <summary>
    ''' Runs the helper in mode 1 on one template file and returns its standard output as one line,
    ''' cleaned like Deserialize4.
    ''' </summary>
    Public Function DeserializeTemplate4(_file As String) As String
        Dim p As New Process()
        ' Resolved with GetFullPath against the process working directory, not the assembly folder
        ' Deserialize4 uses, so it finds the helper only when the working directory is the program
        ' folder.
        p.StartInfo.FileName = IO.Path.GetFullPath("Helpers\DeserializeHelp4.exe".Replace("\"c, IO.Path.DirectorySeparatorChar))
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardInput = True
        p.StartInfo.RedirectStandardOutput = True
        p.StartInfo.RedirectStandardError = True
        p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        ' Mode "1" and a single quoted path with NUL characters removed.
        p.StartInfo.Arguments = "1 """ & _file.Replace(vbNullChar, "") & """"
        p.Start()
        Dim output = p.StandardOutput.ReadToEnd()
        Dim er = p.StandardError.ReadToEnd()
        p.WaitForExit()
        ' Same cleanup as Deserialize4: newline pairs here, then CR, LF and NUL through the regex.
        output = output.Replace(Environment.NewLine, "")

        p.Close()
        ' Remove line breaks and null characters
        Dim cleanedString As String = Regex.Replace(output, "[\r\n\0]", "")

        Return cleanedString
    End Function

    ''' <summary>
    ''' Opens a file with its associated program, or a web address in the default browser, through
    ''' the shell. A failure is shown in a message box and not raised.
    ''' </summary>
    Public Function OpenFileWebSiteProccess(file_or_website As String)
        Try
            Dim _p As New Process
            ' Shell execution lets the OS pick the handler, so documents, batch files and links
            ' all work through this one call.
            _p.StartInfo = New ProcessStartInfo(file_or_website)
            _p.StartInfo.UseShellExecute = True
            _p.Start()

        Catch ex As Exception
            ' Errors are shown here and never reach the caller, so callers cannot tell whether the
            ' launch worked.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Replaces every character the OS forbids in file names with "_" and keeps at most 30
    ''' characters. Unlike GetExportFileDescription, dots are kept, so an extension survives if it
    ''' fits.
    ''' </summary>
    Public Function convertStringToValidFileName(str As String) As String
        Dim filename As String = str
        ' The forbidden set comes from the platform, so it matches the OS the program runs on.
        Dim invalidFileNameChars As Char() = System.IO.Path.GetInvalidFileNameChars()
        For Each invalidChar As Char In invalidFileNameChars
            filename = filename.Replace(invalidChar, "_")
        Next
        ' Truncation comes after replacement. Example: a 45-character name keeps its first 30
        ' cleaned characters.
        If filename.Length > 30 Then
            filename = filename.Substring(0, 30)
        End If
        Return filename
    End Function
End Module
