' Designer-backed form part that holds board-view settings and shows a colour preview. It keeps a
' numeric dbkind, a start index, a node name and a relative path to a board view data file under
' Data/StoredDetails, plus an empty XmlDocument. A shared CheckedChanged handler reveals Panel3
' and recolours a fixed set of preview panels depending on whether CheckBox6 is checked.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Constants.ApplicationConstants
Imports MiviTro.Serialize
Imports ElectricalOMCommon
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Xml
Imports System.Xml.XPath
Imports System.Security
Imports System.Reflection.Assembly
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Render
Imports Alert = MiviTro.Professional.Constants.ApplicationConstants.Alert
Imports MiviTro.Professional.PrintOutManaging

Partial Public Class PanelTemplate
    Inherits System.Windows.Forms.Form

    Friend dbkind As Integer = 0
    Friend startIndex As Integer = 0

    Friend NODE As String = "BOARDVIEW"
    Private panel_root_directory As String = "Data"
    Private panel_details_directory As String = IO.Path.Combine(panel_root_directory, "StoredDetails")
    ''' <summary>
    ''' This relative path resolves to Data/StoredDetails/BoardViews.eld under the process's current
    ''' working directory.
    ''' </summary>
    Private path As String = IO.Path.Combine(panel_details_directory, "BoardViews.eld")
    Private XMLDoc As New XmlDocument

    Friend WithEvents Panel3 As Panel

    ''' <summary>
    ''' Bound to both RadioButton5 and CheckBox6, so it also fires when the radio button becomes
    ''' unchecked; Panel3 is made visible every time. Checked gives five Sienna panels (adding
    ''' Panel34 and Panel30) and Panel50 gray. Unchecked keeps only Panel40, Panel38 and Panel36
    ''' Sienna and turns Panel50 black. Panel32/27/23/20/18 stay black and Panel48/46/44/42 stay
    ''' gray either way.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged, CheckBox6.CheckedChanged
        Panel3.Visible = True
        If CheckBox6.Checked = True Then
            Panel40.BackColor = Color.Sienna
            Panel38.BackColor = Color.Sienna
            Panel36.BackColor = Color.Sienna
            Panel34.BackColor = Color.Sienna
            Panel30.BackColor = Color.Sienna
            Panel32.BackColor = Color.Black
            Panel27.BackColor = Color.Black
            Panel23.BackColor = Color.Black
            Panel20.BackColor = Color.Black
            Panel18.BackColor = Color.Black


            Panel50.BackColor = Color.Gray
            Panel48.BackColor = Color.Gray
            Panel46.BackColor = Color.Gray
            Panel44.BackColor = Color.Gray
            Panel42.BackColor = Color.Gray


        Else
            Panel40.BackColor = Color.Sienna
            Panel38.BackColor = Color.Sienna
            Panel36.BackColor = Color.Sienna
            Panel34.BackColor = Color.Black
            Panel30.BackColor = Color.Black
            Panel32.BackColor = Color.Black
            Panel27.BackColor = Color.Black
            Panel23.BackColor = Color.Black
            Panel20.BackColor = Color.Black
            Panel18.BackColor = Color.Black
            Panel50.BackColor = Color.Black

            Panel48.BackColor = Color.Gray
            Panel46.BackColor = Color.Gray
            Panel44.BackColor = Color.Gray
            Panel42.BackColor = Color.Gray


        End If


    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor so InitializeComponent runs first. The String
    ''' argument is then implicitly converted to the Integer field, and a non-numeric string throws
    ''' InvalidCastException.
    ''' </summary>
    Public Sub New(dbkind As String)

        ' This call is required by the designer.
        Me.New()
        Me.dbkind = dbkind
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
