''' <summary>
''' Drives the running site over HTTP once the Sitio fixture has started it, checking the sign-in
''' redirect, header text, role-filtered menu and sign-out. Redirects are not followed, so tests
''' assert on 302 responses and Location headers, while the client's cookies carry the session from
''' Ingresar's sign-in into later requests.
''' </summary>
Public Class MasterTests
    Implements IClassFixture(Of Sitio)

    ''' <summary>
    ''' xUnit builds a new instance per test, so each test gets its own cookie jar and starts signed
    ''' out.
    ''' </summary>
    Private ReadOnly Cliente As HttpClient = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}

    Public Sub New(ByVal sitio As Sitio)
    End Sub

    Private Function Leer(ByVal pagina As String) As String
        ' Blocks on the task; a 302 is not a success status, so reading a page that redirects
        ' throws.
        Return Cliente.GetStringAsync(pagina).Result
    End Function

    ' Posts a page back with its hidden fields (__VIEWSTATE, __EVENTVALIDATION) and the given ones.
    Private Function Enviar(ByVal pagina As String, ByVal ParamArray campos() As String) As HttpResponseMessage
        Dim datos As Dictionary(Of String, String) = New Dictionary(Of String, String)
        ' Fetches the page fresh so the posted view state and event validation belong to this
        ' session.
        For Each oculto As Match In Regex.Matches(Leer(pagina), "name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            datos(oculto.Groups(1).Value) = oculto.Groups(2).Value
        Next
        ' campos alternates name and value; an odd count fails at campos(i + 1).
        For i As Integer = 0 To campos.Length - 1 Step 2
            datos(campos(i)) = campos(i + 1)
        Next
        Return Cliente.PostAsync(pagina, New FormUrlEncodedContent(datos)).Result
    End Function

    Private Function Ingresar(ByVal usuario As String) As String
        ' Posting the button's name and value is what makes the page raise btnIngresar_Click.
        Enviar("login.aspx", "txtUsuario", usuario, "btnIngresar", "Ingresar")
        Return Leer("Default.aspx")
    End Function

    Private Function Menu(ByVal html As String) As String()
        Return Regex.Matches(html, "class=""(?:popout )?level[12]""[^>]*>([^<]+)</a>").Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    <Fact>
    Public Sub SinUsuarioVaAlLogin()
        Dim respuesta As HttpResponseMessage = Cliente.GetAsync("Default.aspx").Result
        Assert.Equal(HttpStatusCode.Found, respuesta.StatusCode)
        Assert.Equal("/login.aspx", respuesta.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub CabeceraMuestraUsuarioIPYRuta()
        Dim html As String = Ingresar("consulta")
        Assert.Contains(">Usuario : consulta<", html)
        Assert.Contains(">Direccion IP : 127.0.0.1<", html)
        Assert.Contains(">Inicio > Bienvenida<", html)
    End Sub

    <Fact>
    Public Sub MenuQuedaEnLosModulosDelRol()
        Assert.Equal({"Inicio", "ADMIN. DOCUMENTARIA", "Expedientes", "TRAMITE DOCUMENTARIO", "Tramites"}, Menu(Ingresar("consulta")))
    End Sub

    <Fact>
    Public Sub AdministradorConservaTodoElMenu()
        Assert.Equal({"Inicio", "ADMIN. DOCUMENTARIA", "Expedientes", "Archivo", "DOCUMENTACION", "Documentos",
                      "TRAMITE DOCUMENTARIO", "Tramites", "ADMINISTRACIÓN", "Usuarios", "DOCUM. ADMINISTRATIVA",
                      "Resoluciones", "CERTIFICADOS", "Certificados"}, Menu(Ingresar("admin")))
    End Sub

    <Fact>
    Public Sub CerrarSesionVuelveAlLogin()
        Ingresar("consulta")
        ' Setting __EVENTTARGET posts back as if the logout link were clicked; the second request
        ' shows the session no longer holds a user.
        Dim respuesta As HttpResponseMessage = Enviar("Default.aspx", "__EVENTTARGET", "ctl00$hplLogout")
        Assert.Equal("/login.aspx?FromMP=true", respuesta.Headers.Location.OriginalString)
        Assert.Equal("/login.aspx", Cliente.GetAsync("Default.aspx").Result.Headers.Location.OriginalString)
    End Sub

End Class
