' Stand-in for winspool.drv, the Windows print spooler (not available here): SetDefaultPrinter makes
' a printer the default one of this user, here the CUPS default of this user (lpoptions -d), which
' Mono's printing takes as the default printer. As on Windows it fails (False) for a printer that is
' not installed, and the default stays as it was.
Imports System.Diagnostics

Public Module Winspool

    Public Function SetDefaultPrinter(pszPrinter As String) As Boolean
        Dim inicio As New ProcessStartInfo("lpoptions", "-d """ & pszPrinter & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p = Process.Start(inicio)
            p.StandardOutput.ReadToEnd()
            p.StandardError.ReadToEnd()
            p.WaitForExit()
            Return p.ExitCode = 0
        End Using
    End Function

End Module
