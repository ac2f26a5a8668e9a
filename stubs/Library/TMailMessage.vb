' Stand-in for TSSFL.Net.Mail.TMailMessage, the outside mail library's message: the fields the
' programs fill, turned into a MimeKit message for sending (see SMTP.vb).
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports MimeKit

Namespace TSSFL.Net.Mail
    Public Class TMailMessage
        Public ReadOnly Property [To] As New TMailAddressCollection
        Public ReadOnly Property CC As New TMailAddressCollection
        Public ReadOnly Property Bcc As New TMailAddressCollection
        Public Property Sender As MailAddress
        Public Property From As MailAddress
        Public Property ReplyTo As MailAddress
        ''' <summary>Where the read receipt goes when Receipt is True.</summary>
        Public Property ReceiptReceiver As MailAddress
        Public Property Subject As String = String.Empty
        Public Property Body As String = String.Empty
        Public Property IsBodyHtml As Boolean
        ''' <summary>"2" high, "3" normal, "4" low: the X-Priority value.</summary>
        Public Property Priority As String = "3"
        Public Property Receipt As Boolean
        ''' <summary>Text for the Date header, e.g. "Tue, 15 Dec 2026 10:00:00"; empty means now.</summary>
        Public Property SendTime As String = String.Empty
        Public Property Attachments As New TAttachmentCollection

        Public Shared Function CheckEmailAddress(ByVal addr As String) As Boolean
            If addr Is Nothing Then Return False
            Return Regex.IsMatch(addr, "^[A-Za-z0-9!#$%&'*+/=?^_`{|}~-]+(\.[A-Za-z0-9!#$%&'*+/=?^_`{|}~-]+)*@[A-Za-z0-9]([A-Za-z0-9-]*[A-Za-z0-9])?(\.[A-Za-z0-9]([A-Za-z0-9-]*[A-Za-z0-9])?)+$")
        End Function

        ''' <summary>
        ''' The MimeKit message for MailKit. Attachment files are opened here; disposing the message
        ''' closes them.
        ''' </summary>
        Friend Function ToMimeMessage() As MimeMessage
            Dim m As New MimeMessage()
            If From IsNot Nothing Then m.From.Add(ToMailbox(From))
            ' As System.Net.Mail does, a Sender equal to From is not written.
            If Sender IsNot Nothing AndAlso (From Is Nothing OrElse Not String.Equals(Sender.Address, From.Address, StringComparison.OrdinalIgnoreCase)) Then m.Sender = ToMailbox(Sender)
            If ReplyTo IsNot Nothing Then m.ReplyTo.Add(ToMailbox(ReplyTo))
            For Each a As MailAddress In [To]
                m.To.Add(ToMailbox(a))
            Next
            For Each a As MailAddress In CC
                m.Cc.Add(ToMailbox(a))
            Next
            For Each a As MailAddress In Bcc
                m.Bcc.Add(ToMailbox(a))
            Next
            m.Subject = If(Subject, String.Empty)

            If Not String.IsNullOrEmpty(SendTime) Then
                ' The callers give no time zone: the time is local.
                Dim d As Date, dto As DateTimeOffset
                If Date.TryParseExact(SendTime.Trim, "ddd, d MMM yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AssumeLocal, d) Then
                    m.Date = New DateTimeOffset(d)
                ElseIf Utils.DateUtils.TryParse(SendTime, dto) Then
                    m.Date = dto
                Else
                    m.Headers.Replace(HeaderId.Date, SendTime)
                End If
            End If

            If Not String.IsNullOrEmpty(Priority) Then
                m.Headers.Replace(HeaderId.XPriority, Priority)
                m.Headers.Replace(HeaderId.Importance, If(Priority = "2", "high", If(Priority = "4", "low", "normal")))
            End If
            If Receipt AndAlso ReceiptReceiver IsNot Nothing Then
                m.Headers.Replace(HeaderId.DispositionNotificationTo, ToMailbox(ReceiptReceiver).ToString())
            End If

            Dim text As New TextPart(If(IsBodyHtml, "html", "plain"))
            text.SetText(System.Text.Encoding.UTF8, If(Body, String.Empty))
            If Attachments Is Nothing OrElse Attachments.Count < 1 Then
                m.Body = text
            Else
                Dim mixed As New Multipart("mixed")
                mixed.Add(text)
                For Each att As TAttachment In Attachments
                    Dim fileName As String = If(String.IsNullOrEmpty(att.Name), att.File.Name, att.Name)
                    Dim part As New MimePart(If(String.IsNullOrEmpty(att.MediaType), MimeTypes.GetMimeType(fileName), att.MediaType))
                    part.Content = New MimeContent(System.IO.File.OpenRead(att.File.FullName))
                    part.ContentDisposition = New ContentDisposition(ContentDisposition.Attachment)
                    part.ContentTransferEncoding = ContentEncoding.Base64
                    part.FileName = fileName
                    If Not String.IsNullOrEmpty(att.ContentId) Then part.ContentId = att.ContentId
                    mixed.Add(part)
                Next
                m.Body = mixed
            End If
            Return m
        End Function

        Private Shared Function ToMailbox(ByVal a As MailAddress) As MailboxAddress
            Return New MailboxAddress(a.DisplayName, a.Address)
        End Function
    End Class

    ''' <summary>The files attached to a TMailMessage. Several messages may share one collection.</summary>
    Public Class TAttachmentCollection
        Inherits System.Collections.ObjectModel.Collection(Of TAttachment)

        ''' <summary>Attaches a file; name, media type and content id are taken from the file when Nothing.</summary>
        Public Overloads Sub Add(ByVal file As System.IO.FileInfo, ByVal name As String, ByVal mediaType As String, ByVal contentId As String)
            Add(New TAttachment With {.File = file, .Name = name, .MediaType = mediaType, .ContentId = contentId})
        End Sub
    End Class

    Public Class TAttachment
        Public Property File As System.IO.FileInfo
        Public Property Name As String
        Public Property MediaType As String
        Public Property ContentId As String
    End Class
End Namespace
