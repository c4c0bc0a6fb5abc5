Imports System.IO
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms

''' <summary>
''' A single-instance window in which the training manual compiled into the
''' application resources is shown in the Microsoft Edge WebView2 control.
''' </summary>
Public Class TrainingCentre
    Inherits Form

    ''' <summary>
    ''' The fixed, non-routable host under which the training manual is served.
    ''' </summary>
    Private Const HomeHost As String = "https://training.eom.example/"

    ''' <summary>Address of the manual's cover page.</summary>
    Private Const HomeUrl As String = HomeHost & "index.html"

    ''' <summary>The one live instance of this window.</summary>
    Private Shared _instance As TrainingCentre

    '''<summary>The manual's page, read once from the resources.</summary>
    Private Shared _page As Byte()

    Private ReadOnly _web As New WebView2()
    Private ReadOnly _tools As New ToolStrip()
    Private ReadOnly _back As New ToolStripButton("Back")
    Private ReadOnly _forward As New ToolStripButton("Forward")
    Private ReadOnly _home As New ToolStripButton("Home")

    ''' <summary>
    ''' Shows the training centre -- bringing the existing window forward if one
    ''' is already open (single instance only).
    ''' </summary>
    ''' <param name="owner">Owner window of the training centre.</param>
    Public Shared Sub ShowTraining(ByVal owner As Form)
        ' Closing a window opened with Show disposes it, so a kept reference to a closed window is
        ' replaced, not reactivated.
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New TrainingCentre()
            _instance.Show(owner)
        Else
            ' Activate alone does not restore a minimized window, so it is restored first.
            If _instance.WindowState = FormWindowState.Minimized Then
                _instance.WindowState = FormWindowState.Normal
            End If
            _instance.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Private, so the only way to open the window is ShowTraining.
    ''' </summary>
    Private Sub New()
        Me.Text = "ElectricalOM Training Centre"
        Me.Icon = Functions._MainForm.Icon
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(1280, 900)
        Me.MinimumSize = New Size(640, 480)

        For Each _tool As ToolStripButton In New ToolStripButton() {_back, _forward, _home}
            _tool.DisplayStyle = ToolStripItemDisplayStyle.Text
            _tool.AutoToolTip = False
            ' The buttons stay disabled until the WebView2 core exists; HistoryChanged and OnLoad
            ' enable them.
            _tool.Enabled = False
        Next

        _tools.ShowItemToolTips = False
        _tools.GripStyle = ToolStripGripStyle.Hidden
        _tools.Items.AddRange(New ToolStripItem() {_back, _forward, New ToolStripSeparator(), _home})

        ' The core is created asynchronously in OnLoad and may never exist, so every handler
        ' checks for Nothing.
        AddHandler _back.Click, Sub() If _web.CoreWebView2 IsNot Nothing AndAlso _web.CoreWebView2.CanGoBack Then _web.CoreWebView2.GoBack()
        AddHandler _forward.Click, Sub() If _web.CoreWebView2 IsNot Nothing AndAlso _web.CoreWebView2.CanGoForward Then _web.CoreWebView2.GoForward()
        AddHandler _home.Click, Sub() If _web.CoreWebView2 IsNot Nothing Then _web.CoreWebView2.Navigate(HomeUrl)

        _web.Dock = DockStyle.Fill
        _web.AllowExternalDrop = False
        _web.DefaultBackgroundColor = Color.White

        ' _web is added first so the docked toolstrip takes its strip at the top and the filled
        ' browser gets the rest.
        Me.Controls.Add(_web)
        Me.Controls.Add(_tools)
    End Sub

    ''' <summary>
    ''' Every request for the training host is answered from the page compiled
    ''' into the application; any other path gets a 404 response.
    ''' </summary>
    Private Sub Core_WebResourceRequested(ByVal sender As Object, ByVal e As CoreWebView2WebResourceRequestedEventArgs)
        Dim _env As CoreWebView2Environment = _web.CoreWebView2.Environment
        ' AbsolutePath drops any query or fragment, so "/index.html?x" still gets the page.
        Dim _path As String = New Uri(e.Request.Uri).AbsolutePath
        If _path = "/" OrElse _path.Equals("/index.html", StringComparison.OrdinalIgnoreCase) Then
            ' Each response needs its own stream, and a read-only one over the shared _page leaves
            ' that array unchanged.
            e.Response = _env.CreateWebResourceResponse(New MemoryStream(_page, False), 200, "OK", "Content-Type: text/html; charset=utf-8")
        Else
            e.Response = _env.CreateWebResourceResponse(Nothing, 404, "Not Found", String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Links that would open a new window are opened in this window instead.
    ''' </summary>
    Private Sub Core_NewWindowRequested(ByVal sender As Object, ByVal e As CoreWebView2NewWindowRequestedEventArgs)
        ' Setting Handled stops WebView2 opening a separate popup window.
        e.Handled = True
        _web.CoreWebView2.Navigate(e.Uri)
    End Sub

    Private Sub Core_HistoryChanged(ByVal sender As Object, ByVal e As Object)
        _back.Enabled = _web.CoreWebView2.CanGoBack
        _forward.Enabled = _web.CoreWebView2.CanGoForward
    End Sub

    ''' <summary>
    ''' Async Sub because the core must be awaited here, so every failure has to be caught inside.
    ''' </summary>
    Protected Overrides Async Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        Try
            ' Shared, so the resource is read once per process and reused by later windows.
            If _page Is Nothing Then
                Using stream As Stream = GetType(TrainingCentre).Assembly.GetManifestResourceStream("TrainingCentre.html")
                    Using buffer As New MemoryStream()
                        stream.CopyTo(buffer)
                        _page = buffer.ToArray()
                    End Using
                End Using
            End If

            ' WebView2 requires a writable, per-user folder to keep its browser data.
            Dim _folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GARVAVIK Ltd\ElectricalOM\Training")
            Directory.CreateDirectory(_folder)

            ' Passing Nothing as the first argument uses the installed WebView2 Runtime; without
            ' one this throws and the catch below reports it.
            Dim _env As CoreWebView2Environment = Await CoreWebView2Environment.CreateAsync(Nothing, _folder, Nothing)
            Await _web.EnsureCoreWebView2Async(_env)

        Catch ex As Exception
            ' The window may have been closed during an await, and a disposed owner cannot show a
            ' message box.
            If Not Me.IsDisposed Then
                MessageBox.Show(Me, "The training centre could not be opened." & Environment.NewLine & Environment.NewLine & _
                                ex.Message & Environment.NewLine & Environment.NewLine & _
                                "It needs the Microsoft Edge WebView2 Runtime.", "Training", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If
            Return
        End Try

        If Me.IsDisposed Then Return

        With _web.CoreWebView2
            ' Turn off the browser default behaviour that is wrong for an
            ' application window.
            .Settings.AreDefaultContextMenusEnabled = False
            .Settings.AreDevToolsEnabled = False
            .Settings.AreBrowserAcceleratorKeysEnabled = False
            .Settings.IsStatusBarEnabled = False

            ' Serve every page of the manual from the compiled-in copy rather
            ' than from anywhere on the network.
            .AddWebResourceRequestedFilter(HomeHost & "*", CoreWebView2WebResourceContext.All)
            ' Filter and handlers are in place before Navigate, so the first request for HomeUrl
            ' is already answered from _page.
            AddHandler .WebResourceRequested, AddressOf Core_WebResourceRequested
            AddHandler .NewWindowRequested, AddressOf Core_NewWindowRequested
            AddHandler .HistoryChanged, AddressOf Core_HistoryChanged

            _home.Enabled = True
            .Navigate(HomeUrl)
        End With
    End Sub

End Class
