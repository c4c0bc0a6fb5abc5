Option Explicit On
Option Infer On
Imports Microsoft.Win32
Imports GARVAVIKConnectionCore.ConnectionCore
Imports System.Net.Http

Partial Public Class OptionsNew
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Field initializers run before the constructor body, so this key is read when the form is
    ''' created, before InitializeComponent.
    ''' </summary>
    Dim regKey As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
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
