''' <summary>
''' Hosts five child sections that all bind to one fire alarm design certificate. init binds once by
''' handing the certificate to LoadData, which passes it to each section's Init, and FillCertificate
''' has each section Save its edits. Close clears the stored references and the _isInit guard so
''' that init can bind again, then closes each section.
''' </summary>
Public Class FireAlarmControl_3_Design_Page2

    Private _isInit As Boolean = False

    Private _cert As ElectricalOMCommon.FireAlarm3_Design
    Private _ukctrl As FireAlarm_3_Design_TabPage


    Public Sub Close()

        _ukctrl = Nothing
        _cert = Nothing
        _isInit = False
        Me.DescriptionOfAreasProtected1.Close()
        Me.LimitationsOfFalseAlarms1.Close()
        Me.SoakTest1.Close()
        Me.Verification1.Close()
        Me.RelatedReferenceDocumentsGeneral1.Close()


    End Sub

    Public Sub init(ByVal cert As ElectricalOMCommon.CertificateBase, ByVal ukctrl As FireAlarm_3_Design_TabPage)


        ' Repeated calls do nothing until Close resets this flag, so a different certificate
        ' passed in later is ignored.
        If _isInit = False Then
            _ukctrl = ukctrl


            _cert = cert

            LoadData(cert, ukctrl)
            _isInit = True

        End If

    End Sub

    Public Sub New()

        InitializeComponent()

    End Sub


    Public Sub LoadData(ByVal c As ElectricalOMCommon.FireAlarm3_Design, ByVal ukctrl As FireAlarm_3_Design_TabPage)
        _cert = c
        _ukctrl = ukctrl

        Me.DescriptionOfAreasProtected1.Init(c)
        Me.LimitationsOfFalseAlarms1.Init(c)
        Me.SoakTest1.Init(c)
        Me.Verification1.Init(c)
        Me.RelatedReferenceDocumentsGeneral1.Init(c)

    End Sub

    Public Sub FillCertificate(ByVal c As ElectricalOMCommon.FireAlarm3_Design)

        Me.DescriptionOfAreasProtected1.Save()
        Me.LimitationsOfFalseAlarms1.Save()
        Me.SoakTest1.Save()
        Me.Verification1.Save()
        Me.RelatedReferenceDocumentsGeneral1.Save()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        ' Needs init to have run since the last Close, because Close sets _ukctrl to Nothing.
        Me._ukctrl._parent.ToolStripButtonAddComment.PerformClick()
    End Sub
End Class
