' Handles the main window's Save As, Exit and MDI window-layout menu commands. It also holds
' private helpers for counting tree nodes and for password-based file encryption. Save As stamps
' license data onto the active project, asks for an .eom path, stores that path on the child form
' and calls save. It then removes the access file that belonged to the previous path. CreateKey
' and CreateIV hash the same password bytes with SHA-512 and take different slices of the digest,
' and EncryptOrDecryptFile uses that pair to run AES in either direction over a whole file.
Imports System.Data.SqlClient
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports MathNet
Imports MiviTro.Serialize
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports MathNet.Numerics
Imports System.Math
Imports System.Drawing.Printing
Imports DevExpress.XtraBars
Imports ElectricalOMCommon
Imports dotecosymb
Imports CyriRo
Imports Newtonsoft.Json
Imports MiviTro.Professional.vdObjects

Imports System.Security.Cryptography


Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Drawing
Imports System.Runtime.CompilerServices

Partial Public Class mainform
    Inherits DevExpress.XtraBars.TabForm

#Region "Class declarations"



#End Region

#Region "Open,close,new,page setup etc..."


    Private Sub SaveAsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Dim openFileDialog1 As New SaveFileDialog()

        ' Reading or assigning the last-used folder may throw; any exception falls back to the
        ' user's Documents folder.
        Try
            openFileDialog1.InitialDirectory = InitVariables.LastDir
        Catch ex As Exception
            openFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End Try

        openFileDialog1.Filter = "ElectricalOM (*.eom)|*.eom"
        Dim mdi As main = ActiveMain
        If lang = "_en" Then
            openFileDialog1.Title = "Save as..."
        Else
            openFileDialog1.Title = "Αποθήκευση ως..."
        End If
        If Not mdi Is Nothing Then

            ' The license power and serial number are written onto the project before the dialog
            ' opens, so they change even if the user cancels.
            mdi.ProjectData.SaveLicensePower = stateVars.Item("Power")

            mdi.ProjectData.SaveSerialNumber = LicenseManager.SerialNumber(True)

            Dim oldFile As String = mdi.FILENAME_PATH
            Dim TabCaption As String = mdi.ToolStripStatusLabel1.Text
            ' With no saved path yet, the dialog proposes FIRST_NAME as the file name; otherwise
            ' it proposes the current full path.
            If mdi.FILENAME_PATH = "" Then
                openFileDialog1.FileName = mdi.FIRST_NAME
            Else
                openFileDialog1.FileName = mdi.FILENAME_PATH
            End If

            ' saveisok stays 0 when the dialog is cancelled and becomes 1 only once a file is
            ' chosen.
            mdi.saveisok = 0
            If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                Dim userSelectedFileName As String
                userSelectedFileName = openFileDialog1.FileName
                ' The extension is added only when missing, compared ignoring case, so "Plan.EOM"
                ' is kept as is while "Plan" becomes "Plan.eom".
                If Not userSelectedFileName.EndsWith(".eom", StringComparison.CurrentCultureIgnoreCase) Then
                    userSelectedFileName &= ".eom"
                End If

                mdi.saveisok = 1
                ' The new path is stored on the child form before save runs, while oldFile keeps
                ' the earlier path for the cleanup below.
                mdi.FILENAME_PATH = userSelectedFileName
                Call save(False, Nothing, True)
                Try
                    ' The ".eomaccess" file beside the previous path is deleted after saving; any
                    ' error from this cleanup is swallowed so it never reaches the user.
                    If oldFile IsNot Nothing AndAlso File.Exists(oldFile + ".eomaccess") Then
                        File.Delete(oldFile + ".eomaccess")
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Each layout handler is wired to two menu items, one with an English name and one with a
    ''' Greek name, which share the same action.
    ''' </summary>
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click, ΕπικάλυψηToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click, ΕμφάνισηΣεΠαράθεσηToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click, ΕμφάνισηΣεΣτοίβαToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

#End Region

#Region "Privates"

    ''' <summary>
    ''' Walks the tree depth-first and adds one to NOTES_COUNT for every descendant of PARENT, not
    ''' for PARENT itself. The counter is not reset here, so the caller must zero it first. For
    ''' example, a root with two children that each have one child adds 4. PARENT is late-bound and
    ''' only needs a Nodes collection.
    ''' </summary>
    Private Sub COUNT_NOTES(ByVal PARENT As Object)
        For Each NODE As ElectricalOMCommon.Tree.TreeNode In PARENT.Nodes
            NOTES_COUNT += 1
            COUNT_NOTES(NODE)
        Next
    End Sub

    ''' <summary>
    ''' The key is the first 32 bytes of the SHA-512 digest of the password, which gives a 256-bit
    ''' key; each character is converted to one byte with Asc before hashing.
    ''' </summary>
    Private Function CreateKey(ByVal strPassword As String) As Byte()
        Dim chrData() As Char = strPassword.ToCharArray  'Convert the string into an array of characters.
        ' For an empty password GetUpperBound returns -1, so bytTemp is empty and the hash of zero
        ' bytes is used.
        Dim intLength As Integer = chrData.GetUpperBound(0)  'Determine the number of characters in the array.

        Dim bytTemp(intLength) As Byte  'Create a new array of bytes with the same upper bound as the character array.

        For i As Integer = 0 To intLength
            bytTemp(i) = CByte(Asc(chrData(i)))
        Next i

        Dim SHA512 As New SHA512Managed
        Dim bytHash() As Byte = SHA512.ComputeHash(bytTemp)

        Dim bytKey(31) As Byte
        For i As Integer = 0 To 31
            bytKey(i) = bytHash(i)
        Next i

        Return bytKey
    End Function

    ''' <summary>
    ''' Uses the same password-to-bytes conversion as CreateKey but takes digest bytes 32 to 47, so
    ''' the 16-byte IV never overlaps the key bytes. Both functions must convert identically for a
    ''' file to decrypt.
    ''' </summary>
    Private Function CreateIV(ByVal strPassword As String) As Byte()
        Dim chrData() As Char = strPassword.ToCharArray
        Dim intLength As Integer = chrData.GetUpperBound(0)

        Dim bytTemp(intLength) As Byte

        For i As Integer = 0 To intLength
            bytTemp(i) = CByte(Asc(chrData(i)))
        Next i

        Dim SHA512 As New SHA512Managed
        Dim bytHash() As Byte = SHA512.ComputeHash(bytTemp)

        Dim bytIV(15) As Byte
        For i As Integer = 32 To 47
            bytIV(i - 32) = bytHash(i)
        Next i

        Return bytIV
    End Function


    Private Sub EncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String,
                                     ByVal bytKey() As Byte, ByVal bytIV() As Byte, ByVal Direction As CryptoAction)
        Const BLOCK_SIZE As Integer = 4096

        Dim objFileStreamInput As FileStream = Nothing
        Dim objFileStreamOutput As FileStream = Nothing
        Try
            objFileStreamInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)
            ' OpenOrCreate followed by SetLength(0) truncates any existing output file, so no old
            ' bytes remain after the new, possibly shorter, content.
            objFileStreamOutput = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.Write)

            objFileStreamOutput.SetLength(0)

            Dim bytBuffer(0 To BLOCK_SIZE) As Byte
            Dim lngBytesProcessed As Long = 0
            Dim lngFileLength As Long = objFileStreamInput.Length
            Dim intBytesInCurrentBlock As Integer

            Dim objCryptoStream As CryptoStream = Nothing
            ' RijndaelManaged keeps its default 128-bit block, which matches the 16-byte IV, along
            ' with CBC mode and PKCS7 padding; the 32-byte key selects 256-bit keying.
            Dim objRijndaelManaged As New RijndaelManaged

            ' Both directions write through a CryptoStream wrapped around the output file; only
            ' the transform differs.
            Select Case Direction
                Case CryptoAction.ActionEncrypt
                    objCryptoStream = New CryptoStream(objFileStreamOutput, _
                        objRijndaelManaged.CreateEncryptor(bytKey, bytIV), _
                        CryptoStreamMode.Write)

                Case CryptoAction.ActionDecrypt
                    objCryptoStream = New CryptoStream(objFileStreamOutput, _
                        objRijndaelManaged.CreateDecryptor(bytKey, bytIV), _
                        CryptoStreamMode.Write)
            End Select
            ' The loop stops once the counted bytes reach the input length read at the start, and
            ' it reads at most 4096 bytes per pass.
            While lngBytesProcessed < lngFileLength
                intBytesInCurrentBlock = objFileStreamInput.Read(bytBuffer, 0, CInt(BLOCK_SIZE))

                objCryptoStream.Write(bytBuffer, 0, intBytesInCurrentBlock)

                lngBytesProcessed = lngBytesProcessed + CLng(intBytesInCurrentBlock)
            End While
            ' Closing the CryptoStream writes the final padded block when encrypting, or checks
            ' the padding when decrypting, where a wrong key typically raises an exception. It
            ' also closes the output stream it wraps.
            objCryptoStream.Close()
            objFileStreamInput.Close()
            objFileStreamOutput.Close()
        Catch
            ' On any failure the user sees a generic message, both file handles are released, and
            ' the original exception is rethrown to the caller; the output file may be left partly
            ' written.
            MessageBox.Show("INTERNAL ERROR...")
            If objFileStreamInput IsNot Nothing Then objFileStreamInput.Close()
            If objFileStreamOutput IsNot Nothing Then objFileStreamOutput.Close()
            Throw
        End Try


    End Sub

#End Region

End Class
