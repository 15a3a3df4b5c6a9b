' 059: invoice maintenance under facturacion/mantenimiento_facturas/: the companies and number
' search (listar_empresas_mantenimiento_facturas), the invoices of a series (listar_solo_facturas),
' view (factura), pay (pago_facturas), cancel a payment (cancelar_pago_facturas) and the two reports.
<Collection("sitio")>
Public Class MantenimientoFacturasTests
    Private ReadOnly S As Sitio
    Private Const Ruta As String = "facturacion/mantenimiento_facturas/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function NuevaEmpresa(siglas As String) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Direccion, Colonia, Ciudad, Estado) " &
                            "Values('EMPRESA ' + @p0, @p0, 'RFC010101AAA', 1, 'CALLE 1 ', 'CENTRO', 'CIUDAD', 9) Select @@IDENTITY", siglas))
    End Function

    ' A new series of centre 1 whose next invoice is 11.
    Private Function NuevaSerie() As Integer
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie) Values(1, 'MF', 11) Select @@IDENTITY"))
    End Function

    Private Sub Factura(serie As Integer, numero As Integer, empresa As Integer, monto As Decimal, Optional pagado As Decimal = 0, Optional cancelada As Integer = 0)
        S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, NumUsuario, Fecha_Emision, Fecha_Real, Concepto, InfoAdicional, Monto, MontoPagado, TipoPago, TipoFactura, Cancelada) " &
                "Values(@p0, @p1, @p2, 1, GETDATE(), GETDATE(), 'CONSUMO', 'INFO', @p3, @p4, 0, 2, @p5)", numero, serie, empresa, monto, pagado, cancelada)
    End Sub

    ' A live payment (TipoMov 7) of the invoice; gives back its NumMov.
    Private Function Pago(serie As Integer, numero As Integer, empresa As Integer, monto As Decimal) As Integer
        S.Valor("Update TFacturas Set MontoPagado = MontoPagado + @p0 Where NumFactura = @p1 and NumSerie = @p2", monto, numero, serie)
        Return CInt(S.Valor("Insert TMovs(TipoMov, Descripcion, Monto, NumEmpresa, NumFactura, NumSerie, NumUsuario, Cancelado) " &
                            "Values(7, 'PAGO PREVIO', @p0, @p1, @p2, @p3, 1, 0) Select @@IDENTITY", monto, empresa, numero, serie))
    End Function

    ' A session of a new user with those options (and 91, which registers the workstation); its
    ' back-dating limit (FechaCadMovs) is 30 days.
    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Dim id = S.NuevoUsuario(opciones.Append(91).ToArray())
        S.Valor("Update TUsuarios Set FechaCadMovs = '1979-02-27' Where Identificador = @p0", id)
        Return New Navegador(S).Entrar(S.NuevoId("81"), id)
    End Function

    Private Shared Function Consulta(serie As Integer, numero As Integer, empresa As Integer) As String
        Return "?NumEmpresa=" & empresa & "&NumFactura=" & numero & "&NumSerie=" & serie & "&tipobusqueda=2&FacturaInicial=" & numero & "&FacturaFinal=" & numero
    End Function

    Private Shared Function Campos(ParamArray pares() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i As Integer = 0 To pares.Length - 1 Step 2
            d(pares(i)) = pares(i + 1)
        Next
        Return d
    End Function

    ' --- factura ---

    <Fact>
    Public Sub ConsultarMuestraLaFacturaYSusPagos()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa("CONS")
        Factura(serie, 10, empresa, 1000)
        Dim mov = Pago(serie, 10, empresa, 250)
        Dim b = Entrar(89)
        b.Abrir(Ruta & "factura.aspx" & Consulta(serie, 10, empresa))
        Assert.Equal("MF        10", b.Texto("LFactura"))
        Assert.Equal("EMPRESA CONS", b.Texto("LRazonSocial"))
        Assert.Equal("CIUDAD, DISTRITO FEDERAL", b.Texto("LCiudad"))
        Assert.Equal("$750.00", b.Texto("LAdeudo"))
        Assert.Equal("Factura no Pagada", b.Texto("LFecha_Pago"))
        Assert.Contains("<td>" & mov & "</td><td>PAGO PREVIO</td><td>$250.00</td>", b.Html)
        b.Publicar(Nothing, "BtnCerrar")
        Assert.Equal("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?FacturaInicial=10&FacturaFinal=10", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ConsultarSinOpcionOFacturaNoEntra()
        Dim b = Entrar(87)
        b.Abrir(Ruta & "factura.aspx" & Consulta(NuevaSerie(), 10, 1))
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b = Entrar(89)
        b.Abrir(Ruta & "factura.aspx" & Consulta(NuevaSerie(), 10, 1))
        Assert.Contains("err=161", b.Redireccion)
    End Sub

    ' --- pago_facturas ---

    <Fact>
    Public Sub AplicarPagoLoRegistraYLaFacturaQuedaPagada()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa("PAGA")
        Factura(serie, 10, empresa, 1000)
        Dim b = Entrar(87, 89)
        b.Abrir(Ruta & "pago_facturas.aspx" & Consulta(serie, 10, empresa))
        Assert.Equal("$1,000.00", b.Texto("LAdeudo"))
        b.Publicar(Campos("CMonto", "400", "CDescripcion", "PRIMER PAGO", "CFecha", Now.ToString("dd/MM/yyyy"), "CHora", "0930"), "BtnAceptar")
        Assert.Equal("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?FacturaInicial=10&FacturaFinal=10", b.Redireccion)
        Assert.Equal(400D, CDec(S.Valor("Select MontoPagado From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
        Assert.Equal(400D, CDec(S.Valor("Select Monto From TMovs Where TipoMov = 7 and NumFactura = 10 and NumSerie = @p0 and NumEmpresa = @p1 and Descripcion = 'PRIMER PAGO'", serie, empresa)))
        Assert.Equal("Pago Factura: MF        10", CStr(S.Valor("Select Descripcion From TBitacora Where NumEmpresa = @p0 and NumFactura = 10", empresa)))
        ' The form keeps the date and time of the last payment; paying the rest dates the invoice paid.
        b.Abrir(Ruta & "pago_facturas.aspx" & Consulta(serie, 10, empresa))
        Assert.Contains("value=""0930""", b.Html)
        b.Publicar(Campos("CMonto", "600", "CDescripcion", "RESTO"), "BtnAceptar")
        b.Abrir(Ruta & "factura.aspx" & Consulta(serie, 10, empresa))
        Assert.Equal("$0.00", b.Texto("LAdeudo"))
        Assert.Equal(Now.ToString("dd/MM/yyyy") & " 09:30", b.Texto("LFecha_Pago"))
    End Sub

    <Fact>
    Public Sub FacturaPagadaNoAdmiteOtroPago()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa("PAGADA")
        Factura(serie, 10, empresa, 500, pagado:=500)
        Dim b = Entrar(87)
        b.Abrir(Ruta & "pago_facturas.aspx" & Consulta(serie, 10, empresa))
        b.Publicar(Campos("CMonto", "100", "CDescripcion", "OTRO"), "BtnAceptar")
        Assert.Contains("err=-1&ref=La Factura ya Esta Pagada", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TMovs Where NumFactura = 10 and NumSerie = @p0", serie)))
    End Sub

    ' --- cancelar_pago_facturas ---

    <Fact>
    Public Sub CancelarPagoPideConfirmacionYLoCancela()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa("CANC")
        Factura(serie, 10, empresa, 1000)
        Dim mov = Pago(serie, 10, empresa, 300)
        Dim b = Entrar(85)
        b.Abrir(Ruta & "cancelar_pago_facturas.aspx" & Consulta(serie, 10, empresa))
        Assert.Equal("$700.00", b.Texto("LAdeudo"))
        b.Publicar(Nothing, "DatosPagos$ctl02$ctl00", evento:=True)
        Assert.Contains("confirm(""¿Estás Seguro que deseas Eliminar el Pago: " & mov & """)?'1':'0'", b.Html)
        b.Publicar(Campos("hid_f", "1"))
        Assert.Equal("$1,000.00", b.Texto("LAdeudo"))
        Assert.DoesNotContain("PAGO PREVIO", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select Cancelado From TMovs Where NumMov = @p0", mov)))
        Assert.Equal(300D, CDec(S.Valor("Select Monto From TMovs Where TipoMov = 8 and NumFactura = 10 and NumSerie = @p0", serie)))
        Assert.Equal("Canc. Pago Factura: MF        10", CStr(S.Valor("Select Descripcion From TBitacora Where NumEmpresa = @p0 and NumFactura = 10", empresa)))
    End Sub

    ' A movement that is not a live payment of the invoice shown is left as it is.
    <Fact>
    Public Sub CancelarPagoDeOtraFacturaNoHaceNada()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa("OTRA")
        Factura(serie, 10, empresa, 1000)
        Factura(serie, 11, empresa, 1000)
        Pago(serie, 10, empresa, 100)
        Dim ajeno = Pago(serie, 11, empresa, 200)
        Dim b = Entrar(85)
        b.Abrir(Ruta & "cancelar_pago_facturas.aspx" & Consulta(serie, 10, empresa))
        b.Publicar(Campos("hid_f", "1", "CNumMov", ajeno.ToString()))
        Assert.Equal(0, CInt(S.Valor("Select Cancelado From TMovs Where NumMov = @p0", ajeno)))
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TMovs Where TipoMov = 8 and NumSerie = @p0", serie)))
    End Sub

    ' --- listar_solo_facturas ---

    Private Shared Function Fila(b As Navegador, numero As Integer, serie As Integer) As String
        Return Regex.Match(b.Html, "<tr[^>]*>\s*<td>" & numero & "</td><td>" & serie & "</td>.*?</select>", RegexOptions.Singleline).Value
    End Function

    <Fact>
    Public Sub ListarMuestraLasFacturasDelRangoConLasOpcionesDelUsuario()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa("LIST")
        Factura(serie, 10, empresa, 1000)
        Factura(serie, 11, empresa, 500, cancelada:=1)
        Factura(serie, 12, empresa, 800, pagado:=800)
        Dim b = Entrar(85, 89)
        b.Abrir(Ruta & "listar_solo_facturas.aspx?FacturaInicial=10&FacturaFinal=11&NumSerie=" & serie)
        Dim viva = Fila(b, 10, serie)
        Assert.Contains("<td style=""color:Red;"">$1,000.00</td>", viva)
        Assert.Contains("VerReporteFactura(1, " & serie & ", 10, " & empresa & ")", viva)
        Assert.Contains("combo(this,10," & serie & ",2,2,", viva)
        Assert.Contains("<option value=""85"">Cancelar Pago</option>", viva)
        Assert.Contains("<option value=""86"">Movs de la Factura</option>", viva)
        Assert.DoesNotContain("Aplicar Pago", viva)
        Dim cancelada = Fila(b, 11, serie)
        Assert.StartsWith("<tr style=""background-color:Red;color:White;"">", cancelada)
        Assert.DoesNotContain("Cancelar Pago", cancelada)
        Assert.Contains("Consultar", cancelada)
        Assert.Equal("", Fila(b, 12, serie))
        ' The pages' return links name no series: the list keeps the session's.
        b.Abrir(Ruta & "listar_solo_facturas.aspx?FacturaInicial=12&FacturaFinal=12")
        Assert.Contains("<td>$0.00</td>", Fila(b, 12, serie))
        b.Publicar(Campos("CNumSerie", serie.ToString(), "CFacturaInicial", "10", "CFacturaFinal", "10"), "BtnBuscarFactura")
        Assert.NotEqual("", Fila(b, 10, serie))
        Assert.Equal("", Fila(b, 12, serie))
    End Sub

    ' An invoice whose electronic document failed shows the error and a link that puts the
    ' transaction back in the queue; once the service answers, its PDF opens.
    <Fact>
    Public Sub ReactivarLaTransaccionAbreElPdf()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa("FE")
        Factura(serie, 10, empresa, 1000)
        Dim serieE = "E" & Right(S.NuevoId(), 6)
        S.Valor("Update TFacturas Set NumFacturaE = 3, SerieE = @p0 Where NumFactura = 10 and NumSerie = @p1", serieE, serie)
        S.Valor("Insert TFacturasElectronicas(NumFacturaE, SerieE, NombreArchivo, noCertificado, CadenaOriginal) Values(3, @p0, 'FAC' + @p0, '1', '||')", serieE)
        Dim trans = CInt(S.Valor("Insert TTransaccionesFacturaElectronica(NumFactura, NumSerie, Operacion, TipoComprobante, Estado, Respuesta, FechaFactura, NumFacturaE, SerieE) " &
                                 "Values(10, @p0, 'GeneraCFD', 'I', 3, 'SIN TIMBRE', '2026-03-05', 3, @p1) Select @@IDENTITY", serie, serieE))
        Dim b = Entrar(89)
        b.Abrir(Ruta & "listar_solo_facturas.aspx?FacturaInicial=10&FacturaFinal=10&NumSerie=" & serie)
        Assert.Contains("SIN TIMBRE <a href='/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?ReactivarTransaccion=1&NumFactura=10&NumSerie=" & serie & "'>Reactivar</a>", b.Html)
        ' The electronic-invoice service: takes the queued transaction and answers it.
        Dim servicio = Task.Run(Sub()
                                    For i As Integer = 1 To 150
                                        If CInt(S.Valor("Select Estado From TTransaccionesFacturaElectronica Where NumTransaccion = @p0", trans)) = 0 Then
                                            S.Valor("Update TTransaccionesFacturaElectronica Set Estado = 8 Where NumTransaccion = @p0", trans)
                                            Exit For
                                        End If
                                        Threading.Thread.Sleep(200)
                                    Next
                                End Sub)
        b.Abrir(Ruta & "listar_solo_facturas.aspx?ReactivarTransaccion=1&NumFactura=10&NumSerie=" & serie)
        servicio.Wait()
        Assert.Contains("window.open('/FE-PDF/202603/FAC" & serieE & ".pdf','FacturaElectronica'", b.Html)
    End Sub

    <Fact>
    Public Sub ListarAbreLaFacturaElectronicaRecibida()
        Dim b = Entrar(89)
        b.Abrir(Ruta & "listar_solo_facturas.aspx?NombreArchivoFacturaElectronica=A7.pdf&EnCarpetaFE_PDF=202601")
        Assert.Contains("window.open('/FE-PDF/202601/A7.pdf','FacturaElectronica'", b.Html)
    End Sub

    ' --- listar_empresas_mantenimiento_facturas ---

    ' A session whose workstation prints with a new series, chosen through selecciona_serie.
    Private Function ListaEmpresas(serie As Integer) As Navegador
        Dim adap = S.NuevoId("81"), id = S.NuevoUsuario(89, 91)
        Dim b = New Navegador(S).Entrar(adap, id)
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = 0 Where Identificador = @p1", serie, adap)
        b.Abrir(Ruta & "listar_empresas_mantenimiento_facturas.aspx")
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("/centro/facturacion/mantenimiento_facturas/listar_empresas_mantenimiento_facturas.aspx?algo=2", b.Redireccion)
        b.Abrir(b.Redireccion)
        Return b
    End Function

    <Fact>
    Public Sub ListarEmpresasBuscaYEligeUnaEmpresa()
        Dim clave = "B" & Right(S.NuevoId(), 7)
        Dim empresa = NuevaEmpresa(clave)
        Dim b = ListaEmpresas(NuevaSerie())
        Assert.Contains("value=""10"" name=""CFacturaInicial""", b.Html)
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Assert.Contains("<td align=""center"">EMPRESA " & clave & "</td>", b.Html)
        b.Publicar(Nothing, "DatosEmpresa$ctl02$ctl00")
        Assert.Matches("^/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx\?NumEmpresa=" & empresa & "&idenvalidar=\w+&adaptador=\w+$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ListarEmpresasBuscaFacturasPorNumeroYAdeudo()
        Dim serie = NuevaSerie()
        Factura(serie, 5, NuevaEmpresa("BUSCA"), 1234.5D)
        Dim b = ListaEmpresas(serie)
        b.Publicar(Campos("CFacturaInicial", "3", "CFacturaFinal", "9"), "BtnBuscarFactura")
        Assert.Matches("listar_solo_facturas.aspx\?adaptador=\w+&idenvalidar=\w+&FacturaInicial=3&FacturaFinal=9&NumSerie=" & serie & "$", b.Redireccion)
        b.Abrir(Ruta & "listar_empresas_mantenimiento_facturas.aspx")
        b.Publicar(Campos("CAdeudo", "1234.50"), "BtnBuscarFacturaAdeudo")
        Assert.Matches("listar_solo_facturas_adeudo.aspx\?adaptador=\w+&idenvalidar=\w+&Adeudo=1234.50$", b.Redireccion)
        b.Abrir(Ruta & "listar_empresas_mantenimiento_facturas.aspx")
        b.Publicar(Campos("CAdeudo", "mil"), "BtnBuscarFacturaAdeudo")
        Assert.Contains("alert(""No se Encontro Ninguna Factura"")", b.Html)
    End Sub

    ' A range or an amount that no invoice has: the page stays and says so.
    <Fact>
    Public Sub ListarEmpresasSinFacturasLoAvisa()
        Dim b = ListaEmpresas(NuevaSerie())
        b.Publicar(Campos("CFacturaInicial", "3", "CFacturaFinal", "9"), "BtnBuscarFactura")
        Assert.Null(b.Redireccion)
        Assert.Contains("alert(""No se Encontro Ninguna Factura"")", b.Html)
        b.Abrir(Ruta & "listar_empresas_mantenimiento_facturas.aspx")
        b.Publicar(Campos("CAdeudo", "987654.32"), "BtnBuscarFacturaAdeudo")
        Assert.Null(b.Redireccion)
        Assert.Contains("alert(""No se Encontro Ninguna Factura"")", b.Html)
    End Sub

    ' --- reports ---

    <Fact>
    Public Sub ReportesMuestranSusParametros()
        Dim b As New Navegador(S)
        b.Abrir(Ruta & "reporte_factura.aspx?NumCentro=1&NumSerie=4&NumFactura=10&NumEmpresa=7")
        Assert.Contains("<h3>Reporte_Movs_Factura.rpt</h3><table><tr><th>NumCentro</th><td>1</td></tr><tr><th>NumFactura</th><td>10</td></tr><tr><th>Serie</th><td>4</td></tr><tr><th>Empresa</th><td>7</td></tr></table>", b.Html)
        b.Abrir(Ruta & "reporte_desglose_factura.aspx?NumCentro=1&NumSerie=4&NumFactura=10")
        Assert.Contains("<h3>Reporte_DesgloseFactura.rpt</h3><table><tr><th>NumCentro</th><td>1</td></tr><tr><th>NumFactura</th><td>10</td></tr><tr><th>Serie</th><td>4</td></tr></table>", b.Html)
    End Sub
End Class
