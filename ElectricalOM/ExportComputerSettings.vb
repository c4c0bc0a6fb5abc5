' Packs chosen per-machine settings into a zip archive and unpacks them again on another computer.
' On export, each checked category is added through AddFileToZip under its own top-level folder
' (Registry/, Logo/, DeviceTemplates/, CustomAttributes/, MaterialsCost/, LoadAllowance/,
' MinCableSizes/), and the registry key is first filtered by ExportRegistryKeyToFile through
' reg.exe. On import, GetFileToImport enables only the categories whose folder prefix occurs in
' the chosen archive. ImportSettings then runs one Import* method per checked category in a fixed
' order, and each of them reopens the archive itself. Registry data goes back through reg.exe
' after RestrictRegFileToKey, while the template index, custom attribute and material cost XML
' files are merged into the local ones unless the matching overwrite box is checked.
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
''' <summary>
''' exportMode and _parent must be set before the form loads. The Load handler reads exportMode once
''' to pick the export or import layout, and the import steps refresh the parent options form only
''' when _parent is not Nothing.
''' </summary>
Public Class ExportComputerSettings

	'' Load Allowance
	Private Const LoadAllowanceEntry As String = "LoadAllowance/"

	'' Minimum Conductor Sizes
	Private Const MinCableSizesEntry As String = "MinCableSizes/"

	' Form type 
	Public Property exportMode As Boolean = True

	'  Parents
	Public _parent As OptionsNew = Nothing

	' Flag to avoid recursion when programmatically changing checkboxes
	Private ignoreCheckEvents As Boolean = False

	' Temp file to import path
	Private ImportFilePath As String = Nothing

	''' <summary>
	''' Built on the first call to getControlsList and reused afterwards. It holds the six category
	''' checkboxes followed by the four overwrite checkboxes, in that order.
	''' </summary>
	Private _controls As List(Of Control)


	''' <summary>
	''' Set True only by ImportSettings, after at least one category was imported with no exception.
	''' Any error or an empty selection leaves it False, so code that opens the dialog can read it
	''' afterwards to learn whether settings changed.
	''' </summary>
	Friend Success As Boolean = False ' Indicates if the import process was successful or not


	''' <summary>
	''' These path properties are evaluated again on every read, not cached. RegistryPath is passed
	''' both to reg.exe and to Registry.GetValue/SetValue, so it has to be a full key path that
	''' begins with a hive name.
	''' </summary>
	Public ReadOnly Property RegistryPath As String
		Get
			Return ElectricalOMCommon.Functions.ValitadeRegistry().ToString
		End Get
	End Property

	Public ReadOnly Property DeviceTemplatesPath As String
		Get
			Return ElectricalOMCommon.Directories.Dir.Templates.ToString
		End Get
	End Property

	Public ReadOnly Property CustomAttributesFile As String
		Get
			' The file name is appended without a separator, so the path is only valid when
			' Dir.CustomAttributes ends with one. ImportCustomAttributes gets the folder back with
			' Path.GetDirectoryName.
			Return ElectricalOMCommon.Directories.Dir.CustomAttributes.ToString + "cattr.dat"
		End Get
	End Property

	Public ReadOnly Property MaterialsCostFile As String
		Get
			' DataDirectory is concatenated directly here and in LogoPath, whereas AddLogoToZip
			' uses Path.Combine on the same directory.
			Return ElectricalOMCommon.Functions.DataDirectory() + "MaterialCosts.eld"
		End Get
	End Property

	Public ReadOnly Property LogoPath As String
		Get
			Return ElectricalOMCommon.Functions.DataDirectory() + "Logo"
		End Get
	End Property


	''' <summary>
	''' Only sets visibility, enabled states and captions. In import mode every category box starts
	''' disabled and GetFileToImport re-enables the ones present in the archive, so cancelling that
	''' file dialog leaves nothing selectable until btnImportFile is used.
	''' </summary>
	Private Sub ExportComputerSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' Import/Export Mode
		txtImportFile.Visible = Not exportMode
		btnImportFile.Visible = Not exportMode
		lblImportFile.Visible = Not exportMode
		lblOverwrite.Visible = Not exportMode
		cbxOWMaterialsCost.Visible = Not exportMode
		cbxOWCustomAttributes.Visible = Not exportMode
		cbxOWDeviceTemplates.Visible = Not exportMode
		cbxOWMinCableSizes.Visible = Not exportMode
		'
		cbxAll.Enabled = exportMode
		cbxProjectDefaults.Enabled = exportMode
		cbxDeviceTemplates.Enabled = exportMode
		cbxCustomAttributes.Enabled = exportMode
		cbxMaterialsCost.Enabled = exportMode
		cbxLoadAllowance.Enabled = exportMode
		cbxMinCableSizes.Enabled = exportMode
		cbxOWMaterialsCost.Enabled = exportMode
		cbxOWCustomAttributes.Enabled = exportMode
		cbxOWDeviceTemplates.Enabled = exportMode
		cbxOWMinCableSizes.Enabled = exportMode

		' Title and prompt
		If exportMode Then
			Me.Text = "Export Computer Settings"
			gbxSelect.Text = "Select the settings you want to export and click 'Export'."
			btnExport.Text = "Export"
		Else
			Me.Text = "Import Computer Settings"
			gbxSelect.Text = "Select the settings you want to import and click 'Import'."
			btnExport.Text = "Import"
			' The file picker opens while the form is still loading, so the checkbox states
			' already match the archive when the user first sees them.
			GetFileToImport()
		End If
	End Sub

	''' <summary>
	''' Adds one file to a zip, creating the archive when the path does not exist and opening it in
	''' Update mode otherwise. ExportSettings calls it once per file, reopening the archive each
	''' time. An entry with the same name is replaced, not duplicated.
	''' </summary>
	Public Sub AddFileToZip(ByVal sourceFilePath As String, ByVal zipFilePath As String, Optional ByVal entryNameInZip As String = Nothing)
		If String.IsNullOrWhiteSpace(sourceFilePath) Then
			Throw New ArgumentException("sourceFilePath is required.")
		End If
		If String.IsNullOrWhiteSpace(zipFilePath) Then
			Throw New ArgumentException("zipFilePath is required.")
		End If
		If Not File.Exists(sourceFilePath) Then
			Throw New FileNotFoundException("Source file not found.", sourceFilePath)
		End If

		' The mode is chosen before the stream is opened, because FileMode.OpenOrCreate creates an
		' empty file and File.Exists would be True afterwards.
		Dim zipMode As ZipArchiveMode = If(File.Exists(zipFilePath), ZipArchiveMode.Update, ZipArchiveMode.Create)

		Using zipStream As New FileStream(zipFilePath, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None)
			Using archive As New ZipArchive(zipStream, zipMode, leaveOpen:=False)
				' Backslashes become forward slashes, so a name built with Path.Combine such as
				' "Registry\EOMRegistryExport.reg" is stored as "Registry/EOMRegistryExport.reg",
				' the form the import side's StartsWith("Registry/") tests look for. Without an
				' entry name, the bare file name is used at the archive root.
				Dim desiredEntryName As String = If(String.IsNullOrWhiteSpace(entryNameInZip),
													Path.GetFileName(sourceFilePath),
													entryNameInZip.Replace("\"c, "/"c))

				' A new archive cannot yet hold the name. In Update mode an existing entry is
				' deleted first, so CreateEntryFromFile does not add a second entry with the same
				' name.
				If zipMode = ZipArchiveMode.Update Then
					Dim existingEntry As ZipArchiveEntry = archive.GetEntry(desiredEntryName)
					If existingEntry IsNot Nothing Then
						existingEntry.Delete()
					End If
				End If

				archive.CreateEntryFromFile(sourceFilePath, desiredEntryName, CompressionLevel.Optimal)
			End Using
		End Using
	End Sub

	''' <summary>
	''' Exports a registry key through reg.exe to a temporary file. It then either moves that file
	''' to outputFilePath unchanged or rewrites it without excluded subkey sections and excluded
	''' value lines. It returns True on every path that finishes; failures surface as exceptions
	''' (ArgumentException, TimeoutException, InvalidOperationException or I/O errors), not as
	''' False.
	''' </summary>
	Public Function ExportRegistryKeyToFile(ByVal registryKeyPath As String,
											ByVal outputFilePath As String,
											Optional ByVal excludedSubkeys As IEnumerable(Of String) = Nothing,
											Optional ByVal excludedValueNames As IEnumerable(Of String) = Nothing) As Boolean
		If String.IsNullOrWhiteSpace(registryKeyPath) Then
			Throw New ArgumentException("registryKeyPath is required.", NameOf(registryKeyPath))
		End If
		If String.IsNullOrWhiteSpace(outputFilePath) Then
			Throw New ArgumentException("outputFilePath is required.", NameOf(outputFilePath))
		End If

		' The target directory is created before the extension is changed; changing the extension
		' keeps the same directory.
		Dim targetDirectory As String = Path.GetDirectoryName(outputFilePath)
		If Not String.IsNullOrEmpty(targetDirectory) AndAlso Not Directory.Exists(targetDirectory) Then
			Directory.CreateDirectory(targetDirectory)
		End If

		' The output always ends in .reg: "out.txt" becomes "out.reg" and "out" becomes "out.reg".
		If String.Compare(Path.GetExtension(outputFilePath), ".reg", StringComparison.OrdinalIgnoreCase) <> 0 Then
			outputFilePath = Path.ChangeExtension(outputFilePath, ".reg")
		End If

		' A GUID-named temp file keeps separate runs from colliding. The Finally block further
		' down removes it after the filtering stage.
		Dim temporaryRegFilePath As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".reg")
		' /y lets reg.exe overwrite the target without prompting. The quotes keep paths that
		' contain spaces as single arguments.
		Dim registryExportArguments As String = $"export ""{registryKeyPath}"" ""{temporaryRegFilePath}"" /y"
		' Output and error are redirected so their text can go into the exception message when
		' reg.exe fails. No window is shown.
		Dim startInfo As New ProcessStartInfo("reg.exe", registryExportArguments) With {
			.UseShellExecute = False,
			.CreateNoWindow = True,
			.RedirectStandardOutput = True,
			.RedirectStandardError = True
		}

		Using registryProcess As Process = Process.Start(startInfo)
			If registryProcess Is Nothing Then
				Throw New InvalidOperationException("Failed to start reg.exe process.")
			End If

			' Both streams are read fully; their text is used only for the error message below.
			Dim processStandardOutput As String = registryProcess.StandardOutput.ReadToEnd()
			Dim processStandardError As String = registryProcess.StandardError.ReadToEnd()

			' Waits up to 30000 ms (30 seconds). On timeout the process is killed, any failure to
			' kill is ignored, and a TimeoutException is thrown.
			If Not registryProcess.WaitForExit(30000) Then
				Try
					registryProcess.Kill()
				Catch
				End Try
				Throw New TimeoutException("The registry export operation timed out.")
			End If

			' A non-zero exit code becomes an InvalidOperationException whose message carries
			' standard error, or standard output when standard error is blank.
			If registryProcess.ExitCode <> 0 Then
				Dim errorMessage As String = $"reg.exe exited with code {registryProcess.ExitCode}."
				If Not String.IsNullOrWhiteSpace(processStandardError) Then
					errorMessage &= " Error: " & processStandardError
				ElseIf Not String.IsNullOrWhiteSpace(processStandardOutput) Then
					errorMessage &= " Output: " & processStandardOutput
				End If
				Throw New InvalidOperationException(errorMessage)
			End If
		End Using

		Try
			' With no exclusions at all, the reg.exe output replaces any existing target unchanged
			' and no parsing happens.
			If (excludedSubkeys Is Nothing OrElse Not excludedSubkeys.Any()) AndAlso (excludedValueNames Is Nothing OrElse Not excludedValueNames.Any()) Then
				If File.Exists(outputFilePath) Then
					File.Delete(outputFilePath)
				End If
				File.Move(temporaryRegFilePath, outputFilePath)
				Return True
			End If

			' Each excluded subkey becomes a full path. An entry that already starts with
			' registryKeyPath is kept as given; otherwise it is appended to the key. Example: key
			' "K" and entry "Settings" give "K\Settings". Because "/" is turned into "\" and
			' trailing backslashes are removed, "Sub/Deep\" gives "K\Sub\Deep".
			Dim exclusionList As New List(Of String)()
			If excludedSubkeys IsNot Nothing Then
				For Each excludedEntry As String In excludedSubkeys
					If String.IsNullOrWhiteSpace(excludedEntry) Then Continue For
					Dim trimmedEntry As String = excludedEntry.Trim().Replace("/", "\")
					If trimmedEntry.StartsWith(registryKeyPath, StringComparison.OrdinalIgnoreCase) Then
						exclusionList.Add(trimmedEntry.TrimEnd("\"c))
					Else
						Dim combinedPath As String = registryKeyPath.TrimEnd("\"c) & "\" & trimmedEntry.TrimStart("\"c)
						exclusionList.Add(combinedPath.TrimEnd("\"c))
					End If
				Next
			End If

			' Value names are trimmed and compared case-insensitively; blank names are ignored.
			Dim excludedValueNameSet As ISet(Of String) = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
			If excludedValueNames IsNot Nothing Then
				For Each valueName As String In excludedValueNames
					If String.IsNullOrWhiteSpace(valueName) Then Continue For
					excludedValueNameSet.Add(valueName.Trim())
				Next
			End If

			Dim filteredLines As New List(Of String)()
			Dim skipCurrentSection As Boolean = False
			Dim currentSectionPath As String = String.Empty
			' Set while the continuation lines of a dropped value are being skipped. A value line
			' ending with "\" continues on the next line.
			Dim skipValueContinuation As Boolean = False
			' Matches a quoted value name at the start of a line, as in "Name"=dword:... The
			' default value line begins with @= and has no quoted name, so it is never excluded.
			Dim valueLineRegex As New Regex("^\s*""(?<name>[^""]+)""\s*=", RegexOptions.Compiled)

			For Each currentLine As String In File.ReadAllLines(temporaryRegFilePath)
				Dim trimmedLine As String = currentLine.Trim()

				' After a dropped value line ending in "\", following lines are skipped as long as
				' each one still ends in "\". Example: a hex value spread over three lines, the
				' first two ending in "\", loses all three.
				If skipValueContinuation Then
					skipValueContinuation = trimmedLine.EndsWith("\")
					Continue For
				End If

				' A section header switches the current key. The header and all of its lines are
				' dropped when its path starts with any excluded path, which also covers every
				' deeper subkey of an excluded key.
				If trimmedLine.StartsWith("[") AndAlso trimmedLine.Contains("]") Then
					Dim newSectionPath As String = trimmedLine.Substring(1, trimmedLine.IndexOf("]"c) - 1).Trim()
					currentSectionPath = newSectionPath
					skipCurrentSection = exclusionList.Any(Function(ex) currentSectionPath.StartsWith(ex, StringComparison.OrdinalIgnoreCase))
					If Not skipCurrentSection Then
						filteredLines.Add(currentLine)
					End If
					Continue For
				End If

				If skipCurrentSection Then Continue For

				' Value filtering only applies in sections whose path starts with registryKeyPath
				' as plain case-insensitive text. The header paths reg.exe writes and
				' registryKeyPath therefore have to be written in the same form for values to be
				' dropped.
				If excludedValueNameSet.Count > 0 Then
					Dim valueMatch As Match = valueLineRegex.Match(trimmedLine)
					If valueMatch.Success Then
						Dim valueName As String = valueMatch.Groups("name").Value
						If excludedValueNameSet.Contains(valueName) AndAlso currentSectionPath.StartsWith(registryKeyPath, StringComparison.OrdinalIgnoreCase) Then
							skipValueContinuation = trimmedLine.EndsWith("\")
							Continue For
						End If
					End If
				End If

				' All other lines pass through unchanged: blank lines, the first line of the file,
				' default values and values that are not excluded.
				filteredLines.Add(currentLine)
			Next

			If File.Exists(outputFilePath) Then
				File.Delete(outputFilePath)
			End If
			' The filtered file is written as UTF-16 (Encoding.Unicode), the same encoding
			' RestrictRegFileToKey uses when it rewrites an imported file.
			File.WriteAllLines(outputFilePath, filteredLines.ToArray(), Encoding.Unicode)

			Return True
		Finally
			' A failure to delete the temp file is swallowed, so it cannot replace the return
			' value or an exception from the Try body.
			Try
				If File.Exists(temporaryRegFilePath) Then
					File.Delete(temporaryRegFilePath)
				End If
			Catch
			End Try
		End Try
	End Function

	''' <summary>
	''' In export mode at least one box from getControlsList must be checked before the save dialog
	''' opens. In import mode a chosen archive that still exists and a Yes answer are required
	''' before ImportSettings runs.
	''' </summary>
	Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
		If exportMode Then
			' Export files
			Dim selected As Boolean = False
			For Each ctrl As Control In getControlsList()
				If TypeOf ctrl Is CheckBox AndAlso CType(ctrl, CheckBox).Checked Then
					selected = True
					Exit For
				End If
			Next

			If Not selected Then
				MessageBox.Show("Select at least one setting before exporting!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Else
				ExportSettings()
			End If
		Else
			' Import files
			If ImportFilePath Is Nothing OrElse Not File.Exists(ImportFilePath) Then
				' Shown when no archive was chosen or the chosen one has since been moved or
				' deleted.
				MessageBox.Show("Please select the settings file first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Else
				Dim answer As DialogResult = MessageBox.Show("The import operation will now start. Are you sure you want to continue?", "Confirm to Import", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
				If answer = DialogResult.Yes Then
					ImportSettings()
				End If
			End If

		End If
	End Sub

	''' <summary>
	''' Sets all six category boxes to match cbxAll while ignoreCheckEvents is True. Without the
	''' flag, checking cbxAll would check the first box, whose handler would find the other five
	''' unchecked and set cbxAll back to False, which would then uncheck everything.
	''' </summary>
	Private Sub cbxAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxAll.CheckedChanged
		If ignoreCheckEvents Then Exit Sub
		ignoreCheckEvents = True
		cbxProjectDefaults.Checked = cbxAll.Checked
		cbxDeviceTemplates.Checked = cbxAll.Checked
		cbxCustomAttributes.Checked = cbxAll.Checked
		cbxMaterialsCost.Checked = cbxAll.Checked
		cbxLoadAllowance.Checked = cbxAll.Checked
		cbxMinCableSizes.Checked = cbxAll.Checked
		ignoreCheckEvents = False
	End Sub

	''' <summary>
	''' cbxAll ends up checked only when all six category boxes are checked. The flag keeps this
	''' assignment from firing cbxAll_CheckedChanged and pushing the value back onto the six boxes.
	''' </summary>
	Private Sub cbxControls_CheckedChanged(sender As Object, e As EventArgs) Handles cbxProjectDefaults.CheckedChanged, cbxDeviceTemplates.CheckedChanged, cbxCustomAttributes.CheckedChanged, cbxMaterialsCost.CheckedChanged, cbxLoadAllowance.CheckedChanged, cbxMinCableSizes.CheckedChanged
		If ignoreCheckEvents Then Exit Sub
		ignoreCheckEvents = True
		cbxAll.Checked = cbxProjectDefaults.Checked AndAlso cbxDeviceTemplates.Checked AndAlso cbxCustomAttributes.Checked AndAlso cbxMaterialsCost.Checked AndAlso cbxLoadAllowance.Checked AndAlso cbxMinCableSizes.Checked
		ignoreCheckEvents = False
	End Sub
	''' <summary>
	''' The overwrite boxes are included, so the export check in btnExport_Click and the
	''' availability check in GetFileToImport also see them. In export mode they are hidden and
	''' disabled.
	''' </summary>
	Public Function getControlsList() As List(Of Control)
		If _controls Is Nothing Then
			_controls = New List(Of Control)({cbxProjectDefaults, cbxDeviceTemplates, cbxCustomAttributes, cbxMaterialsCost, cbxLoadAllowance, cbxMinCableSizes, cbxOWMaterialsCost, cbxOWCustomAttributes, cbxOWDeviceTemplates, cbxOWMinCableSizes})
		End If

		Return _controls
	End Function

	''' <summary>
	''' Lets the user pick an archive and sets up the category boxes from its contents. A cancelled
	''' dialog changes nothing, so a previously chosen file and its box states remain.
	''' </summary>
	Private Sub GetFileToImport()
		Using ofd As New OpenFileDialog()
			ofd.Title = "Select Computer Settings Zip File to Import"
			ofd.Filter = "Zip files (*.zip)|*.zip|All files (*.*)|*.*"
			ofd.DefaultExt = "zip"
			ofd.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)

			If ofd.ShowDialog(Me) = DialogResult.OK Then
				ImportFilePath = ofd.FileName
				txtImportFile.Text = ImportFilePath

				' Prepare checkboxes
				cbxAll.Enabled = False
				For Each ctrl As Control In getControlsList()
					ctrl.Enabled = False
				Next

				Try
					Using archive As ZipArchive = ZipFile.OpenRead(ImportFilePath)
						' A category is available when any entry name starts with its folder
						' prefix, compared case-insensitively; project defaults additionally need
						' a .reg file under Registry/. Example: an archive holding only
						' "MaterialsCost/MaterialCosts.eld" enables and checks only
						' cbxMaterialsCost and cbxOWMaterialsCost.
						cbxProjectDefaults.Enabled = archive.Entries.Any(Function(e) e.FullName.StartsWith("Registry/", StringComparison.OrdinalIgnoreCase) AndAlso
																e.FullName.EndsWith(".reg", StringComparison.OrdinalIgnoreCase))
						cbxDeviceTemplates.Enabled = archive.Entries.Any(Function(e) e.FullName.StartsWith("DeviceTemplates/", StringComparison.OrdinalIgnoreCase))
						cbxCustomAttributes.Enabled = archive.Entries.Any(Function(e) e.FullName.StartsWith("CustomAttributes/", StringComparison.OrdinalIgnoreCase))
						cbxMaterialsCost.Enabled = archive.Entries.Any(Function(e) e.FullName.StartsWith("MaterialsCost/", StringComparison.OrdinalIgnoreCase))
						cbxLoadAllowance.Enabled = archive.Entries.Any(Function(e) e.FullName.StartsWith(LoadAllowanceEntry, StringComparison.OrdinalIgnoreCase))
						cbxMinCableSizes.Enabled = archive.Entries.Any(Function(e) e.FullName.StartsWith(MinCableSizesEntry, StringComparison.OrdinalIgnoreCase))

						' Available categories start checked. These assignments fire
						' cbxControls_CheckedChanged, which keeps cbxAll in step.
						cbxProjectDefaults.Checked = cbxProjectDefaults.Enabled
						cbxDeviceTemplates.Checked = cbxDeviceTemplates.Enabled
						cbxCustomAttributes.Checked = cbxCustomAttributes.Enabled
						cbxMaterialsCost.Checked = cbxMaterialsCost.Enabled
						cbxLoadAllowance.Checked = cbxLoadAllowance.Enabled
						cbxMinCableSizes.Checked = cbxMinCableSizes.Enabled

						' Each overwrite box is usable only when its category is; project defaults
						' and load allowance have no overwrite box.
						cbxOWDeviceTemplates.Enabled = cbxDeviceTemplates.Enabled
						cbxOWCustomAttributes.Enabled = cbxCustomAttributes.Enabled
						cbxOWMaterialsCost.Enabled = cbxMaterialsCost.Enabled
						cbxOWMinCableSizes.Enabled = cbxMinCableSizes.Enabled
					End Using

					' Check at least one checkbox is active
					Dim enabledAny As Boolean = False
					For Each ctrl As Control In getControlsList()
						If ctrl.Enabled Then
							enabledAny = True
							Exit For
						End If
					Next
					' The loop also sees the overwrite boxes, but each one is enabled only
					' together with its category, so the result equals checking the six
					' categories.
					If Not enabledAny Then MessageBox.Show("No settings found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)

				Catch ex As Exception
					' An unreadable or non-zip file closes the whole dialog after the message.
					MessageBox.Show("An error occurred while reading the selected zip file: " & ex.Message, "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
					Me.Close()
				End Try
			End If
		End Using
	End Sub

	''' <summary>
	''' Builds a new archive at the chosen path. Any existing file is deleted first, so the first
	''' AddFileToZip call creates a fresh zip instead of updating an old one. A category whose
	''' source is missing is left out without notice. The first exception stops the remaining
	''' categories and shows an error, and the partly written zip stays on disk.
	''' </summary>
	Private Sub ExportSettings()
		Using saveDialog As New SaveFileDialog()
			saveDialog.Title = "Export Computer Settings"
			saveDialog.Filter = "Zip files (*.zip)|*.zip|All files (*.*)|*.*"
			saveDialog.DefaultExt = "zip"
			saveDialog.AddExtension = True
			saveDialog.FileName = "EOMComputerSettings.zip"
			saveDialog.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)

			If saveDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

			Dim outputZipPath As String = saveDialog.FileName
			If File.Exists(outputZipPath) Then
				File.Delete(outputZipPath)
			End If

			Try
				If cbxProjectDefaults.Checked Then
					' Registry Export
					Dim registryFilePath As String = Path.Combine(Path.GetTempPath(), "EOMRegistryExport.reg")
					' The exported key goes to a fixed temp file name that is overwritten on each
					' export. The Settings subkey and the listed value names are kept out of the
					' file through ExportRegistryKeyToFile.
					Dim excludedSubkeys As New List(Of String) From {"Settings"} ' Subkeys to exclude
					Dim excludedValueNames As New List(Of String) From {
						"License_method", "D", "eclic", "eclsn", "D8", "eclic8", "eclsn8", "MLIC", "ml", "ServerLic", "FileLic", "screen",
						"excel_admd", "excel_cbl", "excel_cover", "excel_db", "excel_dbcl", "excel_eqt", "excel_fld", "excel_ldd", "excel_split", "excel_swb",
						"LoadAllowanceAlarm"
					}
					' ExportRegistryKeyToFile returns True whenever it finishes, so the file is
					' added whenever no exception occurred.
					If ExportRegistryKeyToFile(RegistryPath, registryFilePath, excludedSubkeys, excludedValueNames) Then
						AddFileToZip(registryFilePath, outputZipPath, Path.Combine("Registry", Path.GetFileName(registryFilePath)))
					End If

					' The logo travels only with the project defaults, matching
					' ImportProjectDefaults, which restores it after the registry import.
					AddLogoToZip(outputZipPath)

				End If

				' Only top-level files of the templates folder are added; subfolders are not
				' walked. Each file lands under DeviceTemplates/ with its own name, including
				' index.html, which the import side handles separately.
				If cbxDeviceTemplates.Checked AndAlso Directory.Exists(DeviceTemplatesPath) Then
					'' Device templates
					For Each deviceTemplate As String In Directory.GetFiles(DeviceTemplatesPath)
						AddFileToZip(deviceTemplate, outputZipPath, Path.Combine("DeviceTemplates", Path.GetFileName(deviceTemplate)))
					Next

				End If

				If cbxCustomAttributes.Checked AndAlso File.Exists(CustomAttributesFile) Then
					'' Custom attributes
					AddFileToZip(CustomAttributesFile, outputZipPath, Path.Combine("CustomAttributes", Path.GetFileName(CustomAttributesFile)))

				End If

				If cbxMaterialsCost.Checked AndAlso File.Exists(MaterialsCostFile) Then
					'' Materials cost data
					AddFileToZip(MaterialsCostFile, outputZipPath, Path.Combine("MaterialsCost", Path.GetFileName(MaterialsCostFile)))

				End If

				If cbxLoadAllowance.Checked Then
					'' Load allowance
					Dim loadAllowanceFilePath As String = Path.Combine(Path.GetTempPath(), "LoadAllowance.xml")
					' The load allowance settings are written by LoadAllowanceAlarm.ToText to a
					' temp XML file, stored under a fixed entry name, and the temp file is deleted
					' right after. ImportLoadAllowance reads the first file entry under the same
					' prefix.
					File.WriteAllText(loadAllowanceFilePath, ElectricalOMCommon.LoadAllowanceAlarm.ToText(), Encoding.UTF8)
					AddFileToZip(loadAllowanceFilePath, outputZipPath, "LoadAllowance/LoadAllowance.xml")
					File.Delete(loadAllowanceFilePath)
				End If

				' MinCableSizesEntry supplies the folder prefix that GetFileToImport and
				' ImportMinCableSizes look for.
				If cbxMinCableSizes.Checked AndAlso File.Exists(MinCableSizes.path) Then
					'' Minimum conductor sizes
					AddFileToZip(MinCableSizes.path, outputZipPath, MinCableSizesEntry & Path.GetFileName(MinCableSizes.path))
				End If

				' The dialog closes only after every checked category was added without an
				' exception; after an error it stays open.
				MessageBox.Show("Export completed successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Me.Close()
			Catch ex As Exception
				MessageBox.Show("An error occurred during export:  " & ex.Message, "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try

		End Using
	End Sub

	''' <summary>
	''' Adds the logo image as Logo/logo.png, whatever the source file is called. The path comes
	''' from the TextBoxLogo registry value when that holds a non-blank string; otherwise logo.png
	''' in the data directory is tried. Nothing is added when the file does not exist.
	''' </summary>
	Private Sub AddLogoToZip(ByVal zipFilePath As String)
		If String.IsNullOrWhiteSpace(zipFilePath) Then
			Throw New ArgumentException("zipFilePath is required.", NameOf(zipFilePath))
		End If

		Dim registryLogoPath As String = Nothing
		Try
			Dim registryLogoValue As Object = Nothing
			Try
				' Registry.GetValue gives Nothing here both for a missing key and, through the
				' default argument, for a missing value. Exceptions are likewise treated as no
				' value.
				registryLogoValue = Microsoft.Win32.Registry.GetValue(RegistryPath, "TextBoxLogo", Nothing)
			Catch
				registryLogoValue = Nothing
			End Try

			' Only a string value is used; a value of another registry type falls back to the
			' default path.
			If registryLogoValue IsNot Nothing AndAlso TypeOf registryLogoValue Is String Then
				Dim logoPathFromRegistry As String = CType(registryLogoValue, String)
				If Not String.IsNullOrWhiteSpace(logoPathFromRegistry) Then
					registryLogoPath = logoPathFromRegistry
				End If
			End If
		Catch
			registryLogoPath = Nothing
		End Try

		If String.IsNullOrWhiteSpace(registryLogoPath) Then
			registryLogoPath = Path.Combine(ElectricalOMCommon.Functions.DataDirectory(), "logo.png")
		End If

		If Not String.IsNullOrWhiteSpace(registryLogoPath) AndAlso File.Exists(registryLogoPath) Then
			AddFileToZip(registryLogoPath, zipFilePath, Path.Combine("Logo", "logo.png"))
		End If
	End Sub

	''' <summary>
	''' Runs the checked import steps in this order: registry, templates, custom attributes,
	''' materials cost, load allowance, minimum sizes. The first exception stops the sequence and is
	''' reported. Steps already finished keep their changes, and the dialog stays open with Success
	''' left False.
	''' </summary>
	Private Sub ImportSettings()
		Dim imported As Boolean = False
		Try

			If cbxProjectDefaults.Checked Then
				ImportProjectDefaults()
				imported = True
			End If

			If cbxDeviceTemplates.Checked Then
				ImportDeviceTemplates()
				imported = True
			End If

			If cbxCustomAttributes.Checked Then
				ImportCustomAttributes()
				imported = True
			End If

			If cbxMaterialsCost.Checked Then
				ImportMaterialsCost()
				imported = True
			End If

			If cbxLoadAllowance.Checked Then
				ImportLoadAllowance()
				imported = True
			End If

			If cbxMinCableSizes.Checked Then
				ImportMinCableSizes()
				imported = True
			End If

		Catch ex As Exception
			MessageBox.Show("An error occurred during import: " & ex.Message, "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return
		End Try

		' imported is False only when no category was checked, since each checked step sets it
		' after returning normally.
		If imported Then
			MessageBox.Show("Import completed successfully.", "Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Success = True
			Me.Close()
		Else
			MessageBox.Show("Check at list one setting to import!", "Import", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End If

	End Sub

	''' <summary>
	''' Restores the registry key from the first .reg entry under Registry/, then the logo. The .reg
	''' file is extracted to the temp folder under its entry file name, cut down by
	''' RestrictRegFileToKey to sections inside RegistryPath, and passed to reg.exe import.
	''' </summary>
	Private Sub ImportProjectDefaults()
		Using archive As ZipArchive = ZipFile.OpenRead(ImportFilePath)

			Dim regEntry As ZipArchiveEntry =
								archive.Entries.FirstOrDefault(Function(e) e.FullName.StartsWith("Registry/", StringComparison.OrdinalIgnoreCase) _
																			AndAlso e.FullName.EndsWith(".reg", StringComparison.OrdinalIgnoreCase))
			If regEntry Is Nothing Then
				Throw New IOException("Failed to find the corresponding registry file to import")
			End If

			Dim regFile As String = Path.Combine(Path.GetTempPath(), Path.GetFileName(regEntry.FullName))

			regEntry.ExtractToFile(regFile, overwrite:=True)
			' Sections outside RegistryPath are removed before reg.exe sees the file, whatever the
			' archive contains.
			RestrictRegFileToKey(regFile, RegistryPath)

			Dim registryImportArguments As String = $"import ""{regFile}"""
			Dim startInfo As New ProcessStartInfo("reg.exe", registryImportArguments) With {
				.UseShellExecute = False,
				.CreateNoWindow = True,
				.RedirectStandardOutput = True,
				.RedirectStandardError = True
			}

			Using registryProcess As Process = Process.Start(startInfo)
				If registryProcess Is Nothing Then
					Throw New InvalidOperationException("Failed to start reg.exe process.")
				End If

				Dim processStandardOutput As String = registryProcess.StandardOutput.ReadToEnd()
				Dim processStandardError As String = registryProcess.StandardError.ReadToEnd()

				If Not registryProcess.WaitForExit(30000) Then
					Try
						registryProcess.Kill()
					Catch
					End Try
					Throw New TimeoutException("The registry import operation timed out.")
				End If

				' Uses the same error handling as the export: a non-zero exit becomes an
				' InvalidOperationException carrying reg.exe's error text or, when that is blank,
				' its output.
				If registryProcess.ExitCode <> 0 Then
					Dim errorMessage As String = $"reg.exe exited with code {registryProcess.ExitCode}."
					If Not String.IsNullOrWhiteSpace(processStandardError) Then
						errorMessage &= " Error: " & processStandardError
					ElseIf Not String.IsNullOrWhiteSpace(processStandardOutput) Then
						errorMessage &= " Output: " & processStandardOutput
					End If
					Throw New InvalidOperationException(errorMessage)
				End If

				' The parent options form reloads its values only after the registry import
				' succeeded, so it shows the imported settings.
				If _parent IsNot Nothing Then
					_parent.LoadSetOptions(True)
				End If
			End Using


			'' Find logo file
			Try
				' Prefers an entry named logo.png under Logo/, and otherwise takes the first file
				' entry there. Names ending in a slash are folder markers and are skipped. An
				' archive without Logo/ leaves the current logo untouched.
				Dim logoEntries As List(Of ZipArchiveEntry) =
						archive.Entries.Where(Function(e) e.FullName.StartsWith("Logo/", StringComparison.OrdinalIgnoreCase)).ToList()

				Dim logoEntry As ZipArchiveEntry = Nothing

				If logoEntries.Any() Then
					logoEntry = logoEntries.FirstOrDefault(Function(e) Not e.FullName.EndsWith("/") AndAlso Not e.FullName.EndsWith("\"c) AndAlso String.Equals(Path.GetFileName(e.FullName), "logo.png", StringComparison.OrdinalIgnoreCase))
					If logoEntry Is Nothing Then
						logoEntry = logoEntries.FirstOrDefault(Function(e) Not e.FullName.EndsWith("/") AndAlso
																 Not e.FullName.EndsWith("\"c))
					End If

				End If

				If logoEntry IsNot Nothing Then
					Dim logoEntryName As String = Path.GetFileName(logoEntry.FullName)
					If String.IsNullOrWhiteSpace(logoEntryName) Then
						'' nothing to do, continue to other code and delete temp files
					Else
						' The logo is extracted into the LogoPath folder under its entry file
						' name, replacing a file of that name. TextBoxLogo is then pointed at the
						' new path, which is where AddLogoToZip looks on a later export.
						Dim logoTargetDir As String = LogoPath
						Try
							If Not Directory.Exists(logoTargetDir) Then
								Directory.CreateDirectory(logoTargetDir)
							End If
						Catch ex As Exception
							Throw New IOException("Failed to create logo directory: " & logoTargetDir, ex)
						End Try
						Dim logoTargetPath As String = Path.Combine(logoTargetDir, logoEntryName)

						Try
							logoEntry.ExtractToFile(logoTargetPath, overwrite:=True)
						Catch ex As Exception
							Throw New IOException($"Failed to extract logo '{logoEntry.FullName}' to '{logoTargetPath}': {ex.Message}", ex)
						End Try

						Try
							Microsoft.Win32.Registry.SetValue(RegistryPath, "TextBoxLogo", logoTargetPath)
						Catch ex As Exception
							Throw New IOException("Failed to write registry value for logo: " & ex.Message, ex)
						End Try
					End If
				End If
			Catch ex As Exception
				' Every failure in the logo step, including the IOExceptions raised above, is
				' wrapped once more, so the shown message reads as a logo import error.
				Throw New IOException("An error occurred while importing the logo from the archive: " & ex.Message, ex)
			End Try
			' A failure to delete the temp .reg file is ignored.
			Try
				If File.Exists(regFile) Then
					File.Delete(regFile)
				End If
			Catch
			End Try
		End Using
	End Sub


	''' <summary>
	''' Copies template files from DeviceTemplates/ into the templates folder. With
	''' cbxOWDeviceTemplates checked, files replace same-named ones and index.html is replaced
	''' outright. Otherwise, clashing files get new names, the imported index entries are renamed to
	''' match, and they are appended to the existing index.
	''' </summary>
	Private Sub ImportDeviceTemplates()
		'' get all zip entries in "DeviceTemplates" folder
		Using archive As ZipArchive = ZipFile.OpenRead(ImportFilePath)
			Dim deviceTemplateEntries As List(Of ZipArchiveEntry) =
					archive.Entries.Where(Function(e) e.FullName.StartsWith("DeviceTemplates/", StringComparison.OrdinalIgnoreCase)).ToList()

			If Not deviceTemplateEntries.Any() Then Exit Sub

			' index.html is kept apart from the other entries because it is copied or merged as a
			' whole, not treated as a template file.
			Dim templatesIndexEntry As ZipArchiveEntry = deviceTemplateEntries.FirstOrDefault(Function(e) String.Equals(Path.GetFileName(e.FullName), "index.html", StringComparison.OrdinalIgnoreCase))
			Dim templateFileEntries As List(Of ZipArchiveEntry) = deviceTemplateEntries.Where(Function(e) Not String.Equals(Path.GetFileName(e.FullName), "index.html", StringComparison.OrdinalIgnoreCase)).ToList()

			'' check if destination folder exists; if not, creates it
			Try
				If Not Directory.Exists(DeviceTemplatesPath) Then
					Directory.CreateDirectory(DeviceTemplatesPath)
				End If
			Catch ex As Exception
				Throw New IOException("Failed to create device templates directory: " & DeviceTemplatesPath, ex)
			End Try

			'' import device template files
			If cbxOWDeviceTemplates.Checked Then
				'' overwrite existing files with the imported ones
				For Each entry As ZipArchiveEntry In templateFileEntries
					' Only the entry's file name is used, so any deeper folder inside
					' DeviceTemplates/ is flattened into the templates folder.
					If Not entry.FullName.EndsWith("/") AndAlso Not entry.FullName.EndsWith("\"c) Then
						Dim entryFileName As String = Path.GetFileName(entry.FullName)
						If String.IsNullOrWhiteSpace(entryFileName) Then Continue For

						Dim destinationFilePath As String = Path.Combine(DeviceTemplatesPath, entryFileName)

						Try
							entry.ExtractToFile(destinationFilePath, overwrite:=True)
						Catch ex As Exception
							Throw New IOException($"Failed to extract device template '{entry.FullName}' to '{destinationFilePath}': {ex.Message}", ex)
						End Try
					End If
				Next

				'' overwrite index.html with the imported one
				If templatesIndexEntry IsNot Nothing Then
					Dim tempIndexFile As String = Path.Combine(DeviceTemplatesPath, "index.html")

					Try
						templatesIndexEntry.ExtractToFile(tempIndexFile, overwrite:=True)
					Catch ex As Exception
						Throw New IOException($"Failed to extract index.html to '{tempIndexFile}': {ex.Message}", ex)
					End Try
				End If

			Else
				'' build template file name set for partial import
				Dim templateFileNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

				' The set of taken names combines files already on disk with the File attributes
				' listed in the existing index. A name referenced by the index but missing on disk
				' therefore also counts as taken.
				Try
					For Each filePath In IO.Directory.GetFiles(DeviceTemplatesPath)
						templateFileNames.Add(Path.GetFileName(filePath))
					Next
				Catch ex As Exception
					Throw New IOException("Failed to enumerate existing device template files in: " & DeviceTemplatesPath, ex)
				End Try

				Dim templateIndexPath As String = Path.Combine(DeviceTemplatesPath, "index.html")

				Dim existingIndexDoc As XDocument = Nothing

				If File.Exists(templateIndexPath) Then
					Try
						' The index is parsed as XML whose root holds Template elements with File
						' attributes. If parsing fails, existingIndexDoc is reset to Nothing,
						' which later makes the imported index replace it instead of being merged.
						existingIndexDoc = XDocument.Load(templateIndexPath)
						If existingIndexDoc.Root IsNot Nothing Then
							For Each templateElement As XElement In existingIndexDoc.Root.Elements("Template")
								Dim existingAttribute As XAttribute = templateElement.Attribute("File")
								If existingAttribute IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(existingAttribute.Value) Then
									templateFileNames.Add(existingAttribute.Value)
								End If
							Next
						End If
					Catch
						existingIndexDoc = Nothing
					End Try
				End If

				Dim importedIndexDoc As XDocument = Nothing

				If templatesIndexEntry IsNot Nothing Then
					Try
						Using indexStream As Stream = templatesIndexEntry.Open()
							importedIndexDoc = XDocument.Load(indexStream)
						End Using
					Catch ex As Exception
						Throw New IOException("Failed to read index.html from the import archive: " & ex.Message, ex)
					End Try
				End If

				For Each entry In templateFileEntries
					If entry.FullName.EndsWith("/") OrElse entry.FullName.EndsWith("\"c) Then Continue For

					Dim entryFileName As String = Path.GetFileName(entry.FullName)
					If String.IsNullOrWhiteSpace(entryFileName) Then Continue For

					Dim exportedFileName As String = entryFileName

					' A clashing name is replaced by Functions.getGUID(False) in upper case plus
					' the original extension, retried until unused. Example: an imported
					' "Motor.xml" that already exists is written under a new name that still ends
					' in ".xml".
					If templateFileNames.Contains(entryFileName) Then
						Dim desiredExtension As String = Path.GetExtension(entryFileName)
						Dim candidateFileName As String

						Do
							candidateFileName = Functions.getGUID(False).ToUpper() + desiredExtension
						Loop While templateFileNames.Contains(candidateFileName)

						exportedFileName = candidateFileName
					End If

					Dim destinationFilePath As String = Path.Combine(DeviceTemplatesPath, exportedFileName)

					Try
						entry.ExtractToFile(destinationFilePath, overwrite:=True)
					Catch ex As Exception
						Throw New IOException($"Failed to extract device template '{entry.FullName}' to '{destinationFilePath}': {ex.Message}", ex)
					End Try

					' Recording the chosen name keeps a later entry from the same archive from
					' taking it.
					templateFileNames.Add(exportedFileName)

					' Template elements in the imported index that pointed at the entry's original
					' name are repointed at the name actually written, so the merged index matches
					' the files on disk.
					If importedIndexDoc IsNot Nothing AndAlso importedIndexDoc.Root IsNot Nothing Then
						For Each templateElement In importedIndexDoc.Root.Elements("Template").Where(Function(t) t.Attribute("File") IsNot Nothing AndAlso String.Equals(t.Attribute("File").Value, entryFileName, StringComparison.OrdinalIgnoreCase)).ToList()
							Dim fileAttribute As XAttribute = templateElement.Attribute("File")
							If fileAttribute IsNot Nothing Then
								fileAttribute.Value = exportedFileName
							End If
						Next
					End If
				Next

				' Without a usable existing index, the imported one is saved as the new index.
				' Otherwise copies of its Template elements are appended to the existing root, so
				' existing templates and their index entries stay in place in this mode. Nothing
				' is written when the archive has no index.html.
				If importedIndexDoc IsNot Nothing AndAlso importedIndexDoc.Root IsNot Nothing Then
					If existingIndexDoc Is Nothing OrElse existingIndexDoc.Root Is Nothing Then
						Try
							importedIndexDoc.Save(templateIndexPath)
						Catch ex As Exception
							Throw New IOException("Failed to write new index.html: " & ex.Message, ex)
						End Try
					Else
						Try
							For Each importedTemplateElement As XElement In importedIndexDoc.Root.Elements("Template")
								existingIndexDoc.Root.Add(New XElement(importedTemplateElement))
							Next

							existingIndexDoc.Save(templateIndexPath)
						Catch ex As Exception
							Throw New IOException("Failed to merge index.html templates: " & ex.Message, ex)
						End Try
					End If
				End If
			End If
		End Using

	End Sub

	''' <summary>
	''' Brings in files from CustomAttributes/. The cattr.dat file is merged by the Guid attribute
	''' of its CustomAttribute elements. Any other file is copied only when it is missing locally or
	''' the overwrite box is checked.
	''' </summary>
	Private Sub ImportCustomAttributes()
		' get all zip entries in "CustomAttributes" folder
		Using archive As ZipArchive = ZipFile.OpenRead(ImportFilePath)
			Dim attributeEntries As IEnumerable(Of ZipArchiveEntry) =
						archive.Entries.Where(Function(e) e.FullName.StartsWith("CustomAttributes/", StringComparison.OrdinalIgnoreCase))
			If Not attributeEntries.Any() Then Exit Sub

			' Load destination folder (if it doesn't exist, it creates)
			Dim directoryPath As String = Path.GetDirectoryName(CustomAttributesFile)
			Try
				If Not String.IsNullOrEmpty(directoryPath) AndAlso Not Directory.Exists(directoryPath) Then
					Directory.CreateDirectory(directoryPath)
				End If
			Catch ex As Exception
				Throw New IOException("Failed to create custom attributes directory: " & directoryPath, ex)
			End Try
			' Import custom attribute files
			For Each entry As ZipArchiveEntry In attributeEntries
				If entry.FullName.EndsWith("/") OrElse entry.FullName.EndsWith("\"c) Then Continue For
				Dim entryFileName As String = Path.GetFileName(entry.FullName)
				If String.IsNullOrWhiteSpace(entryFileName) Then Continue For

				Dim targetFilePath As String = Path.Combine(directoryPath, entryFileName)

				Try
					Dim cattrFileName As String = Path.GetFileName(CustomAttributesFile)
					If String.Equals(entryFileName, cattrFileName, StringComparison.OrdinalIgnoreCase) Then

						Dim sourceDoc As XDocument = Nothing
						Try

							Using entryStream As Stream = entry.Open()
								sourceDoc = XDocument.Load(entryStream)
							End Using

						Catch ex As Exception
							Throw New IOException("Failed to read cattr.dat from the import archive: " & ex.Message, ex)
						End Try

						' An imported document without a root is skipped. When the local file is
						' missing, unreadable or rootless, the imported document simply replaces
						' it.
						If sourceDoc Is Nothing OrElse sourceDoc.Root Is Nothing Then Continue For
						If Not File.Exists(targetFilePath) Then
							SaveXDocument(sourceDoc, targetFilePath)
							Continue For
						End If

						Dim existingDoc As XDocument = Nothing
						Try
							existingDoc = XDocument.Load(targetFilePath)
						Catch
							SaveXDocument(sourceDoc, targetFilePath)
							Continue For
						End Try

						If existingDoc Is Nothing OrElse existingDoc.Root Is Nothing Then
							SaveXDocument(sourceDoc, targetFilePath)
							Continue For
						End If

						Dim existingGuids As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
						For Each existingAttributeElement As XElement In existingDoc.Root.Elements("CustomAttribute")
							Dim guidAttribute As XAttribute = existingAttributeElement.Attribute("Guid")
							If guidAttribute IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(guidAttribute.Value) Then
								existingGuids.Add(guidAttribute.Value.Trim())
							End If
						Next

						' Overwrite mode: an imported attribute whose Guid matches an existing one
						' replaces that element in place, and others are appended. An imported
						' element without a Guid first gets a new one, so it is appended.
						If cbxOWCustomAttributes.Checked Then
							' Custom Attributes merge with overwrite of existing ones
							For Each importedAttributeElement As XElement In sourceDoc.Root.Elements("CustomAttribute")
								Dim importedGuidAttribute As XAttribute = importedAttributeElement.Attribute("Guid")
								Dim importedGuid As String = If(importedGuidAttribute IsNot Nothing, importedGuidAttribute.Value.Trim(), String.Empty)
								If String.IsNullOrWhiteSpace(importedGuid) Then
									importedGuid = Guid.NewGuid().ToString()
									importedAttributeElement.SetAttributeValue("Guid", importedGuid)
								End If
								Dim matchingElement As XElement = existingDoc.Root.Elements("CustomAttribute").
									FirstOrDefault(Function(x)
													   Dim xGuidAttribute As XAttribute = x.Attribute("Guid")
													   Return xGuidAttribute IsNot Nothing AndAlso
															  String.Equals(xGuidAttribute.Value.Trim(), importedGuid, StringComparison.OrdinalIgnoreCase)
												   End Function)
								If matchingElement IsNot Nothing Then
									matchingElement.ReplaceWith(New XElement(importedAttributeElement))
								Else
									existingDoc.Root.Add(New XElement(importedAttributeElement))
								End If
								existingGuids.Add(importedGuid)
							Next
						Else
							' Custom Attributes merge adding everything at the end, with new GUIDs if needed
							For Each importedAttributeElement As XElement In sourceDoc.Root.Elements("CustomAttribute")
								Dim importedGuidAttribute As XAttribute = importedAttributeElement.Attribute("Guid")
								Dim importedGuid As String = If(importedGuidAttribute IsNot Nothing,
									importedGuidAttribute.Value.Trim(),
									String.Empty)
								If String.IsNullOrWhiteSpace(importedGuid) OrElse existingGuids.Contains(importedGuid) Then
									Dim newGuid As String
									Do
										newGuid = Guid.NewGuid().ToString()
									Loop While existingGuids.Contains(newGuid)

									importedAttributeElement.SetAttributeValue("Guid", newGuid)
									importedGuid = newGuid
								End If
								existingDoc.Root.Add(New XElement(importedAttributeElement))
								existingGuids.Add(importedGuid)
							Next
						End If

						SaveXDocument(existingDoc, targetFilePath)
					Else
						If File.Exists(targetFilePath) Then
							If cbxOWCustomAttributes.Checked Then
								entry.ExtractToFile(targetFilePath, overwrite:=True)
							Else
								'' skip file because it exists and is not to be overwritten
							End If
						Else
							entry.ExtractToFile(targetFilePath, overwrite:=True)
						End If
					End If

				Catch ex As Exception
					' Any failure for one entry, including the XML read errors above, is rethrown
					' with the entry and target path, which ends the whole import.
					Throw New IOException($"Failed to extract custom attribute file '{entry.FullName}' to '{targetFilePath}': {ex.Message}", ex)
				End Try

			Next
		End Using
	End Sub

	''' <summary>
	''' Merges MaterialCosts.eld from MaterialsCost/ into the local database file; other files are
	''' copied only when missing or when overwrite is checked. The merge works on three levels.
	''' MaterialCost categories are matched by their name attribute, subcategories by element name
	''' plus name attribute, and materials by guid or, when the imported one has none, by name.
	''' </summary>
	Private Sub ImportMaterialsCost()
		' Get all zip entries in "MaterialsCost" folder
		Using archive As ZipArchive = ZipFile.OpenRead(ImportFilePath)
			Dim materialsCostEntries As IEnumerable(Of ZipArchiveEntry) =
				archive.Entries.Where(Function(entry) entry.FullName.StartsWith("MaterialsCost/", StringComparison.OrdinalIgnoreCase))
			If Not materialsCostEntries.Any() Then Exit Sub

			' Load destination folder (if it doesn't exist, it creates)
			Dim materialCostDatabaseFile As String = MaterialsCostFile
			Dim directoryPath As String = Path.GetDirectoryName(materialCostDatabaseFile)
			Try
				If Not String.IsNullOrEmpty(directoryPath) AndAlso Not Directory.Exists(directoryPath) Then
					Directory.CreateDirectory(directoryPath)
				End If
			Catch ex As Exception
				Throw New IOException("Failed to create materials cost directory: " & directoryPath, ex)
			End Try

			' Import materials cost files
			For Each entry As ZipArchiveEntry In materialsCostEntries
				If entry.FullName.EndsWith("/") OrElse entry.FullName.EndsWith("\"c) Then Continue For
				Dim entryFileName As String = Path.GetFileName(entry.FullName)
				If String.IsNullOrWhiteSpace(entryFileName) Then Continue For

				Dim targetFilePath As String = Path.Combine(directoryPath, entryFileName)

				Try
					Dim materialCostFileName As String = Path.GetFileName(materialCostDatabaseFile)
					If String.Equals(entryFileName, materialCostFileName, StringComparison.OrdinalIgnoreCase) Then

						Dim importedMaterialsCostXml As XDocument = Nothing
						Try
							Using entryStream As Stream = entry.Open()
								importedMaterialsCostXml = XDocument.Load(entryStream)
							End Using
						Catch ex As Exception
							Throw New IOException("Failed to read MaterialCosts.eld from the import archive: " & ex.Message, ex)
						End Try

						If importedMaterialsCostXml Is Nothing OrElse importedMaterialsCostXml.Root Is Nothing Then Continue For
						If Not File.Exists(materialCostDatabaseFile) Then
							SaveXDocument(importedMaterialsCostXml, materialCostDatabaseFile)
							Continue For
						End If

						Dim existingMaterialsCostXml As XDocument = Nothing
						Try
							existingMaterialsCostXml = XDocument.Load(materialCostDatabaseFile)
						Catch
							SaveXDocument(importedMaterialsCostXml, materialCostDatabaseFile)
							Continue For
						End Try

						If existingMaterialsCostXml Is Nothing OrElse existingMaterialsCostXml.Root Is Nothing Then
							SaveXDocument(importedMaterialsCostXml, materialCostDatabaseFile)
							Continue For
						End If
						' Collected from every element in the document, so a generated guid is
						' unique across all categories, not only within one subcategory.
						Dim existingMaterialGuids As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
						For Each existingMaterialElement As XElement In existingMaterialsCostXml.Descendants()
							Dim guidAttribute As XAttribute = existingMaterialElement.Attribute("guid")
							If guidAttribute IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(guidAttribute.Value) Then
								existingMaterialGuids.Add(guidAttribute.Value.Trim())
							End If
						Next

						For Each importedMaterialCostCategoryElement As XElement In importedMaterialsCostXml.Root.Elements("MaterialCost")
							Dim importedMaterialCostCategoryNameAttribute As XAttribute = importedMaterialCostCategoryElement.Attribute("name")
							Dim importedMaterialCostCategoryName As String = If(importedMaterialCostCategoryNameAttribute IsNot Nothing,
							importedMaterialCostCategoryNameAttribute.Value.Trim(),
							String.Empty)
							Dim existingMaterialCostCategoryElement As XElement = existingMaterialsCostXml.Root.Elements("MaterialCost").
							FirstOrDefault(Function(c)
											   Dim cNameAttribute As XAttribute = c.Attribute("name")
											   Return cNameAttribute IsNot Nothing AndAlso
													  String.Equals(cNameAttribute.Value.Trim(), importedMaterialCostCategoryName, StringComparison.OrdinalIgnoreCase)
										   End Function)
							' A category that does not exist locally is copied whole, with all its
							' subcategories and materials unchanged.
							If existingMaterialCostCategoryElement Is Nothing Then
								existingMaterialsCostXml.Root.Add(New XElement(importedMaterialCostCategoryElement))
							Else
								For Each importedMaterialCostSubCategoryElement As XElement In importedMaterialCostCategoryElement.Elements
									Dim importedMaterialCostSubCategoryNameAttribute As XAttribute = importedMaterialCostSubCategoryElement.Attribute("name")
									Dim importedMaterialCostSubCategoryName As String = If(importedMaterialCostSubCategoryNameAttribute IsNot Nothing,
								importedMaterialCostSubCategoryNameAttribute.Value.Trim(),
								String.Empty)
									Dim existingMaterialCostSubCategoryElement As XElement =
								existingMaterialCostCategoryElement.Elements(importedMaterialCostSubCategoryElement.Name).
								FirstOrDefault(Function(s)
												   Dim sNameAttribute As XAttribute = s.Attribute("name")
												   Return sNameAttribute IsNot Nothing AndAlso
														  String.Equals(sNameAttribute.Value.Trim(), importedMaterialCostSubCategoryName, StringComparison.OrdinalIgnoreCase)
											   End Function)
									' A subcategory missing locally is copied whole with its index
									' values as imported. Its guids are recorded, so guids
									' generated later avoid them.
									If existingMaterialCostSubCategoryElement Is Nothing Then
										existingMaterialCostCategoryElement.Add(New XElement(importedMaterialCostSubCategoryElement))

										For Each importedMaterialElementInNewSubCategory As XElement In importedMaterialCostSubCategoryElement.Descendants()
											Dim importedMaterialGuidInNewSubCategoryAttribute As XAttribute = importedMaterialElementInNewSubCategory.Attribute("guid")
											Dim importedMaterialGuidInNewSubCategory As String = If(importedMaterialGuidInNewSubCategoryAttribute IsNot Nothing,
												importedMaterialGuidInNewSubCategoryAttribute.Value.Trim(),
												String.Empty)
											If Not String.IsNullOrWhiteSpace(importedMaterialGuidInNewSubCategory) Then
												existingMaterialGuids.Add(importedMaterialGuidInNewSubCategory)
											End If
										Next
									Else
										' Materials added or given a new index continue after the
										' highest numeric index among the subcategory's direct
										' children. Example: indexes 0, 3 and 5 give 5, so the
										' next two materials get 6 and 7. When no index parses,
										' the start is -1 and the first material gets 0.
										Dim highestExistingMaterialId As Integer = -1
										Try
											For Each existingMaterialElementInSubCategory As XElement In existingMaterialCostSubCategoryElement.Elements
												Dim indexAttribute As XAttribute = existingMaterialElementInSubCategory.Attribute("index")
												Dim parsedIndexValue As Integer
												If indexAttribute IsNot Nothing AndAlso Integer.TryParse(indexAttribute.Value, parsedIndexValue) Then
													If parsedIndexValue > highestExistingMaterialId Then
														highestExistingMaterialId = parsedIndexValue
													End If
												End If
											Next
										Catch
											highestExistingMaterialId = -1
										End Try

										For Each importedMaterialElementInExistingSubCategory As XElement In importedMaterialCostSubCategoryElement.Elements
											Dim importedMaterialGuidAttribute As XAttribute = importedMaterialElementInExistingSubCategory.Attribute("guid")
											Dim importedMaterialGuid As String = If(importedMaterialGuidAttribute IsNot Nothing,
													importedMaterialGuidAttribute.Value.Trim(),
													String.Empty)

											If Not String.IsNullOrWhiteSpace(importedMaterialGuid) Then
												' The guid is searched in the whole category, so a
												' match can sit in another subcategory of that
												' category and is replaced or kept there.
												Dim existingMaterialWithSameGuidElement As XElement =
														existingMaterialCostCategoryElement.DescendantsAndSelf() _
														.FirstOrDefault(Function(e)
																			Dim eGuidAttribute As XAttribute = e.Attribute("guid")
																			Return eGuidAttribute IsNot Nothing AndAlso
																				   String.Equals(eGuidAttribute.Value.Trim(), importedMaterialGuid, StringComparison.OrdinalIgnoreCase)
																		End Function)

												If existingMaterialWithSameGuidElement IsNot Nothing Then
													' Overwrite: the imported material replaces the
													' match but keeps the match's index, or takes the
													' next free index when the match had none.
													If cbxOWMaterialsCost.Checked Then
														' Overwrite existing material, keeping its index if present
														Dim existingIndexAttribute As XAttribute = existingMaterialWithSameGuidElement.Attribute("index")
														Dim overwriteMaterialElement As New XElement(importedMaterialElementInExistingSubCategory)
														If existingIndexAttribute IsNot Nothing Then
															overwriteMaterialElement.SetAttributeValue("index", existingIndexAttribute.Value)
														Else
															highestExistingMaterialId += 1
															overwriteMaterialElement.SetAttributeValue("index", highestExistingMaterialId.ToString())
														End If
														existingMaterialWithSameGuidElement.ReplaceWith(overwriteMaterialElement)
													Else
														' Do not overwrite material, assign a new GUID to the imported one and add it
														Dim generatedNewGuid As String
														' Keep: the imported material is added beside the
														' existing one with a fresh guid in 32 upper-case
														' hex digits ("N" format) and the next index,
														' leaving the existing material as it was.
														Do
															generatedNewGuid = Guid.NewGuid().ToString("N").ToUpper()
														Loop While existingMaterialGuids.Contains(generatedNewGuid)

														Dim renamedMaterialElement As New XElement(importedMaterialElementInExistingSubCategory)
														renamedMaterialElement.SetAttributeValue("guid", generatedNewGuid)
														highestExistingMaterialId += 1
														renamedMaterialElement.SetAttributeValue("index", highestExistingMaterialId.ToString())
														existingMaterialCostSubCategoryElement.Add(renamedMaterialElement)
														existingMaterialGuids.Add(generatedNewGuid)
													End If
												Else
													' A guid not found in the category is kept, and the
													' material is appended with the next index.
													highestExistingMaterialId += 1
													Dim newMaterialElement As New XElement(importedMaterialElementInExistingSubCategory)
													newMaterialElement.SetAttributeValue("index", highestExistingMaterialId.ToString())
													existingMaterialCostSubCategoryElement.Add(newMaterialElement)
													If Not String.IsNullOrWhiteSpace(importedMaterialGuid) Then
														existingMaterialGuids.Add(importedMaterialGuid)
													End If
												End If
											Else
												' Without a guid, materials are matched by trimmed
												' name among same-named elements of this
												' subcategory; a blank name never matches.
												Dim importedMaterialNameAttribute As XAttribute = importedMaterialElementInExistingSubCategory.Attribute("name")
												Dim importedMaterialName As String = If(importedMaterialNameAttribute IsNot Nothing,
												importedMaterialNameAttribute.Value.Trim(),
												String.Empty)
												Dim existingMaterialWithSameNameElement As XElement = If(String.IsNullOrWhiteSpace(importedMaterialName),
												Nothing,
												existingMaterialCostSubCategoryElement.Elements(importedMaterialElementInExistingSubCategory.Name) _
												.FirstOrDefault(Function(e)
																	Dim eNameAttribute As XAttribute = e.Attribute("name")
																	Return eNameAttribute IsNot Nothing AndAlso
																		   String.Equals(eNameAttribute.Value.Trim(), importedMaterialName, StringComparison.OrdinalIgnoreCase)
																End Function))
												' With a name match and overwrite off, the imported
												' material is not added, and the existing one stays
												' as it is.
												If existingMaterialWithSameNameElement IsNot Nothing Then
													If cbxOWMaterialsCost.Checked Then
														' Overwrite existing material, keeping its index attribute if present and adding a new one at the end if not
														Dim existingIndexAttribute As XAttribute = existingMaterialWithSameNameElement.Attribute("index")
														Dim overwriteMaterialElement As New XElement(importedMaterialElementInExistingSubCategory)
														If existingIndexAttribute IsNot Nothing Then
															overwriteMaterialElement.SetAttributeValue("index", existingIndexAttribute.Value)
														Else
															highestExistingMaterialId += 1
															overwriteMaterialElement.SetAttributeValue("index", highestExistingMaterialId.ToString())
														End If
														existingMaterialWithSameNameElement.ReplaceWith(overwriteMaterialElement)
													End If
												Else
													' Material does not exist yet, adding a new one at the end
													highestExistingMaterialId += 1
													Dim newMaterialElement As New XElement(importedMaterialElementInExistingSubCategory)
													newMaterialElement.SetAttributeValue("index", highestExistingMaterialId.ToString())
													existingMaterialCostSubCategoryElement.Add(newMaterialElement)
												End If
											End If
										Next
									End If
								Next
							End If
						Next

						' The merged document is written back only after all categories are
						' processed, so an exception before this point leaves the file unchanged.
						SaveXDocument(existingMaterialsCostXml, materialCostDatabaseFile)
					Else
						' Other files under MaterialsCost/ are copied when absent and replaced
						' only when overwrite is checked.
						If File.Exists(targetFilePath) Then
							If cbxOWMaterialsCost.Checked Then
								entry.ExtractToFile(targetFilePath, overwrite:=True)
							End If
						Else
							entry.ExtractToFile(targetFilePath, overwrite:=True)
						End If
					End If
				Catch ex As Exception
					Throw New IOException($"Failed to extract materials cost file '{entry.FullName}' to '{targetFilePath}': {ex.Message}", ex)
				End Try
			Next
		End Using
	End Sub

	''' <summary>
	''' Reads the first file entry under LoadAllowance/ as text. LoadAllowanceAlarm.IsSettingsText
	''' must accept it before FromText loads it and SaveToRegistry stores it. Afterwards the parent
	''' form's updateCalcs flag is set.
	''' </summary>
	Private Sub ImportLoadAllowance()

		Using archive As ZipArchive = ZipFile.OpenRead(ImportFilePath)
			Dim allowanceEntry As ZipArchiveEntry = archive.Entries.FirstOrDefault(Function(entry) entry.FullName.StartsWith(LoadAllowanceEntry, StringComparison.OrdinalIgnoreCase) AndAlso Not entry.FullName.EndsWith("/"))

			If allowanceEntry Is Nothing Then Exit Sub

			Dim xmlText As String
			Using reader As New StreamReader(allowanceEntry.Open())
				xmlText = reader.ReadToEnd()
			End Using

			' Checking comes first, so an unreadable archive entry raises an IOException before
			' anything is loaded or saved.
			If Not ElectricalOMCommon.LoadAllowanceAlarm.IsSettingsText(xmlText) Then
				Throw New IOException("The load allowance settings of the archive could not be read.")
			End If

			ElectricalOMCommon.LoadAllowanceAlarm.FromText(xmlText)
			ElectricalOMCommon.LoadAllowanceAlarm.SaveToRegistry()

			If _parent IsNot Nothing Then
				_parent.updateCalcs = True
			End If
		End Using
	End Sub

	''' <summary>
	''' Loads the first file entry under MinCableSizes/ as XML, checks it with
	''' MinCableSizes.IsSizesXml, and hands it to MinCableSizes.ImportIntoFile together with the
	''' state of the overwrite box. Parse errors and failed checks both become IOExceptions.
	''' </summary>
	Private Sub ImportMinCableSizes()

		Using archive As ZipArchive = ZipFile.OpenRead(ImportFilePath)
			Dim sizesEntry As ZipArchiveEntry = archive.Entries.FirstOrDefault(Function(entry) entry.FullName.StartsWith(MinCableSizesEntry, StringComparison.OrdinalIgnoreCase) AndAlso Not entry.FullName.EndsWith("/"))

			If sizesEntry Is Nothing Then Exit Sub

			Dim xml As XElement
			Try
				Using sizesStream As Stream = sizesEntry.Open()
					xml = XElement.Load(sizesStream)
				End Using
			Catch ex As Exception
				Throw New IOException("The minimum conductor sizes of the archive could not be read: " & ex.Message, ex)
			End Try

			If Not MinCableSizes.IsSizesXml(xml) Then
				Throw New IOException("The minimum conductor sizes of the archive could not be read.")
			End If

			MinCableSizes.ImportIntoFile(xml, cbxOWMinCableSizes.Checked)
		End Using
	End Sub

	''' <summary>
	''' Picks another archive; GetFileToImport resets the boxes and enables them again for the new
	''' file.
	''' </summary>
	Private Sub btnImportFile_Click(sender As Object, e As EventArgs) Handles btnImportFile.Click
		GetFileToImport()
	End Sub

	''' <summary>
	''' Rewrites a .reg file in place so that it keeps only the sections for registryKeyPath itself
	''' and its subkeys, plus the lines under each kept section. Lines before the first section
	''' header, such as the file's first line, are kept because skipping starts out False.
	''' </summary>
	Private Sub RestrictRegFileToKey(ByVal regFilePath As String, ByVal registryKeyPath As String)
		Dim keyRoot As String = registryKeyPath.Trim().TrimEnd("\"c)
		Dim keptLines As New List(Of String)()
		Dim skipCurrentSection As Boolean = False

		For Each currentLine As String In File.ReadAllLines(regFilePath)
			Dim trimmedLine As String = currentLine.Trim()

			If trimmedLine.StartsWith("[") AndAlso trimmedLine.Contains("]") Then
				' A leading "-" marks a key deletion in .reg syntax. It is stripped only for the
				' comparison, so deletions inside the key are kept and those outside are dropped,
				' while the kept line is written unchanged.
				Dim sectionPath As String = trimmedLine.Substring(1, trimmedLine.LastIndexOf("]"c) - 1).Trim().TrimStart("-"c).Trim()
				' A section matches only as the exact key or as the key followed by "\". Example
				' with key "K": "[K]" and "[K\A]" are kept, while "[KX]" and "[J\K]" are dropped.
				skipCurrentSection = Not (String.Equals(sectionPath, keyRoot, StringComparison.OrdinalIgnoreCase) OrElse
										  sectionPath.StartsWith(keyRoot & "\", StringComparison.OrdinalIgnoreCase))
				If Not skipCurrentSection Then
					keptLines.Add(currentLine)
				End If
				Continue For
			End If

			If Not skipCurrentSection Then
				keptLines.Add(currentLine)
			End If
		Next

		' Written as UTF-16, the same encoding ExportRegistryKeyToFile uses.
		File.WriteAllLines(regFilePath, keptLines.ToArray(), Encoding.Unicode)
	End Sub

	''' <summary>
	''' Writes a document as indented UTF-8 XML, replacing any existing file. Every merged or copied
	''' cattr.dat and MaterialCosts.eld goes through here.
	''' </summary>
	Private Sub SaveXDocument(ByVal doc As XDocument, ByVal filePath As String)
		Dim writerSettings As New Xml.XmlWriterSettings With {
			.Encoding = Encoding.UTF8,
			.Indent = True,
			.NewLineOnAttributes = False
		}

		Using writer As Xml.XmlWriter = Xml.XmlWriter.Create(filePath, writerSettings)
			doc.Save(writer)
		End Using
	End Sub
End Class
