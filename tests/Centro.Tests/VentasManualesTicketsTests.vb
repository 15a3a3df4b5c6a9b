Imports System.Net
' 003: finalizar_ventas_basadas_en_tickets2, served through 015's page: the station's own web site
' (verificar_estacion, actualizar_folio_CR, imprimir_ticket_CR) decides whether the sale stands, and
' the remote entry (ad, na) asks OpcionesRemoto 3.
<Collection("sitio")>
Public Class VentasManualesTicketsTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' The station's web site on this machine: answers each page with respuesta(page name), notes each
    ' page asked. Estacion(folio) answers verificar_estacion with verificar and every other page with folio.
    Friend Shared Function Estacion(respuesta As Func(Of String, String), pedidas As List(Of String)) As HttpListener
        Dim puerto As Integer
        Using t As New Sockets.TcpListener(IPAddress.Loopback, 0)
            t.Start()
            puerto = CType(t.LocalEndpoint, IPEndPoint).Port
        End Using
        Dim l As New HttpListener()
        l.Prefixes.Add("http://127.0.0.1:" & puerto & "/radecred/")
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
                    SyncLock pedidas
                        pedidas.Add(c.Request.Url.PathAndQuery)
                    End SyncLock
                    Dim r = Text.Encoding.ASCII.GetBytes(respuesta(c.Request.Url.Segments.Last()))
                    c.Response.OutputStream.Write(r, 0, r.Length)
                    c.Response.Close()
                End While
            End Sub)
        Return l
    End Function

    Private Shared Function Estacion(folio As String, pedidas As List(Of String), Optional verificar As String = "OK") As HttpListener
        Return Estacion(Function(p) If(p = "verificar_estacion.aspx", verificar, folio), pedidas)
    End Function

    Friend Shared Function Direccion(l As HttpListener) As String
        Return New Uri(l.Prefixes.First()).Authority
    End Function

    <Fact>
    Public Sub LaEstacionConfirmaElFolioEImprime()
        Dim pedidas As New List(Of String)
        Using l = Estacion("OK", pedidas)
            Dim nombre = "ESTACION OK " & S.NuevoId("")
            Dim emp = FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim folio = FinalizarVentasTicketsTests.NuevoTicket(S, "1100000000", Direccion(l))
            Dim b = FinalizarVentasTicketsTests.Entrar(S)
            b.Publicar(Nothing, "BtnUltimaVenta")
            Assert.Equal("Conn OK", b.Texto("LConn1"))
            b.Publicar(New Dictionary(Of String, String) From {{"chkImprimirTicket", "on"}, {"CBusqueda", nombre}}, "BtnBuscar")
            b.Publicar(New Dictionary(Of String, String) From {{"chkImprimirTicket", "on"}, {"CMonto", "150"}, {"CDescripcion", "Venta Ticket"},
                       {"CFecha", Date.Now.ToString("dd/MM/yyyy")}, {"CHora", "0930"}}, "BtnAceptar")
            Dim mov = S.Valor("Select NumMov From TMovs Where CodAut=@p0 and NumEmpresa=@p1", folio, emp)
            Assert.NotNull(mov)
            Assert.Contains("/radecred/gasolinera/operacion/ventascombustibles/actualizar_folio_CR.aspx?FolioCR=" & mov.ToString & "&NumMov=" & folio & "&Imprimir=1", pedidas)
            Assert.Contains("/radecred/gasolinera/operacion/ventascombustibles/imprimir_ticket_CR.aspx?FolioCR=" & mov.ToString & "&NumMov=" & folio & "&Imprimir=1", pedidas)
        End Using
    End Sub

    <Fact>
    Public Sub SiLaEstacionNoConfirmaLaVentaSeDeshace()
        Dim pedidas As New List(Of String)
        Using l = Estacion("Folio ocupado", pedidas)
            Dim nombre = "ESTACION NO " & S.NuevoId("")
            Dim emp = FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim folio = FinalizarVentasTicketsTests.NuevoTicket(S, "1000000000", Direccion(l))
            Dim b = FinalizarVentasTicketsTests.Entrar(S)
            b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaNumMov", folio}}, "Button1")
            FinalizarVentasTicketsTests.Aceptar(b, nombre)
            Assert.StartsWith("Error Venta Manual, Folio ocupado", b.Texto("LInfo"))
            Assert.Null(S.Valor("Select NumMov From TMovs Where CodAut=@p0", folio))
            Assert.Equal(1000D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa=@p0", emp)))
        End Using
    End Sub

    <Fact>
    Public Sub UnaVentaDeshechaNoSeImprime()
        Dim pedidas As New List(Of String)
        Using l = Estacion("Folio ocupado", pedidas)
            Dim nombre = "NO IMPRIME " & S.NuevoId("")
            FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim folio = FinalizarVentasTicketsTests.NuevoTicket(S, "1100000000", Direccion(l))
            Dim b = FinalizarVentasTicketsTests.Entrar(S)
            b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaNumMov", folio}}, "Button1")
            b.Publicar(New Dictionary(Of String, String) From {{"chkImprimirTicket", "on"}, {"CBusqueda", nombre}}, "BtnBuscar")
            b.Publicar(New Dictionary(Of String, String) From {{"chkImprimirTicket", "on"}, {"CMonto", "150"}, {"CDescripcion", "Venta Ticket"},
                       {"CFecha", Date.Now.ToString("dd/MM/yyyy")}, {"CHora", "0930"}}, "BtnAceptar")
            Assert.StartsWith("Error Venta Manual, Folio ocupado", b.Texto("LInfo"))
            Assert.Null(S.Valor("Select NumMov From TMovs Where CodAut=@p0", folio))
            Assert.Contains(pedidas, Function(p) p.Contains("/actualizar_folio_CR.aspx?"))
            Assert.DoesNotContain(pedidas, Function(p) p.Contains("/imprimir_ticket_CR.aspx?"))
        End Using
    End Sub

    <Fact>
    Public Sub SinConexionConLaEstacionNoSePuedeAceptar()
        Dim pedidas As New List(Of String)
        Using l = Estacion("OK", pedidas, verificar:="Fuera de linea")
            Dim folio = FinalizarVentasTicketsTests.NuevoTicket(S, "1000000000", Direccion(l))
            Dim b = FinalizarVentasTicketsTests.Entrar(S)
            b.Publicar(Nothing, "BtnUltimaVenta")
            Assert.Equal(folio, b.Texto("LFolio"))
            Assert.Equal("Conn Error", b.Texto("LConn1"))
            Dim nombre = "SIN CONEXION " & S.NuevoId("")
            FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", nombre}}, "BtnBuscar")
            Assert.Matches("<input[^>]*name=""BtnAceptar""[^>]*disabled", b.Html)
        End Using
    End Sub

    <Fact>
    Public Sub ElUsuarioRemotoSinLaOpcion3NoEntra()
        Dim u = S.NuevoUsuario(91)
        S.Valor("Update TUsuarios Set OpcionesRemoto = '1100000000' Where Identificador = @p0", u)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 13))
        b.Abrir(FinalizarVentasTicketsTests.Pagina & "?ad=" & u & "&na=1")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub
    ' tickets3: the sale is asked of the station by its folio (consultar_movimiento) and booked with VentaManual.
    Private Const Pagina3 As String = "jalvero/operacion/ventascombustibles/basadasentickets/finalizar_ventas_basadas_en_tickets3.aspx?NumEs="

    Private Shared Function Movimiento(Optional auto As Integer = 0, Optional folioCR2 As String = "00 OK") As Func(Of String, String)
        Return Function(p)
                   Select Case p
                       Case "consultar_movimiento.aspx"
                           Return "Monto=200:::Volumen=10:::Fecha=" & Date.Now.ToString("dd/MM/yyyy HH:mm") & ":::Producto=MAGNA:::Codigo=1:::Auto=" & auto & ":::CantC=0"
                       Case "actualizar_folio_CR2.aspx"
                           Return folioCR2
                       Case Else
                           Return "OK"
                   End Select
               End Function
    End Function

    ' A station answering at l, and a user of option 13 on tickets3 (or pagina) for it: gives back the station.
    Private Function Entrar3(l As HttpListener, b As Navegador, Optional pagina As String = Pagina3) As Integer
        Dim es = 300000 + CInt(S.NuevoId("").Substring(0, 10))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial, DirIPConexion) Values(@p0, 'est3', 'ZZ TICKET 3', @p1)", es, If(l Is Nothing, "127.0.0.1:9", Direccion(l)))
        Dim u = S.NuevoUsuario(91, 13)
        S.Valor("Update TUsuarios Set FechaCadMovs = '19790204' Where Identificador = @p0", u)
        b.Entrar(S.NuevoId("81"), u)
        b.Abrir(pagina & es)
        Return es
    End Function

    Private Shared Sub BuscarFolio(b As Navegador, nombre As String, folio As String)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", nombre}}, "BtnBuscar")
        b.Publicar(New Dictionary(Of String, String) From {{"CFolio", folio}}, "BtnBuscarFolio")
    End Sub

    <Fact>
    Public Sub VentaPorFolioDeLaEstacion()
        Dim pedidas As New List(Of String)
        Using l = Estacion(Movimiento(), pedidas)
            Dim nombre = "FOLIO3 " & S.NuevoId("")
            Dim emp = FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim b As New Navegador(S)
            Dim es = Entrar3(l, b)
            Assert.Equal("Conn OK", b.Texto("LConn"))
            Assert.Equal("USUARIO LOCAL ", b.Texto("LUsuarioRemoto"))
            BuscarFolio(b, nombre, "4711")
            Assert.Equal("MAGNA", b.Texto("LProducto"))
            b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "180"}}, "BtnAceptar")
            Dim mov = S.Valor("Select NumMov From TMovs Where CodAut='4711' and NumEs=@p0 and NumEmpresa=@p1 and Producto=1 and Monto=180 and TipoMov=3", es, emp)
            Assert.NotNull(mov)
            Assert.Equal("Venta Manual: " & nombre & ", Monto:180, Folio:" & mov.ToString, b.Texto("LInfo"))
            Assert.Equal(820D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa=@p0", emp)))
            Assert.Contains(pedidas, Function(p) p.StartsWith("/radecred/gasolinera/operacion/ventascombustibles/actualizar_folio_CR2.aspx?FolioCR=" & mov.ToString & "&NumMov=4711&Monto=180&") AndAlso p.EndsWith("&NumUsuario=-1"))
        End Using
    End Sub

    <Fact>
    Public Sub FolioYaFacturadoNoSeCaptura()
        Dim pedidas As New List(Of String)
        Using l = Estacion(Movimiento(auto:=1), pedidas)
            Dim nombre = "FACTURADO3 " & S.NuevoId("")
            FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim b As New Navegador(S)
            Entrar3(l, b)
            BuscarFolio(b, nombre, "4712")
            Assert.Contains("Movimiento ya Facturado", b.Html)
            Assert.DoesNotContain("name=""BtnAceptar""", b.Html)
        End Using
    End Sub

    <Fact>
    Public Sub SiLaEstacionNoAceptaElFolio3SeDeshace()
        Dim pedidas As New List(Of String)
        Using l = Estacion(Movimiento(folioCR2:="01 Folio invalido"), pedidas)
            Dim nombre = "RECHAZO3 " & S.NuevoId("")
            Dim emp = FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim b As New Navegador(S)
            Dim es = Entrar3(l, b)
            BuscarFolio(b, nombre, "4713")
            b.Publicar(Nothing, "BtnAceptar")
            Assert.StartsWith("Error Venta Manual, 01 Folio invalido", b.Texto("LInfo"))
            Assert.Null(S.Valor("Select NumMov From TMovs Where NumEs=@p0", es))
            Assert.Equal(1000D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa=@p0", emp)))
        End Using
    End Sub

    <Fact>
    Public Sub SinConexionSeReintentaConElSitioVellaro()
        Dim b As New Navegador(S)
        Dim es = Entrar3(Nothing, b)
        Assert.Equal("Conn Error", b.Texto("LConn"))
        Assert.Matches("<input[^>]*name=""BtnBuscar""[^>]*disabled", b.Html)
        b.Publicar(Nothing, "BtnReintentar")
        Assert.Matches("<input[^>]*name=""BtnReintentar""[^>]*value=""Buscar IP en Vellaro y Reintentar""", b.Html)
        Dim pedidas As New List(Of String)
        Dim vellaro As New HttpListener()
        vellaro.Prefixes.Add("http://127.0.0.1:18028/selvoto/")
        vellaro.Start()
        Threading.Tasks.Task.Run(
            Sub()
                Try
                    Dim c = vellaro.GetContext()
                    pedidas.Add(c.Request.Url.PathAndQuery)
                    Dim r = Text.Encoding.ASCII.GetBytes("Estacion no registrada")
                    c.Response.OutputStream.Write(r, 0, r.Length)
                    c.Response.Close()
                Catch
                End Try
            End Sub)
        Using vellaro
            b.Publicar(Nothing, "BtnReintentar")
        End Using
        Assert.Contains("No se pudo obtener una IP valida del sitio de Vellaro", b.Html)
        Assert.Equal({"/selvoto/dame_ip_estacion.aspx?NumEs=" & es}, pedidas)
    End Sub

    ' manuales3: tickets3 without the station's folio; the product is chosen from the fuel products and the amount typed.
    Private Const Pagina4 As String = "jalvero/operacion/ventascombustibles/basadasentickets/finalizar_ventas_manuales3.aspx?NumEs="

    <Fact>
    Public Sub VentaManualConSuProductoYMonto()
        Dim pedidas As New List(Of String)
        Using l = Estacion(Movimiento(), pedidas)
            Dim nombre = "MANUAL3 " & S.NuevoId("")
            Dim emp = FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim prod = CInt(S.Valor("Insert TProductos(Codigo, Descripcion, Precio, Tipo) Values('M3', @p0, 23.45, 1) Select @@IDENTITY", "COMB " & S.NuevoId("")))
            Dim b As New Navegador(S)
            Dim es = Entrar3(l, b, Pagina4)
            Assert.Equal("Conn OK", b.Texto("LConn"))
            b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", nombre}}, "BtnBuscar")
            Assert.DoesNotContain(">VARIOS<", b.Html)
            b.Publicar(New Dictionary(Of String, String) From {{"CProducto", prod.ToString}}, "CProducto", evento:=True)
            Assert.Equal("$23.45", b.Texto("LPrecio"))
            b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "250"}, {"CDescripcion", "VENTA MANUAL"}}, "BtnAceptar")
            Dim mov = S.Valor("Select NumMov From TMovs Where NumEs=@p0 and NumEmpresa=@p1 and Producto=@p2 and Monto=250 and TipoMov=3 and CodAut='0'", es, emp, prod)
            Assert.NotNull(mov)
            Assert.Equal("Venta Manual: " & nombre & ", Monto:250, Folio:" & mov.ToString, b.Texto("LInfo"))
            Assert.Equal(750D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa=@p0", emp)))
            Assert.Contains(pedidas, Function(p) p.StartsWith("/radecred/gasolinera/operacion/ventascombustibles/actualizar_folio_CR2.aspx?FolioCR=" & mov.ToString & "&Monto=250&"))
        End Using
    End Sub

    ' An empty amount is refused by its validator; a sale the station does not accept is undone.
    <Fact>
    Public Sub VentaManualSinMontoOSinLaEstacionNoQueda()
        Dim pedidas As New List(Of String)
        Using l = Estacion(Movimiento(folioCR2:="01 Venta invalida"), pedidas)
            Dim nombre = "RECHAZO M3 " & S.NuevoId("")
            Dim emp = FinalizarVentasTicketsTests.NuevaEmpresa(S, nombre)
            Dim b As New Navegador(S)
            Entrar3(l, b, Pagina4)
            b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", nombre}}, "BtnBuscar")
            b.Publicar(New Dictionary(Of String, String) From {{"CMonto", ""}, {"CDescripcion", "SIN MONTO"}}, "BtnAceptar")
            Assert.Equal("*", b.Texto("Requiredfieldvalidator1"))
            Assert.DoesNotContain(pedidas, Function(p) p.Contains("actualizar_folio_CR2"))
            b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "90"}}, "BtnAceptar")
            Assert.StartsWith("Error Venta Manual, 01 Venta invalida", b.Texto("LInfo"))
            Assert.Null(S.Valor("Select NumMov From TMovs Where NumEmpresa=@p0", emp))
            Assert.Equal(1000D, CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa=@p0", emp)))
        End Using
    End Sub
End Class
