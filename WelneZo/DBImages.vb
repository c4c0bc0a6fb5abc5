' Lets the user view, rotate or replace the two image attachments of a DBTest, then writes them
' back on OK. _init must run first: it stores the DBTest, copies its attachment images into the
' two picture editors and locks every top-level control when the test is locked. Rotate and select
' put new bitmaps in place through SetOwnImage. Cancel closes without touching the DBTest.
Imports System.Drawing.Imaging
Imports ElectricalOMCommon
Imports DevExpress.XtraEditors
Public Class DBImages
    Private _dbtest As DBTest
    ''' <summary>
    ''' Bitmaps created by this form; only these are disposed when replaced, so images taken from
    ''' attachments in showImages are never disposed here.
    ''' </summary>
    Private ReadOnly _ownImages As New List(Of Image)

    ' Shows an image made by this form and releases the one it replaces if this form made that too.
    Private Sub SetOwnImage(pe As DevExpress.XtraEditors.PictureEdit, bmp As Image)
        Dim old = pe.Image
        pe.Image = bmp
        _ownImages.Add(bmp)
        ' The old image is disposed only after the editor shows the new one, so the control never
        ' holds a disposed image.
        If old IsNot Nothing AndAlso _ownImages.Remove(old) Then old.Dispose()
    End Sub

    Public Sub _init(dbt As DBTest)
        _dbtest = dbt
        CheckBoxShowDBImages.Checked = dbt.ShowDBImages
        showImages()
        For Each C As Control In Controls
            ' When the test is locked, the OK and Cancel buttons are disabled as well.
            C.Enabled = Not dbt.Islocked
        Next

    End Sub

    Public Sub showImages()
        If _dbtest._Attachment1 IsNot Nothing Then
            PictureEdit1.Image = _dbtest._Attachment1.Image
        End If
        If _dbtest._Attachment2 IsNot Nothing Then
            PictureEdit2.Image = _dbtest._Attachment2.Image
        End If
    End Sub


    Private Sub DBImages_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' For a Width of 800, the first editor is 380 wide, and the second starts at 405 and is
        ' 360 wide.
        PictureEdit1.Width = (Width / 2) - 20
        PictureEdit2.Left = (Width / 2) + 5
        PictureEdit2.Width = (Width / 2) - 40
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        _dbtest.ShowDBImages = CheckBoxShowDBImages.Checked
        ' An empty editor clears the attachment; otherwise a new Attachment is built from the
        ' current image even if it is unchanged.
        If PictureEdit1.Image Is Nothing Then
            _dbtest._Attachment1 = Nothing
        Else
            Dim tmpAttachment = New Attachment
            tmpAttachment.asq = Functions.ImageToString(PictureEdit1.Image, Nothing)
            _dbtest._Attachment1 = tmpAttachment
        End If
        If PictureEdit2.Image Is Nothing Then
            _dbtest._Attachment2 = Nothing
        Else
            Dim tmpAttachment = New Attachment
            tmpAttachment.asq = Functions.ImageToString(PictureEdit2.Image, Nothing)
            _dbtest._Attachment2 = tmpAttachment
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonRotate1_Click(sender As Object, e As EventArgs) Handles ButtonRotate1.Click, ButtonRotate2.Click
        If sender Is ButtonRotate1 AndAlso PictureEdit1.Image IsNot Nothing Then
            ' Rotating a copy leaves the attachment's own image untouched.
            Dim bmp = New Bitmap(PictureEdit1.Image)
            bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
            SetOwnImage(PictureEdit1, bmp)
        End If
        If sender Is ButtonRotate2 AndAlso PictureEdit2.Image IsNot Nothing Then
            Dim bmp = New Bitmap(PictureEdit2.Image)
            bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
            SetOwnImage(PictureEdit2, bmp)
        End If
    End Sub

    Private Sub ButtonSelect1_Click(sender As Object, e As EventArgs) Handles ButtonSelect1.Click, ButtonSelect2.Click
        Dim ofd = New OpenFileDialog()
        ofd.Filter = "Image Files (*.bmp;*.jpg;*.jpeg;*.gif;*.png)|*.bmp;*.jpg;*.jpeg;*.gif;*.png"
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Reading the bytes into memory first keeps the file from staying locked, and any
                ' load failure leaves the editor unchanged.
                Dim bmp = New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(ofd.FileName)))
                If sender Is ButtonSelect1 Then
                    SetOwnImage(PictureEdit1, bmp)
                ElseIf sender Is ButtonSelect2 Then
                    SetOwnImage(PictureEdit2, bmp)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
