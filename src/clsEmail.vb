' Builds an HTML mail with up to two optional file attachments, drops it in the local IIS pickup
' directory, and records success or failure in pblnEmailSuccess.
Imports System.Net.Mail

Public Class clsEmail
    Public Shared Sub SendMail(ByVal vstrMailfrom As String, ByVal vstrMailTo As String, ByVal vstrMailSubj As String, ByVal vstrMailBody As String, _
                        Optional ByVal vstrAttachment1 As String = "", Optional ByVal vstrAttachment2 As String = "")
        Dim SmtpMail As New SmtpClient()
        ' Send only writes the message as a file for the IIS SMTP service to pick up; it does not
        ' confirm delivery.
        SmtpMail.DeliveryMethod = SmtpDeliveryMethod.PickupDirectoryFromIis
        Dim ObjEmail As New MailMessage
        ObjEmail.From = New MailAddress(vstrMailfrom)
        ObjEmail.To.Add(vstrMailTo)
        ObjEmail.Subject = vstrMailSubj
        ObjEmail.IsBodyHtml = True
        ObjEmail.DeliveryNotificationOptions = DeliveryNotificationOptions.OnFailure
        ObjEmail.Body = vstrMailBody
        ' An empty path means no attachment; a bad address or missing file throws here, outside
        ' the Try.
        If vstrAttachment1 <> "" Then ObjEmail.Attachments.Add(New Attachment(vstrAttachment1))
        If vstrAttachment2 <> "" Then ObjEmail.Attachments.Add(New Attachment(vstrAttachment2))

        Try
            SmtpMail.Send(ObjEmail)
        Catch ex As Exception
            ' Finally still closes the attachments before Exit Sub returns.
            MessageBox.Show(ex.Message)
            pblnEmailSuccess = False
            Exit Sub
        Finally
            ' Closes the attached files; Mono's MailMessage.Dispose leaves them open.
            ObjEmail.Attachments.Dispose()
        End Try
        pblnEmailSuccess = True
    End Sub
End Class
