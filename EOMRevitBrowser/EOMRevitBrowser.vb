' Hosts a Windows Forms browser control inside a WPF user control that Revit docks as a pane,
' tabbed behind the Project Browser, and links that control to Revit's API context through
' external events. Init must run first: it builds the host, creates both external event handlers
' and wires their Completed events, and most public methods do nothing while EOMRevit is Nothing.
' A document refresh runs CustomInitiator, then SelectionGroup.Execute, then OnSGCompleted, which
' copies the active UI application and document into the form. A parameter edit runs from the
' form's PropergyChange event through SetPropergy into PropertyChange.Execute, which writes the
' values inside a transaction.
Imports System.Windows.Controls
Imports EOMRevitBrowserWFC
Imports System.Windows.Markup
Imports System.Xaml
Imports System.Windows
Imports Autodesk.Revit.UI
Imports System.Windows.Forms.Integration
Imports Autodesk.Revit.DB
Imports System.Windows.Interop
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports RevitLinkOM
Imports System.Xml.Serialization
Imports System.IO
Partial Public Class EOMRevitBrowser
    Inherits UserControl
    Implements IDockablePaneProvider
    Public EOMRevit As EOMRevitBrowserWF
    ''' <summary>
    ''' Single handler instances reused for every raise, so their fields hold state between a
    ''' request and its Execute call.
    ''' </summary>
    Dim SG As SelectionGroup = Nothing
    Dim PropertyChange As PropertyChange = Nothing
    ''' <summary>
    ''' Stay Nothing until Init creates them, so raising before Init throws.
    ''' </summary>
    Dim ExHandler As Autodesk.Revit.UI.ExternalEvent = Nothing
    Dim ExHandlerProp As Autodesk.Revit.UI.ExternalEvent = Nothing
    Dim ExLinkDir As Autodesk.Revit.UI.ExternalEvent = Nothing

    ''' <summary>
    ''' Typed as Object, so member access in SetApp and MagiCAD is late-bound and a missing member
    ''' fails only at run time.
    ''' </summary>
    Public Shared RevitLinkApp As Object
    Public eData As ExternalCommandData = Nothing
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Shared, so it can be called without a pane instance; it reads the form class's shared link
    ''' directory.
    ''' </summary>
    Public Shared Function LinkDirFromOut() As String
        Return EOMRevitBrowserWF.LinkDirectory
    End Function

    Public Sub Clear()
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
            ' Copies the form's MagiCAD flags back to RevitLinkApp before SetApp, so the copy that
            ' follows leaves both sides holding the same values.
            RevitLinkApp.MagiCADPropertiesEarlyStage = EOMRevitBrowserWF.MagiCADPropertiesEarlyStage
            RevitLinkApp.MagiCADPropertiesEnabled = EOMRevitBrowserWF.MagiCADPropertiesEnabled
            SetApp()
        End If
    End Sub

    Public Sub RefreshNet()
        If EOMRevit IsNot Nothing Then
            EOMRevit.toolStripButtonRefreshNet_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' One-way copy of settings from RevitLinkApp into shared fields of the form class; being
    ''' shared, they apply to every form instance, not only EOMRevit.
    ''' </summary>
    Public Sub SetApp()
        If EOMRevit IsNot Nothing Then
            EOMRevitBrowserWF.RevitVersion = RevitLinkApp.RevitVersion
            EOMRevitBrowserWF._MagiCAD = RevitLinkApp._MagiCAD
            EOMRevitBrowserWF.selectedProfile = RevitLinkApp.selectedProfile
            EOMRevitBrowserWF.ShareParamsReset = RevitLinkApp.ShareParamsReset
            EOMRevitBrowserWF.UseEOMProfiles = RevitLinkApp.UseEOMProfiles
            EOMRevitBrowserWF.MagiCADPropertiesEarlyStage = RevitLinkApp.MagiCADPropertiesEarlyStage
            EOMRevitBrowserWF.MagiCADPropertiesEnabled = RevitLinkApp.MagiCADPropertiesEnabled
            EOMRevitBrowserWF.IncludeCircuitSpaces = RevitLinkApp.IncludeCircuitSpaces
            EOMRevitBrowserWF.ImportWireType = RevitLinkApp.ImportWireType
            EOMRevitBrowserWF.ImportDeviceRating = RevitLinkApp.ImportDeviceRating
        End If
    End Sub

    Public Function CheckLinkDir() As Boolean
        If EOMRevit IsNot Nothing Then
            Return EOMRevit.CheckLinkDir
        End If
        Return False
    End Function

    Public Sub UpdateProfiles()
        If EOMRevit IsNot Nothing Then
            EOMRevit.UpdateProfiles(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The WindowsFormsHost is what lets the Windows Forms control sit in the WPF Grid1; the
    ''' external events are created here once and reused by the later raise calls.
    ''' </summary>
    Public Sub Init(ByVal doc As Autodesk.Revit.DB.Document, ByVal uidoc As Autodesk.Revit.UI.UIDocument, ByVal app As Object)
        Dim _host = New WindowsFormsHost()
        EOMRevit = New EOMRevitBrowserWF(doc, uidoc)
        RevitLinkApp = app
        _host.Child = EOMRevit
        Grid1.Children.Add(_host)

        SG = New SelectionGroup
        PropertyChange = New PropertyChange
        AddHandler SG.Completed, AddressOf OnSGCompleted
        AddHandler PropertyChange.Completed, AddressOf OnPropertyChangeCompleted
        AddHandler EOMRevit.PropergyChange, AddressOf SetPropergy
        ExHandler = Autodesk.Revit.UI.ExternalEvent.Create(SG)
        ExHandlerProp = Autodesk.Revit.UI.ExternalEvent.Create(PropertyChange)
    End Sub

    ''' <summary>
    ''' Stores the request on the shared PropertyChange instance, so a second change made before
    ''' Execute runs replaces the first.
    ''' </summary>
    Public Sub SetPropergy(ByVal sender As Object, ByVal e As EOMRevitBrowserWF.PropergyChangeEventArgs)
        PropertyChange.eom = e._e
        PropertyChange.parameters = e._params
        ' Moves keyboard focus to the current process's main window before the event is raised.
        SetFocus(Process.GetCurrentProcess().MainWindowHandle)
        ' Raise can return a result other than Accepted; in that case the request is retried once
        ' from the next Idling callback.
        If ExHandlerProp.Raise <> ExternalEventRequest.Accepted Then
            AddHandler EOMRevit._uiapp.Idling, AddressOf OnRevitIdlingOnce
        End If
    End Sub

    Private Sub OnRevitIdlingOnce(ByVal sender As Object, ByVal e As Autodesk.Revit.UI.Events.IdlingEventArgs)
        ' The handler removes itself first, so each subscription retries exactly once; the result
        ' of that second Raise is not checked.
        RemoveHandler EOMRevit._uiapp.Idling, AddressOf OnRevitIdlingOnce
        ExHandlerProp.Raise()
    End Sub

    ''' <summary>
    ''' Points the form at the new document and resets it, then raises ExHandler so SelectionGroup
    ''' re-reads the active document from inside the API context.
    ''' </summary>
    Public Sub CustomInitiator(ByVal doc As Autodesk.Revit.DB.Document, ByVal uidoc As Autodesk.Revit.UI.UIDocument)
        EOMRevit._doc = doc
        EOMRevit._uidoc = uidoc
        EOMRevit.ResetPfile()
        SetApp()
        ExHandler.Raise()
    End Sub

#Disable Warning BC42414 ' Function 'SetupDockablePane' should inherit documentation from an implemented interface member, but none was found.
    Private Sub IDockablePaneProvider_SetupDockablePane(ByVal data As DockablePaneProviderData) Implements IDockablePaneProvider.SetupDockablePane
#Enable Warning BC42414 ' Function 'SetupDockablePane' should inherit documentation from an implemented interface member, but none was found.
        data.FrameworkElement = Me
        data.InitialState = New DockablePaneState
        data.InitialState.DockPosition = DockPosition.Tabbed
        data.InitialState.TabBehind = Autodesk.Revit.UI.DockablePanes.BuiltInDockablePanes.ProjectBrowser
    End Sub

    ''' <summary>
    ''' Runs from SelectionGroup.Execute, so these assignments happen in the API context; the shared
    ''' doc field receives the UIDocument, not the Document.
    ''' </summary>
    Private Sub OnSGCompleted(ByVal sender As Object, ByVal e As SelectionGroupCompletedEventArgs)
        EOMRevit._uiapp = e._app
        EOMRevit._uidoc = e._app.ActiveUIDocument
        EOMRevit._doc = e._app.ActiveUIDocument.Document
        EOMRevitBrowserWF.doc = e._app.ActiveUIDocument
        SetApp()
    End Sub

    Private Sub OnPropertyChangeCompleted(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

End Class
Public Class SelectionGroupCompletedEventArgs
    Inherits EventArgs
    Private __app As UIApplication
    Public Sub New(ByVal revitVer As String, ByVal app As UIApplication)
        __app = app
    End Sub
    Public ReadOnly Property _app() As UIApplication
        Get
            Return __app
        End Get
    End Property
End Class
Public Class SelectionGroup
    Implements IExternalEventHandler
    Public Event Completed As EventHandler(Of SelectionGroupCompletedEventArgs)
    ''' <summary>
    ''' Returns quietly when no document is open, so Completed is not raised; exceptions are shown
    ''' in a message box instead of reaching Revit.
    ''' </summary>
    Public Sub Execute(ByVal uiapp As UIApplication) Implements IExternalEventHandler.Execute
        Try
            If uiapp.ActiveUIDocument Is Nothing Then
                Exit Sub
            Else
                If uiapp.ActiveUIDocument.Document Is Nothing Then
                    Exit Sub
                End If
            End If
            Dim doc As Autodesk.Revit.DB.Document = uiapp.ActiveUIDocument.Document
            If doc Is Nothing Then Exit Sub
            Dim revitVer As String = doc.Application.VersionNumber
            OnCompleted(New SelectionGroupCompletedEventArgs(revitVer, uiapp))
        Catch Ex As Exception
            System.Windows.Forms.MessageBox.Show(Ex.Message, "Error Updating EOM Document!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnCompleted(ByVal e As SelectionGroupCompletedEventArgs)
        RaiseEvent Completed(Me, e)
    End Sub
    ''' <summary>
    ''' Name Revit uses to identify this handler.
    ''' </summary>
    Public Function GetName() As String Implements IExternalEventHandler.GetName
        Return "eom_event_updatedoc"
    End Function
End Class

Public Class PropertyChange
    Implements IExternalEventHandler
    Public Event Completed As EventHandler(Of EventArgs)
    ''' <summary>
    ''' Set by SetPropergy just before the raise; Execute reads both.
    ''' </summary>
    Public eom As elementOM
    Public parameters As Dictionary(Of String, String)
    Public Sub Execute(ByVal uiapp As UIApplication) Implements IExternalEventHandler.Execute
        Try
            If uiapp.ActiveUIDocument Is Nothing Then
                Exit Sub
            Else
                If uiapp.ActiveUIDocument.Document Is Nothing Then
                    Exit Sub
                End If
            End If
            Dim doc As Autodesk.Revit.DB.Document = uiapp.ActiveUIDocument.Document
            If doc Is Nothing Then Exit Sub
            Dim revitVer As String = doc.Application.VersionNumber

            ' Model changes need an open transaction. Errors in the inner block are only reported,
            ' and the transaction is still committed and Completed still raised.
            Dim transaction = New Transaction(doc, "ElectricalOM Kind Parameters")
            transaction.Start()
            Try
                ' Uses the cached element if there is one; otherwise looks it up by _id, e.g. _id
                ' "12345" gives ElementId(12345). The category passed is a circuit for a cached
                ' element and equipment for one found by id.
                Dim revitElement As Element = eom._revit
                If revitElement Is Nothing Then
                    revitElement = doc.GetElement(New Autodesk.Revit.DB.ElementId(CLng(eom._id)))
                End If
                If revitElement IsNot Nothing Then
                    ' The XML attributes are updated only when SetParameters reports success.
                    If elementOM.SetParameters(revitElement, parameters, If(eom._revit IsNot Nothing, BuiltInCategory.OST_ElectricalCircuit, BuiltInCategory.OST_ElectricalEquipment), Nothing, True) Then
                        For Each parameter In parameters.Keys
                            ' The value is read under the original key before the suffix is
                            ' removed, e.g. key "Rating_EQ" writes attribute "Rating".
                            Dim value = parameters(parameter)
                            If parameter.EndsWith("_EQ") Then parameter = parameter.Remove(parameter.Length - 3, 3)
                            ' Overwrites an existing attribute or adds a new one, so eom.x mirrors
                            ' the values written to the model.
                            If eom.x.Attribute(parameter) IsNot Nothing Then
                                eom.x.Attribute(parameter).Value = value
                            Else
                                eom.x.Add(New XAttribute(parameter, value))
                            End If
                        Next
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show("Element not found!", "Error Setting EOM Parameter!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message, "Error Setting EOM Parameter!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End Try
            transaction.Commit()
            OnCompleted(New EventArgs())
        Catch Ex As Exception
            System.Windows.Forms.MessageBox.Show(Ex.Message, "Error Setting EOM Parameter!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnCompleted(ByVal e As EventArgs)
        RaiseEvent Completed(Me, e)
    End Sub
    ''' <summary>
    ''' Name Revit uses to identify this handler.
    ''' </summary>
    Public Function GetName() As String Implements IExternalEventHandler.GetName
        Return "eom_event_properychange"
    End Function
End Class
