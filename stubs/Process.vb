' Stand-in for opening a URL in the browser, built in where the OS is not Windows: Mono's Process.Start
' of a URL with UseShellExecute fails on Linux, so a URL goes to xdg-open; anything else to the base.
Friend Class Process
    Inherits Diagnostics.Process

    Public Overloads Shared Function Start(startInfo As ProcessStartInfo) As Diagnostics.Process
        If startInfo.FileName.Contains("://") Then
            Return Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", startInfo.FileName) With {.UseShellExecute = False})
        End If
        Return Diagnostics.Process.Start(startInfo)
    End Function
End Class
