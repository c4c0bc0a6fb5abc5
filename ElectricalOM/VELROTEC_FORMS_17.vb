' Declares the controls and state fields of a designer-generated Windows Forms dialog. The
' controls are a split container, OK and Cancel buttons, a combo box, a list view, many text boxes
' and check boxes, printing components, an image list, a picture box, and many radio buttons and
' panels. Alongside them it keeps state that is not a control: a database object and a list of
' them, two supply objects, a reference of type main, three cached bitmaps and a Boolean flag.
' Each control is declared WithEvents so that Handles clauses can bind to its events.
Imports System.Data.SqlClient

Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Actions
Imports MiviTro.Collections
Imports MiviTro.Forms
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Constants
Imports ElectricalOMCommon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes each of these fields a property behind the scenes, so assigning a new
    ''' control to one detaches every Handles-bound handler from the old instance and attaches it to
    ''' the new one, while assigning Nothing unhooks them.
    ''' </summary>
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents OK_Button As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ListView1 As ListView
    Friend WithEvents Panel_3 As Panel
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox10 As TextBox
    ''' <summary>
    ''' A PrintDocument raises PrintPage once per page, whether printing goes straight to the
    ''' printer or through a preview dialog whose Document is set to it, so page drawing happens in
    ''' that event.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' The preview dialog renders by running the assigned PrintDocument's print cycle against a
    ''' preview controller, so the PrintPage logic runs again for every preview.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' The print dialog edits the PrinterSettings of the document assigned to it, and those
    ''' settings carry into the next Print call on that document.
    ''' </summary>
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Panel_4 As Panel
    ''' <summary>
    ''' Controls such as ListView pick images from an ImageList by index or key, so reordering its
    ''' images changes which icon each item shows.
    ''' </summary>
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Panel_5 As Panel
    Friend WithEvents TextBox29 As TextBox
    Friend WithEvents TextBox28 As TextBox
    Friend WithEvents TextBox27 As TextBox
    Friend WithEvents TextBox26 As TextBox
    Friend WithEvents TextBox25 As TextBox
    Friend WithEvents TextBox50 As TextBox
    Friend WithEvents TextBox49 As TextBox
    Friend WithEvents TextBox48 As TextBox
    Friend WithEvents TextBox47 As TextBox
    Friend WithEvents TextBox46 As TextBox
    Friend WithEvents TextBox45 As TextBox
    Friend WithEvents TextBox44 As TextBox
    Friend WithEvents TextBox43 As TextBox
    Friend WithEvents TextBox42 As TextBox
    Friend WithEvents TextBox41 As TextBox
    Friend WithEvents TextBox40 As TextBox
    Friend WithEvents TextBox39 As TextBox
    Friend WithEvents TextBox38 As TextBox
    Friend WithEvents TextBox37 As TextBox
    Friend WithEvents TextBox36 As TextBox
    Friend WithEvents TextBox35 As TextBox
    Friend WithEvents TextBox34 As TextBox
    Friend WithEvents TextBox33 As TextBox
    Friend WithEvents TextBox32 As TextBox
    Friend WithEvents TextBox31 As TextBox
    Friend WithEvents TextBox30 As TextBox
    Friend WithEvents TextBox60 As TextBox
    Friend WithEvents TextBox61 As TextBox
    Friend WithEvents TextBox58 As TextBox
    Friend WithEvents TextBox59 As TextBox
    Friend WithEvents TextBox56 As TextBox
    Friend WithEvents TextBox57 As TextBox
    Friend WithEvents RadioButton64 As RadioButton
    Friend WithEvents RadioButton65 As RadioButton
    ''' <summary>
    ''' WinForms radio buttons are mutually exclusive only among siblings in the same parent
    ''' container, so which panel holds each radio button decides which choices clear one another.
    ''' </summary>
    Friend WithEvents Panel18_radio As Panel
    Friend WithEvents RadioButton60 As RadioButton
    Friend WithEvents RadioButton61 As RadioButton
    Friend WithEvents RadioButton62 As RadioButton
    Friend WithEvents Panel17_radio As Panel
    Friend WithEvents RadioButton57 As RadioButton
    Friend WithEvents RadioButton58 As RadioButton
    Friend WithEvents RadioButton59 As RadioButton
    Friend WithEvents Panel16_radio As Panel
    Friend WithEvents RadioButton54 As RadioButton
    Friend WithEvents RadioButton55 As RadioButton
    Friend WithEvents RadioButton56 As RadioButton
    Friend WithEvents Panel15_radio As Panel
    Friend WithEvents RadioButton51 As RadioButton
    Friend WithEvents RadioButton52 As RadioButton
    Friend WithEvents RadioButton53 As RadioButton
    Friend WithEvents Panel14_radio As Panel
    Friend WithEvents RadioButton48 As RadioButton
    Friend WithEvents RadioButton49 As RadioButton
    Friend WithEvents RadioButton50 As RadioButton
    Friend WithEvents Panel13_radio As Panel
    Friend WithEvents RadioButton45 As RadioButton
    Friend WithEvents RadioButton46 As RadioButton
    Friend WithEvents RadioButton47 As RadioButton
    Friend WithEvents Panel12_radio As Panel
    Friend WithEvents RadioButton42 As RadioButton
    Friend WithEvents RadioButton43 As RadioButton
    Friend WithEvents RadioButton44 As RadioButton
    Friend WithEvents Panel11_radio As Panel
    Friend WithEvents RadioButton39 As RadioButton
    Friend WithEvents RadioButton40 As RadioButton
    Friend WithEvents RadioButton41 As RadioButton
    Friend WithEvents Panel10_radio As Panel
    Friend WithEvents RadioButton36 As RadioButton
    Friend WithEvents RadioButton37 As RadioButton
    Friend WithEvents RadioButton38 As RadioButton
    Friend WithEvents Panel9_radio As Panel
    Friend WithEvents RadioButton33 As RadioButton
    Friend WithEvents RadioButton34 As RadioButton
    Friend WithEvents RadioButton35 As RadioButton
    Friend WithEvents Panel8_radio As Panel
    Friend WithEvents RadioButton30 As RadioButton
    Friend WithEvents RadioButton31 As RadioButton
    Friend WithEvents RadioButton32 As RadioButton
    Friend WithEvents Panel7_radio As Panel
    Friend WithEvents RadioButton27 As RadioButton
    Friend WithEvents RadioButton28 As RadioButton
    Friend WithEvents RadioButton29 As RadioButton
    Friend WithEvents Panel66_radio As Panel
    Friend WithEvents RadioButton24 As RadioButton
    Friend WithEvents RadioButton25 As RadioButton
    Friend WithEvents RadioButton26 As RadioButton
    Friend WithEvents Panel6_radio As Panel
    Friend WithEvents RadioButton21 As RadioButton
    Friend WithEvents RadioButton22 As RadioButton
    Friend WithEvents RadioButton23 As RadioButton
    Friend WithEvents Panel5_radio As Panel
    Friend WithEvents RadioButton18 As RadioButton
    Friend WithEvents RadioButton19 As RadioButton
    Friend WithEvents RadioButton20 As RadioButton
    Friend WithEvents Panel4_radio As Panel
    Friend WithEvents RadioButton15 As RadioButton
    Friend WithEvents RadioButton16 As RadioButton
    Friend WithEvents RadioButton17 As RadioButton
    Friend WithEvents Panel3_radio As Panel
    Friend WithEvents RadioButton12 As RadioButton
    Friend WithEvents RadioButton13 As RadioButton
    Friend WithEvents RadioButton14 As RadioButton
    Friend WithEvents Panel2_radio As Panel
    Friend WithEvents RadioButton9 As RadioButton
    Friend WithEvents RadioButton10 As RadioButton
    Friend WithEvents RadioButton11 As RadioButton
    Friend WithEvents Label15 As Label
    ''' <summary>
    ''' This field is declared as TextBoxEx rather than TextBox, so members specific to that type
    ''' are reachable through it without a cast.
    ''' </summary>
    Friend WithEvents TextBoxOtherCable As TextBoxEx
    Friend WithEvents PictureBox3 As PictureBox

    ''' <summary>
    ''' These database fields are Friend, so other code in the assembly can assign them, and they
    ''' stay Nothing until something does.
    ''' </summary>
    Friend MainPVDB As ElectricalOMCommon.db
    Friend DBs As List(Of ElectricalOMCommon.db)
    ''' <summary>
    ''' Supply and OriginalSupply are separate fields of the same type; if supply is a reference
    ''' type and one is assigned from the other, edits made through either field show in both.
    ''' </summary>
    Friend Supply As ElectricalOMCommon.supply
    Friend OriginalSupply As ElectricalOMCommon.supply
    Friend new_main As main
    ''' <summary>
    ''' Bitmap implements IDisposable, and these private fields are not added to the components
    ''' container, so disposing the form through that container does not release them.
    ''' </summary>
    Private panel9999_backroundImage As Bitmap
    Private panel999_backroundImage As Bitmap
    Private panel99_backroundImage As Bitmap
    ''' <summary>
    ''' A Boolean field defaults to False, so this flag reads False until some code sets it.
    ''' </summary>
    Friend EICR As Boolean
End Class
