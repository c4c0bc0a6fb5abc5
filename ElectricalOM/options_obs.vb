' Partial Windows Forms options form that holds built-in default values for its settings. These
' cover the logo, name and DXF font, the consultant and constructor details, pen width,
' discrimination thresholds, checks, auto-save and certificate display flags. Each default is set
' by a field initializer when an instance is created. After that the constructor runs the designer
' setup, and Dispose releases the designer component container before the base form cleans up.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Controls
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class options_obs
    Inherits System.Windows.Forms.Form

    Dim isLoading As Boolean = True
    ''' <summary>
    ''' The collection is created per form instance by its field initializer, so it already exists
    ''' before InitializeComponent runs.
    ''' </summary>
    Dim PFC As System.Drawing.Text.PrivateFontCollection = New System.Drawing.Text.PrivateFontCollection

    Dim DEFAULT_FILENAME_LOGO As String = ""
    Dim DEFAULT_NAME As String = ""
    Dim DEFAULT_DXF_FONT As String = ""


    ' Consultant
    Dim Default_optionsConsultandETEK As String = ""
    Dim Default_optionsConsultandHMY As String = ""
    Dim Default_optionsConsultandAddress As String = ""
    Dim Default_optionsConsultandTK As String = ""
    Dim Default_optionsConsultandTEL As String = ""
    Dim Default_optionsConsultandOrganisation As String = ""
    Dim Default_optionsConsultandHMYDate As String = ""
    Dim Default_optionsConsultandUseHMYDate As Boolean = True
    Dim Default_optionsConsultandLimit As String = ""

    ' Condructor
    Dim Default_optionsCondructorFullname As String = ""
    Dim Default_optionsCondructorHMY As String = ""
    Dim Default_optionsCondructorAddress As String = ""
    Dim Default_optionsCondructorTK As String = ""
    Dim Default_optionsCondructorTEL As String = ""
    Dim Default_optionsCondructorOrganisation As String = ""
    Dim Default_optionsCondructorHMYDate As String = ""
    Dim Default_optionsCondructorUseHMYDate As Boolean = True
    Dim Default_optionsCondructorLimit As String = ""

    Dim Default_optionsPenWidth As Double = 0.05 'mm
    Dim Default_optionsCalcDiscrSensTime As Double = 10000 'sec
    Dim Default_optionsCalcDiscrSensAmpere As Double = 1 'Amps
    Dim Default_strictEARTHCheck As Boolean = True
    Dim AutoUpdateAtTheBegining As Boolean = True
    Dim Default_BalanceDbs As Boolean = False
    Dim Default_AutoSave As Boolean = False
    Dim Default_AutoSaveTime As Integer = 15
    Dim Default_EnergyDiscrimination As Boolean = False
    Dim Default_VELROTECCheck As Boolean = False


    Dim Default_useSocketsOnTT As Boolean = True
    Dim Default_useDiameterForRingSockets As Boolean = True
    Dim Default_useInForRingSockets As Boolean = True
    Dim Default_useCurrentLimiting As Boolean = False
    Dim Default_useInForVD As Boolean = False



    Dim Default_CertificatesPrintSpaces As Integer = 0
    Dim Default_ShowDescriptionCPD As Boolean = False
    Dim Default_ShowDescriptionCableDesing As Boolean = False
    Dim Default_ShowDescriptionCableType As Boolean = False

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' VB runs field initializers before the constructor body, so every Default_ value and
    ''' isLoading are already set when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs if disposing the component
        ' container throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True). The
            ' Nothing check covers a form whose designer never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
