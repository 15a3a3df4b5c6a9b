Imports System.Net

' 019: cancellation of movements (cancelar_movimientos, option 13) and the station's call that
' cancels a sale here (cancelar_movimientos_de_selvoto), under /centro/jalvero/operacion/cancelarnotas/.
<Collection("sitio")>
Public Class CancelacionMovimientosTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx"
    Private Const DeSelvoto As String = "jalvero/operacion/cancelarnotas/cancelar_movimientos_de_selvoto.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String, Optional saldo As Decimal = 500, Optional tipo As Integer = 1, Optional estado As Integer = 1) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Saldo, EstadoOper) Values(@p0, 'SIG', 'RFC', @p1, @p2, @p3) Select @@IDENTITY", nombre, tipo, saldo, estado))
    End Function

    ' The company a real sale is reassigned to: the sale goes to its first department.
    Private Function EmpresaConDepto(nombre As String, Optional saldo As Decimal = 500) As Integer
        Dim num = Empresa(nombre, saldo)
        S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'GENERAL')", num)
        Return num
    End Function

    ' A movement of the company; gives back its NumMov (the folio).
    Private Function Movimiento(empresa As Integer, tipo As Integer, monto As Decimal, Optional numEs As Integer = 0, Optional posCarga As Integer = 0,
                                Optional codAut As String = "0", Optional factura As Integer = 0, Optional minutos As Integer = 0) As Integer
        Return CInt(S.Valor("Insert TMovs(NumEs, NumPosCarga, TipoMov, Fecha, FechaFact, Descripcion, Producto, Volumen, Precio, Monto, NumEmpresa, CodAut, NumFactura) " &
                            "Values(@p0, @p1, @p2, DateAdd(minute, @p3, GetDate()), GetDate(), 'MOV', 1, 10, @p4 / 10, @p4, @p5, @p6, @p7) Select @@IDENTITY",
                            numEs, posCarga, tipo, minutos, monto, empresa, codAut, factura))
    End Function

    Private Function Saldo(empresa As Integer) As Decimal
        Return CDec(S.Valor("Select Saldo From TEmpresas Where NumEmpresa = @p0", empresa))
    End Function

    Private Function Abrir(Optional opcion As Integer = 13) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, opcion))
        b.Abrir(Pagina)
        Return b
    End Function

    Private Shared Function Campos(ParamArray pares() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i As Integer = 0 To pares.Length - 1 Step 2
            d(pares(i)) = pares(i + 1)
        Next
        Return d
    End Function

    Private Function Folio(num As Integer) As Navegador
        Dim b = Abrir()
        b.Publicar(Campos("CFolios", num.ToString()), "BtnFolios")
        Return b
    End Function

    ' Searches companies by text and picks the one of that name (its Elegir button); the search
    ' is chosen first unless the page already shows it (a real sale's reassignment).
    Private Shared Sub Elegir(b As Navegador, clave As String, nombre As String, Optional elegirBusqueda As Boolean = True)
        If elegirBusqueda Then b.Publicar(Campos("RadioTipoBusqueda", "2"), "RadioTipoBusqueda", evento:=True)
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Dim boton = Regex.Match(b.Html, ">" & nombre & "</td>.*?name=""(DatosEmpresa\$ctl\d+\$ctl00)""", RegexOptions.Singleline).Groups(1).Value
        b.Publicar(Nothing, boton)
    End Sub

    ' The row of the tickets grid for that movement ("" when it is not listed).
    Private Shared Function Fila(b As Navegador, mov As Integer) As String
        Return Regex.Match(b.Html, "<tr[^>]*>\s*<td align=""center"">\d+</td><td align=""center"">" & mov & "</td>.*?</tr>", RegexOptions.Singleline).Value
    End Function

    Private Function Cancelados(ParamArray movs() As Integer) As Integer
        Return CInt(S.Valor("Select Count(*) From TMovs Where Cancelado = 1 and NumFactura = -100 and NumMov in (" & String.Join(",", movs) & ")"))
    End Function

    <Fact>
    Public Sub BuscarFolioMuestraElMovimientoYElSaldoQueQueda()
        Dim num = Empresa("CARGADA " & S.NuevoId())
        Dim mov = Movimiento(num, 1, 100)
        Dim b = Folio(mov)
        Assert.Equal(mov.ToString(), b.Texto("LNumMov"))
        Assert.Equal("CARGO", b.Texto("LTipoMov"))
        Assert.Equal("Datos de la Empresa", b.Texto("LAfectado"))
        Assert.StartsWith("CARGADA ", b.Texto("LAfectadoNombre"))
        Assert.Equal("$500.00|$100.00|$600.00", b.Texto("LSaldoAnt1") & "|" & b.Texto("LMonto1") & "|" & b.Texto("LSaldo1"))
        Assert.Null(b.Texto("PanelAfectado2"))
    End Sub

    <Fact>
    Public Sub CancelarAbonoLoCargaYMarcaAmbosMovimientos()
        Dim num = Empresa("ABONADA " & S.NuevoId())
        Dim mov = Movimiento(num, 0, 80)
        Dim b = Folio(mov)
        b.Publicar(Nothing, "BtnCancelarNota")
        Assert.Equal("/centro/jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx", b.Redireccion)
        Assert.Equal(420D, Saldo(num))
        Dim nuevo = CInt(S.Valor("Select NumMov From TMovs Where NumEmpresa = @p0 and TipoMov = 1 and Descripcion = 'Canc. Abono Automatico'", num))
        Assert.Equal(2, Cancelados(mov, nuevo))
    End Sub

    ' A payment made on the company's page (046) is no fuel sale: its folio shows product 0 and is cancelled.
    <Fact>
    Public Sub AbonoDeLaPaginaDeEmpresaSeEncuentraYSeCancela()
        Dim num = Empresa("PAGO " & S.NuevoId())
        Dim p = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 13))
        p.Abrir("empresas/abono_cargo_empresa.aspx?NumEmpresa=" & num)
        p.Publicar(Campos("CMonto", "80", "CDescripcion", "PAGO"), "BtnAceptar")
        Dim mov = CInt(S.Valor("Select NumMov From TMovs Where NumEmpresa = @p0 and TipoMov = 0", num))
        Dim b = Folio(mov)
        Assert.Equal("VARIOS", b.Texto("LProducto"))
        b.Publicar(Nothing, "BtnCancelarNota")
        Assert.Equal(500D, Saldo(num))
        Assert.Equal(1, Cancelados(mov))
    End Sub

    ' Each kind of movement is undone by its opposite: the company's balance goes back by the amount.
    <Theory>
    <InlineData(1, 50, "0", 550)>
    <InlineData(3, 40, "0", 540)>
    <InlineData(3, 30, "77", 530)>
    <InlineData(11, 20, "0", 480)>
    <InlineData(12, 10, "0", 510)>
    Public Sub CancelarDevuelveElSaldo(tipo As Integer, monto As Decimal, codAut As String, esperado As Decimal)
        Dim num = Empresa("TIPO " & tipo & " " & S.NuevoId())
        Dim mov = Movimiento(num, tipo, monto, codAut:=codAut)
        Dim b = Folio(mov)
        b.Publicar(Nothing, "BtnCancelarNota")
        Assert.Equal("/centro/jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx", b.Redireccion)
        Assert.Equal(esperado, Saldo(num))
        Assert.Equal(If(tipo < 4, 1, 0), Cancelados(mov))
    End Sub

    <Fact>
    Public Sub MovimientoYaCanceladoOFacturadoNoSeMuestra()
        Dim num = Empresa("CANCELADA " & S.NuevoId())
        For Each par In {(Movimiento(num, 0, 10, factura:=-100), "ya fue cancelado anteriormente"), (Movimiento(num, 1, 10, factura:=7), "Esta Facturado y no puede ser Cancelado")}
            Dim b = Folio(par.Item1)
            Assert.Contains("alert(""Este Movimiento " & par.Item2 & """)", b.Html)
            Assert.Null(b.Texto("PanelNota"))
        Next
    End Sub

    <Fact>
    Public Sub VentaDeContadoDeDespachadorNoSeCancela()
        Dim b = Folio(Movimiento(Empresa("CONTADO " & S.NuevoId()), 2, 10, numEs:=5, posCarga:=2))
        Assert.Contains("alert(""Este movimiento no puede ser cancelado, ya que es una Venta de Contado hecha por un Despachador"")", b.Html)
        Assert.Null(b.Texto("PanelNota"))
        ' Without a pump position the cash sale is shown with its company's balance.
        Dim mov = Movimiento(Empresa("CONTADO SIN POS " & S.NuevoId()), 2, 10)
        b = Folio(mov)
        Assert.Null(b.Redireccion)
        Assert.Equal(mov.ToString(), b.Texto("LNumMov"))
        Assert.StartsWith("CONTADO SIN POS ", b.Texto("LAfectadoNombre"))
        Assert.Equal("$500.00|$510.00", b.Texto("LSaldoAnt1") & "|" & b.Texto("LSaldo1"))
    End Sub

    <Fact>
    Public Sub BuscarEmpresasListaLasDeCreditoYColoreaSuEstado()
        Dim clave = S.NuevoId()
        Empresa("A " & clave)
        Empresa("B " & clave, estado:=0)
        Empresa("C " & clave, tipo:=2, estado:=2)
        Empresa("D " & clave, tipo:=0)
        Dim b = Abrir()
        b.Publicar(Campos("RadioTipoBusqueda", "2"), "RadioTipoBusqueda", evento:=True)
        Assert.Null(b.Texto("PanelBusquedaFolio"))
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Assert.Matches("<tr style=""white-space:nowrap;"">\s*<td[^>]*>SIG</td><td align=""center"">A " & clave & "</td>", b.Html)
        Assert.Matches("<tr style=""background-color:Red;color:White;white-space:nowrap;"">\s*<td[^>]*>SIG</td><td align=""center"">B " & clave & "</td>", b.Html)
        Assert.Matches("<tr style=""background-color:White;color:Red;white-space:nowrap;"">\s*<td[^>]*>SIG</td><td align=""center"">C " & clave & "</td>", b.Html)
        Assert.DoesNotContain("D " & clave, b.Html)
    End Sub

    <Fact>
    Public Sub ElegirEmpresaAbreLaBusquedaPorFechas()
        Dim clave = S.NuevoId()
        Dim nombre = "ELEGIDA " & clave
        Dim num = Empresa(nombre)
        Dim b = Abrir()
        Elegir(b, clave, nombre)
        Assert.Equal(nombre, b.Texto("CRazonSocial"))
        Assert.Contains("id=""BtnTodas""", b.Html)
        Assert.Null(b.Texto("PanelTipoBusqueda"))
    End Sub

    ' The tickets of the company in the period; the Cancelar link only where it may be cancelled.
    <Fact>
    Public Sub BuscarPorFechasListaLosTicketsDeLaEmpresa()
        Dim clave = S.NuevoId()
        Dim nombre = "TICKETS " & clave
        Dim num = Empresa(nombre)
        Dim libre = Movimiento(num, 1, 10), facturado = Movimiento(num, 1, 20, factura:=9), real = Movimiento(num, 3, 30, numEs:=4, posCarga:=1)
        Dim viejo = Movimiento(num, 1, 40, minutos:=-3 * 24 * 60)
        Dim b = Abrir()
        Elegir(b, clave, nombre)
        Dim hoy = Now.ToString("dd/MM/yyyy")
        b.Publicar(Campos("CFechaInicial", hoy, "CHoraInicial", "0000", "CFechaFinal", hoy, "CHoraFinal", "2359"), "BtnTodas")
        Assert.Contains(">Cancelar</a>", Fila(b, libre))
        Assert.StartsWith("<tr style=""white-space:nowrap;"">", Fila(b, real))
        Assert.DoesNotContain("Cancelar", Fila(b, real))
        Assert.Contains("<td align=""center"">9</td>", Fila(b, facturado))
        Assert.DoesNotContain("Cancelar", Fila(b, facturado))
        Assert.Equal("", Fila(b, viejo))
    End Sub

    <Fact>
    Public Sub UltimaMediaHoraDejaFueraLoAnterior()
        Dim clave = S.NuevoId()
        Dim nombre = "MEDIA " & clave
        Dim num = Empresa(nombre)
        Dim reciente = Movimiento(num, 1, 10, minutos:=-10), anterior = Movimiento(num, 1, 10, minutos:=-45)
        Dim b = Abrir()
        Elegir(b, clave, nombre)
        b.Publicar(Nothing, "BtnMediaHora")
        Assert.NotEqual("", Fila(b, reciente))
        Assert.Equal("", Fila(b, anterior))
    End Sub

    <Fact>
    Public Sub CancelarUnTicketDeLaListaLoMuestra()
        Dim clave = S.NuevoId()
        Dim nombre = "LISTA " & clave
        Dim num = Empresa(nombre)
        Dim mov = Movimiento(num, 0, 25, minutos:=-2)
        Dim b = Abrir()
        Elegir(b, clave, nombre)
        b.Publicar(Nothing, "BtnMediaHora")
        Dim liga = Regex.Match(Fila(b, mov), "__doPostBack\(&#39;(DatosTickets\$ctl\d+\$ctl00)&#39;").Groups(1).Value
        b.Publicar(Nothing, liga, evento:=True)
        Assert.Equal(mov.ToString(), b.Texto("LNumMov"))
        Assert.Equal("$500.00|$475.00", b.Texto("LSaldoAnt1") & "|" & b.Texto("LSaldo1"))
        Assert.Null(b.Texto("PanelBusquedaRapida"))
    End Sub

    ' A real sale (from a dispenser) is cancelled only by reassigning it to another company.
    <Fact>
    Public Sub VentaRealSeReasignaAOtraEmpresa()
        Dim clave = S.NuevoId()
        Dim nombreDestino = "DESTINO " & clave
        Dim origen = Empresa("ORIGEN " & clave), destino = EmpresaConDepto(nombreDestino, saldo:=300)
        Dim mov = Movimiento(origen, 3, 60, numEs:=8, posCarga:=2, codAut:="5551")
        Dim b = Folio(mov)
        Assert.Contains("alert(""Este movimiento SOLO puede ser cancelado si es Reasignado a otra empresa, Seleccione la empresa a la que se reasignara de la lista siguiente"")", b.Html)
        Elegir(b, clave, nombreDestino, False)
        Assert.Equal("Venta Real", b.Texto("LTipoMov"))
        Assert.Equal("$500.00|$560.00|$300.00|$240.00", b.Texto("LSaldoAnt1") & "|" & b.Texto("LSaldo1") & "|" & b.Texto("LSaldoAnt2") & "|" & b.Texto("LSaldo2"))
        Assert.Equal(nombreDestino, b.Texto("LAfectadoNombre2"))
        b.Publicar(Nothing, "BtnCancelarNota")
        Assert.Equal("/centro/jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx", b.Redireccion)
        Assert.Equal(560D, Saldo(origen))
        Assert.Equal(240D, Saldo(destino))
        Assert.Equal(1, Cancelados(mov))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TMovs Where NumEmpresa = @p0 and TipoMov = 3 and Monto = 60 and CodAut = '5551' and Cancelado = 0 and NumDepto = (Select NumDepto From TDeptos Where NumEmpresa = @p0)", destino)))
    End Sub

    ' A station's site on this machine: answers the centre's calls and keeps what it was asked.
    Private Shared Function SitioEstacion(puerto As Integer, verificar As String, cancelar As String, pedidos As List(Of String),
                                          Optional consultar As String = "1") As HttpListener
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
                    SyncLock pedidos
                        pedidos.Add(c.Request.Url.PathAndQuery)
                    End SyncLock
                    Dim ruta = c.Request.Url.AbsolutePath
                    Dim r = Text.Encoding.ASCII.GetBytes(If(ruta.EndsWith("verificar_estacion.aspx"), verificar,
                                                           If(ruta.EndsWith("consultar_mov.aspx"), consultar, cancelar)))
                    c.Response.OutputStream.Write(r, 0, r.Length)
                    c.Response.Close()
                End While
            End Sub)
        Return l
    End Function

    Private Shared Function PuertoLibre() As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim puerto = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return puerto
    End Function

    Private Function Estacion(puerto As Integer) As Integer
        Dim num = CInt(S.Valor("Select ISNULL(MAX(NumEs), 3000) + 1 From TEstaciones"))
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial, DirIPConexion, Opciones) Values(@p0, @p1, 'ESTACION', @p2, '1000000000')", num, "E" & num, "127.0.0.1:" & puerto)
        Return num
    End Function

    <Fact>
    Public Sub VentaRealDeEstacionEnLineaSeCancelaTambienEnLaEstacion()
        Dim clave = S.NuevoId()
        Dim puerto = PuertoLibre()
        Dim es = Estacion(puerto)
        Dim nombreDestino = "NUEVA " & clave
        Dim origen = Empresa("EN LINEA " & clave), destino = EmpresaConDepto(nombreDestino)
        Dim mov = Movimiento(origen, 3, 15, numEs:=es, posCarga:=1, codAut:="9001")
        Dim pedidos As New List(Of String)
        Using l = SitioEstacion(puerto, "OK", "OK", pedidos)
            Dim b = Folio(mov)
            Elegir(b, clave, nombreDestino, False)
            Assert.Equal("Conn OK", b.Texto("LConn1"))
            b.Publicar(Nothing, "BtnCancelarNota")
            Assert.Equal("/centro/jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx", b.Redireccion)
        End Using
        Dim nuevo = CInt(S.Valor("Select NumMov From TMovs Where NumEmpresa = @p0 and CodAut = '9001'", destino))
        Assert.Contains("/radecred/verificar_estacion.aspx?NumEs=" & es, pedidos)
        Assert.Contains("/radecred/gasolinera/operacion/ventascombustibles/consultar_mov.aspx?FolioCR=" & mov & "&NumCentro=1", pedidos)
        Assert.Contains("/radecred/gasolinera/operacion/cancelarnotas/cancelar_movimientos_de_centro_selvoto.aspx?NumCentro=1&FolioCR=" & mov * 41 &
                        "&NuevoFolioCR=" & nuevo * 41 & "&NumEs=" & es & "&NumMov=9001", pedidos)
        Assert.Equal(1, Cancelados(mov))
    End Sub

    <Fact>
    Public Sub SiLaEstacionNoAceptaNadaSeCancela()
        Dim clave = S.NuevoId()
        Dim puerto = PuertoLibre()
        Dim es = Estacion(puerto)
        Dim nombreDestino = "OTRA " & clave
        Dim origen = Empresa("RECHAZO " & clave), destino = EmpresaConDepto(nombreDestino)
        Dim mov = Movimiento(origen, 3, 15, numEs:=es, posCarga:=1, codAut:="9002")
        Using l = SitioEstacion(puerto, "OK", "NO EXISTE", New List(Of String))
            Dim b = Folio(mov)
            Elegir(b, clave, nombreDestino, False)
            b.Publicar(Nothing, "BtnCancelarNota")
            Assert.Equal("NO EXISTE", b.Texto("LMensaje"))
        End Using
        Assert.Equal(0, Cancelados(mov))
        Assert.Equal(500D, Saldo(origen))
        Assert.Equal(500D, Saldo(destino))
    End Sub

    ' A movement the station doesn't know (neither a number nor 404) is cancelled here only.
    <Fact>
    Public Sub MovimientoQueLaEstacionNoConoceSeCancelaSoloAqui()
        Dim clave = S.NuevoId()
        Dim puerto = PuertoLibre()
        Dim es = Estacion(puerto)
        Dim nombreDestino = "SOLO AQUI " & clave
        Dim origen = Empresa("DESCONOCIDA " & clave), destino = EmpresaConDepto(nombreDestino)
        Dim mov = Movimiento(origen, 3, 15, numEs:=es, posCarga:=1, codAut:="9004")
        Dim pedidos As New List(Of String)
        Using l = SitioEstacion(puerto, "OK", "NO", pedidos, consultar:="DESCONOCIDO")
            Dim b = Folio(mov)
            Elegir(b, clave, nombreDestino, False)
            Assert.Equal("", b.Texto("LConn1"))
            b.Publicar(Nothing, "BtnCancelarNota")
            Assert.Equal("/centro/jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx", b.Redireccion)
        End Using
        Assert.Equal(1, Cancelados(mov))
        Assert.DoesNotContain(pedidos, Function(p) p.Contains("cancelar_movimientos_de_centro_selvoto"))
    End Sub

    <Fact>
    Public Sub EstacionSinConexionNoDejaCancelar()
        Dim clave = S.NuevoId()
        Dim puerto = PuertoLibre()
        Dim es = Estacion(puerto)
        Dim num = Empresa("SIN CONN " & clave)
        Using l = SitioEstacion(puerto, "FALLA", "OK", New List(Of String))
            Dim b = Folio(Movimiento(num, 3, 15, numEs:=es, codAut:="9003"))
            Assert.Equal("Conn Error", b.Texto("LConn1"))
            Assert.Matches("<input[^>]*name=""BtnCancelarNota""[^>]*disabled", b.Html)
        End Using
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoSeEntra()
        Dim b = Abrir(opcion:=14)
        Assert.Equal("/centro/selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SalirVuelveAlMenu()
        Dim b = Folio(Movimiento(Empresa("SALIR " & S.NuevoId()), 0, 10))
        b.Publicar(Nothing, "BtnSalir")
        Assert.Equal("/centro/selvoto.aspx", b.Redireccion)
    End Sub

    ' The station's call: NumCentro, the folio times 41, the station's own movement and its number.
    Private Function Estacion_(numCentro As Integer, folio As Integer, numMovSelvoto As Integer, numEs As Integer) As String
        Return New Navegador(S).Abrir(DeSelvoto & "?NumCentro=" & numCentro & "&FolioCR=" & folio * 41 & "&NumMovSelvoto=" & numMovSelvoto & "&NumEs=" & numEs)
    End Function

    <Fact>
    Public Sub LaEstacionCancelaUnaVentaReal()
        Dim num = Empresa("DE ESTACION " & S.NuevoId())
        Dim mov = Movimiento(num, 3, 45, numEs:=21, posCarga:=3, codAut:="300")
        Assert.Equal("OK", Estacion_(1, mov, 300, 21))
        Assert.Equal(545D, Saldo(num))
        Dim abono = CInt(S.Valor("Select NumMov From TMovs Where NumEmpresa = @p0 and TipoMov = 0 and Descripcion = 'Canc. Venta Real Automatico'", num))
        Assert.Equal(2, Cancelados(mov, abono))
    End Sub

    <Fact>
    Public Sub LaEstacionBorraUnaVentaPendiente()
        Dim codAut = S.NuevoId("00").Substring(4)
        S.Valor("Insert TVentasPendientes(NumEs, NumPosCarga, Producto, Volumen, Precio, Monto, SecDespacho, RazonSocial, NumEmpresa, NumConductor, NumVehiculo, CodAut) Values(22, 1, 1, 5, 10, 50, 0, 'PENDIENTE', 1, 0, 0, @p0)", codAut)
        Assert.Equal("OK", Estacion_(1, 0, CInt(codAut), 22))
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TVentasPendientes Where CodAut = @p0", codAut)))
    End Sub

    <Fact>
    Public Sub LaEstacionRecibeLosMotivosDeRechazo()
        Dim num = Empresa("RECHAZOS " & S.NuevoId())
        Dim cancelada = Movimiento(num, 3, 10, numEs:=23, posCarga:=1), facturada = Movimiento(num, 3, 10, numEs:=23, posCarga:=1, factura:=4)
        S.Valor("Update TMovs Set Cancelado = 1 Where NumMov = @p0", cancelada)
        Assert.Equal("Esta Venta no Pertenece a este Centro Selvoto", Estacion_(2, facturada, 0, 23))
        Assert.Equal("NO ENCONTRADA", Estacion_(1, facturada, 0, 24))
        Assert.Equal("Este Movimiento ya fue cancelado anteriormente", Estacion_(1, cancelada, 0, 23))
        Assert.Equal("Este Movimiento Esta Facturado y no puede ser Cancelado", Estacion_(1, facturada, 0, 23))
        Assert.Equal(500D, Saldo(num))
    End Sub
End Class
