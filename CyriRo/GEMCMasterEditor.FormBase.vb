Option Strict On


Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text.Json
Imports GemCMaster.GEMCMaster

Partial Public Class GEMCMasterEditor
    Inherits System.Windows.Forms.Form

End Class
