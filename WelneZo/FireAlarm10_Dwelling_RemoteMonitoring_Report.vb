' Declares a report class whose constructor only calls InitializeComponent and adds no other
' behavior.
Imports System.Windows
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraRichEdit.API.Native
Imports WelneZo.ReportFunctions


Public Class FireAlarm10_Dwelling_RemoteMonitoring_Report

    Public Sub New()
        InitializeComponent()

    End Sub


End Class
