' Declares the designer-held fields of the EAC_Forms user control: labels,
' ElectricalOMCommon.TextBoxEx text boxes, an options tab page with check boxes, a combo box, a
' refresh button, a reference to main and a private flag.
Imports System.Collections.Generic
Imports DevExpress.Spreadsheet
Imports DevExpress.Spreadsheet.Commands
Imports DevExpress.XtraGauges.Core
Imports ElectricalOM.DUtils
Imports ElectricalOM.D_EAC_Docs
Imports System.Drawing.Imaging
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EAC_Forms
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label45 As Label
    Friend WithEvents Label47 As Label
    ''' <summary>
    ''' WithEvents lets methods with a Handles clause receive this control's events, and assigning a
    ''' new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents TextBoxFSxedio As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label46 As Label
    Friend WithEvents TextBoxTemaxio As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label49 As Label
    Friend WithEvents TextBoxPVno As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TabPageOptions As TabPage
    Friend WithEvents CheckBoxNoPrintExcNotTested As CheckBox
    Friend WithEvents CheckBoxSetMainCircuit As CheckBox
    Friend WithEvents ComboBoxMainDB As ComboBox
    Friend WithEvents ButtonRefreshDBs As Button
    Friend WithEvents CheckBoxExcludeRCD As CheckBox

    ''' <summary>
    ''' Friend, so other code in the assembly can set or read it; it stays Nothing until assigned.
    ''' </summary>
    Friend _main As main
    ''' <summary>
    ''' Starts as False until code sets it.
    ''' </summary>
    Private _underRefreshDbs As Boolean

End Class
