' Sends a mail: the recipient, subject and body are the three arguments.
Module Program
    Sub Main(ByVal args As String())
        Try
            Dim mail As ValroNor.SendMail.SendMailSoap = New System.ServiceModel.ChannelFactory(Of ValroNor.SendMail.SendMailSoap)("SendMailSoap").CreateChannel()
            mail.sendMail(New ValroNor.SendMail.sendMailRequest(args(0), args(1), args(2)))
            Console.WriteLine("The mail was sent.")
        Catch ex As Exception
            Console.Error.WriteLine(ex.GetBaseException().Message)
            Environment.ExitCode = 1
        End Try
    End Sub
End Module
