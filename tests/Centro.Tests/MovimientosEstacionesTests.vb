' Part 075: movimientos_estaciones, the list of service stations (option 13) whose "Elegir" opens
' the movements page of the station's own web site.
<Collection("sitio")>
Public Class MovimientosEstacionesTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/consultas/movimientos/movimientos_estaciones.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function NuevaEstacion(nombre As String, dirIP As String) As Integer
        Dim num = CInt(S.Valor("Select ISNULL(MAX(NumEs), 1000) + 1 From TEstaciones"))
        S.Valor("Insert TEstaciones(NumEs, RazonSocial, DirIPConexion) Values(@p0, @p1, @p2)", num, nombre, dirIP)
        Return num
    End Function

    Private Function Sesion(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
    End Function

    <Fact>
    Public Sub AbrirListaLasEstacionesPorNombreSinLasBorradas()
        Dim clave = S.NuevoId()
        Dim zeta = NuevaEstacion("ZETA " & clave, "10.0.0.1"), alfa = NuevaEstacion("ALFA " & clave, "10.0.0.2")
        Dim borrada = NuevaEstacion("BORRADO.", "10.0.0.3")
        Dim b = Sesion(13)
        b.Abrir(Pagina)
        Assert.Equal("Estaciones Disponibles", b.Texto("Titulo"))
        Dim iAlfa = b.Html.IndexOf("<td align=""center"">" & alfa & "</td><td align=""center"">ALFA " & clave & "</td>")
        Dim iZeta = b.Html.IndexOf("<td align=""center"">" & zeta & "</td><td align=""center"">ZETA " & clave & "</td>")
        Assert.True(iAlfa > 0 AndAlso iZeta > iAlfa)
        Assert.DoesNotContain(">" & borrada & "<", b.Html)
        Assert.DoesNotContain("10.0.0.1", b.Html)
    End Sub

    <Fact>
    Public Sub ElegirAbreLaPaginaDeLaEstacion()
        Dim num = NuevaEstacion("ELEGIDA " & S.NuevoId(), "estacion" & S.NuevoId("x") & ".local:8080")
        Dim dirIP = CStr(S.Valor("Select DirIPConexion From TEstaciones Where NumEs = @p0", num))
        Dim b = Sesion(13)
        b.Abrir(Pagina)
        Dim boton = Regex.Match(b.Html, "<td align=""center"">" & num & "</td>.*?<input type=""submit"" name=""([^""]*)""", RegexOptions.Singleline).Groups(1).Value
        b.Publicar(Nothing, boton)
        Assert.Equal("http://" & dirIP & "/radecred/gasolinera/consultas/movimientos/movimiento.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinOpcion13VaAlMenuConMensaje()
        Dim b = Sesion()
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub
End Class
