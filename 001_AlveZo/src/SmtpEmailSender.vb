Imports System.Net
Imports System.Net.Mail

''' <summary>
''' Sends a mail from the client itself through the SMTP server of the mail settings, given as
''' fnGetMailServerString joins them: address, password, server, port and SSL, one space between.
''' </summary>
Public Class SmtpEmailSender

    ''' <summary>
    ''' One mail to strTo: strBody1, the PNG image, then strBody2 in HTML, the two bodies as plain text. A send that fails throws.
    ''' </summary>
    Friend Shared Sub subSendMail(ByVal strMailServer As String, ByVal strTo As String, ByVal strSubject As String, ByVal strBody1 As String, ByVal arrPng() As Byte, ByVal strBody2 As String)
        ' The password may hold spaces: the address is the first word, server, port and SSL the last three.
        Dim arrSettings() As String = strMailServer.Split(" "c)
        Dim intLast As Integer = arrSettings.Length - 1
        Using MySMTP As New SmtpClient(arrSettings(intLast - 2), CInt(arrSettings(intLast - 1))), MyMailMessage As New MailMessage(arrSettings(0), strTo, strSubject, strBody1 & vbCrLf & strBody2)
            MySMTP.Credentials = New NetworkCredential(arrSettings(0), String.Join(" ", arrSettings, 1, intLast - 3))
            MySMTP.EnableSsl = CBool(arrSettings(intLast))
            ' The plain text body goes with the HTML view (Mono's SmtpClient sends a lone view without its image).
            Dim viewHtml As AlternateView = AlternateView.CreateAlternateViewFromString(WebUtility.HtmlEncode(strBody1).Replace(vbCrLf, vbLf).Replace(vbLf, "<br>") & "<br><img src=""cid:QR""><br>" & WebUtility.HtmlEncode(strBody2).Replace(vbCrLf, vbLf).Replace(vbLf, "<br>"), Nothing, "text/html")
            viewHtml.LinkedResources.Add(New LinkedResource(New IO.MemoryStream(arrPng), "image/png") With {.ContentId = "QR"})
            MyMailMessage.AlternateViews.Add(viewHtml)
            MySMTP.Send(MyMailMessage)
        End Using
    End Sub

End Class
