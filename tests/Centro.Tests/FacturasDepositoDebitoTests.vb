' 002: the deposit invoice (facturacion/factura_deposito/factura_deposito.aspx, option 75) and the debit
' invoice of a company's payments and sales (factura_debito.aspx, option 77), printed as conventional
' text into temporales/F<serie>.txt.
<Collection("sitio")>
Public Class FacturasDepositoDebitoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "facturacion/factura_deposito/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A conventional series (next invoice 10) whose layout prints the company's name and RFC.
    Private Function Serie(nombre As String) As Integer
        Dim formato = S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets) Values(1, @p0, 0, 2, NULL, 0) Select @@IDENTITY", nombre)
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 30, 2)", formato)
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 2, 2, 5, 15, 1)", formato)
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura) Values(1, @p0, 10, @p1) Select @@IDENTITY", nombre, formato))
    End Function

    ' A company with a balance of 100, paying by cheque to account 1234, and one department.
    Private Function Empresa(clave As String) As Integer
        Dim num = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Direccion, Colonia, Ciudad, Estado, Saldo, TipoPagoDefault, NumCtaPagoDefault) " &
                            "Values(@p0, @p1, 'EDE010101AAA', 1, 'CALLE 2', 'CENTRO', 'CIUDAD', 9, 100, 2, '1234') Select @@IDENTITY", "EMPRESA " & clave, Right(clave, 8)))
        S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'NORTE')", num)
        Return num
    End Function

    ' A movement of the company minutos ago: a sale (3) of the product, a payment (11), its cancellation (12), a charge (1).
    Private Function Mov(empresa As Integer, tipo As Integer, monto As Decimal, minutos As Integer, Optional producto As Integer = 1, Optional volumen As Double = 0) As Integer
        Dim depto = S.Valor("Select Min(NumDepto) From TDeptos Where NumEmpresa = @p0", empresa)
        Return CInt(S.Valor("Insert TMovs(NumEs, TipoMov, Fecha, FechaFact, Descripcion, Producto, Volumen, Precio, Monto, NumEmpresa, NumDepto, NumFactura) " &
                            "Values(@p0, @p1, DATEADD(minute, -@p2, GETDATE()), DATEADD(minute, -@p2, GETDATE()), 'MOV', @p3, @p4, 20, @p5, @p6, @p7, 0) Select @@IDENTITY",
                            If(tipo = 11 OrElse tipo = 12, 0, 1), tipo, minutos, producto, volumen, monto, empresa, depto))
    End Function

    ' Signs in on a new workstation (station 1) whose series are the given ones.
    Private Function Entrar(serie1 As Integer, serie2 As Integer, ParamArray opciones() As Integer) As Navegador
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(opciones))
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = @p1, NumEs = 1 Where Identificador = @p2", serie1, serie2, adap)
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

    Private Function Deposito(clave As String, empresa As Integer, Optional opciones As Integer() = Nothing) As Navegador
        Dim b = Entrar(Serie("D" & Right(clave, 6)), 0, If(opciones, {91, 75}))
        Abrir(b, Carpeta & "factura_deposito.aspx?opcion=2&NumEmpresa=" & empresa)
        Return b
    End Function

    Private Function Valor(sql As String, ParamArray p() As Object) As String
        Return Convert.ToString(S.Valor(sql, p), Globalization.CultureInfo.InvariantCulture)
    End Function

    ' --- factura_deposito ---

    <Fact>
    Public Sub DepositoPideLaSerieYMuestraLaEmpresaYSusProductos()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim b = Entrar(Serie("D" & Right(clave, 6)), 0, 91, 75)
        b.Abrir(Carpeta & "factura_deposito.aspx?opcion=2&NumEmpresa=" & num)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("/centro/facturacion/factura_deposito/factura_deposito.aspx?opcion=2&NumEmpresa=" & num, b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("EMPRESA " & clave, b.Texto("LRazonSocial"))
        Assert.Equal("CALLE 2 CENTRO, CIUDAD DISTRITO FEDERAL", b.Texto("LDireccion"))
        Assert.Matches("value=""16""[^>]*id=""CIVA""", b.Html)
        Assert.Matches("value=""10""[^>]*id=""CNumFactura""", b.Html)
        Assert.Matches("<option value=""\s+1#[^#]*#\s+\d+\.\d\d#\s+\d+\.\d{6}"">MAGNA</option>", b.Html)
        Assert.Matches("<option selected=""selected"" value=""2"">CHEQUE", b.Html)
        Assert.Matches("value=""1234""[^>]*id=""txtNumCtaPago""", b.Html)
        Assert.DoesNotContain("BtnCambiarSerie", b.Html)
    End Sub

    <Fact>
    Public Sub DepositoConProductoFacturaAbonaYEscribeElArchivo()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim producto = CInt(S.Valor("Insert TProductos(Descripcion, Tipo, PrecioFact, ClavePemex) Values(@p0, 1, 20, 'CP') Select @@IDENTITY", "P" & Right(clave, 8)))
        Dim b = Deposito(clave, num)
        ' The layout prints the additional information on a third row.
        S.Valor("If Not Exists (Select * From TElementosFact Where NumElementoFact = 16) Insert TElementosFact(NumElementoFact, Descripcion, Tipo, Seleccionar) Values(16, 'Informacion Adicional', 2, '')")
        S.Valor("Update TTFormatoFactura Set TamañoFact = 3 Where NumFormatoFactura = (Select NumFormatoFactura From TSeriesFact Where Descripcion = @p0)", "D" & Right(clave, 6))
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Select NumFormatoFactura, 16, 3, 0, 30, 2 From TSeriesFact Where Descripcion = @p0", "D" & Right(clave, 6))
        Dim opcion = Regex.Match(b.Html, "<option value=""([^""]*)"">P" & Right(clave, 8) & "<").Groups(1).Value
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "200"}, {"CProducto", opcion}, {"CInfoAdicional", "PAGO DEL MES"}}, "BtnAceptar")
        Assert.Equal("/centro/facturacion/listar_empresas_factura.aspx?CarpetaEnFE_PDF=" & Now.ToString("yyyyMM") & "&NombreArchivoFacturaElectronica=&opcion=2&idenvalidar=", Regex.Replace(b.Redireccion, "idenvalidar=\w+$", "idenvalidar="))
        Dim serie = Valor("Select NumSerie From TSeriesFact Where Descripcion = @p0", "D" & Right(clave, 6))
        Assert.Equal("200.0000|200.0000|1|1234|" & Now.ToString("dd/MM/yyyy"), Valor("Select Str(Monto, 8, 4) + '|' + Str(MontoPagado, 8, 4) + '|' + Str(TipoFactura, 1) + '|' + NumCtaPago + '|' + Convert(char(10), Fecha_Emision, 103) From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie).Replace(" ", ""))
        Assert.Equal("10|P" & Right(clave, 8) & "|27.5862", Valor("Select Str(Volumen, 4, 0) + '|' + Descripcion + '|' + Str(TotalIVA, 8, 4) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", serie).Replace(" ", ""))
        Assert.Equal("7|PagoF10|100.0000|300.0000", Valor("Select Str(TipoMov, 1) + '|' + Descripcion + '|' + Str(SaldoAnt, 9, 4) + '|' + Str(Saldo, 9, 4) From TMovs Where NumEmpresa = @p0", num).Replace(" ", ""))
        Assert.Equal("300", Valor("Select Str(Saldo, 5, 0) From TEmpresas Where NumEmpresa = @p0", num).Trim())
        Assert.Equal("11", Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", serie))
        Dim texto = b.Abrir("temporales/FD" & Right(clave, 6) & ".txt")
        Assert.Contains(("EMPRESA " & clave).PadRight(30) & vbCrLf & "     " & "EDE010101AAA".PadLeft(15), texto)
        Assert.Contains(vbCrLf & "PAGO DEL MES", texto)
    End Sub

    <Fact>
    Public Sub DepositoConConceptoEnEfectivoUsaFacturaDebito()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim b = Deposito(clave, num)
        b.Html = b.Html.Replace("name=""ChkUsarProducto"" checked=""checked""", "name=""ChkUsarProducto""")
        b.Publicar(Nothing, "ChkUsarProducto", evento:=True)
        Assert.Contains("id=""CConcepto""", b.Html)
        Assert.DoesNotContain("id=""CProducto""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CTipoPago", "1"}}, "CTipoPago", evento:=True)
        Assert.DoesNotContain("id=""txtNumCtaPago""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "116"}, {"CConcepto", "ANTICIPO"}}, "BtnAceptar")
        Assert.StartsWith("/centro/facturacion/listar_empresas_factura.aspx?", b.Redireccion)
        Dim serie = Valor("Select NumSerie From TSeriesFact Where Descripcion = @p0", "D" & Right(clave, 6))
        Assert.Equal("ANTICIPO|1|1", Valor("Select Concepto + '|' + Str(TipoPago, 1) + '|' + Str(TipoFactura, 1) + IsNull(NumCtaPago, '') From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie))
        Assert.Equal("ANTICIPO|116.00|16.00", Valor("Select Descripcion + '|' + Str(Monto, 6, 2) + '|' + Str(TotalIVA, 5, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", serie).Replace(" ", ""))
        Assert.Equal("216|1|", Valor("Select Str(Saldo, 3, 0) + '|' + Str(TipoPagoDefault, 1) + '|' + IsNull(NumCtaPagoDefault, '') From TEmpresas Where NumEmpresa = @p0", num))
        Assert.Equal("11", Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", serie))
    End Sub

    <Fact>
    Public Sub DepositoCancelarYCambiarSerie()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim b = Entrar(Serie("D" & Right(clave, 6)), Serie("E" & Right(clave, 6)), 91, 75)
        Abrir(b, Carpeta & "factura_deposito.aspx?opcion=2&NumEmpresa=" & num)
        Dim elegir = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosSeries\$ctl\d+\$ctl00)&#39;").Groups(1).Value
        b.Publicar(Nothing, elegir, evento:=True)
        b.Abrir(b.Redireccion)
        Dim pagina = b.Html
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=2&idenvalidar=\w+$", b.Redireccion)
        b.Html = pagina
        b.Publicar(Nothing, "BtnCambiarSerie")
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Contains("DatosSeries", b.Html)
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoEntra()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim b = Deposito(clave, num, {91, 77})
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b = Entrar(Serie("F" & Right(clave, 6)), 0, 91, 75)
        Abrir(b, Carpeta & "factura_debito.aspx?opcion=7&NumEmpresa=" & num)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    ' --- factura_debito ---

    Private Function Debito(clave As String, empresa As Integer) As Navegador
        Dim b = Entrar(Serie("D" & Right(clave, 6)), 0, 91, 77)
        Abrir(b, Carpeta & "factura_debito.aspx?opcion=7&NumEmpresa=" & empresa)
        Return b
    End Function

    ' Chooses the payments and searches the movements of the default period (the oldest unbilled one until now).
    Private Shared Sub Preparar(b As Navegador, ParamArray pagos() As Integer)
        b.Publicar(New Dictionary(Of String, String) From {{"PagosAut", String.Join(",", pagos)}}, "BtnBuscarPagos")
        b.Publicar(Nothing, "BtnAceptar")
    End Sub

    Private Shared Function Alerta(b As Navegador) As String
        Return Regex.Match(b.Html, "window.addEventListener\('load',function\(\)\{alert\(""([^""]*)""\);").Groups(1).Value
    End Function

    <Fact>
    Public Sub DebitoFacturaPagosYVentasConSuAjuste()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim venta = Mov(num, 3, 200, 60, volumen:=10)
        Dim pago = Mov(num, 11, 250, 30)
        Dim b = Debito(clave, num)
        Assert.Matches("<option value=""" & pago & """>MOV \$\s+250</option>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"PagosAut", pago.ToString}}, "BtnBuscarPagos")
        Assert.Null(b.Redireccion)
        Assert.Equal("250", b.Texto("LTotalPagos"))
        Dim fechaPago = CDate(S.Valor("Select Fecha From TMovs Where NumMov = @p0", pago)).ToString("dd/MM/yyyy HH:mm")
        Assert.Matches("value=""" & fechaPago & """[^>]*id=""CFechaPagoFactura""", b.Html)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains("<td>10.00</td><td>MAGNA</td><td>20.0000</td><td>200.0000</td>", b.Html)
        Assert.Contains("<td>Cargo de Ajuste para esta Factura</td><td>&nbsp;</td><td>50</td>", b.Html)
        Assert.Equal("$250.00", b.Texto("LTotal"))
        Dim vista = b.Html
        b.Publicar(New Dictionary(Of String, String) From {{"CTipoPago", "3"}}, "BtnRealizarFactura")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?CarpetaEnFE_PDF=" & Now.ToString("yyyyMM") & "&NombreArchivoFacturaElectronica=&opcion=7&idenvalidar=\w+&adaptador=\w+$", b.Redireccion)
        Dim serie = Valor("Select NumSerie From TSeriesFact Where Descripcion = @p0", "D" & Right(clave, 6))
        Assert.Equal("250.00|3|" & fechaPago, Valor("Select Str(Monto, 6, 2) + '|' + Str(TipoPago, 1) + '|' + Convert(char(10), Fecha_Pago, 103) + ' ' + Convert(char(5), Fecha_Pago, 108) From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie).Trim())
        Assert.Equal("2", Valor("Select Count(*) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", serie))
        Assert.Equal("2", Valor("Select Count(*) From TMovs Where NumMov in (@p0, @p1) and NumFactura = 10 and NumSerie = @p2", venta, pago, serie))
        Assert.Equal("1|50.00|100.00|50.00", Valor("Select Str(TipoMov, 1) + '|' + Str(Monto, 5, 2) + '|' + Str(SaldoAnt, 6, 2) + '|' + Str(Saldo, 5, 2) From TMovs Where NumEmpresa = @p0 and Descripcion = 'Ajuste F 10'", num).Replace(" ", ""))
        Assert.Equal("50", Valor("Select Str(Saldo, 3, 0) From TEmpresas Where NumEmpresa = @p0", num).Trim())
        b.Html = vista
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=7&idenvalidar=\w+&adaptador=\w+$", b.Redireccion)
        Assert.Equal("1", Valor("Select Count(*) From TFacturas Where NumSerie = @p0", serie))
        Assert.Contains("EMPRESA " & clave, b.Abrir("temporales/FD" & Right(clave, 6) & ".txt"))
    End Sub

    <Fact>
    Public Sub DebitoActualizarFacturaSoloLasVentasMarcadas()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim una = Mov(num, 3, 200, 60, volumen:=10), otra = Mov(num, 3, 100, 50, volumen:=5)
        Dim b = Debito(clave, num)
        Preparar(b, Mov(num, 11, 100, 30))
        Assert.Contains("<td>15.00</td><td>MAGNA</td>", b.Html)
        b.Html = Regex.Replace(b.Html, "checked=""checked"" /></td><td>1</td><td>" & una & "</td>", "/></td><td>1</td><td>" & una & "</td>")
        b.Publicar(Nothing, "BtnActualizar")
        Assert.Contains("<td>5.00</td><td>MAGNA</td>", b.Html)
        Assert.DoesNotContain("Ajuste para esta Factura", b.Html)
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.Equal("0|10", Valor("Select Str(NumFactura, 1) From TMovs Where NumMov = @p0", una).Trim() & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", otra))
    End Sub

    <Fact>
    Public Sub DebitoConCargosYAbonosLosFactura()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, volumen:=10)
        Dim cargo = Mov(num, 1, 30, 40)
        Dim b = Debito(clave, num)
        b.Publicar(New Dictionary(Of String, String) From {{"PagosAut", Mov(num, 11, 230, 30).ToString}}, "BtnBuscarPagos")
        b.Publicar(New Dictionary(Of String, String) From {{"ChkCargosAbonos", "on"}}, "ChkCargosAbonos", evento:=True)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Matches("<td>Cargos</td><td>\s*</td><td>30.0000</td>", b.Html)
        Assert.DoesNotContain("Ajuste para esta Factura", b.Html)
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.Equal("10", Valor("Select NumFactura From TMovs Where NumMov = @p0", cargo))
        Assert.Equal("230.00", Valor("Select Str(Monto, 6, 2) From TFacturas Where NumEmpresa = @p0", num).Trim())
    End Sub

    ' With an IVA of 8 the charges and the adjustment are shown without it, divided by 1.08.
    <Fact>
    Public Sub DebitoConIvaDeOchoDesglosaCargosYAjuste()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, volumen:=10)
        Mov(num, 1, 54, 40)
        Dim centro = S.Valor("Select Top 1 NumCentro From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.' Order By NumCentro")
        Dim iva = S.Valor("Select IVA From TCentrosSelvoto Where NumCentro = @p0", centro)
        S.Valor("Update TCentrosSelvoto Set IVA = 8 Where NumCentro = @p0", centro)
        Try
            Dim b = Debito(clave, num)
            b.Publicar(New Dictionary(Of String, String) From {{"PagosAut", Mov(num, 11, 362, 30).ToString}}, "BtnBuscarPagos")
            b.Publicar(New Dictionary(Of String, String) From {{"ChkCargosAbonos", "on"}}, "ChkCargosAbonos", evento:=True)
            b.Publicar(Nothing, "BtnAceptar")
            Assert.Matches("<td>Cargos</td><td>\s*</td><td>54.0000</td><td>\s*</td><td>50(\.0+)?</td>", b.Html)
            Assert.Contains("<td>Cargo de Ajuste para esta Factura</td><td>&nbsp;</td><td>108</td><td>&nbsp;</td><td>$100.00</td>", b.Html)
        Finally
            S.Valor("Update TCentrosSelvoto Set IVA = @p0 Where NumCentro = @p1", iva, centro)
        End Try
    End Sub

    <Fact>
    Public Sub DebitoSinVentasAvisaYCancelarVuelveALaLista()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        S.Valor("Update TEmpresas Set FechaUltFact = DATEADD(day, -1, GETDATE()) Where NumEmpresa = @p0", num)
        Dim b = Debito(clave, num)
        Preparar(b, Mov(num, 11, 100, 30))
        Assert.Equal("No se Encontro Ningun Movimiento con estas Fechas", Alerta(b))
        Assert.DoesNotContain("id=""DatosFactura""", b.Html)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=7&idenvalidar=\w+$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub DebitoNegativoNoSeFactura()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, volumen:=10)
        Dim b = Debito(clave, num)
        Preparar(b, Mov(num, 11, 50, 30), Mov(num, 12, 150, 20))
        Assert.Equal("-100", b.Texto("LTotalPagos"))
        Assert.Equal("La Cantidad a Facturar debe ser mayor que CERO", Alerta(b))
        Assert.Contains("<td>Abono de Ajuste para esta Factura</td><td>&nbsp;</td><td>-300</td>", b.Html)
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.StartsWith("No se puede Facturar la Cantidad:", Alerta(b))
        Assert.Equal("0", Valor("Select Count(*) From TFacturas Where NumEmpresa = @p0", num))
    End Sub
End Class
