' Declares the designer-held menu items, banded grid columns, grid bands and in-place editors of a
' Windows Forms user control, together with the instance state its code shares. The fields are
' declared WithEvents, so any Handles clause in the class on one of these fields attaches when the
' field is assigned. No member here holds logic, and every field starts as Nothing or False until
' it is assigned.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These context menu items are WithEvents, so reassigning a field moves its Handles
    ''' subscriptions to the new object.
    ''' </summary>
    Friend WithEvents ToolStripSeparator41 As ToolStripSeparator
    Friend WithEvents FillBlankWithDefaultEmptyTextToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FillAllWithDefaultEmptyTextToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FillAllBlankWithDefaultEmptyTextToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FillAllDefaultEmptyTextWithBlankToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' These columns belong to a banded grid view, which places each column under a band header.
    ''' </summary>
    Friend WithEvents Fixed As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    ''' <summary>
    ''' These repository items are in-place editors that a column can reference to change how its
    ''' cells are edited and shown.
    ''' </summary>
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents Adjust As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents Phase As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EFLI As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents PSCC As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MinP As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents Final_Circuit As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    ''' <summary>
    ''' The bands group columns under shared headers, and a band can nest child bands, so their
    ''' order and parents set the header layout.
    ''' </summary>
    Friend WithEvents gridBand14 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand3 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand4 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand5 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand6 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand7 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand10 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand11 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand12 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand13 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand16 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand15 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents ConductedT As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents Other As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand8 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand9 As DevExpress.XtraGrid.Views.BandedGrid.GridBand

    ''' <summary>
    ''' These fields are public with no property wrapper, so any caller can replace them at any
    ''' time, and each stays Nothing until assigned.
    ''' </summary>
    Public _main As Object
    Public _cert As CertificateBase
    Public _certificate_form As CertificateForm
    Public _map_elements As Dictionary(Of String, element)
    Public _EICR_TabPages As Object
    ''' <summary>
    ''' CheckEmpty starts False.
    ''' </summary>
    Public CheckEmpty As Boolean
    Public _BS_7909_Tab_Page As BS_7909_Tab_Page

    ''' <summary>
    ''' This is a per-instance field, so each control keeps its own value, which starts as Nothing.
    ''' </summary>
    Private _dbtest As DBTest
    ''' <summary>
    ''' These are Friend, so code anywhere in the assembly can read and set them; the flag starts
    ''' False.
    ''' </summary>
    Friend _underValidation As Boolean
    Friend _underValidationEntry As ValidationEntry
    ''' <summary>
    ''' The list starts as Nothing, so it must be created before any Add or loop over it.
    ''' </summary>
    Friend DBTestsNonSorted As List(Of DBTest)
    Private UnderRefreshComboText As Boolean

    ''' <summary>
    ''' These flags and the row start as False and Nothing, and each control instance has its own.
    ''' </summary>
    Private openingMenu As Boolean
    Private _copy_row As DBRow
    Private IsUnderCalc As Boolean

End Class
