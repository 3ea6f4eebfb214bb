' Stand-in for the IIS SMTP service that clsEmail hands its mail to through the IIS pickup
' directory: this machine has no such host, and Mono refuses that delivery method. Declared in the
' program's root namespace, so clsEmail's New SmtpClient() binds here. Send hands the message on to
' the framework's SmtpClient, which writes it as one .eml file into the Pickup folder beside the
' program. Only the members clsEmail uses are here.
Public Class SmtpClient

    ''' <summary>
    ''' The method the program asked for; every message goes to the Pickup folder whatever it says.
    ''' </summary>
    Public Property DeliveryMethod As Net.Mail.SmtpDeliveryMethod

    Public Sub Send(ByVal vobjMessage As Net.Mail.MailMessage)
        Using objClient As New Net.Mail.SmtpClient()
            objClient.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory
            objClient.PickupDirectoryLocation = IO.Directory.CreateDirectory(pstrDir & "Pickup").FullName
            objClient.Send(vobjMessage)
        End Using
    End Sub

End Class
