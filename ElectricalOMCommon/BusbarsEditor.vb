' Holds the fields and lifetime code of a Windows Forms editor window. It declares the labels,
' numeric inputs, text box, check box, buttons and menu items whose events the form can handle,
' plus fields for an XML document, its file path and root element, and two untyped objects. The
' constructor runs InitializeComponent first, and Dispose releases the component container before
' disposing the base form.
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Linq

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BusbarsEditor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause naming these fields receive the controls'
    ''' events.
    ''' </summary>
    Friend WithEvents Label44 As Label
    Friend WithEvents NumericUpDownrXSteelCasingCPC20 As NumericUpDown
    Friend WithEvents Label47 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents NumericUpDownXCPC20 As NumericUpDown
    Friend WithEvents CheckBoxHidden As CheckBox
    Friend WithEvents Label48 As Label
    Friend WithEvents NumericUpDownWithStandTime As NumericUpDown
    Friend WithEvents TextBoxKLive As TextBox
    Friend WithEvents NumericUpDown_CPC_CSA_Given_Casing As NumericUpDown
    Friend WithEvents Label49 As Label
    Friend WithEvents NumericUpDown_CPC_CSA_Given_Integral As NumericUpDown
    Friend WithEvents Label50 As Label
    Friend WithEvents NumericUpDownTempGiven As NumericUpDown
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents MoveUpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NumericUpDownNeutralMultiplier As NumericUpDown
    Friend WithEvents LabelNeutralMult As Label
    Friend WithEvents Buttonc As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Label46 As Label
    Friend WithEvents NumericUpDownLoop_X_Ph_Ph As NumericUpDown
    Friend WithEvents Label51 As Label
    Friend WithEvents NumericUpDownLoop_R_Ph_Ph As NumericUpDown
    Friend WithEvents Label54 As Label
    Friend WithEvents NumericUpDownLoop_X_Ph_PE As NumericUpDown
    Friend WithEvents Label55 As Label
    Friend WithEvents NumericUpDownLoop_R_Ph_PE As NumericUpDown
    Friend WithEvents Label52 As Label
    Friend WithEvents NumericUpDownLoop_X_Ph_N As NumericUpDown
    Friend WithEvents Label53 As Label
    Friend WithEvents NumericUpDownLoop_R_Ph_N As NumericUpDown

    ''' <summary>
    ''' Doc and Root stay Nothing until assigned; DocFile is a fixed absolute path.
    ''' </summary>
    Dim Doc As XDocument
    Dim DocFile As String = "c:\tmp\busbars.xml"
    Dim Root As XElement

    ''' <summary>
    ''' Both are typed Object and start as Nothing.
    ''' </summary>
    Dim Binder As Object
    Dim _COPY As Object

    ''' <summary>
    ''' InitializeComponent must run before any control field is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            ' components is checked because it may never have been assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
