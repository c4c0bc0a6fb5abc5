' Repoints and installs the host application's add-in manifests so that they load this
' installation's link DLL. The parameterless Rvt_RepointRevitAddins uses the running assembly's
' folder as the install directory and scans both the machine-wide and the per-user
' application-data roots. The overload that takes paths rewrites existing manifests in place.
' Rvt_InstallRevitAddin copies a template manifest from the install folder into one version
' folder, chosen by revit_year. The module also declares shared module-level state that stays
' Nothing unless it has an initializer or is assigned.
Imports ElectricalOMCommon

Partial Public Module Revit
    ''' <summary>
    ''' Change .addin manifest to point to this OM installation
    ''' </summary>
    Public Sub Rvt_RepointRevitAddins()
        Try
            ' Any failure is caught here, so the caller gets no result or error.
            Rvt_RepointRevitAddins(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), {Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)})
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites only Assembly entries that resolve to "&lt;install&gt;\RevitLinkOM8.dll", pointing
    ''' them at the copy in the Revit8 subfolder, and leaves every other entry as it is.
    ''' </summary>
    Friend Sub Rvt_RepointRevitAddins(installDir As String, roots As String())
        Try
            Dim newDll As String = IO.Path.Combine(installDir, "RevitLinkOM8.dll")
            Dim newDllRevit8 As String = IO.Path.Combine(installDir, "Revit8", "RevitLinkOM8.dll")
            ' With no subfolder copy present, no manifest is touched, so none ends up pointing at
            ' a file that does not exist.
            If Not IO.File.Exists(newDllRevit8) Then Return
            For Each root In roots
                Dim addsDir As String = IO.Path.Combine(root, "Autodesk", "Revit", "Addins")
                If Not IO.Directory.Exists(addsDir) Then Continue For
                ' Each subfolder of Addins is treated as a version folder that may hold the
                ' manifest.
                For Each yearDir In IO.Directory.GetDirectories(addsDir)
                    Dim manifest As String = IO.Path.Combine(yearDir, "RevitLinkOM8.addin")
                    If Not IO.File.Exists(manifest) Then Continue For
                    ' This inner Try keeps one unreadable or locked manifest from stopping the
                    ' scan of the rest.
                    Try
                        ' PreserveWhitespace here and DisableFormatting on save keep the file's
                        ' original layout apart from the changed value.
                        Dim doc = System.Xml.Linq.XDocument.Load(manifest, System.Xml.Linq.LoadOptions.PreserveWhitespace)
                        Dim changed As Boolean = False
                        For Each asm In doc.Descendants("Assembly")
                            ' The value is trimmed and made a full path, then compared without
                            ' regard to case, so " <install>\revitlinkom8.dll " still matches.
                            If String.Equals(IO.Path.GetFullPath(asm.Value.Trim), newDll, StringComparison.OrdinalIgnoreCase) Then
                                asm.Value = newDllRevit8 : changed = True
                            End If
                        Next
                        ' Only changed files are written back.
                        If changed Then doc.Save(manifest, System.Xml.Linq.SaveOptions.DisableFormatting)
                    Catch
                    End Try
                Next
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Any failure, including a revit_year that CInt cannot convert, reaches the Catch and shows
    ''' the error box.
    ''' </summary>
    Public Sub Rvt_InstallRevitAddin(revit_year As String)
        Try
            Dim dll = "RevitLinkOM.dll"
            Dim pp = "RevitLinkOM.addin"
            ' The trailing separator lets the subfolder and file names be appended directly, e.g.
            ' "<install>\Revit8\RevitLinkOM8.dll".
            Dim CurrentDirectory As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & IO.Path.DirectorySeparatorChar
            Dim AddinContent As Xml.Linq.XDocument
            ' For example, "2025" selects the Revit8 build and template but still installs to the
            ' common folder, because 2025 is below 2027.
            If CInt(revit_year) >= 2025 Then
                dll = "RevitLinkOM8.dll"
                pp = "RevitLinkOM8.addin"
                CurrentDirectory &= "Revit8" & IO.Path.DirectorySeparatorChar
                AddinContent = Xml.Linq.XDocument.Load(CurrentDirectory + pp)
            Else
                CurrentDirectory &= "Helpers" & IO.Path.DirectorySeparatorChar
                AddinContent = Xml.Linq.XDocument.Load(CurrentDirectory + pp)
            End If
            ' Only Assembly elements exactly two levels below the root are rewritten, each to the
            ' absolute path of the chosen DLL.
            For Each Application In AddinContent.Root.Elements
                For Each AppIDAndAsm In Application.Elements
                    If AppIDAndAsm.Name = "Assembly" Then
                        AppIDAndAsm.Value = CurrentDirectory + dll
                    End If
                Next
            Next
            Dim RevitAddinDir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Autodesk", "Revit", "Addins", revit_year) & IO.Path.DirectorySeparatorChar
            ' From 2027 on, the manifest goes to the per-user application-data root instead.
            If CInt(revit_year) >= 2027 Then
                RevitAddinDir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Autodesk", "Revit", "Addins", revit_year) & IO.Path.DirectorySeparatorChar
            End If
            ' The version folder is never created, so a missing folder shows the error box and
            ' nothing is saved.
            If IO.Directory.Exists(RevitAddinDir) Then
                AddinContent.Save(RevitAddinDir & pp)
                MessageBox.Show("Successfully installed add-in for Revit " & revit_year & vbCrLf & "Please restart Revit " & revit_year & " to see the change.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Error installing add-in for Revit " & revit_year & vbCrLf & "Please contact support@vendor.example", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Error installing add-in for Revit " & revit_year & vbCrLf & "Please contact support@vendor.example" & vbCrLf & "Error: " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public rvt_main As main
    Public rvt_old_main_db As db
    Public rvt_found_ids As List(Of String)
    Public rvt_areas As Dictionary(Of String, Double)
    ''' <summary>
    ''' Counters that are private to this module.
    ''' </summary>
    Private Rvt_Db_Count, Rvt_Fc_Count As Integer
    Private valvanix_load_types As ElectricalOMCommon.Data.FinalCircuits.VALVANIXLoadTypes

    Private ConvertedDBs As List(Of db)
    Private DicKeyOrigin As Dictionary(Of db, MiviTro.Geometry.gPoint)
    Private RVT_PagesOfBoards As Dictionary(Of String, MiviTro.Professional.vdPrimaries.vdLayer)
    Private RVT_KeysOfReplacedBoards As Dictionary(Of db, String)
    Private RVT_RecordUndo As Boolean
    Private RVT_CircuitsBefore As HashSet(Of Object)
    Private RVT_PropertiesRecorded As HashSet(Of Tree.TreeNode)
    Private RVT_Couplings As List(Of RVT_Coupling)
    Private FloadingLoads As List(Of element)
    Private SwbConnections As Dictionary(Of db, PelmeRa.Primitives.SwitchBoardOM)
    
    Public Revit_MapWire As Dictionary(Of String, Integer)
    Public Revit_MapCableMethodCodes As Dictionary(Of String, String())
    Public RVT_AllNodesAdded As List(Of Tree.TreeNode)
    Public RVT_ElementsForCalc As List(Of element)
    Public RVT_FloatingLoadsOrigins As Dictionary(Of element, MiviTro.Geometry.gPoint)
    Private PlanPrefixDB_Dic As Dictionary(Of String, db)
    Public __RevitWaysBasedOnStots As Boolean = False
    Private refresh_layout_splitboards As List(Of db)
    Public __RevitPhaseLabel3PHStyle As String = Nothing
    ''' <summary>
    ''' The New initializers on this field and on the three below mean they are non-Nothing without
    ''' any setup, unlike the fields above.
    ''' </summary>
    Public rvt_remove_sp As New Dictionary(Of db, List(Of element))

    Private Ats As New Dictionary(Of db, String)
    Private rvtkeys As New Dictionary(Of String, element)
    Private familyInstances As New Dictionary(Of String, Tree.TreeNode)
    ''' <summary>
    ''' Automatically selecting elements that have the same type
    ''' </summary>
    ''' <remarks></remarks>
    Public RVT_UnderRevitAutoSelect As Boolean = False
End Module
