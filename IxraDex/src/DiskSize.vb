''' <summary>
''' Reports the total and free space of local drives for one customer and machine to the backup
''' statistics web service. The constructor stores the customer name, and the service client is
''' created along with the instance. LogDisksize enumerates the drives and passes each ready fixed
''' or removable drive to ReportDiskToDB, which makes one LogDiskSpace call. Failures for single
''' drives are collected and raised together once the loop ends. Dispose closes the client. The
''' nested Disk_Information class holds one drive's figures and scales them into readable units.
''' </summary>
Public Class DiskSize
    Implements IDisposable
    ''' <summary>
    ''' This customer name is sent with every disk report and is set only by the constructor.
    ''' </summary>
    Public Property m_Customername As String
    ''' <summary>
    ''' Created once per instance and reused for every drive that LogDisksize reports; Dispose closes it.
    ''' </summary>
    Public webserv As New IxraDex.BackupStatisticsReport.BackupStatisticsReportSoapClient
    Sub New(ByVal Customername As String)
        MyBase.New()
        m_Customername = Customername


    End Sub
    Public Sub LogDisksize()
        Try
            ' Collects the failure text for each drive; if it is non-empty after the loop, the
            ' call fails.
            Dim sResults As String = ""
            ' Get a list of all system drives
            Dim drives As System.IO.DriveInfo() = System.IO.DriveInfo.GetDrives()

            ' Loop through each drive
            For Each drive As System.IO.DriveInfo In drives
                ' Because of this per-drive Try, a drive whose report throws does not stop the
                ' remaining drives from being reported.
                Try
                    ' Diskspace reporten
                    If drive.IsReady Then
                        ' Only fixed and removable drives are sent. Network, CD-ROM and RAM drives
                        ' are skipped, ready or not.
                        If drive.DriveType = IO.DriveType.Fixed OrElse drive.DriveType = IO.DriveType.Removable Then
                            ReportDiskToDB(drive.VolumeLabel, drive.Name, drive.TotalSize, drive.AvailableFreeSpace)
                        End If
                    ElseIf drive.DriveType = IO.DriveType.Fixed OrElse drive.DriveType = IO.DriveType.Removable Then
                        ' A fixed or removable drive that is not ready makes the call throw after the
                        ' loop, even when every other drive was reported.
                        sResults &= "Laufwerk nicht bereit. "
                    End If
                Catch ex As Exception
                    ' Each exception's full text is appended, followed by a blank line that
                    ' separates it from the next entry.
                    sResults &= ex.ToString & vbNewLine & vbNewLine
                End Try
            Next
            ' Exactly one exception carries all collected messages, and it is raised only after
            ' every drive has been attempted.
            If Not String.IsNullOrEmpty(sResults) Then
                Throw New Exception(sResults)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ReportDiskToDB(ByVal VolumeLabel As String, ByVal VolumeLetter As String, ByVal VolumeMaxSize As Int64, ByVal VolumeFreeSize As Int64)
        Try
            ' An unnamed volume has an empty label, so its drive name, such as "C:\", is sent in
            ' its place.
            If String.IsNullOrEmpty(VolumeLabel) Then
                VolumeLabel = VolumeLetter
            End If
            ' Sizes are byte counts from DriveInfo. AvailableFreeSpace is the space available to
            ' the current user, which can be less than the total free space when quotas apply.
            webserv.LogDiskSpace(m_Customername, My.Computer.Name, VolumeLabel, VolumeLetter, VolumeMaxSize, VolumeFreeSize)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' Closes the service client; a faulted one can only be aborted.
    Public Sub Dispose() Implements IDisposable.Dispose
        If webserv.State = ServiceModel.CommunicationState.Faulted Then webserv.Abort() Else webserv.Close()
    End Sub

    ''' <summary>
    ''' Holds one drive's report, with sizes stored as Double byte counts.
    ''' </summary>
    Public Class Disk_Information
        Public Property Customer As String
        Public Property Computername As String
        Public Property DiskLabel As String
        Public Property DiskLetter As String
        Public Property DiskMaxSize As Double
        Public Property DiskFreeSpace As Double
        ''' <summary>
        ''' Derived on every read; for example, 500 total minus 120 free gives 380.
        ''' </summary>
        Public ReadOnly Property DiskUsedSpace As Double
            Get
                Return DiskMaxSize - DiskFreeSpace
            End Get
        End Property
        Public Property DiskMaxSize_Einheit As String
        ''' <summary>
        ''' Reading this property also sets DiskMaxSize_Einheit, so read it before reading the unit.
        ''' </summary>
        Public Property DiskMaxSize_NiceValue As Double

            Get
                ' Divides by 1024 until the value drops below 1024 and counts the steps. For
                ' example, 1,610,612,736 bytes divides to 1,572,864, then 1536, then 1.5, which is
                ' three steps and gives "Gigabytes".
                Dim bRunLoop As Boolean = True
                Dim iCounter As Integer = 0
                Dim ReturnValue As Double = DiskMaxSize
                While bRunLoop = True
                    ' The test uses ">= 1", so exactly 1024 becomes 1 in the next unit. Any value
                    ' below 1024, including 0, stays unchanged with the unit "Bytes".
                    If (ReturnValue / 1024) >= 1 Then
                        iCounter += 1
                        ReturnValue = ReturnValue / 1024
                    Else
                        bRunLoop = False
                    End If
                End While

                Select Case iCounter
                    Case 0
                        DiskMaxSize_Einheit = "Bytes"
                    Case 1
                        DiskMaxSize_Einheit = "KiloBytes"
                    Case 2
                        DiskMaxSize_Einheit = "Megabytes"
                    Case 3
                        DiskMaxSize_Einheit = "Gigabytes"
                    Case 4
                        DiskMaxSize_Einheit = "Terabytes"
                    Case 5
                        DiskMaxSize_Einheit = "Petabytes"
                    Case 6
                        DiskMaxSize_Einheit = "Exabytes"
                    ' "Error" is set only when seven or more divisions were needed, which takes at
                    ' least 1024 to the power of 7 bytes.
                    Case Else
                        DiskMaxSize_Einheit = "Error"
                End Select




                bRunLoop = True
                Return ReturnValue
            End Get
            Set(ByVal value As Double)

            End Set
        End Property
        Public Property DiskFreeSpace_Einheit As String
        ''' <summary>
        ''' Uses the same scaling as DiskMaxSize_NiceValue, and DiskFreeSpace_Einheit is updated
        ''' only when this property is read.
        ''' </summary>
        Public Property DiskFreeSpace_NiceValue As Double

            Get
                Dim bRunLoop As Boolean = True
                Dim iCounter As Integer = 0
                Dim ReturnValue As Double = DiskFreeSpace
                While bRunLoop = True
                    If (ReturnValue / 1024) >= 1 Then
                        iCounter += 1
                        ReturnValue = ReturnValue / 1024
                    Else
                        bRunLoop = False
                    End If
                End While

                Select Case iCounter
                    Case 0
                        DiskFreeSpace_Einheit = "Bytes"
                    Case 1
                        DiskFreeSpace_Einheit = "KiloBytes"
                    Case 2
                        DiskFreeSpace_Einheit = "Megabytes"
                    Case 3
                        DiskFreeSpace_Einheit = "Gigabytes"
                    Case 4
                        DiskFreeSpace_Einheit = "Terabytes"
                    Case 5
                        DiskFreeSpace_Einheit = "Petabytes"
                    Case 6
                        DiskFreeSpace_Einheit = "Exabytes"
                    Case Else
                        DiskFreeSpace_Einheit = "Error"
                End Select




                bRunLoop = True
                Return ReturnValue
            End Get
            Set(ByVal value As Double)

            End Set
        End Property
    End Class
End Class
