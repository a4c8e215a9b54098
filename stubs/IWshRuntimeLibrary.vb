' Stand-in for Windows Script Host's COM shortcut maker (IWshRuntimeLibrary), which Mono lacks (there is no COM).
' CreateShortcut returns a shortcut whose Save writes a small shortcut file of key=value lines at its path.
Namespace Global.IWshRuntimeLibrary

    Public Class WshShellClass
        Public Function CreateShortcut(ByVal PathLink As String) As IWshShortcut
            Return New IWshShortcut With {.FullName = PathLink}
        End Function
    End Class

    Public Class IWshShortcut
        Public FullName, TargetPath, Arguments, WorkingDirectory, Description, IconLocation As String
        Public WindowStyle As Integer

        Public Sub Save()
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(FullName))
            System.IO.File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "Arguments=" & Arguments,
                "WorkingDirectory=" & WorkingDirectory, "WindowStyle=" & WindowStyle,
                "Description=" & Description, "IconLocation=" & IconLocation})
        End Sub
    End Class
End Namespace
