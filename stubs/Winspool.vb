' Stand-in for the Windows spooler call SetDefaultPrinter (winspool.drv). The printers here are
' CUPS queues, so it sets the CUPS default destination with "lpoptions -d".
Module Winspool

    ''' <summary>Makes the named printer the default; False when CUPS refuses it.</summary>
    Public Function SetDefaultPrinter(ByVal pszPrinter As String) As Boolean
        Using lpoptions As Process = Process.Start(New ProcessStartInfo("lpoptions", "-d """ & pszPrinter & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            lpoptions.StandardOutput.ReadToEnd()
            lpoptions.WaitForExit()
            Return lpoptions.ExitCode = 0
        End Using
    End Function

End Module
