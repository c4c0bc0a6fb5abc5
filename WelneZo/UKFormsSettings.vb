' Declares the controls of a designer-generated Windows Forms settings dialog: tab pages, buttons,
' labels, check boxes, colour pickers, combo boxes and DevExpress search lookup editors whose
' popups are grid views with their own columns. Each control is a Friend WithEvents field, so
' event handlers can bind to it with Handles clauses and other code in the same assembly can read
' or set it directly.
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class UKFormsSettings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A DevExpress GridView is not placed on the form by itself; it only shows rows when a grid or
    ''' a lookup editor's popup hosts it, and GridColumn41 to GridColumn44 are its columns.
    ''' </summary>
    Friend WithEvents GridView11 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn41 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn42 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn43 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn44 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Label15 As Label
    ''' <summary>
    ''' A SearchLookUpEdit drops down a searchable grid view and stores the chosen row's value field
    ''' as its EditValue.
    ''' </summary>
    Friend WithEvents SearchLookUpEditZs As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView12 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn52 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn53 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn54 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn55 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents SearchLookUpEditMultifunction As DevExpress.XtraEditors.SearchLookUpEdit
    ''' <summary>
    ''' The columns below display instrument rows by manufacturer, model, serial and asset.
    ''' </summary>
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colManufacturer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colModel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSerial As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAsset As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CheckBoxOneEngineer As CheckBox
    ''' <summary>
    ''' A standard WinForms ComboBox, unlike the DevExpress ComboBoxEdit fields below, which keep
    ''' their items under Properties.Items.
    ''' </summary>
    Friend WithEvents ComboBoxTestVoltage As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents TabPageDataBase As TabPage
    Friend WithEvents Button1 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents CheckBoxRCD2values As CheckBox
    Friend WithEvents CheckBoxExcludePrefix As CheckBox
    Friend WithEvents CheckBoxColorObservationCodes As CheckBox
    Friend WithEvents CheckBoxGenericZs As CheckBox
    Friend WithEvents CheckBoxExcludeTypeFromBSEN As CheckBox
    Friend WithEvents CheckBoxUSETP As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label20 As Label
    ''' <summary>
    ''' ColorPickEdit holds a Color in its EditValue, so code reading it must cast to Color.
    ''' </summary>
    Friend WithEvents ColorPickEditFA As DevExpress.XtraEditors.ColorPickEdit
    Friend WithEvents Label19 As Label
    Friend WithEvents ColorPickEditEL As DevExpress.XtraEditors.ColorPickEdit
    Friend WithEvents CheckBoxCPCItemised As CheckBox
    Friend WithEvents Button5 As Button
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents ComboBoxEmptyFields As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label22 As Label
    Friend WithEvents ComboBoxEmptyText As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label21 As Label
    Friend WithEvents CheckBoxUseAdjustable As CheckBox
    Friend WithEvents CheckBoxNoPrintExcNotTested As CheckBox

End Class
