Option Explicit On
Option Infer On
Imports Microsoft.Win32
Imports GARVAVIKConnectionCore.ConnectionCore
Imports System.Net.Http

Partial Public Class OptionsNew
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' The program's settings key, opened at each use: under Mono an open key stops working once
    ''' another handle on the same key is closed, as AutoSaveDirectory closes its own.
    ''' </summary>
    Private ReadOnly Property regKey As RegistryKey
        Get
            Return ElectricalOMCommon.Functions.ValitadeRegistry()
        End Get
    End Property
    Private UnderLoad As Boolean = False

    Friend updateCalcs As Boolean = False
    Friend notificationForLang As Boolean = False

    Friend notificationForColors As Boolean = False

    Dim skip_eom_in_int As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
