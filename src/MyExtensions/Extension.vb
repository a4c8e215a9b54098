Imports System.Windows.Forms
Imports System.IO

'Namespace with no method/function
Namespace MyExtensions
    Namespace ASMPrinter
        'Module with extension method
        Module Extension
            ''' <summary>
            ''' Called on a string as text.AppendToFile(path), and each call opens and closes the
            ''' file once.
            ''' </summary>
            <Runtime.CompilerServices.Extension()>
            Public Sub AppendToFile(str As String, destFileName As String)
                Try
                    ' File.AppendText creates the file if it does not exist, otherwise writing
                    ' continues at its end.
                    Using sw As StreamWriter = File.AppendText(destFileName)
                        sw.WriteLine(str)
                        sw.Close()
                    End Using
                Catch ex As Exception
                    ' Any failure, such as a missing directory, surfaces as an IOException with
                    ' the original exception as InnerException.
                    Throw New IOException("AppendToFile", ex)
                End Try
            End Sub
        End Module
    End Namespace
End Namespace
