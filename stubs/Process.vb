' Stand-in for Process.Start, compiled into Zero only when not building on Windows: Mono's shell execute hands
' neither a web address nor a program to the desktop, so the name goes, with its backslashes as slashes, to xdg-open.
Public Class Process

    Public Shared Function Start(fileName As String) As Diagnostics.Process
        Return Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", """" + fileName.Replace("\", "/") + """") With {.UseShellExecute = False})
    End Function

End Class
