Imports System.Net

' Part 034: sales waiting for authorisation (autorizacion_venta_manual2), the stations a centre can
' reach (estaciones_disponibles, whose station sites are answered here by a listener on this machine),
' the product check stations ask (verificar_producto_desde_selvoto) and the empty asignar_folios_cr.
<Collection("sitio")>
Public Class VentasCombustiblesTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "jalvero/operacion/ventascombustibles/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Sesion(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
    End Function

    Private Function NuevaVenta(razon As String, numEs As Integer) As Integer
        Return CInt(S.Valor("Insert TVentasPorAutorizar(NumEs, RazonSocial, Conductor, Vehiculo, NumPosCarga, SecDespacho, Producto) Values(@p0, @p1, 'JUAN', 'ABC-1', 3, 1, 1) Select @@IDENTITY", numEs, razon))
    End Function

    Private Function NuevaEstacion(nombre As String, dirIP As String) As Integer
        Dim num = CInt(S.Valor("Select ISNULL(MAX(NumEs), 1000) + 1 From TEstaciones"))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial, DirIPConexion) Values(@p0, @p1, @p2, @p3)", num, "S" & num, nombre, dirIP)
        Return num
    End Function

    ' The row's command link (__doPostBack target) of the row whose first cell is num.
    Private Shared Function Fila(b As Navegador, num As Integer) As String
        Return Regex.Match(b.Html, "<tr>\s*<td>" & num & "</td>.*?__doPostBack\(&#39;([^&]*)&#39;", RegexOptions.Singleline).Groups(1).Value
    End Function

    <Fact>
    Public Sub AsignarFoliosMuestraLaPaginaVacia()
        Dim b As New Navegador(S)
        b.Abrir(Carpeta & "asignar_folios_cr.aspx")
        Assert.Contains("<title>asignar_folios_cr</title>", b.Html)
        Assert.Contains("id=""Form1""", b.Html)
    End Sub

    <Fact>
    Public Sub VentasPorAutorizarLlevaLaVentaALaAutorizacion()
        Dim precio = CDec(S.Valor("Select Precio From TProductos Where Producto = 1"))
        Dim num = NuevaVenta("AUTORIZAR UNO", 7)
        Dim b = Sesion(13)
        b.Abrir(Carpeta & "autorizacion_venta_manual2.aspx")
        Assert.Matches("<td>" & num & "</td><td>7</td><td>AUTORIZAR UNO</td><td>JUAN</td><td>ABC-1</td><td>3</td><td>CONDUCTOR</td>", b.Html)
        b.Publicar(Nothing, Fila(b, num), evento:=True)
        Assert.Equal("/centro/jalvero/operacion/ventascombustibles/autorizacion_venta_manual3.aspx?NumVentaPorAutorizar=" & num &
                     "&NumEs=7&RazonSocial=AUTORIZAR UNO&Conductor=JUAN&Vehiculo=ABC-1&NumPosCarga=3&SecDespachoD=CONDUCTOR&SecDespacho=1&Producto=1&Precio=" & precio.ToString("0.0000"),
                     WebUtility.UrlDecode(b.Redireccion))
        ' A name with "&" and "#" and an empty vehicle reach the next page as they are.
        Dim otra = NuevaVenta("PEREZ & HIJOS #2", 7)
        S.Valor("Update TVentasPorAutorizar Set Vehiculo = NULL Where NumVentaPorAutorizar = @p0", otra)
        b.Abrir(Carpeta & "autorizacion_venta_manual2.aspx")
        b.Publicar(Nothing, Fila(b, otra), evento:=True)
        Dim q = System.Web.HttpUtility.ParseQueryString(b.Redireccion.Substring(b.Redireccion.IndexOf("?"c)))
        Assert.Equal({"PEREZ & HIJOS #2", "JUAN", "", "1"}, {q("RazonSocial"), q("Conductor"), q("Vehiculo"), q("Producto")})
    End Sub

    <Fact>
    Public Sub NuevaVentaAbreLaAutorizacion()
        Dim b = Sesion(13)
        b.Abrir(Carpeta & "autorizacion_venta_manual2.aspx")
        b.Publicar(Nothing, "BtnNuevaVenta")
        Assert.Equal("/centro/jalvero/operacion/ventascombustibles/autorizacion_venta_manual3.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Contains("id=""BtnAutorizar""", b.Html)
        Assert.Contains("id=""PanelDatos""", b.Html)
    End Sub

    <Fact>
    Public Sub BuscarYPaginarConservanLaBusqueda()
        Dim clave = "PAGINA" & S.NuevoId()
        Dim nums = Enumerable.Range(1, 11).Select(Function(i) NuevaVenta(clave, 8)).ToArray()
        NuevaVenta("OTRA " & clave.Substring(0, 5), 8)
        Dim b = Sesion(13)
        b.Abrir(Carpeta & "autorizacion_venta_manual2.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", clave}}, "BtnBuscar")
        Assert.Equal(10, Regex.Matches(b.Html, "<td>" & clave & "</td>").Count)
        Dim pagina = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosVentasPorAutorizar[^&]*)&#39;,&#39;&#39;\)"">&gt;").Groups(1).Value
        b.Publicar(Nothing, pagina, evento:=True)
        Assert.Matches("<td>" & nums(10) & "</td><td>8</td><td>" & clave & "</td>", b.Html)
        Assert.DoesNotContain("<td>OTRA", b.Html)
    End Sub

    <Fact>
    Public Sub BuscarUnNumeroEncuentraLaEstacion()
        Dim num = NuevaVenta("POR ESTACION", 9134)
        Dim b = Sesion(13)
        b.Abrir(Carpeta & "autorizacion_venta_manual2.aspx")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", "9134"}}, "BtnBuscar")
        Assert.Equal(1, Regex.Matches(b.Html, "<td>POR ESTACION</td>").Count)
    End Sub

    <Fact>
    Public Sub SinPrivilegioNoSeAbrenLasListas()
        Dim b = Sesion()
        b.Abrir(Carpeta & "autorizacion_venta_manual2.aspx")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Carpeta & "estaciones_disponibles.aspx")
        Assert.Equal("/radecred/selvoto_operacion.aspx?mensaje=1", b.Redireccion)
    End Sub

    Private Shared Function PuertoLibre() As Integer
        Dim t As New Sockets.TcpListener(IPAddress.Loopback, 0)
        t.Start()
        PuertoLibre = CType(t.LocalEndpoint, IPEndPoint).Port
        t.Stop()
    End Function

    ' A station site on this machine: each request gets what responder gives for its path.
    Private Shared Function SitioEstacion(puerto As Integer, respuesta As Func(Of String, String)) As HttpListener
        Dim l As New HttpListener()
        l.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
        l.Start()
        Threading.Tasks.Task.Run(
            Sub()
                While l.IsListening
                    Dim c As HttpListenerContext
                    Try
                        c = l.GetContext()
                    Catch
                        Exit While
                    End Try
                    Dim r = Text.Encoding.ASCII.GetBytes(respuesta(c.Request.Url.PathAndQuery))
                    c.Response.OutputStream.Write(r, 0, r.Length)
                    c.Response.Close()
                End While
            End Sub)
        Return l
    End Function

    ' Opens estaciones_disponibles with every station's address sent to the listener on this machine
    ' (other tests' stations keep their address behind a path prefix, restored afterwards).
    Private Function EstacionesDisponibles(b As Navegador, puerto As Integer) As String
        Dim prefijo = "127.0.0.1:" & puerto & "/otra/"
        S.Valor("Update TEstaciones Set DirIPConexion = @p0 + ISNULL(DirIPConexion, '') Where ISNULL(DirIPConexion, '') Not Like '127.0.0.1:' + @p1 + '%'", prefijo, CStr(puerto))
        Try
            Return b.Abrir(Carpeta & "estaciones_disponibles.aspx")
        Finally
            S.Valor("Update TEstaciones Set DirIPConexion = SUBSTRING(DirIPConexion, @p1 + 1, 100) Where DirIPConexion Like @p0 + '%'", prefijo, prefijo.Length)
        End Try
    End Function

    <Fact>
    Public Sub EstacionesDisponiblesPruebaLaEstacionYLlevaASuSitio()
        Dim p = PuertoLibre()
        Dim num = NuevaEstacion("DISPONIBLE OK", "127.0.0.1:" & p)
        Using l = SitioEstacion(p, Function(ruta) If(ruta = "/radecred/verificar_estacion.aspx?NumEs=" & num, "OK", "nada"))
            Dim b = Sesion(13)
            EstacionesDisponibles(b, p)
            Assert.Matches("<td>" & num & "</td><td>DISPONIBLE OK</td><td>S" & num & "</td><td>127.0.0.1:" & p & "</td><td>.*?</td><td style=""color:Green;"">Ok</td>", b.Html)
            Dim centro = CStr(S.Valor("Select Top 1 NumCentro From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"))
            b.Publicar(Nothing, Fila(b, num), evento:=True)
            Assert.Equal("http://127.0.0.1:" & p & "/radecred/gasolinera/operacion/ventascombustibles/ventas_basadas_tickets_centro.aspx?NumCentro=" & centro, b.Redireccion)
        End Using
    End Sub

    <Fact>
    Public Sub EstacionesDisponiblesMarcan404EnAmarilloYLoDemasEnRojo()
        Dim p = PuertoLibre()
        Dim amarilla = NuevaEstacion("DISPONIBLE 404", "127.0.0.1:" & p)
        Dim roja = NuevaEstacion("DISPONIBLE ROJA", "127.0.0.1:" & p & "/roja")
        Using l = SitioEstacion(p, Function(ruta) If(ruta.StartsWith("/radecred/"), "Error 404", "Ok"))
            Dim b = Sesion(13)
            EstacionesDisponibles(b, p)
            Assert.Matches("<td>" & amarilla & "</td>.*?<td style=""color:Yellow;"">X</td>", b.Html)
            Assert.Matches("<td>" & roja & "</td>(?:(?!</tr>).)*<td style=""color:Red;"">X</td>", b.Html)
        End Using
    End Sub

    <Fact>
    Public Sub VerificarProductoCompruebaElCodigoRecortado()
        Dim num = NuevaEstacion("VERIFICA", "127.0.0.1:9")
        Dim codigo = "V" & S.NuevoId().Substring(4, 8)
        S.Valor("Insert TProductos(Codigo, Descripcion) Values(@p0, 'VERIFICADO')", codigo)
        Dim b As New Navegador(S)
        Assert.Equal("1", b.Abrir(Carpeta & "verificar_producto_desde_selvoto.aspx?NumEs=" & num & "&Codigo=%20" & codigo & "%20").Trim())
        Assert.Equal("0", b.Abrir(Carpeta & "verificar_producto_desde_selvoto.aspx?NumEs=" & num & "&Codigo=NO" & codigo).Trim())
    End Sub

    <Fact>
    Public Sub VerificarProductoDeEstacionDesconocida()
        Dim b As New Navegador(S)
        Assert.Equal("La Estacion 987034 no se encuentra dada de alta en este Centro Selvoto",
                     b.Abrir(Carpeta & "verificar_producto_desde_selvoto.aspx?NumEs=987034&Codigo=1").Trim())
    End Sub
End Class
