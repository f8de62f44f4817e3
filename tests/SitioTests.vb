' The jobs of the site, through HTTP to the copy that tests/run serves with the rows of datos.sql and a video of order 7.
Public Class SitioTests
    ''' <summary>
    ''' Redirects are not followed, so a test sees the 302 Found and its Location header itself; the
    ''' cookie container carries the session cookie from Entrar to every later request of the same
    ''' test.
    ''' </summary>
    Private ReadOnly Navegador As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}

    ' Posts the page back with the given fields and the page's own view state.
    Private Function Enviar(pagina As String, campos As Dictionary(Of String, String)) As HttpResponseMessage
        ' A fresh GET comes first because the postback must carry the view state and event
        ' validation that this very page has just rendered.
        Dim html = Navegador.GetStringAsync(pagina).Result
        For Each nombre In {"__VIEWSTATE", "__EVENTVALIDATION"}
            ' The field is set by index, so it overwrites any value the caller put under the same
            ' name.
            campos(nombre) = Regex.Match(html, "id=""" & nombre & """ value=""([^""]*)""").Groups(1).Value
        Next
        Return Navegador.PostAsync(pagina, New FormUrlEncodedContent(campos)).Result
    End Function

    Private Function Entrar(clave As String) As HttpResponseMessage
        Return Enviar("Acceso.aspx", New Dictionary(Of String, String) From {{"txtUsuario", "ana"}, {"txtClave", clave}, {"btnEntrar", "Entrar"}})
    End Function

    Private Function Elegir(pagina As String, fila As Integer) As HttpResponseMessage
        ' These two fields copy what the grid's select link posts; the row index is zero-based, so
        ' on Principal.aspx row 1 is the second row, "7|Boda|Entregado".
        Return Enviar(pagina, New Dictionary(Of String, String) From {{"__EVENTTARGET", "grwVideo"}, {"__EVENTARGUMENT", "Select$" & fila}})
    End Function

    ' The cells of each row of the grid after its select link, joined by "|".
    Private Function Filas(html As String) As String()
        ' The lazy match stops at the first closing cell before the end of the row, so
        ' "<td>3</td><td>Bautizo</td><td>En proceso</td></tr>" becomes "3|Bautizo|En proceso";
        ' only rows whose first cell is the select link are caught.
        Return Regex.Matches(html, "Select</a></td><td>(.*?)</td>\s*</tr>").Select(Function(m) m.Groups(1).Value.Replace("</td><td>", "|")).ToArray()
    End Function

    ' The files that the site's process holds open on its database.
    Private Function Abiertos() As Integer
        ' This reads the descriptor links under /proc of every process named mono, so it works
        ' only on Linux; zero means that each connection was closed and each command disposed.
        Return Process.GetProcessesByName("mono").SelectMany(Function(p) IO.Directory.GetFiles("/proc/" & p.Id & "/fd")).Count(Function(fd) New IO.FileInfo(fd).LinkTarget.EndsWith("BRARORIA.db"))
    End Function

    <Fact>
    Public Sub EntrarLlevaAPrincipal()
        Dim respuesta = Entrar("secreta")
        Assert.Equal(HttpStatusCode.Found, respuesta.StatusCode)
        Assert.Equal("/Principal.aspx", respuesta.Headers.Location.OriginalString)
        Assert.Equal(0, Abiertos())
    End Sub

    <Fact>
    Public Sub ClaveErroneaAvisaEnPantallaYVaciaLosCampos()
        Dim respuesta = Entrar("mala")
        Dim html = respuesta.Content.ReadAsStringAsync().Result
        Assert.Equal(HttpStatusCode.OK, respuesta.StatusCode)
        Assert.Contains("alert('¡ Error en la clave de entrada !');", html)
        Assert.Contains("<input type=""text"" name=""txtUsuario"" id=""txtUsuario"" />", html)
        Assert.Contains("<input type=""password"" name=""txtClave"" id=""txtClave"" />", html)
    End Sub

    <Fact>
    Public Sub PrincipalMuestraLosPedidosDelClienteDelMasAntiguoAlMasNuevo()
        Entrar("secreta")
        Dim html = Navegador.GetStringAsync("Principal.aspx").Result
        Assert.Contains("<span id=""lblCliNom"">Ana Ruiz</span>", html)
        ' Order numbers 3, 7, 5 show that the rows are not sorted by number.
        Assert.Equal({"3|Bautizo|En proceso", "7|Boda|Entregado", "5|Fiesta|Pendiente"}, Filas(html))
    End Sub

    <Fact>
    Public Sub ElegirUnPedidoMuestraSusVideos()
        Entrar("secreta")
        Assert.Equal("/Video.aspx", Elegir("Principal.aspx", 1).Headers.Location.OriginalString)
        Dim html = Navegador.GetStringAsync("Video.aspx").Result
        Assert.Contains("<span id=""lblCliNom"">Ana Ruiz</span>", html)
        Assert.Contains("<span id=""lblPedNom"">Boda</span>", html)
        Assert.Equal({"banquete.mp4", "ceremonia.mp4"}, Filas(html))
    End Sub

    <Fact>
    Public Sub ElegirUnVideoAbreSuArchivo()
        Entrar("secreta")
        Elegir("Principal.aspx", 1)
        ' Row 1 of the video grid is ceremonia.mp4, so the response body is that file's own text.
        Dim video = Elegir("Video.aspx", 1)
        Assert.Equal("video/mp4", video.Content.Headers.ContentType.MediaType)
        Assert.Equal("ceremonia de PED00007", video.Content.ReadAsStringAsync().Result)
    End Sub
End Class
