''' <summary>
''' Checks the derived sizes of a disk record, then checks what the report and mail clients send by
''' running a separate listener process. WithStandIn starts that process and waits for its first
''' printed line before running the job. It then kills the process and returns the remaining output,
''' which has one line per request received.
''' </summary>
Public Class DiskInformationTests
    <Fact>
    Public Sub GivesUsedSpaceAndReadableSizes()
        ' 5368709120 is exactly 5 × 1024³, so the maximum reads as 5 Gigabytes. 1000 is below 1024
        ' and stays in Bytes, and used space is 5368709120 − 1000 = 5368708120.
        Dim disk As New IxraDex.DiskSize.Disk_Information With {.DiskMaxSize = 5368709120, .DiskFreeSpace = 1000}
        Assert.Equal(5368708120, disk.DiskUsedSpace)
        Assert.Equal(5, disk.DiskMaxSize_NiceValue)
        Assert.Equal("Gigabytes", disk.DiskMaxSize_Einheit)
        Assert.Equal(1000, disk.DiskFreeSpace_NiceValue)
        Assert.Equal("Bytes", disk.DiskFreeSpace_Einheit)
    End Sub
End Class

' Runs against the stand-in of stubs/ at the address in App.config; one test at a time.
Public Class WebServiceTests
    ''' <summary>
    ''' Counts ready fixed or removable drives, which is the number of LogDiskSpace requests each
    ''' report test expects.
    ''' </summary>
    Private ReadOnly ReportedDrives As Integer = IO.DriveInfo.GetDrives().Count(Function(d) d.IsReady AndAlso (d.DriveType = IO.DriveType.Fixed OrElse d.DriveType = IO.DriveType.Removable))

    ' Runs the job while the stand-in listens, and returns what the stand-in printed.
    Private Shared Function WithStandIn(ByVal job As Action) As String
        Dim standIn As Process = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebServiceStandIn.exe") & """ http://127.0.0.1:8082/") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            standIn.StandardOutput.ReadLine()
            job()
        Finally
            standIn.Kill()
        End Try
        Return standIn.StandardOutput.ReadToEnd()
    End Function

    <Fact>
    Public Sub LogDisksizeReportsEachReadyFixedOrRemovableDrive()
        Dim disk As New IxraDex.DiskSize("ACME")
        Dim lines As String() = WithStandIn(AddressOf disk.LogDisksize).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        disk.Dispose()
        Assert.Equal(ServiceModel.CommunicationState.Closed, disk.webserv.State)
        Assert.Equal(ReportedDrives, lines.Length)
        Assert.All(lines, Sub(line) Assert.StartsWith("LogDiskSpace Customer=ACME Computername=" & Environment.MachineName & " ", line))
    End Sub

    <Fact>
    Public Sub LogDisksizeThrowsOnceAfterTryingEveryDrive()
        ' No listener runs here, so every drive's call fails. The test expects a single exception
        ' whose message names EndpointNotFoundException once per drive, rather than a throw at the
        ' first drive.
        Dim ex As Exception = Assert.Throws(Of Exception)(Sub() Call New IxraDex.DiskSize("ACME").LogDisksize())
        Assert.Equal(ReportedDrives, Text.RegularExpressions.Regex.Matches(ex.Message, "EndpointNotFoundException").Count)
    End Sub

    <Fact>
    Public Sub SendMailReachesTheService()
        Dim printed As String = WithStandIn(Sub() Call New ServiceModel.ChannelFactory(Of ValroNor.SendMail.SendMailSoap)("SendMailSoap").CreateChannel().sendMail(New ValroNor.SendMail.sendMailRequest("someone@example.com", "Hello", "Backup done")))
        Assert.Equal("sendMail recipient=someone@example.com subject=Hello body=Backup done" & vbLf, printed)
    End Sub
End Class
