' Stand-in for the one member of System.Diagnostics.Process that the web link calls, compiled into
' the program only where the OS is not Windows: there Mono's Process.Start tries an address as a
' program and fails. Start hands the address to xdg-open (Debian's xdg-utils), which opens it with
' the desktop's browser, or with the command named in BROWSER.
Friend Class ShellProcess
    Public Shared Function Start(fileName As String) As System.Diagnostics.Process
        Return System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False})
    End Function
End Class
