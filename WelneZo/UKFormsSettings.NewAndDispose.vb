' Builds the settings form, releases its designer components when disposed, and creates table
' adapters for instrument and settings data.
Imports System.ComponentModel

Partial Public Class UKFormsSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose, and only if any were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Friend InstrumentTableAdapter As DataSetUKFormsTableAdapters.InstrumentTableAdapter = New DataSetUKFormsTableAdapters.InstrumentTableAdapter()
    Private dtsTA As DataSetUKFormsTableAdapters.SettingsTableAdapter = New DataSetUKFormsTableAdapters.SettingsTableAdapter()
    Private cancelExit As Boolean = False

End Class
