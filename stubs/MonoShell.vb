' Stand-in for one member that fails under this Mono: Process.Start of a document or a URL finds
' xdg-open and then dies loading Windows' Kernel32, so nothing is opened. OpenWithDesktop starts
' xdg-open (Debian's xdg-utils) itself as a plain process instead, a path written the Windows way
' (or a file:/// link with file:/// cut off) as this machine's rooted path; elsewhere Process.Start.
Public Module MonoShell

    Public Sub OpenWithDesktop(ByVal target As String)
        If Type.GetType("Mono.Runtime") Is Nothing Then
            Process.Start(target)
            Return
        End If
        If Not Text.RegularExpressions.Regex.IsMatch(target, "^[A-Za-z][A-Za-z0-9+.-]+:") Then target = "/" & target.Replace("\", "/").TrimStart("/"c)
        Process.Start(New ProcessStartInfo("xdg-open", """" & target & """") With {.UseShellExecute = False})
    End Sub
End Module
