Imports System.IO
Imports System.Net.Mail
Imports System.Text
Imports System.Threading
Imports MimeKit
Imports MimeKit.Encodings

Module MailUtility

    ''' <summary>
    ''' Write a MailMessage to a .eml file.
    ''' Uses MimeKit to convert
    ''' </summary>
    ''' <param name="message">The message</param>
    ''' <param name="filename">The file name</param>
    Public Sub Save(message As MailMessage, filename As String, Optional addUnsentHeader As Boolean = True)
        Dim mimeMessage As MimeMessage = ConvertToMimeMessage(message)
        ' FileMode.Create overwrites any existing file with the same name.
        Using fileStream As FileStream = File.Open(filename, FileMode.Create)
            ' When right-clicking a message in Windows Explorer and select Properties you have some info 
            ' about the message. In the "Details" tab you can see in for example the "Message flags". 
            ' If the contain Unsent this will show up here. 
            If addUnsentHeader Then
                ' This line must be written before WriteTo so it joins the message's header block.
                ' Written after, it would end up in the body.
                Dim unsentHeader As Byte() = Encoding.UTF8.GetBytes("X-Unsent: 1" & Environment.NewLine)
                fileStream.Write(unsentHeader, 0, unsentHeader.Length)
            End If
            mimeMessage.WriteTo(fileStream, CancellationToken.None)
        End Using
    End Sub

    ''' <summary>
    ''' Convert a System.Net.MailMessage to a MimeKit.MimeMessage
    ''' </summary>
    ''' <param name="mailMessage">The message to convert</param>
    ''' <returns>MimeMessage based on the MailMessage object</returns>
    Private Function ConvertToMimeMessage(mailMessage As MailMessage) As MimeMessage
        Dim mimeMessage As New MimeMessage()
        ' Only addresses are copied, so display names are dropped. Only From and To recipients are
        ' carried over.
        mimeMessage.From.Add(New MailboxAddress("", mailMessage.From.Address))
        For Each receiver As MailAddress In mailMessage.To
            mimeMessage.To.Add(New MailboxAddress("", receiver.Address))
        Next
        mimeMessage.Subject = mailMessage.Subject
        Dim multiPart As New Multipart("mixed")
        ' The body is always marked as HTML, whatever the source's IsBodyHtml says.
        Dim bodyBuilder As New TextPart("html") With {
            .Text = mailMessage.Body
        }
        multiPart.Add(bodyBuilder)
        For Each attachment As Attachment In mailMessage.Attachments
            Dim memoryStream As New MemoryStream()
            attachment.ContentStream.CopyTo(memoryStream)
            ' CopyTo leaves the stream at its end. Rewinding lets MimeContent read the whole
            ' attachment.
            memoryStream.Position = 0
            Dim attachmentPart As New MimePart(attachment.ContentType.MediaType.Split("/"c)(0), attachment.ContentType.MediaType.Split("/"c)(1)) With {
                .Content = New MimeContent(memoryStream, ContentEncoding.Default),
                .ContentDisposition = New ContentDisposition("attachment"),
                .ContentTransferEncoding = ContentEncoding.Base64,
                .FileName = attachment.Name
            }
            multiPart.Add(attachmentPart)
        Next
        mimeMessage.Body = multiPart
        Return mimeMessage
    End Function

End Module
