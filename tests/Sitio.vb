' Runs the start command, waits until the site answers, and stops it with its whole process tree.
Public Class Sitio
    Implements IDisposable

    Private ReadOnly Proceso As Process

    Public Sub New()
        Proceso = Process.Start("bash", Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../start.sh")))
        Using cliente As HttpClient = New HttpClient
            For intento As Integer = 1 To 180
                Try
                    cliente.GetAsync("http://127.0.0.1:8080/login.aspx").Result.EnsureSuccessStatusCode()
                    Return
                Catch ex As Exception
                    Thread.Sleep(1000)
                End Try
            Next
        End Using
        Dispose()
        Throw New TimeoutException("The site did not answer at http://127.0.0.1:8080/")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Proceso.Kill(True)
    End Sub

End Class
