''' <summary>
''' Message contracts for the mail service's sendMail operation. sendMailRequest writes recipient,
''' subject and body, in that order, inside one sendMail element, and sendMailResponse is the empty
''' reply wrapper. The three-argument constructor stores the strings as given, ready to pass to a
''' SendMailSoap channel.
''' </summary>
<MessageContractAttribute(WrapperName:="sendMail", WrapperNamespace:="http://www.mailservice.example/MailSendWebservice/", IsWrapped:=True)>  _
Public Class sendMailRequest

    <MessageBodyMemberAttribute([Namespace]:="http://www.mailservice.example/MailSendWebservice/", Order:=0)>  _
    Public recipient As String

    <MessageBodyMemberAttribute([Namespace]:="http://www.mailservice.example/MailSendWebservice/", Order:=1)>  _
    Public subject As String

    <MessageBodyMemberAttribute([Namespace]:="http://www.mailservice.example/MailSendWebservice/", Order:=2)>  _
    Public body As String

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub New(ByVal recipient As String, ByVal subject As String, ByVal body As String)
        MyBase.New
        Me.recipient = recipient
        Me.subject = subject
        Me.body = body
    End Sub
End Class

<MessageContractAttribute(WrapperName:="sendMailResponse", WrapperNamespace:="http://www.mailservice.example/MailSendWebservice/", IsWrapped:=True)>  _
Public Class sendMailResponse
End Class
