' Declares the WCF SOAP contract for sending mail: one operation that takes a request message
' object and returns a response message object.
Imports System.ServiceModel


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute(Namespace:="http://www.mailservice.example/MailSendWebservice/", ConfigurationName:="SendMail.SendMailSoap")>  _
Public Interface SendMailSoap
    
    ''' <summary>
    ''' A ReplyAction of "*" lets any reply action match this operation's response.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://www.mailservice.example/MailSendWebservice/sendMail", ReplyAction:="*")>  _
    Function sendMail(ByVal request As ValroNor.SendMail.sendMailRequest) As ValroNor.SendMail.sendMailResponse
End Interface
