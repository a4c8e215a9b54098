Imports System.Windows.Forms
Imports System.IO

'Namespace with no method/function
Namespace MyExtensions
    Namespace ASMPrinter
        'Module with extension method
        Module Extension
            <Runtime.CompilerServices.Extension()>
            Public Sub AppendToFile(str As String, destFileName As String)
                Try
                    ' Creates the file if absent; otherwise the line is added after the existing
                    ' content.
                    Using sw As StreamWriter = File.AppendText(destFileName)
                        sw.WriteLine(str)
                        sw.Close()
                    End Using
                Catch ex As Exception
                    ' Every failure is rethrown as IOException with the original exception kept as
                    ' InnerException.
                    Throw New IOException("AppendToFile", ex)
                End Try
            End Sub
        End Module
    End Namespace
End Namespace
