' A WPF user control that hosts a Windows Forms browser inside a Revit dockable pane, with two
' external event handlers that do Revit work for it. Init builds the browser, stores the
' application object and creates one ExternalEvent for SelectionGroup and one for PropertyChange.
' CustomInitiator raises the selection event; when it completes, OnSGCompleted pushes Revit's
' active application and document into the browser and SetApp copies settings across again.
' Parameter edits travel from the browser's PropergyChange event through SetPropergy onto the
' PropertyChange handler, which writes them inside a transaction once Revit runs the raised event.
' Init must run first, because the handler and event fields stay Nothing until it does.
Imports Autodesk.Revit.UI
Imports Autodesk.Revit.DB
Imports System.Windows.Controls
Imports System.Windows.Forms.Integration
Imports System.Windows.Forms

''' <summary>
''' Interaction logic for EOMRevitBrowser.xaml
''' Create new class for implementing IDockablePaneProvider interface
''' </summary>
Partial Public Class EOMRevitBrowser
    Inherits System.Windows.Controls.UserControl
    Implements IDockablePaneProvider

    ''' <summary>
    ''' Selection handler object; ExHandler is the ExternalEvent that runs it.
    ''' </summary>
    Private SG As SelectionGroup = Nothing
    ''' <summary>
    ''' Holds the pending element and parameters between SetPropergy and the handler's later
    ''' Execute.
    ''' </summary>
    Private PropertyChange As PropertyChange = Nothing
    Private ExHandler As ExternalEvent = Nothing
    Private ExHandlerProp As ExternalEvent = Nothing
    Private ExLinkDir As ExternalEvent = Nothing
    Public EOMRevit As EOMRevitBrowserWFC.EOMRevitBrowserWF
    ''' <summary>
    ''' Shared and typed Object, so members such as RevitVersion are resolved late, at run time;
    ''' Init sets it and SetApp and MagiCAD read it.
    ''' </summary>
    Public Shared RevitLinkApp As Object
    Public eData As ExternalCommandData = Nothing

    ''' <summary>
    ''' Reads the browser type's shared link directory, so no control instance is needed.
    ''' </summary>
    Public Shared Function LinkDirFromOut() As String
        Return EOMRevitBrowserWFC.EOMRevitBrowserWF.LinkDirectory
    End Function

    Public Sub [Clear]()

        If EOMRevit IsNot Nothing Then
            EOMRevit.Clear()
        End If

    End Sub

    Public Sub InitMCad()

        If EOMRevit IsNot Nothing Then
            EOMRevit.InitMCad()
            SetApp()
        End If

    End Sub

    Public Sub MagiCAD()

        If EOMRevit IsNot Nothing Then
            EOMRevit.MagiCADOptions()
            ' The two flags are copied onto the app object first, because the SetApp call below
            ' copies app values back over the browser's; in the other order the new values would
            ' be replaced by the old ones.
            RevitLinkApp.MagiCADPropertiesEarlyStage = EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEarlyStage
            RevitLinkApp.MagiCADPropertiesEnabled = EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEnabled
            SetApp()
        End If

    End Sub

    Public Sub RefreshNet()
        If EOMRevit IsNot Nothing Then
            ' Calls the toolbar click handler directly, with Nothing as sender and arguments.
            EOMRevit.toolStripButtonRefreshNet_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' One-way copy from the app object into the browser's shared settings; does nothing until Init
    ''' has created the browser.
    ''' </summary>
    Public Sub SetApp()

        If EOMRevit IsNot Nothing Then
            EOMRevitBrowserWFC.EOMRevitBrowserWF.RevitVersion = RevitLinkApp.RevitVersion
            EOMRevitBrowserWFC.EOMRevitBrowserWF._MagiCAD = RevitLinkApp._MagiCAD

            EOMRevitBrowserWFC.EOMRevitBrowserWF.selectedProfile = RevitLinkApp.selectedProfile
            EOMRevitBrowserWFC.EOMRevitBrowserWF.ShareParamsReset = RevitLinkApp.ShareParamsReset
            EOMRevitBrowserWFC.EOMRevitBrowserWF.UseEOMProfiles = RevitLinkApp.UseEOMProfiles

            EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEarlyStage = RevitLinkApp.MagiCADPropertiesEarlyStage
            EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEnabled = RevitLinkApp.MagiCADPropertiesEnabled

            EOMRevitBrowserWFC.EOMRevitBrowserWF.IncludeCircuitSpaces = RevitLinkApp.IncludeCircuitSpaces
            EOMRevitBrowserWFC.EOMRevitBrowserWF.ImportWireType = RevitLinkApp.ImportWireType
            EOMRevitBrowserWFC.EOMRevitBrowserWF.ImportDeviceRating = RevitLinkApp.ImportDeviceRating
        End If

    End Sub

    Public Function CheckLinkDir() As Boolean

        ' False when Init has not yet created the browser.
        If EOMRevit IsNot Nothing Then Return EOMRevit.CheckLinkDir() Else Return False
    End Function

    Public Sub UpdateProfiles()
        If EOMRevit IsNot Nothing Then
            ' Passes an element reference that is Nothing; the browser decides what that means.
            Dim element As RevitLinkOM.elementOM = Nothing
            EOMRevit.UpdateProfiles(element)
        End If
    End Sub

    Public Sub Init(ByVal doc As Document, ByVal uidoc As UIDocument, app As Object)
        ' The Forms browser is wrapped in a WindowsFormsHost so it can sit in the XAML Grid1.
        Dim wfHost As WindowsFormsHost = New WindowsFormsHost
        EOMRevit = New EOMRevitBrowserWFC.EOMRevitBrowserWF(doc, uidoc)
        RevitLinkApp = app
        wfHost.Child = EOMRevit
        Grid1.Children.Add(wfHost)

        'Selection Event
        SG = New SelectionGroup
        PropertyChange = New PropertyChange
        ' Handlers are attached here once; each Completed event fires from the handler's Execute
        ' on Revit's API thread.
        AddHandler SG.Completed, AddressOf OnSGCompleted
        AddHandler PropertyChange.Completed, AddressOf OnPropertyChangeCompleted
        AddHandler EOMRevit.PropergyChange, AddressOf SetPropergy
        ExHandler = ExternalEvent.Create(SG)
        ' The handler objects are kept in fields so SetPropergy can fill in the data before Raise.
        ExHandlerProp = ExternalEvent.Create(PropertyChange)

    End Sub

    ''' <summary>
    ''' Execute runs later, when Revit calls it, and reads these fields at that time; a second edit
    ''' raised before that replaces the first one's values.
    ''' </summary>
    Public Sub SetPropergy(sender As Object, e As EOMRevitBrowserWFC.EOMRevitBrowserWF.PropergyChangeEventArgs)
        PropertyChange.eom = e._e
        PropertyChange.parameters = e._params
        ExHandlerProp.Raise()
    End Sub

    Public Sub CustomInitiator(ByVal doc As Document, ByVal uidoc As UIDocument)

        ' The browser gets the new document references first; the raised selection event later
        ' replaces them with Revit's active document.
        EOMRevit._doc = doc
        EOMRevit._uidoc = uidoc
        EOMRevit.ResetPfile()
        SetApp()
        ExHandler.Raise()

    End Sub

    'Member of Interface
    Private Sub IDockablePaneProvider_SetupDockablePane(ByVal data As DockablePaneProviderData) Implements IDockablePaneProvider.SetupDockablePane

        ' The pane shows this control, first floating and tabbed behind the Project Browser.
        data.FrameworkElement = Me

        Dim state As DockablePaneState = New DockablePaneState()
        state.DockPosition = DockPosition.Floating
        state.TabBehind = DockablePanes.BuiltInDockablePanes.ProjectBrowser

        data.InitialState = state

    End Sub

    Private Sub OnSGCompleted(sender As Object, e As SelectionGroupCompletedEventArgs)

        ' Runs inside SelectionGroup.Execute, so the references come from a valid API context.
        EOMRevit._uiapp = e._app
        EOMRevit._uidoc = e._app.ActiveUIDocument
        EOMRevit._doc = e._app.ActiveUIDocument.Document
        ' The shared field named doc receives the UIDocument, not the Document.
        EOMRevitBrowserWFC.EOMRevitBrowserWF.doc = e._app.ActiveUIDocument
        SetApp()
    End Sub

    Private Sub OnPropertyChangeCompleted(sender As Object, e As EventArgs)

    End Sub

End Class

'Selection Event
Public Class SelectionGroupCompletedEventArgs
    Inherits EventArgs
    Sub New(ByVal revitVer As String, ByVal app As UIApplication)
        __app = app
    End Sub
    Private __app As UIApplication
    Public ReadOnly Property _app As UIApplication
        Get
            Return __app
        End Get
    End Property
End Class

Public Class SelectionGroup : Implements IExternalEventHandler

    'MUST ADD A NEW EXTERNAL EVENT FROM TEMPLATE
    Public Event Completed As EventHandler(Of SelectionGroupCompletedEventArgs)

    ''' <summary>
    ''' Returns quietly when there is no active document; any exception is swallowed, so Completed
    ''' is not raised.
    ''' </summary>
    Public Sub Execute(ByVal uiapp As UIApplication) Implements IExternalEventHandler.Execute
        Try
            If uiapp.ActiveUIDocument Is Nothing Then Return
            If uiapp.ActiveUIDocument.Document Is Nothing Then Return
            Dim doc As Document = uiapp.ActiveUIDocument.Document
            If doc Is Nothing Then Return
            Dim revitVer As String = doc.Application.VersionNumber

            OnCompleted(New SelectionGroupCompletedEventArgs(revitVer, uiapp))

        Catch ex As Exception
            Return
        End Try
    End Sub

    Private Sub OnCompleted(ByVal e As SelectionGroupCompletedEventArgs)
        RaiseEvent Completed(Me, e)
    End Sub

    Public Function GetName() As String Implements IExternalEventHandler.GetName
        Return "eom_event_updatedoc"
    End Function
End Class

Public Class PropertyChange : Implements IExternalEventHandler

    'MUST ADD A NEW EXTERNAL EVENT FROM TEMPLATE
    Public Event Completed As EventHandler(Of EventArgs)
    ''' <summary>
    ''' Filled by SetPropergy before the event is raised; Execute reads both.
    ''' </summary>
    Public eom As RevitLinkOM.elementOM
    Public parameters As Dictionary(Of String, String)

    Public Sub Execute(ByVal uiapp As UIApplication) Implements IExternalEventHandler.Execute

        Try
            If uiapp.ActiveUIDocument Is Nothing Then Return
            If uiapp.ActiveUIDocument.Document Is Nothing Then Return
            Dim doc As Document = uiapp.ActiveUIDocument.Document
            If doc Is Nothing Then Return
            Dim revitVer As String = doc.Application.VersionNumber
            ' The write is wrapped in one transaction; the inner Try shows any error in a message
            ' box and the transaction is still committed below.
            Dim t As Transaction = New Transaction(doc, "ElectricalOM Kind Parameters")
            t.Start()

            Try
                Dim el As Autodesk.Revit.DB.Element = eom._revit
                ' Falls back to looking the element up by _id when no Revit element is attached.
                If el Is Nothing Then el = doc.GetElement(New ElementId(eom._id))

                If el IsNot Nothing Then

                    ' The category is the circuit one when _revit is set and equipment otherwise;
                    ' the XML is updated only if SetParameters returns True.
                    If RevitLinkOM.elementOM.SetParameters(el, parameters, If(eom._revit IsNot Nothing, BuiltInCategory.OST_ElectricalCircuit, BuiltInCategory.OST_ElectricalEquipment), BuiltInParameterGroup.PG_ELECTRICAL, True, False) Then
                        For Each key As String In parameters.Keys
                            Dim value As String = parameters(key)
                            ' For example, "Rating_EQ" has length 9, so three characters are
                            ' removed from index 6, leaving "Rating".
                            If key.EndsWith("_EQ") Then key = key.Remove(key.Length - 3, 3)

                            ' Updates the attribute if it exists and adds it otherwise, so the
                            ' element's XML matches the written parameters.
                            If eom.x.Attribute(key) IsNot Nothing Then
                                eom.x.Attribute(key).Value = value
                            Else
                                eom.x.Add(New XAttribute(key, value))
                            End If
                        Next
                    End If
                Else
                    MessageBox.Show("Element not found!", "Error Setting EOM Parameter!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Catch ex As Exception
                Dim s As String = ex.Message
                MessageBox.Show(s, "Error Setting EOM Parameter!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            t.Commit()
            OnCompleted(New EventArgs())

        Catch ex As Exception
            ' Failures outside the inner Try, such as a transaction that will not start, end here
            ' without raising Completed.
            Return
        End Try
    End Sub

    Private Sub OnCompleted(ByVal e As EventArgs)
        RaiseEvent Completed(Me, e)
    End Sub

    Public Function GetName() As String Implements IExternalEventHandler.GetName
        Return "eom_event_properychange"
    End Function
End Class
