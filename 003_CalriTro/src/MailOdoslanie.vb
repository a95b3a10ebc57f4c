''' <summary>
''' Odoslanie e-mailu pre NorleRo, galroLia a ZaltaZo: SendMail cez System.Web.Mail, SendMail2 cez System.Net.Mail.
''' Obe vratia False a spravu chyby v Chyba.
''' </summary>
Public Module MailOdoslanie

    Public Function SendMail(ByVal MailServer As String, ByVal MailOdos As String, _
                            ByVal MailPrij As String, ByVal Predmet As String, _
                            ByVal Text As String, ByVal arlAttachments As ArrayList, _
                            ByRef Chyba As String, ByVal Over As String, _
                            ByVal OverKonto As String, ByVal OverHeslo As String, _
                            ByVal Port As String, ByVal UseSSL As String, _
                            Optional ByVal TypPort As String = "2") As Boolean

        '     typport:
        'Possible values are:

        '  Value	                                        Description
        '0 cdoSendUsingPickup	Send message using the local SMTP service pickup directory.
        '1 cdoSendUsingPort	    Send the message using the network (SMTP over the network).
        '2 cdoSendUsingExchange	Send the message using the Microsoft Exchange.
        '"http://schemas.microsoft.com/cdo/configuration/sendusing" 'ver v docs

        Dim MailMessage As System.Web.Mail.MailMessage
        Dim oAttach As Object

        Try
            MailMessage = New System.Web.Mail.MailMessage
            MailMessage.Subject = Predmet
            MailMessage.To = Trim(MailPrij)
            MailMessage.From = Trim(MailOdos)
            MailMessage.Body = Text
            MailMessage.BodyFormat = Web.Mail.MailFormat.Html

            ' Authentication fields are added only when Over is non-empty; any value, even "0",
            ' turns authentication on. Port, send method and SSL are set only together with
            ' authentication.
            If Over <> "" Then
                '       overovanie
                Dim ZabezpecenieOverenie As String
                Dim ZabezpecenieUzivatelskeMeno As String
                Dim ZabezpecenieHeslo As String

                ZabezpecenieOverenie = "http://schemas.microsoft.com/cdo/configuration/smtpauthenticate"
                ZabezpecenieUzivatelskeMeno = "http://schemas.microsoft.com/cdo/configuration/sendusername"
                ZabezpecenieHeslo = "http://schemas.microsoft.com/cdo/configuration/sendpassword"

                MailMessage.Fields.Add(ZabezpecenieOverenie, "1")
                MailMessage.Fields.Add(ZabezpecenieUzivatelskeMeno, OverKonto)
                MailMessage.Fields.Add(ZabezpecenieHeslo, OverHeslo)
                If Port <> "" Then
                    MailMessage.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpserverport", Port)
                    MailMessage.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendusing", TypPort)

                End If
                If UseSSL <> "" Then
                    MailMessage.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpusessl", "true")
                    MailMessage.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpusetls", "true")
                End If
            End If

            If IsNothing(arlAttachments) = False Then
                For Each oAttach In arlAttachments
                    MailMessage.Attachments.Add(oAttach)
                Next
            End If

            ' SmtpServer is a shared property, so this server applies to every later send in the
            ' process.
            System.Web.Mail.SmtpMail.SmtpServer = Trim(MailServer)
            System.Web.Mail.SmtpMail.Send(MailMessage)

        Catch Exc As Exception
            ' On failure the result is False, and Chyba holds the message plus any inner message
            ' in parentheses.
            Chyba = Exc.Message
            If Exc.InnerException Is Nothing = False Then
                Chyba += vbNewLine & "(" & Exc.InnerException.Message & ")"
            End If
            SendMail = False
            Exit Function
        End Try

        SendMail = True

    End Function

    Public Function SendMail2(ByVal MailServer As String, ByVal MailOdos As String, _
                            ByVal MailPrij As String, ByVal Predmet As String, _
                            ByVal Text As String, ByVal arlAttachments As ArrayList, _
                            ByRef Chyba As String, ByVal Over As String, _
                            ByVal OverKonto As String, ByVal OverHeslo As String, _
                            ByVal Port As String, ByVal UseSSL As String, _
                            Optional ByVal TypPort As String = "2") As Boolean

        '     typport:
        'Possible values are:

        '  Value	                                        Description
        '0 cdoSendUsingPickup	Send message using the local SMTP service pickup directory.
        '1 cdoSendUsingPort	    Send the message using the network (SMTP over the network).
        '2 cdoSendUsingExchange	Send the message using the Microsoft Exchange.
        '"http://schemas.microsoft.com/cdo/configuration/sendusing" 'ver v docs

        Dim SmtpMail As System.Net.Mail.SmtpClient
        Dim MailMessage As System.Net.Mail.MailMessage

        Try

            ' Both settings apply to the whole process, not only to this message.
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
            System.Net.ServicePointManager.Expect100Continue = False

            ' Port must be an integer string; an empty or non-numeric value fails the conversion
            ' and returns False.
            SmtpMail = New System.Net.Mail.SmtpClient(MailServer, CType(Port, Integer))
            MailMessage = New System.Net.Mail.MailMessage
            SmtpMail.UseDefaultCredentials = False
            ' Here authentication and SSL are turned on only by the exact value "1".
            If Over = "1" Then
                SmtpMail.Credentials = New System.Net.NetworkCredential(OverKonto, OverHeslo)
            End If

            If UseSSL = "1" Then
                SmtpMail.EnableSsl = True
            End If

            MailMessage = New System.Net.Mail.MailMessage
            MailMessage.From = New System.Net.Mail.MailAddress(MailOdos)
            ' To.Add accepts several addresses separated by commas.
            MailMessage.To.Add(MailPrij)
            MailMessage.Subject = Predmet
            MailMessage.IsBodyHtml = True
            MailMessage.Body = Text
            ' The attachments are file paths (ZaltaZo's daily backup and meal order mails).
            If IsNothing(arlAttachments) = False Then
                For Each oAttach As Object In arlAttachments
                    MailMessage.Attachments.Add(New System.Net.Mail.Attachment(CStr(oAttach)))
                Next
            End If

            SmtpMail.Send(MailMessage)

        Catch Exc As Exception

            Chyba = Exc.Message
            If Exc.InnerException Is Nothing = False Then
                Chyba += vbNewLine & "(" & Exc.InnerException.Message & ")"
            End If
            SendMail2 = False
            Exit Function
        End Try

        SendMail2 = True

    End Function

End Module
