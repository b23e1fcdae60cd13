' Reports the drives of this machine for the customer named as the first argument.
Module Program
    Sub Main(ByVal args As String())
        Try
            Using report As New IxraDex.DiskSize(args(0))
                report.LogDisksize()
            End Using
            Console.WriteLine("The disk-space report was sent.")
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Environment.ExitCode = 1
        End Try
    End Sub
End Module
