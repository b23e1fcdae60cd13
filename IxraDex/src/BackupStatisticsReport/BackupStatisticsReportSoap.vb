' Declares the SOAP contract for the backup statistics web service, with three operations under
' one service namespace. Each operation takes a single request message object and returns a
' response message object, and each is matched on the wire by its own SOAP action.
Option Strict On
Option Explicit On


Namespace BackupStatisticsReport
    
    ''' <summary>
    ''' ConfigurationName is the name an endpoint entry in the application configuration uses to
    ''' bind to this contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://www.alsavex.at/BackupStatisticsReportWebService/", ConfigurationName:="BackupStatisticsReport.BackupStatisticsReportSoap")>  _
    Public Interface BackupStatisticsReportSoap
        
        ''' <summary>
        ''' ReplyAction "*" accepts any reply action, so responses are not checked against a
        ''' specific reply URI.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.alsavex.at/BackupStatisticsReportWebService/WriteIntoDB", ReplyAction:="*")>  _
        Function WriteIntoDB(ByVal request As IxraDex.BackupStatisticsReport.WriteIntoDBRequest) As IxraDex.BackupStatisticsReport.WriteIntoDBResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.alsavex.at/BackupStatisticsReportWebService/LogProgrammVersion", ReplyAction:="*")>  _
        Function LogProgrammVersion(ByVal request As IxraDex.BackupStatisticsReport.LogProgrammVersionRequest) As IxraDex.BackupStatisticsReport.LogProgrammVersionResponse
        
        ''' <summary>
        ''' DiskSize reaches this operation through the client, passing six separate values, while
        ''' the contract form takes one request object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.alsavex.at/BackupStatisticsReportWebService/LogDiskSpace", ReplyAction:="*")>  _
        Function LogDiskSpace(ByVal request As IxraDex.BackupStatisticsReport.LogDiskSpaceRequest) As IxraDex.BackupStatisticsReport.LogDiskSpaceResponse
    End Interface
    
End Namespace
