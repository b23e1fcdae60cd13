Option Strict On
Option Explicit On


Namespace BackupStatisticsReport

    ''' <summary>
    ''' Message contract for the LogDiskSpace call. IsWrapped places the six marked fields inside
    ''' one LogDiskSpace element in the service namespace, and only those marked fields are
    ''' serialized.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="LogDiskSpace", WrapperNamespace:="http://www.alsavex.at/BackupStatisticsReportWebService/", IsWrapped:=True)>  _
    Public Class LogDiskSpaceRequest

        ''' <summary>
        ''' Order fixes each member's place in the wrapper, from Customer at 0 to DiskFreeSpace at
        ''' 5. Renaming a member or changing an Order changes the XML the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.alsavex.at/BackupStatisticsReportWebService/", Order:=0)>  _
        Public Customer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.alsavex.at/BackupStatisticsReportWebService/", Order:=1)>  _
        Public Computername As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.alsavex.at/BackupStatisticsReportWebService/", Order:=2)>  _
        Public DiskLabel As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.alsavex.at/BackupStatisticsReportWebService/", Order:=3)>  _
        Public DiskLetter As String

        ''' <summary>
        ''' Both sizes are Long, so byte counts beyond the Integer range fit without overflow. For
        ''' example, 5368709120 bytes for a 5-gigabyte drive fits.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.alsavex.at/BackupStatisticsReportWebService/", Order:=4)>  _
        Public DiskMaxSize As Long

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.alsavex.at/BackupStatisticsReportWebService/", Order:=5)>  _
        Public DiskFreeSpace As Long

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Customer As String, ByVal Computername As String, ByVal DiskLabel As String, ByVal DiskLetter As String, ByVal DiskMaxSize As Long, ByVal DiskFreeSpace As Long)
            MyBase.New
            Me.Customer = Customer
            Me.Computername = Computername
            Me.DiskLabel = DiskLabel
            Me.DiskLetter = DiskLetter
            Me.DiskMaxSize = DiskMaxSize
            Me.DiskFreeSpace = DiskFreeSpace
        End Sub
    End Class

    ''' <summary>
    ''' The reply wrapper has no members, so a caller learns only that the call returned without a
    ''' fault.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="LogDiskSpaceResponse", WrapperNamespace:="http://www.alsavex.at/BackupStatisticsReportWebService/", IsWrapped:=True)>  _
    Public Class LogDiskSpaceResponse
    End Class

    ''' <summary>
    ''' The WriteIntoDB and LogProgrammVersion request and response contracts have no body members,
    ''' so their wrappers are sent and read empty.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="WriteIntoDB", WrapperNamespace:="http://www.alsavex.at/BackupStatisticsReportWebService/", IsWrapped:=True)>  _
    Public Class WriteIntoDBRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="WriteIntoDBResponse", WrapperNamespace:="http://www.alsavex.at/BackupStatisticsReportWebService/", IsWrapped:=True)>  _
    Public Class WriteIntoDBResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="LogProgrammVersion", WrapperNamespace:="http://www.alsavex.at/BackupStatisticsReportWebService/", IsWrapped:=True)>  _
    Public Class LogProgrammVersionRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="LogProgrammVersionResponse", WrapperNamespace:="http://www.alsavex.at/BackupStatisticsReportWebService/", IsWrapped:=True)>  _
    Public Class LogProgrammVersionResponse
    End Class

    ''' <summary>
    ''' The parameterless constructor passes no endpoint name or binding, so ClientBase takes the
    ''' endpoint for BackupStatisticsReportSoap from configuration.
    ''' </summary>
    Public Class BackupStatisticsReportSoapClient
        Inherits System.ServiceModel.ClientBase(Of IxraDex.BackupStatisticsReport.BackupStatisticsReportSoap)

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Packs the six values into a LogDiskSpaceRequest and sends it on the channel. Nothing is
        ''' returned, and any communication or fault exception reaches the caller unchanged.
        ''' </summary>
        Public Sub LogDiskSpace(ByVal Customer As String, ByVal Computername As String, ByVal DiskLabel As String, ByVal DiskLetter As String, ByVal DiskMaxSize As Long, ByVal DiskFreeSpace As Long)
            MyBase.Channel.LogDiskSpace(New LogDiskSpaceRequest(Customer, Computername, DiskLabel, DiskLetter, DiskMaxSize, DiskFreeSpace))
        End Sub
    End Class
End Namespace
