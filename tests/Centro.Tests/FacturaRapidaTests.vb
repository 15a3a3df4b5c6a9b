' 056: the quick invoice (facturacion/factura_rapida/factura_rapida.aspx, option 79; 77 lets it
' charge the invoice to a credit company, 103 lets the user change an electronic invoice's date).
<Collection("sitio")>
Public Class FacturaRapidaTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "facturacion/factura_rapida/factura_rapida.aspx?opcion=4&NumEmpresa="

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A series (next invoice 10), conventional or electronic.
    Private Function Serie(nombre As String, Optional electronica As Integer = 0) As Integer
        Dim formato = S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets) Values(1, @p0, 0, 2, NULL, 0) Select @@IDENTITY", nombre)
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 30, 2)", formato)
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura, SerieElectronica) Values(1, @p0, 10, @p1, @p2) Select @@IDENTITY", nombre, formato, electronica))
    End Function

    ' A company (2: credit) with a balance of 1000, paying by cheque to account 1234, and one department.
    Private Function Empresa(clave As String, Optional tipo As Integer = 2) As Integer
        Dim num = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Direccion, Colonia, Ciudad, Estado, Saldo, TipoPagoDefault, NumCtaPagoDefault) " &
                            "Values(@p0, @p1, 'EDE010101AAA', @p2, 'CALLE 2', 'CENTRO', 'CIUDAD', 9, 1000, 2, '1234') Select @@IDENTITY", "EMPRESA " & clave, Right(clave, 8), tipo))
        S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'NORTE')", num)
        Return num
    End Function

    ' A product of the type (0 pieces, 1 litres, 2 vouchers) at the price, with its stock and next voucher folio.
    Private Function Producto(nombre As String, tipo As Integer, precio As Decimal, Optional disponibles As Integer = 0, Optional folio As Integer = 0) As String
        S.Valor("Insert TProductos(Codigo, Descripcion, Tipo, PrecioFact, Disponibles, FolioVales, ClavePemex) Values('X', @p0, @p1, @p2, @p3, @p4, 'CP') Select @@IDENTITY", nombre, tipo, precio, disponibles, folio)
        Return nombre
    End Function

    ' Signs in on a new workstation whose series are the given ones (the user may move invoices back 30 days)
    ' and opens the page, going through selecciona_serie.
    Private Function Abrir(empresa As Integer, serie1 As Integer, serie2 As Integer, ParamArray opciones() As Integer) As Navegador
        Dim adap = S.NuevoId("81"), id = S.NuevoUsuario(opciones)
        S.Valor("Update TUsuarios Set FechaCadMovs = '19790227' Where Identificador = @p0", id)
        Dim b = New Navegador(S).Entrar(adap, id)
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = @p1 Where Identificador = @p2", serie1, serie2, adap)
        b.Abrir(Pagina & empresa)
        If b.Redireccion IsNot Nothing AndAlso b.Redireccion.StartsWith("/centro/facturacion/selecciona_serie.aspx") Then
            b.Abrir(b.Redireccion)
            If b.Redireccion IsNot Nothing Then b.Abrir(b.Redireccion)
        End If
        Return b
    End Function

    ' Adds a line: the amount of the product (chosen by its name) in the grid's last row.
    Private Shared Sub Agregar(b As Navegador, producto As String, cantidad As String)
        Dim fila = Regex.Match(b.Html, "name=""(DatosFactura\$ctl\d+)\$CCantidad""").Groups(1).Value
        Dim valor = Regex.Match(b.Html, "<option value=""([^""]*)"">" & Regex.Escape(producto) & "</option>").Groups(1).Value
        b.Publicar(New Dictionary(Of String, String) From {{fila & "$CCantidad", cantidad}, {fila & "$CProducto", valor}}, fila & "$BtnAgregar")
    End Sub

    Private Shared Function Alerta(b As Navegador) As String
        Return Regex.Match(b.Html, "alert\(""([^""]*)""\)").Groups(1).Value
    End Function

    Private Function Valor(sql As String, ParamArray p() As Object) As String
        Return Convert.ToString(S.Valor(sql, p), Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Const Regreso As String = "^/centro/facturacion/listar_empresas_factura.aspx\?CarpetaEnFE_PDF=\d{6}&NombreArchivoFacturaElectronica=&sql=&opcion=4&idenvalidar=\w+&adaptador=\w+$"

    <Fact>
    Public Sub PideLaSerieYMuestraLaEmpresa()
        Dim clave = S.NuevoId(), num = Empresa(clave)
        Dim adap = S.NuevoId("81"), id = S.NuevoUsuario(91, 79)
        S.Valor("Update TUsuarios Set FechaCadMovs = '19790227' Where Identificador = @p0", id)
        Dim b = New Navegador(S).Entrar(adap, id)
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0 Where Identificador = @p1", Serie("Q" & Right(clave, 6)), adap)
        b.Abrir(Pagina & num)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx?Opcion=79", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("/centro/facturacion/factura_rapida/factura_rapida.aspx?opcion=4&NumEmpresa=" & num, b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("EMPRESA " & clave, b.Texto("LRazonSocial"))
        Assert.Equal("CALLE 2 CENTRO, CIUDAD DISTRITO FEDERAL", b.Texto("LDireccion"))
        Assert.Equal("Q" & Right(clave, 6) & "10", b.Texto("LNumFactura"))
        Assert.Matches("value=""16""[^>]*id=""CIVA""", b.Html)
        Assert.Matches("value=""" & Now.ToString("dd/MM/yyyy") & """[^>]*id=""CFechaEmision""", b.Html)
        Assert.Matches("value=""0""[^>]*id=""FactCredito""", b.Html)
        Assert.Matches("<option selected=""selected"" value=""2"">CHEQUE", b.Html)
        Assert.Matches("value=""1234""[^>]*id=""txtNumCtaPago""", b.Html)
        Assert.Matches("<option value=""\d+#1"">MAGNA</option>", b.Html)
        Assert.DoesNotContain("id=""CNumDepto""", b.Html)
        Assert.DoesNotContain("BtnCambiarSerie", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CTipoPago", "1"}}, "CTipoPago", evento:=True)
        Assert.DoesNotContain("id=""txtNumCtaPago""", b.Html)
    End Sub

    <Fact>
    Public Sub FacturaDeContado()
        Dim clave = S.NuevoId(), num = Empresa(clave), ns = Serie("C" & Right(clave, 6))
        Dim litro = Producto("L" & Right(clave, 8), 1, 20)
        Dim b = Abrir(num, ns, 0, 91, 79)
        Agregar(b, litro, "200")
        Assert.Null(b.Redireccion)
        Assert.Equal("10", b.Texto("DatosFactura_ctl01_LCantidad_0"))
        Assert.Equal("$17.2414", b.Texto("DatosFactura_ctl01_LPrecioFact_0"))
        Assert.Equal("$172.41|$27.59|$200.00", b.Texto("LSubtotal") & "|" & b.Texto("LIVA") & "|" & b.Texto("LTotal"))
        Assert.Matches("value=""200""[^>]*id=""CMonto""", b.Html)
        Assert.DoesNotContain(">" & litro & "</option>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CTipoPago", "1"}}, "BtnRealizarFactura")
        Assert.Matches(Regreso, b.Redireccion)
        Assert.Equal("200.00|200.00|3|1|" & Now.ToString("dd/MM/yyyy"), Valor("Select Str(Monto, 6, 2) + '|' + Str(MontoPagado, 6, 2) + '|' + Str(TipoFactura, 1) + '|' + Str(TipoPago, 1) + '|' + Convert(char(10), Fecha_Pago, 103) From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns).Replace(" ", ""))
        Assert.Equal("10|" & litro & "|200.00|27.59", Valor("Select Str(Volumen, 2, 0) + '|' + Descripcion + '|' + Str(Monto, 6, 2) + '|' + Str(TotalIVA, 5, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", ns).Replace(" ", ""))
        Assert.Equal("2|VentaMostradorContado|1000.00|1000.00|200.00|10", Valor("Select Str(TipoMov, 1) + '|' + Descripcion + '|' + Str(SaldoAnt, 7, 2) + '|' + Str(Saldo, 7, 2) + '|' + Str(Monto, 6, 2) + '|' + Str(NumFactura, 2) From TMovs Where NumEmpresa = @p0", num).Replace(" ", ""))
        Assert.Equal("1000|1|", Valor("Select Str(Saldo, 4, 0) + '|' + Str(TipoPagoDefault, 1) + '|' + NumCtaPagoDefault From TEmpresas Where NumEmpresa = @p0", num))
        Assert.Equal("11", Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", ns))
        Assert.Contains("EMPRESA " & clave, b.Abrir("temporales/FC" & Right(clave, 6) & ".txt"))
    End Sub

    <Fact>
    Public Sub FacturaACreditoPideDepartamentoYCargaALaEmpresa()
        Dim clave = S.NuevoId(), num = Empresa(clave), ns = Serie("K" & Right(clave, 6))
        Dim pieza = Producto("P" & Right(clave, 8), 0, 50, 5), litro = Producto("L" & Right(clave, 8), 1, 20)
        Dim b = Abrir(num, ns, 0, 91, 79, 77)
        Agregar(b, pieza, "2")
        Agregar(b, litro, "116")
        Assert.Equal("$216.00", b.Texto("LTotal"))
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "0"}}, "BtnRealizarFactura")
        Assert.Null(b.Redireccion)
        Assert.StartsWith("¿La Empresa es de Credito", Alerta(b))
        Dim depto = Regex.Match(b.Html, "<option value=""(\d+)"">NORTE</option>").Groups(1).Value
        b.Publicar(New Dictionary(Of String, String) From {{"CNumDepto", depto}, {"txtNumCtaPago", "4321"}}, "BtnRealizarFactura")
        Assert.Matches(Regreso, b.Redireccion)
        Assert.Equal("216.00|0.00|4|2|4321|", Valor("Select Str(Monto, 6, 2) + '|' + Str(MontoPagado, 4, 2) + '|' + Str(TipoFactura, 1) + '|' + Str(TipoPago, 1) + '|' + NumCtaPago + '|' + IsNull(Convert(char(10), Fecha_Pago, 103), '') From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns).Replace(" ", ""))
        Assert.Equal("2", Valor("Select Count(*) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", ns))
        Dim movs = "Select Top 1 Str(TipoMov, 1) + '|' + Str(SaldoAnt, 7, 2) + '|' + Str(Saldo, 7, 2) From TMovs Where NumEmpresa = @p0 and NumDepto = @p1 and Descripcion = 'Venta Mostrador Credito' Order By NumMov"
        Assert.Equal("3|1000.00|900.00", Valor(movs, num, depto).Replace(" ", ""))
        Assert.Equal("3|900.00|784.00", Valor(movs & " Desc", num, depto).Replace(" ", ""))
        Assert.Equal("784|2|4321", Valor("Select Str(Saldo, 3, 0) + '|' + Str(TipoPagoDefault, 1) + '|' + NumCtaPagoDefault From TEmpresas Where NumEmpresa = @p0", num))
        Assert.Equal("3", Valor("Select Disponibles From TProductos Where Descripcion = @p0", pieza))
    End Sub

    <Fact>
    Public Sub FacturaDeValesConSusFolios()
        Dim clave = S.NuevoId(), num = Empresa(clave), ns = Serie("V" & Right(clave, 6))
        Dim vale = Producto("V" & Right(clave, 8), 2, 100, 50, 501), litro = Producto("L" & Right(clave, 8), 1, 20)
        Dim b = Abrir(num, ns, 0, 91, 79)
        Dim vacia = b.Html
        Agregar(b, vale, "250")
        Assert.Equal("Cantidad incorrecta de vales, el monto no coincide con una cantidad de vales", Alerta(b))
        Assert.Matches("value=""0""[^>]*id=""CTotal""", b.Html)
        b.Html = vacia
        Agregar(b, vale, "300")
        Assert.Equal(vale & " (501-503)", b.Texto("DatosFactura_ctl01_LProducto_0"))
        Assert.Matches("value=""2""[^>]*id=""CVales""", b.Html)
        Dim combustible = Regex.Match(b.Html, "<option value=""([^""]*)"">" & litro & "</option>").Groups(1).Value
        b.Publicar(New Dictionary(Of String, String) From {{"CProductoX", combustible}}, "BtnRealizarFactura")
        Assert.Matches(Regreso, b.Redireccion)
        Assert.Equal("300.00|5|501|503", Valor("Select Str(Monto, 6, 2) + '|' + Str(TipoFactura, 1) + '|' + Str(FolioInicial, 3) + '|' + Str(FolioFinal, 3) From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("15|" & litro & "|20.00|300.00", Valor("Select Str(Volumen, 2, 0) + '|' + Descripcion + '|' + Str(Precio, 5, 2) + '|' + Str(Monto, 6, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("47|504", Valor("Select Str(Disponibles, 2) + '|' + Str(FolioVales, 3) From TProductos Where Descripcion = @p0", vale))
    End Sub

    <Fact>
    Public Sub EliminarRenglonRecalculaElTotal()
        Dim clave = S.NuevoId(), num = Empresa(clave)
        Dim una = Producto("A" & Right(clave, 8), 0, 50, 10), otra = Producto("B" & Right(clave, 8), 1, 25)
        Dim b = Abrir(num, Serie("E" & Right(clave, 6)), 0, 91, 79)
        Agregar(b, una, "1")
        Agregar(b, otra, "100")
        Assert.Equal("$150.00", b.Texto("LTotal"))
        Assert.DoesNotContain(">" & una & "</option>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"DatosFactura$ctl01$ChkEliminar", "on"}}, "BtnEliminar")
        Assert.Equal("$100.00", b.Texto("LTotal"))
        Assert.Equal(otra, b.Texto("DatosFactura_ctl01_LProducto_0"))
        Assert.Matches("value=""100""[^>]*id=""CTotal""", b.Html)
        Assert.Contains(">" & una & "</option>", b.Html)
    End Sub

    ' An electronic series: without option 103 the date can't change; the electronic-invoice service
    ' answers the queued transaction and the list opens its PDF.
    <Fact>
    Public Sub FacturaElectronicaConComentariosComoConcepto()
        Dim clave = S.NuevoId(), num = Empresa(clave), ns = Serie("F" & Right(clave, 6), 1)
        Dim litro = Producto("L" & Right(clave, 8), 1, 20)
        Dim b = Abrir(num, ns, 0, 91, 79)
        Assert.DoesNotContain("id=""CFechaEmision""", b.Html)
        Assert.Contains("controlFacturacionElectronica$Opcion", b.Html)
        Agregar(b, litro, "116")
        Dim servicio = Task.Run(Sub()
                                    For i As Integer = 1 To 150
                                        If CInt(S.Valor("Select Count(*) From TTransaccionesFacturaElectronica Where Estado = 0 and NumSerie = @p0", ns)) > 0 Then
                                            S.Valor("Insert TFacturasElectronicas(NumFacturaE, SerieE, NombreArchivo, noCertificado) Values(1, @p0, @p0, '1')", "FE" & clave)
                                            S.Valor("Update TTransaccionesFacturaElectronica Set Estado = 8, NumFacturaE = 1, SerieE = @p0 Where NumSerie = @p1", "FE" & clave, ns)
                                            Exit For
                                        End If
                                        Threading.Thread.Sleep(200)
                                    Next
                                End Sub)
        b.Publicar(New Dictionary(Of String, String) From {{"ChkComentarios", "on"}, {"CInfoAdicional", "SERVICIO"}, {"controlFacturacionElectronica$Opcion", "2"}}, "BtnRealizarFactura")
        servicio.Wait()
        Assert.StartsWith("/centro/facturacion/listar_empresas_factura.aspx?CarpetaEnFE_PDF=" & Now.ToString("yyyyMM") & "&NombreArchivoFacturaElectronica= FE" & clave & ".pdf&EC=SU FACTURA FUE PASADA", b.Redireccion)
        Assert.Equal("SERVICIO|1", Valor("Select Concepto + '|' + Str(SerieElectronica, 1) From TFacturas Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("SERVICIO|116.00", Valor("Select Descripcion + '|' + Str(Monto, 6, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", ns))
        Assert.Equal("1", Valor("Select EnviarCorreo From TTransaccionesFacturaElectronica Where NumFactura = 10 and NumSerie = @p0", ns))
    End Sub

    <Fact>
    Public Sub CambiarSerie()
        Dim clave = S.NuevoId(), num = Empresa(clave)
        Dim b = Abrir(num, Serie("G" & Right(clave, 6)), Serie("H" & Right(clave, 6)), 91, 79)
        Dim elegir = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosSeries\$ctl\d+\$ctl00)&#39;").Groups(1).Value
        b.Publicar(Nothing, elegir, evento:=True)
        b.Abrir(b.Redireccion)
        Assert.Contains("BtnCambiarSerie", b.Html)
        b.Publicar(Nothing, "BtnCambiarSerie")
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Contains("DatosSeries", b.Html)
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoEntra()
        Dim clave = S.NuevoId()
        Dim b = Abrir(Empresa(clave), Serie("N" & Right(clave, 6)), 0, 91, 77)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinFacturacionCreditoOEmpresaDeContadoNoCarga()
        Dim clave = S.NuevoId(), ns = Serie("S" & Right(clave, 6))
        Dim litro = Producto("L" & Right(clave, 8), 1, 20)
        Dim b = Abrir(Empresa(clave), ns, 0, 91, 79)
        Agregar(b, litro, "100")
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "50"}}, "BtnRealizarFactura")
        Assert.Equal("Usuario no tiene la Opcion Autorizada: Facturacion Credito", Alerta(b))
        b = Abrir(Empresa("D" & clave, 1), ns, 0, 91, 79, 77)
        Agregar(b, litro, "100")
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "50"}}, "BtnRealizarFactura")
        Assert.Equal("No puedes hacer una Factura de Credito si la Empresa no es de Credito", Alerta(b))
        Assert.Equal("0", Valor("Select Count(*) From TFacturas Where NumSerie = @p0", ns))
    End Sub

    <Fact>
    Public Sub NoAgregaMasPiezasQueLasDisponibles()
        Dim clave = S.NuevoId()
        Dim pieza = Producto("P" & Right(clave, 8), 0, 50, 5)
        Dim b = Abrir(Empresa(clave), Serie("X" & Right(clave, 6)), 0, 91, 79)
        Agregar(b, pieza, "6")
        Assert.Equal("/centro/comunes/error.aspx?back=-1&err=913&ref=Solo hay en existencia 5 piezas de este Producto", b.Redireccion)
    End Sub
End Class
