' Partial form class holding the editor's events, public properties, private state and
' constructors, plus a splash-screen toggle and two toolbar handlers. Each handler lazily creates
' the _gemcmasters list, appends a GEMCMaster (blank, or one filled with connection and upload
' settings), then calls dgvMCMasters_BindData so the grid shows the new entry.
Partial Public Class GEMCMasterEditor
    Inherits System.Windows.Forms.Form

    Public Event OnRefreshMeters As EventHandler(Of Object)
    Public Event OnAutoRefreshChanged As EventHandler(Of Boolean)
    Public Property SelectedProperties As List(Of String)
    ''' <summary>
    ''' Read-only from outside the class; only code that assigns _AutoRefreshOn can change the value
    ''' this property reports.
    ''' </summary>
    Public ReadOnly Property AutoRefreshOn As Boolean
        Get
            Return _AutoRefreshOn
        End Get
    End Property
    ''' <summary>
    ''' The setter only stores the flag; nothing in this part of the class reacts when it changes.
    ''' </summary>
    Public Property ReadOnlyMode As Boolean
        Get
            Return _ReadOnlyMode
        End Get
        Set(value As Boolean)
            _ReadOnlyMode = value
        End Set
    End Property

    Private _drows As New List(Of DataGridViewRow)
    ''' <summary>
    ''' Holds whatever object the second constructor receives; it stays Nothing when the
    ''' parameterless constructor is used.
    ''' </summary>
    Friend _main As Object = Nothing
    Private WithEvents _timer As New Timer
    Private _AutoRefreshOn As Boolean = False
    Private _ReadOnlyMode As Boolean = False
    Private _isTickRunning As Boolean = False

    Private _refreshing As New Stack(Of Boolean)


    Public Sub New()
        InitializeComponent()
        Dim _trlcol = dgvMCMasters.TopLeftHeaderCell
    End Sub
    Public Sub New(_m As Object)
        ' Chaining to the parameterless constructor runs InitializeComponent first, so the form's
        ' controls exist before _main is stored.
        Me.New()
        _main = _m
    End Sub

    Private Sub SplashScreenVisible(_visible As Boolean)
        ' When showing, a new screen is made only if none is live, so repeated calls don't stack
        ' splash screens.
        If _visible = True Then
            If SplashScreen Is Nothing OrElse SplashScreen.IsDisposed = True OrElse _
                SplashScreen.Disposing = True Then
                SplashScreen = New SplashScreenForm With {
                    .TopMost = True,
                    .WaitText = "Preparing report..."
                }
                ' ShowDialog blocks this call until the screen is hidden by a later
                ' SplashScreenVisible(False) call.
                SplashScreen.ShowDialog(Me)
                ' Released only once its modal loop has ended: under Mono the dialog owns the
                ' windows made while it runs, such as the report preview.
                SplashScreen.Dispose()
            End If
        Else
            If Not SplashScreen Is Nothing AndAlso SplashScreen.IsDisposed = False AndAlso _
                SplashScreen.Disposing = False Then
                ' Hiding the screen ends its modal loop, after which it is released.
                SplashScreen.Hide()
            End If
        End If
    End Sub


    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Creating the list here means the following IsNot Nothing check always passes.
        If _gemcmasters Is Nothing Then
            _gemcmasters = New List(Of GEMCMaster)
        End If
        If _gemcmasters IsNot Nothing Then
            _gemcmasters.Add(New GEMCMaster)
        End If
        dgvMCMasters_BindData()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Dim _strIP As String = "203.0.113.15"
        Dim _strPort As String = "8081"
        Dim _strUser As String = "admin"
        Dim _strPw As String = "<GATEWAY_PASSWORD>"
        If _gemcmasters Is Nothing Then
            _gemcmasters = New List(Of GEMCMaster)
        End If
        If _gemcmasters IsNot Nothing Then
            ' The new entry is added to the list before its remaining settings are assigned below.
            Dim _mcm As New GEMCMaster(_strIP, _strPort, _strUser, _strPw)
            _gemcmasters.Add(_mcm)
            _mcm.IP = _strIP
            _mcm.Status_Mac = "001122334455"
            _mcm.FTP_PostingMethod = "SFTP"
            _mcm.FTP_IP = "sftp.example"
            _mcm.FTP_Port = 2332
            _mcm.FTP_Username = "sftpuser"
            _mcm.FTP_Password = "<SFTP_PASSWORD>"
            _mcm.FTP_Directory = "/upload"
        End If
        dgvMCMasters_BindData()

    End Sub

End Class
