Public Class MasterTests
    Implements IClassFixture(Of Sitio)

    Private ReadOnly Cliente As HttpClient = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}

    Public Sub New(ByVal sitio As Sitio)
    End Sub

    <Fact>
    Public Sub SinUsuarioVaAlLogin()
        Dim respuesta As HttpResponseMessage = Cliente.GetAsync("Default.aspx").Result
        Assert.Equal(HttpStatusCode.Found, respuesta.StatusCode)
        Assert.Equal("/login.aspx", respuesta.Headers.Location.OriginalString)
    End Sub

End Class
