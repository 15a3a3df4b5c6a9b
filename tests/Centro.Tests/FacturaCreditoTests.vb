' 032: the credit invoice of a company's sales of a period (facturacion/factura_credito/factura_credito.aspx,
' option 77), the credit invoice of chosen tickets (factura_credito_tickets.aspx) and the quick report of
' the movements still to invoice (reporte_rapido_factura.aspx).
<Collection("sitio")>
Public Class FacturaCreditoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "facturacion/factura_credito/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A series (next invoice 10) whose layout prints the company's name; electronic when asked. The layout
    ' belongs to another centre, so that it stays off the paged list of this centre's layouts.
    Private Function Serie(nombre As String, Optional electronica As Integer = 0) As Integer
        Dim formato = S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets) Values(2, @p0, 0, 2, NULL, 0) Select @@IDENTITY", nombre)
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 30, 2)", formato)
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura, SerieElectronica) Values(1, @p0, 10, @p1, @p2) Select @@IDENTITY", nombre, formato, electronica))
    End Function

    ' A credit company last invoiced yesterday, paying by cheque to account 1234, with department NORTE.
    Private Function Empresa(clave As String) As Integer
        Dim num = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Direccion, Colonia, Ciudad, Estado, Saldo, TipoPagoDefault, NumCtaPagoDefault, FechaUltFact) " &
                            "Values(@p0, @p1, 'ECR010101AAA', 2, 'CALLE 3', 'CENTRO', 'CIUDAD', 9, 1000, 2, '1234', DATEADD(day, -1, GETDATE())) Select @@IDENTITY", "EMPRESA " & clave, Right(clave, 8)))
        S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'NORTE')", num)
        Return num
    End Function

    ' A movement of the company minutos ago (3 sale, 1 charge, 0 credit), in its first department unless told.
    Private Function Mov(empresa As Integer, tipo As Integer, monto As Decimal, minutos As Integer, Optional volumen As Double = 0,
                         Optional depto As Object = Nothing, Optional folio As Object = Nothing, Optional codAut As String = "55") As Integer
        If depto Is Nothing Then depto = S.Valor("Select Min(NumDepto) From TDeptos Where NumEmpresa = @p0", empresa)
        Return CInt(S.Valor("Insert TMovs(NumEs, TipoMov, Fecha, FechaFact, Descripcion, Producto, Volumen, Precio, Monto, NumEmpresa, NumDepto, NumFactura, CodAut, FolioCR) " &
                            "Values(0, @p0, DATEADD(minute, -@p1, GETDATE()), DATEADD(minute, -@p1, GETDATE()), 'MOV', @p2, @p3, 20, @p4, @p5, @p6, 0, @p7, @p8) Select @@IDENTITY",
                            tipo, minutos, If(tipo = 3, 1, 0), volumen, monto, empresa, depto, If(codAut Is Nothing, DBNull.Value, CObj(codAut)), If(folio, DBNull.Value)))
    End Function

    ' Signs in on a new workstation whose series are the given ones.
    Private Function Entrar(serie1 As Integer, serie2 As Integer, ParamArray opciones() As Integer) As Navegador
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(opciones))
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = @p1 Where Identificador = @p2", serie1, serie2, adap)
        Return b
    End Function

    ' Opens the page; with no series chosen yet it goes through selecciona_serie and comes back.
    Private Shared Sub Abrir(b As Navegador, pagina As String)
        b.Abrir(pagina)
        If b.Redireccion IsNot Nothing AndAlso b.Redireccion.Contains("selecciona_serie.aspx") Then
            b.Abrir(b.Redireccion)
            If b.Redireccion IsNot Nothing Then b.Abrir(b.Redireccion)
        End If
    End Sub

    Private Function Credito(clave As String, empresa As Integer, Optional serie2 As Integer = 0) As Navegador
        Dim b = Entrar(Serie("C" & Right(clave, 6)), serie2, 91, 77)
        Abrir(b, Carpeta & "factura_credito.aspx?opcion=3&NumEmpresa=" & empresa)
        Return b
    End Function

    Private Function NumSerie(clave As String) As String
        Return Valor("Select NumSerie From TSeriesFact Where Descripcion = @p0", "C" & Right(clave, 6))
    End Function

    Private Function Valor(sql As String, ParamArray p() As Object) As String
        Return Convert.ToString(S.Valor(sql, p), Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Alerta(b As Navegador) As String
        Return Regex.Match(b.Html, "alert\(""([^""]*)""\);").Groups(1).Value
    End Function

    Private Shared Function Campos(ParamArray kv() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i = 0 To kv.Length - 1 Step 2
            d(kv(i)) = kv(i + 1)
        Next
        Return d
    End Function

    ' --- factura_credito ---

    <Fact>
    Public Sub CreditoPideLaSerieYMuestraLaEmpresa()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim b = Entrar(Serie("C" & Right(clave, 6)), 0, 91, 77)
        b.Abrir(Carpeta & "factura_credito.aspx?opcion=3&NumEmpresa=" & num)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("/centro/facturacion/factura_credito/factura_credito.aspx?opcion=3&NumEmpresa=" & num, b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("EMPRESA " & clave, b.Texto("LRazonSocial"))
        Assert.Equal("CALLE 3 CENTRO, CIUDAD DISTRITO FEDERAL", b.Texto("LDireccion"))
        Assert.Matches("id=""CFechaInicial"" type=""text"" value=""" & Now.AddDays(-1).ToString("dd/MM/yyyy") & """", b.Html)
        Assert.Matches("value=""16""[^>]*id=""CIVA""", b.Html)
        Assert.DoesNotContain("id=""BtnCambiarSerie""", b.Html)
        Assert.DoesNotContain("id=""controlFacturacionElectronica", b.Html)
    End Sub

    <Fact>
    Public Sub CreditoFacturaLasVentasDelPeriodo()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim una = Mov(num, 3, 200, 60, 10), otra = Mov(num, 3, 200, 50, 10), vieja = Mov(num, 3, 100, 3000, 5)
        Dim b = Credito(clave, num)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains("<td>20.00</td><td>MAGNA</td><td>20.0000</td><td>400.0000</td>", b.Html)
        Assert.Equal("$400.00", b.Texto("LTotal"))
        Assert.Equal("$55.17", b.Texto("LIVA"))
        Dim reporte = Net.WebUtility.HtmlDecode(Regex.Match(b.Html, "id=""LinkReporte"" href=""([^""]*)""").Groups(1).Value)
        Assert.StartsWith("reporte_rapido_factura.aspx?valores=0&FechaInicial=", reporte)
        b.Publicar(Campos("CTipoPago", "3"), "BtnRealizarFactura")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?CarpetaEnFE_PDF=" & Now.ToString("yyyyMM") & "&NombreArchivoFacturaElectronica=&opcion=3&idenvalidar=\w+&adaptador=\w+$", b.Redireccion)
        Dim ns = NumSerie(clave)
        Assert.Equal("400.00|0.00|16|3|2|1234", Valor("Select Str(Monto, 6, 2) + '|' + Str(MontoPagado, 4, 2) + '|' + Str(IVA, 2) + '|' + Str(TipoPago, 1) + '|' + Str(TipoFactura, 1) + '|' + NumCtaPago From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("20|MAGNA|400.00|55.17", Valor("Select Str(Volumen, 2, 0) + '|' + Descripcion + '|' + Str(Monto, 6, 2) + '|' + Str(TotalIVA, 5, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("10|10|0", Valor("Select NumFactura From TMovs Where NumMov = @p0", una) & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", otra) & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", vieja))
        Assert.Equal("11", Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", ns))
        Assert.Equal(Now.ToString("dd/MM/yyyy") & "|3", Valor("Select Convert(char(10), FechaUltFact, 103) + '|' + Str(TipoPagoDefault, 1) From TEmpresas Where NumEmpresa = @p0", num))
        Assert.Contains("EMPRESA " & clave, b.Abrir("temporales/FC" & Right(clave, 6) & ".txt"))
    End Sub

    <Fact>
    Public Sub CreditoSoloElDepartamentoElegido()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim sur = CInt(S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'SUR') Select @@IDENTITY", num))
        Dim norte = Mov(num, 3, 200, 60, 10), deSur = Mov(num, 3, 100, 50, 5, sur)
        Dim b = Credito(clave, num)
        b.Publicar(Campos("ChkDeptos", Nothing), "ChkDeptos", evento:=True)
        Assert.Contains("<option value=""" & sur & """>SUR</option>", b.Html)
        b.Publicar(Campos("Deptos", sur.ToString), "BtnAceptar")
        Assert.Contains("<td>5.00</td><td>MAGNA</td>", b.Html)
        Assert.Equal("$100.00", b.Texto("LTotal"))
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.Equal("0|10", Valor("Select NumFactura From TMovs Where NumMov = @p0", norte) & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", deSur))
    End Sub

    ' Two users preview at once, each his own company: each sees his company's sales every time.
    <Fact>
    Public Sub CreditoDosUsuariosALaVezVenCadaUnoSuEmpresa()
        Dim montos = {300D, 500D}
        Dim navegadores(1) As Navegador
        For k = 0 To 1
            Dim clave = S.NuevoId(), num = Empresa(clave)
            Mov(num, 3, montos(k), 60, 10)
            navegadores(k) = Credito(clave, num)
        Next
        Dim totales = {0, 1}.Select(Function(k) Task.Run(Function()
                                                              Dim b = navegadores(k), forma = b.Html, vistos As New List(Of String)
                                                              For ronda = 1 To 20
                                                                  b.Html = forma
                                                                  b.Publicar(Nothing, "BtnAceptar")
                                                                  vistos.Add(If(b.Redireccion, b.Texto("LTotal")))
                                                              Next
                                                              Return vistos
                                                          End Function)).ToArray()
        Assert.All(totales(0).Result, Sub(t) Assert.Equal("$300.00", t))
        Assert.All(totales(1).Result, Sub(t) Assert.Equal("$500.00", t))
    End Sub

    ' Previewed with an IVA of 8: the charges without IVA are 30 / 1.08.
    <Fact>
    Public Sub CreditoConCargosYAbonos()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, 10)
        Dim cargo = Mov(num, 1, 50, 40), abono = Mov(num, 0, 20, 30)
        Dim iva = S.Valor("Select IVA From TCentrosSelvoto Where NumCentro = 1"), b As Navegador
        S.Valor("Update TCentrosSelvoto Set IVA = 8 Where NumCentro = 1")
        Try
            b = Credito(clave, num)
            b.Publicar(Campos("ChkCargosAbonos", "on"), "ChkCargosAbonos", evento:=True)
            b.Publicar(Nothing, "BtnAceptar")
        Finally
            S.Valor("Update TCentrosSelvoto Set IVA = @p0 Where NumCentro = 1", iva)
        End Try
        Assert.Matches("<td>Cargos</td><td>\s*</td><td>30\.0000</td><td>\s*</td><td>27\.777778</td>", b.Html)
        Assert.Equal("$230.00", b.Texto("LTotal"))
        Assert.Contains("&amp;CargosAbonos=1&amp;", b.Html)
        b.Publicar(Nothing, "BtnRealizarFactura")
        Dim ns = NumSerie(clave)
        Assert.Equal("10|10", Valor("Select NumFactura From TMovs Where NumMov = @p0", cargo) & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", abono))
        Assert.Equal("230.00", Valor("Select Str(Monto, 6, 2) From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("30.00", Valor("Select Str(Monto, 5, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0 and Descripcion = 'Cargos'", ns).Trim())
    End Sub

    <Fact>
    Public Sub CreditoSinDesglosarIVA()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 116, 60, 5)
        Dim b = Credito(clave, num)
        b.Publicar(Nothing, "BtnAceptar")
        b.Publicar(Campos("chkDesglosarIVA", Nothing), "chkDesglosarIVA", evento:=True)
        Assert.Equal("$0.00", b.Texto("LIVA"))
        Assert.Equal("$116.00", b.Texto("LTotal"))
        b.Publicar(Nothing, "BtnRealizarFactura")
        Dim ns = NumSerie(clave)
        Assert.Equal("0|0.00", Valor("Select Str(IVA, 1) From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns) & "|" & Valor("Select Str(TotalIVA, 4, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", ns))
    End Sub

    <Fact>
    Public Sub CreditoEnEfectivoConComentarioComoConcepto()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 116, 60, 5)
        Dim b = Credito(clave, num)
        b.Publicar(Nothing, "BtnAceptar")
        b.Publicar(Campos("CTipoPago", "1"), "CTipoPago", evento:=True)
        Assert.DoesNotContain("id=""txtNumCtaPago""", b.Html)
        b.Publicar(Campos("ChkComentarios", "on", "CInfoAdicional", "SERVICIO DE DICIEMBRE"), "BtnRealizarFactura")
        Dim ns = NumSerie(clave)
        Assert.Equal("SERVICIO DE DICIEMBRE|1|", Valor("Select Concepto + '|' + Str(TipoPago, 1) + '|' + IsNull(InfoAdicional, '') + IsNull(NumCtaPago, '') From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("1|SERVICIO DE DICIEMBRE|116.00|16.00", Valor("Select Str(Count(*), 1) + '|' + Max(Descripcion) + '|' + Str(Sum(Monto), 6, 2) + '|' + Str(Sum(TotalIVA), 5, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("1|", Valor("Select Str(TipoPagoDefault, 1) + '|' + IsNull(NumCtaPagoDefault, '') From TEmpresas Where NumEmpresa = @p0", num))
    End Sub

    <Fact>
    Public Sub CreditoSinMovimientosAvisaYCancelarVuelveALaLista()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim b = Credito(clave, num)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Equal("No se Encontro Ningun Movimiento con estas Fechas", Alerta(b))
        Assert.DoesNotContain("id=""DatosFactura""", b.Html)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=3&idenvalidar=\w+$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub CreditoNegativoNoSeFactura()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 100, 60, 5)
        Mov(num, 0, 300, 30)
        Dim b = Credito(clave, num)
        b.Publicar(Campos("ChkCargosAbonos", "on"), "ChkCargosAbonos", evento:=True)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Equal("La Cantidad a Facturar debe ser mayor que CERO", Alerta(b))
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.StartsWith("No se puede Facturar la Cantidad:", Alerta(b))
        Assert.Equal("0", Valor("Select Count(*) From TFacturas Where NumEmpresa = @p0", num))
    End Sub

    <Fact>
    Public Sub CreditoCambiarSerieCancelarYSinLaOpcionNoEntra()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim b = Credito(clave, num, Serie("D" & Right(clave, 6)))
        Dim elegir = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosSeries\$ctl\d+\$ctl00)&#39;").Groups(1).Value
        b.Publicar(Nothing, elegir, evento:=True)
        b.Abrir(b.Redireccion)
        Assert.Contains("id=""BtnCambiarSerie""", b.Html)
        b.Publicar(Nothing, "LinkCambiarSerie", evento:=True)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Contains("DatosSeries", b.Html)
        b.Publicar(Nothing, elegir, evento:=True)
        b.Abrir(b.Redireccion)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=3&idenvalidar=\w+$", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Contains("<title>Empresas para Facturacion", b.Html)
        b = Entrar(Serie("E" & Right(clave, 6)), 0, 91, 75)
        Abrir(b, Carpeta & "factura_credito.aspx?opcion=3&NumEmpresa=" & num)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    ' An electronic series queues the invoice for the electronic-invoice service (played here) and
    ' returns to the list with the PDF's name.
    <Fact>
    Public Sub CreditoElectronicaEsperaAlServicio()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, 10)
        Dim serieE = "E" & Right(clave, 6)
        Dim b = Entrar(Serie("C" & Right(clave, 6), 1), 0, 91, 77)
        Abrir(b, Carpeta & "factura_credito.aspx?opcion=3&NumEmpresa=" & num)
        Assert.DoesNotContain("id=""CFechaEmision""", b.Html)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains("id=""chkAjustarVolumen""", b.Html)
        Assert.Contains("id=""controlFacturacionElectronica_Opcion""", b.Html)
        Dim ns = NumSerie(clave)
        Dim servicio = Task.Run(Sub()
                                    For i As Integer = 1 To 150
                                        Dim t = S.Valor("Select NumTransaccion From TTransaccionesFacturaElectronica Where NumFactura = 10 and NumSerie = @p0 and Estado = 0", ns)
                                        If t IsNot Nothing Then
                                            S.Valor("Insert TFacturasElectronicas(NumFacturaE, SerieE, NombreArchivo, noCertificado) Values(1, @p0, 'FAC' + @p0, '1')", serieE)
                                            S.Valor("Update TTransaccionesFacturaElectronica Set Estado = 8, NumFacturaE = 1, SerieE = @p0 Where NumTransaccion = @p1", serieE, t)
                                            Exit For
                                        End If
                                        Threading.Thread.Sleep(200)
                                    Next
                                End Sub)
        b.Publicar(Nothing, "BtnRealizarFactura")
        servicio.Wait()
        Assert.Contains("NombreArchivoFacturaElectronica=", b.Redireccion)
        Assert.Contains("FAC" & serieE & ".pdf", Net.WebUtility.UrlDecode(b.Redireccion))
        Assert.Equal("1|1", Valor("Select Str(SerieElectronica, 1) From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns) & "|" & Valor("Select Str(EnviarCorreo, 1) From TTransaccionesFacturaElectronica Where NumFactura = 10 and NumSerie = @p0", ns))
    End Sub

    ' --- factura_credito_tickets ---

    Private Function Tickets(clave As String, empresa As Integer) As Navegador
        Dim b = Entrar(Serie("C" & Right(clave, 6)), 0, 91, 77)
        Abrir(b, Carpeta & "factura_credito_tickets.aspx?opcion=6&NumEmpresa=" & empresa)
        Return b
    End Function

    <Fact>
    Public Sub TicketsFacturaLosMovimientosDados()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim una = Mov(num, 3, 200, 60, 10), otra = Mov(num, 3, 100, 50, 5), fuera = Mov(num, 3, 80, 40, 4)
        Dim b = Entrar(Serie("C" & Right(clave, 6)), 0, 91, 77)
        b.Abrir(Carpeta & "factura_credito_tickets.aspx?opcion=6&NumEmpresa=" & num)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx?Opcion=79", b.Redireccion)
        b.Abrir(b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("EMPRESA " & clave, b.Texto("LRazonSocial"))
        b.Publicar(Campos("CFolios", una & ", " & otra), "BtnFolios")
        Assert.Contains("<td>15</td><td>MAGNA</td><td>20.0000</td><td>300.0000</td>", b.Html)
        Assert.Equal("$300.00", b.Texto("LTotal"))
        Assert.Equal("2", b.Texto("LCuantosEmpresa"))
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.Equal("/centro/facturacion/listar_empresas_factura.aspx?CarpetaEnFE_PDF=" & Now.ToString("yyyyMM") & "&NombreArchivoFacturaElectronica=&opcion=6", b.Redireccion)
        Dim ns = NumSerie(clave)
        Assert.Equal("300.00|2|2|1234", Valor("Select Str(Monto, 6, 2) + '|' + Str(TipoFactura, 1) + '|' + Str(TipoPago, 1) + '|' + NumCtaPago From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("15|MAGNA|300.00|41.38", Valor("Select Str(Volumen, 2, 0) + '|' + Descripcion + '|' + Str(Monto, 6, 2) + '|' + Str(TotalIVA, 5, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("10|10|0", Valor("Select NumFactura From TMovs Where NumMov = @p0", una) & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", otra) & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", fuera))
        Assert.Equal("11", Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", ns))
    End Sub

    <Fact>
    Public Sub TicketsImportarFoliosDelCentro()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim folio = CInt(Left(clave, 10))
        Dim venta = Mov(num, 3, 200, 60, 10, folio:=folio)
        Dim b = Tickets(clave, num)
        b.Publicar(Campos("CFoliosCentro", ""), "BtnImportarFolios")
        Assert.Equal("Ingrese los Numeros de Folio separados por comas", Alerta(b))
        b.Publicar(Campos("CFoliosCentro", folio & ",999999999"), "BtnImportarFolios")
        Assert.Equal("Resumen de Ventas Encontradas\n\nVentas para Facturar: 1\nVentas Facturadas: 0\nVentas de Otras Empresas: 0\nVentas no Encontradas: 1", Alerta(b))
        Assert.Matches("value=""" & venta & """[^>]*id=""CFolios""", b.Html)
    End Sub

    <Fact>
    Public Sub TicketsYaFacturadosODeOtraEmpresaAvisan()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave), otraEmpresa = Empresa(S.NuevoId())
        Dim facturada = Mov(num, 3, 200, 60, 10), ajena = Mov(otraEmpresa, 3, 100, 50, 5)
        S.Valor("Update TMovs Set NumFactura = 3 Where NumMov = @p0", facturada)
        Dim b = Tickets(clave, num)
        b.Publicar(Campos("CFolios", facturada & "," & ajena & ",999999999"), "BtnFolios")
        Assert.StartsWith("Estos Movimientos Ya estan Facturados o No son Ventas de Contado", Alerta(b))
        Assert.Equal("1|1|1", b.Texto("LCuantosFacturados") & "|" & b.Texto("LCuantosOtraEmpresa") & "|" & b.Texto("LNoEncontrados"))
        Assert.DoesNotContain("id=""DatosFactura""", b.Html)
    End Sub

    <Fact>
    Public Sub TicketsDeLaListaSoloLosMarcados()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim una = Mov(num, 3, 200.4D, 60, 10), otra = Mov(num, 3, 100, 50, 5)
        Dim b = Tickets(clave, num)
        b.Publicar(Nothing, "LnkBusquedaTickets", evento:=True)
        Assert.Contains("id=""Tickets""", b.Html)
        Assert.DoesNotContain("id=""CFolios""", b.Html)
        ' What marcarTickets() does: the list goes in the address as Tickets=n,n.
        b.Html = b.Html.Replace("&amp;NumMov=""", "&amp;NumMov=&amp;Tickets=" & una & "," & otra & """")
        b.Publicar(Nothing, "BtnBuscarTickets")
        Assert.Equal("$300.40", b.Texto("LTotal"))
        b.Publicar(Campos("ChkRedondeo", "on"), "ChkRedondeo", evento:=True)
        Assert.Equal("$300.00", b.Texto("LTotal"))
        Dim casilla = Regex.Match(b.Html, "name=""([^""]*ChkFacturar)"" checked=""checked"" /></td><td>0</td><td>" & una & "<").Groups(1).Value
        Dim vista = b.Html
        b.Publicar(Campos(casilla, Nothing), "BtnEliminar")
        Assert.Contains("<td>5</td><td>MAGNA</td><td>20.0000</td><td>100.0000</td>", b.Html)
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.Equal("0|10", Valor("Select NumFactura From TMovs Where NumMov = @p0", una) & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", otra))
        b.Html = vista
        Dim otraCasilla = Regex.Match(vista, "name=""([^""]*ChkFacturar)"" checked=""checked"" /></td><td>0</td><td>" & otra & "<").Groups(1).Value
        b.Publicar(Campos(casilla, Nothing, otraCasilla, Nothing), "BtnEliminar")
        Assert.Equal("No se puede Facturar en Cero Pesos", Alerta(b))
        b.Publicar(Nothing, "BtnCancela")
        Assert.Equal("/centro/facturacion/listar_empresas_factura.aspx?opcion=6", b.Redireccion)
    End Sub

    ' --- reporte_rapido_factura ---

    <Fact>
    Public Sub ReporteRapidoDeLosMovimientosPorFacturar()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim venta = Mov(num, 3, 200, 60, 10, codAut:="4321")
        Dim cargo = Mov(num, 1, 50, 40, codAut:=Nothing)
        Mov(num, 0, 20, 30, codAut:=Nothing)
        S.Valor("Update TMovs Set NumFactura = 9 Where NumMov = @p0", Mov(num, 3, 70, 20, 3))
        Dim deptos = Valor("Select Min(NumDepto) From TDeptos Where NumEmpresa = @p0", num)
        Dim b = Entrar(Serie("C" & Right(clave, 6)), 0, 91)
        b.Abrir(Carpeta & "reporte_rapido_factura.aspx?valores=0&CargosAbonos=1&FechaInicial=" & Now.AddDays(-1).ToString("dd/MM/yyyy") & "%2000:00&FechaFinal=" &
                Now.AddDays(1).ToString("dd/MM/yyyy") & "%2000:00&ProductosSql=1,2,3&DeptosSql=" & deptos & "&EstacionesSql=0&NumEmpresa=" & num)
        Assert.Equal("EMPRESA " & clave, b.Texto("LRazonSocial"))
        Assert.Contains("<td>4321</td><td>", b.Html)
        Assert.DoesNotContain("<td>" & venta & "</td>", b.Html)
        Assert.Contains("<td>" & cargo & "</td><td>", b.Html)
        Assert.Equal("200|50|20|230", String.Join("|", {b.Texto("LTVentas"), b.Texto("LTCargos"), b.Texto("LTAbonos"), b.Texto("LTotal")}.Select(Function(t) CDbl(t).ToString())))
        Assert.DoesNotContain("<td>70.0000</td>", b.Html)
        b.Publicar(Campos("rbOrden", "1"), "rbOrden_0", evento:=True)
        Assert.Equal("230", CDbl(b.Texto("LTotal")).ToString())
        Assert.Equal("Movimientos por Facturar", b.Texto("Titulo"))
    End Sub
End Class
