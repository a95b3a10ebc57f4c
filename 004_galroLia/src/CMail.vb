Imports CalriTro

''' <summary>
''' One notification mail; SendMailX sends it on its own thread with the mail settings of GLOBJ.
''' </summary>
Public Class CMail
    Public GLOBJ As CGlobalLibrary
    Public predmet As String
    Public text As String
    Public prijemca As String
End Class

''' <summary>
''' The two ways of sending (the same as NorleRo's Main): SendMail through System.Web.Mail (MailSysTyp "WM"),
''' SendMail2 through System.Net.Mail. Both return False with the message in Chyba.
''' </summary>
Public Module MailOdoslanie

    Public Function SendMail(ByVal MailServer As String, ByVal MailOdos As String,
                            ByVal MailPrij As String, ByVal Predmet As String,
                            ByVal Text As String, ByVal arlAttachments As ArrayList,
                            ByRef Chyba As String, ByVal Over As String,
                            ByVal OverKonto As String, ByVal OverHeslo As String,
                            ByVal Port As String, ByVal UseSSL As String,
                            Optional ByVal TypPort As String = "2") As Boolean
        Const cdo As String = "http://schemas.microsoft.com/cdo/configuration/"
        Try
            Dim msg As New System.Web.Mail.MailMessage
            msg.Subject = Predmet
            msg.To = Trim(MailPrij)
            msg.From = Trim(MailOdos)
            msg.Body = Text
            msg.BodyFormat = Web.Mail.MailFormat.Html
            ' Any non-empty Over turns authentication on; port, send method and SSL go only with it.
            If Over <> "" Then
                msg.Fields.Add(cdo & "smtpauthenticate", "1")
                msg.Fields.Add(cdo & "sendusername", OverKonto)
                msg.Fields.Add(cdo & "sendpassword", OverHeslo)
                If Port <> "" Then
                    msg.Fields.Add(cdo & "smtpserverport", Port)
                    msg.Fields.Add(cdo & "sendusing", TypPort)
                End If
                If UseSSL <> "" Then
                    msg.Fields.Add(cdo & "smtpusessl", "true")
                    msg.Fields.Add(cdo & "smtpusetls", "true")
                End If
            End If
            If arlAttachments IsNot Nothing Then
                For Each oAttach As Object In arlAttachments
                    msg.Attachments.Add(oAttach)
                Next
            End If
            System.Web.Mail.SmtpMail.SmtpServer = Trim(MailServer)
            System.Web.Mail.SmtpMail.Send(msg)
        Catch Exc As Exception
            Chyba = ChybaMailu(Exc)
            Return False
        End Try
        Return True
    End Function

    Public Function SendMail2(ByVal MailServer As String, ByVal MailOdos As String,
                            ByVal MailPrij As String, ByVal Predmet As String,
                            ByVal Text As String, ByVal arlAttachments As ArrayList,
                            ByRef Chyba As String, ByVal Over As String,
                            ByVal OverKonto As String, ByVal OverHeslo As String,
                            ByVal Port As String, ByVal UseSSL As String,
                            Optional ByVal TypPort As String = "2") As Boolean
        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
            System.Net.ServicePointManager.Expect100Continue = False
            ' Port must be a number; authentication and SSL only by the exact value "1".
            Dim smtp As New System.Net.Mail.SmtpClient(MailServer, CType(Port, Integer))
            smtp.UseDefaultCredentials = False
            If Over = "1" Then
                smtp.Credentials = New System.Net.NetworkCredential(OverKonto, OverHeslo)
            End If
            smtp.EnableSsl = (UseSSL = "1")
            Dim msg As New System.Net.Mail.MailMessage
            msg.From = New System.Net.Mail.MailAddress(MailOdos)
            msg.To.Add(MailPrij)
            msg.Subject = Predmet
            msg.IsBodyHtml = True
            msg.Body = Text
            smtp.Send(msg)
        Catch Exc As Exception
            Chyba = ChybaMailu(Exc)
            Return False
        End Try
        Return True
    End Function

    Private Function ChybaMailu(Exc As Exception) As String
        If Exc.InnerException Is Nothing Then
            Return Exc.Message
        End If
        Return Exc.Message & vbNewLine & "(" & Exc.InnerException.Message & ")"
    End Function

End Module
