' 076: the credit invoice of a company's sales plus the 1 % charge
' (facturacion/factura_credito/factura_credito1.aspx, option 77), printed as conventional text into
' temporales/F<serie>.txt or queued to the electronic-invoice service.
<Collection("sitio")>
Public Class FacturaCreditoUnoPorCientoTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "facturacion/factura_credito/factura_credito1.aspx?opcion=10&NumEmpresa="

    Public Sub New(sitio As Sitio)
        S = sitio
        ' The station the sales are made at.
        S.Valor("If Not Exists (Select * From TEstaciones Where NumEs = 76) Insert TEstaciones(NumEs, Siglas) Values(76, 'ES76')")
    End Sub

    ' A series (next invoice 10), conventional with a layout printing the company's name, or electronic.
    ' The layout's name begins with Z so that it sorts after the other tests' in the centre's paged list of layouts.
    Private Function NuevaSerie(nombre As String, Optional electronica As Integer = 0) As Integer
        Dim formato = S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets) Values(1, @p0, 0, 2, NULL, 0) Select @@IDENTITY", "Z" & nombre)
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 30, 2)", formato)
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura, SerieElectronica, MetodoFacturacionE) Values(1, @p0, 10, @p1, @p2, 'CFDI') Select @@IDENTITY", nombre, formato, electronica))
    End Function

    ' A company with a balance of 100, last invoiced a day ago, with two departments.
    Private Function Empresa(clave As String) As Integer
        Dim num = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, Direccion, Colonia, Ciudad, Estado, Saldo, FechaUltFact) " &
                            "Values(@p0, @p1, 'ECU010101AAA', 'CALLE 7', 'CENTRO', 'CIUDAD', 9, 100, DATEADD(day, -1, GETDATE())) Select @@IDENTITY", "EMPRESA " & clave, Right(clave, 8)))
        S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'NORTE')", num)
        S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'SUR')", num)
        Return num
    End Function

    ' An unbilled movement of the company at station 76, minutos ago: a sale (3) of MAGNA at 20 with IEPS 0.5, a charge (1), a payment (0).
    Private Function Mov(empresa As Integer, tipo As Integer, monto As Decimal, minutos As Integer, Optional volumen As Double = 0, Optional depto As String = "NORTE", Optional producto As Integer = 1) As Integer
        Dim numDepto = S.Valor("Select NumDepto From TDeptos Where NumEmpresa = @p0 and Descripcion = @p1", empresa, depto)
        Return CInt(S.Valor("Insert TMovs(NumEs, TipoMov, Fecha, FechaFact, Descripcion, Producto, Volumen, Precio, IEPS, Monto, NumEmpresa, NumDepto, NumFactura) " &
                            "Values(76, @p0, DATEADD(minute, -@p1, GETDATE()), DATEADD(minute, -@p1, GETDATE()), 'MOV', @p2, @p3, 20, @p4, @p5, @p6, @p7, 0) Select @@IDENTITY",
                            tipo, minutos, If(tipo = 3, producto, 0), volumen, If(tipo = 3, 0.5, 0), monto, empresa, numDepto))
    End Function

    ' Signs in on a new workstation whose series are the given ones and opens the page, through selecciona_serie.
    Private Function Abrir(empresa As Integer, serie1 As Integer, Optional serie2 As Integer = 0, Optional opciones As Integer() = Nothing) As Navegador
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(If(opciones, {91, 77})))
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = @p1 Where Identificador = @p2", serie1, serie2, adap)
        b.Abrir(Pagina & empresa)
        If b.Redireccion IsNot Nothing AndAlso b.Redireccion.Contains("selecciona_serie.aspx") Then
            b.Abrir(b.Redireccion)
            If b.Redireccion IsNot Nothing Then b.Abrir(b.Redireccion)
        End If
        Return b
    End Function

    Private Function Valor(sql As String, ParamArray p() As Object) As String
        Return Convert.ToString(S.Valor(sql, p), Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Alerta(b As Navegador) As String
        Return Regex.Match(b.Html, "window.addEventListener\('load',function\(\)\{alert\(""([^""]*)""\);").Groups(1).Value
    End Function

    Private Shared Function Marcar(nombre As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{nombre, "on"}}
    End Function

    <Fact>
    Public Sub AbrirPideLaSerieYMuestraLaEmpresa()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(91, 77))
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = 0 Where Identificador = @p1", NuevaSerie("C" & Right(clave, 6)), adap)
        b.Abrir(Pagina & num)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx?Opcion=77", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("/centro/facturacion/factura_credito/factura_credito1.aspx?opcion=10&NumEmpresa=" & num, b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("EMPRESA " & clave, b.Texto("LRazonSocial"))
        Assert.Equal("CALLE 7 CENTRO, CIUDAD DISTRITO FEDERAL", b.Texto("LDireccion"))
        Assert.Equal("C" & Right(clave, 6) & "10", b.Texto("LNumFactura"))
        Assert.Matches("value=""16""[^>]*id=""CIVA""", b.Html)
        Assert.Matches("id=""CFechaInicial""[^>]*value=""" & Now.AddDays(-1).ToString("dd/MM/yyyy") & """", b.Html)
        Assert.DoesNotContain("id=""LinkCambiarSerie""", b.Html)
        Assert.DoesNotContain("id=""controlFacturacionElectronica", b.Html)
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoEntra()
        Dim clave = S.NuevoId()
        Dim b = Abrir(Empresa(clave), NuevaSerie("C" & Right(clave, 6)), opciones:={91, 10})
        Assert.Equal("/centro/selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub VistaPreviaAgrupaLasVentas()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, volumen:=10)
        Mov(num, 3, 100, 50, volumen:=5)
        Dim b = Abrir(num, NuevaSerie("C" & Right(clave, 6)))
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains("<td>15.00</td><td>MAGNA</td><td>20.0000</td><td>300.0000</td><td>$17.31</td><td>259.66</td><td>0.5000</td><td>7.5</td>", b.Html)
        Assert.Equal("$259.66|$40.34|$300.00", b.Texto("LSubtotal") & "|" & b.Texto("LIVA") & "|" & b.Texto("LTotal"))
        Assert.Matches("<option selected=""selected"" value=""1"">EFECTIVO", b.Html)
        Dim deptos = String.Join(",", {"NORTE", "SUR"}.Select(Function(d) Valor("Select NumDepto From TDeptos Where NumEmpresa = @p0 and Descripcion = @p1", num, d)))
        Assert.Matches("href=""reporte_rapido_factura.aspx\?valores=0&amp;FechaInicial=[^""]*&amp;ProductosSql=[\d,]+&amp;DeptosSql=" & deptos & "&amp;EstacionesSql=0,[\d,]+&amp;NumEmpresa=" & num & """", b.Html)
    End Sub

    <Fact>
    Public Sub FacturaConCargosYUnoPorCientoEscribeElArchivo()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim venta = Mov(num, 3, 300, 60, volumen:=15)
        Dim cargo = Mov(num, 1, 58, 40)
        Dim serie = NuevaSerie("C" & Right(clave, 6))
        Dim b = Abrir(num, serie)
        b.Publicar(Marcar("ChkIncluirCargo1"), "ChkIncluirCargo1", evento:=True)
        Assert.DoesNotContain("id=""DatosFactura""", b.Html)
        b.Publicar(Marcar("ChkCargosAbonos"), "ChkCargosAbonos", evento:=True)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Matches("<td>\s*</td><td>Cargos</td><td>\s*</td><td>58.0000</td><td>\s*</td><td>50.0+</td>", b.Html)
        Assert.Contains("<td>0.00</td><td>-</td><td>0</td><td>3.021600</td>", b.Html)
        Assert.Equal("$361.02", b.Texto("LTotal"))
        Assert.Contains("CargosAbonos=1", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CTipoPago", "3"}}, "BtnRealizarFactura")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?CarpetaEnFE_PDF=" & Now.ToString("yyyyMM") & "&NombreArchivoFacturaElectronica=&opcion=10&idenvalidar=\w+$", b.Redireccion)
        Assert.Equal("361.02|0.00|9|16|3", Valor("Select Str(Monto, 6, 2) + '|' + Str(MontoPagado, 4, 2) + '|' + Str(TipoFactura, 1) + '|' + Str(IVA, 2) + '|' + Str(TipoPago, 1) From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie))
        Assert.EndsWith("Cargos $58.00 15.00 Litros de MAGNA (20.0000)  + 1%", Valor("Select Concepto From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie))
        Assert.Equal("Cargos 58.00|MAGNA 300.00|- 3.02", String.Join("|", {"Cargos", "MAGNA", "-"}.Select(Function(d) d & " " & Valor("Select Str(Monto, 6, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0 and Descripcion = @p1", serie, d).Trim())))
        Assert.Equal("2", Valor("Select Count(*) From TMovs Where NumMov in (@p0, @p1) and NumFactura = 10 and NumSerie = @p2", venta, cargo, serie))
        Assert.Equal("1|3.02|96.98|10", Valor("Select Str(TipoMov, 1) + '|' + Str(Monto, 4, 2) + '|' + Str(Saldo, 5, 2) + '|' + Str(NumFactura, 2) From TMovs Where NumEmpresa = @p0 and Descripcion = 'CARGO 1% DE FACT. 10'", num))
        Assert.Equal("96.98", Valor("Select Str(Saldo, 5, 2) From TEmpresas Where NumEmpresa = @p0", num))
        Assert.Equal("11", Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", serie))
        Assert.Contains("EMPRESA " & clave, b.Abrir("temporales/FC" & Right(clave, 6) & ".txt"))
    End Sub

    <Fact>
    Public Sub FacturaElectronicaEsperaAlServicio()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, volumen:=10)
        Dim serie = NuevaSerie("E" & Right(clave, 6), 1)
        Dim b = Abrir(num, serie)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains("id=""controlFacturacionElectronica", b.Html)
        ' The electronic-invoice service: answers the invoice's queued transaction with its file.
        Dim servicio = Task.Run(Sub()
                                    For i As Integer = 1 To 150
                                        Dim trans = S.Valor("Select NumTransaccion From TTransaccionesFacturaElectronica Where NumFactura = 10 and NumSerie = @p0 and Estado = 0", serie)
                                        If trans IsNot Nothing Then
                                            S.Valor("Insert TFacturasElectronicas(NumFacturaE, SerieE, NombreArchivo, noCertificado) Values(10, @p0, @p1, '1')", "E" & Right(clave, 6), "FE" & Right(clave, 6))
                                            S.Valor("Update TTransaccionesFacturaElectronica Set Estado = 8, NumFacturaE = 10, SerieE = @p0 Where NumTransaccion = @p1", "E" & Right(clave, 6), trans)
                                            Exit For
                                        End If
                                        Threading.Thread.Sleep(200)
                                    Next
                                End Sub)
        b.Publicar(Nothing, "BtnRealizarFactura")
        servicio.Wait()
        Assert.Equal("1|1|CFDI", Valor("Select Str(SerieElectronica, 1) + '|' + Str(EnviarCorreo, 1) + '|' + RTrim(MetodoFacturacionE) From TFacturas, TTransaccionesFacturaElectronica T Where TFacturas.NumFactura = 10 and TFacturas.NumSerie = @p0 and T.NumSerie = @p0 and T.NumFactura = 10", serie))
        Assert.StartsWith("/centro/facturacion/listar_empresas_factura.aspx?CarpetaEnFE_PDF=" & Now.ToString("yyyyMM") & "&NombreArchivoFacturaElectronica= FE" & Right(clave, 6) & ".pdf&EC=SU FACTURA FUE PASADA A LA BANDEJA DE SALIDA DEL CORREO&opcion=10", Uri.UnescapeDataString(b.Redireccion))
    End Sub

    <Fact>
    Public Sub CargosConIVADeUnDigitoSeDesglosanConEseIVA()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, volumen:=10)
        Mov(num, 1, 54, 40)
        Dim b = Abrir(num, NuevaSerie("C" & Right(clave, 6)))
        b.Publicar(Marcar("ChkCargosAbonos"), "ChkCargosAbonos", evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{"CIVA", "8"}}, "BtnAceptar")
        Assert.Matches("<td>\s*</td><td>Cargos</td><td>\s*</td><td>54.0000</td><td>\s*</td><td>50.0+</td>", b.Html)
    End Sub

    <Fact>
    Public Sub UnProductoConApostrofoSeFactura()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim aceite = CInt(S.Valor("Insert TProductos(Descripcion) Values('ACEITE O''BRIEN') Select @@IDENTITY"))
        Dim venta = Mov(num, 3, 200, 60, volumen:=10, producto:=aceite)
        Dim serie = NuevaSerie("C" & Right(clave, 6))
        Dim b = Abrir(num, serie)
        b.Publicar(Nothing, "BtnAceptar")
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.StartsWith("/centro/facturacion/listar_empresas_factura.aspx?", b.Redireccion)
        Assert.Equal("ACEITE O'BRIEN|200.00", Valor("Select Descripcion + '|' + Str(Monto, 6, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", serie))
        Assert.Equal("10", Valor("Select NumFactura From TMovs Where NumMov = @p0", venta))
    End Sub

    <Fact>
    Public Sub SoloLosDeptosElegidos()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim norte = Mov(num, 3, 200, 60, volumen:=10)
        Dim sur = Mov(num, 3, 100, 50, volumen:=5, depto:="SUR")
        Dim serie = NuevaSerie("C" & Right(clave, 6))
        Dim b = Abrir(num, serie)
        Assert.DoesNotContain("id=""Deptos""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"ChkDeptos", Nothing}}, "ChkDeptos", evento:=True)
        Assert.Contains("id=""Deptos""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"Deptos", Valor("Select NumDepto From TDeptos Where NumEmpresa = @p0 and Descripcion = 'SUR'", num)}}, "BtnAceptar")
        Assert.Contains("<td>5.00</td><td>MAGNA</td>", b.Html)
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.Equal("0|10", Valor("Select Str(NumFactura, 1) From TMovs Where NumMov = @p0", norte) & "|" & Valor("Select NumFactura From TMovs Where NumMov = @p0", sur))
    End Sub

    <Fact>
    Public Sub ConComentariosUnSoloArticuloSinCargo()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, volumen:=10)
        Dim serie = NuevaSerie("C" & Right(clave, 6))
        Dim b = Abrir(num, serie)
        b.Publicar(Marcar("ChkIncluirCargo1"), "ChkIncluirCargo1", evento:=True)
        b.Publicar(Nothing, "BtnAceptar")
        b.Publicar(New Dictionary(Of String, String) From {{"ChkComentarios", "on"}, {"CInfoAdicional", "CONSUMO DEL MES"}}, "BtnRealizarFactura")
        Assert.StartsWith("/centro/facturacion/listar_empresas_factura.aspx?", b.Redireccion)
        Assert.Equal("CONSUMO DEL MES|201.68", Valor("Select Descripcion + '|' + Str(Monto, 6, 2) From TArticulosFactura Where NumFactura = 10 and NumSerie = @p0", serie))
        Assert.Equal("CONSUMO DEL MES|201.68", Valor("Select Concepto + '|' + Str(Monto, 6, 2) From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie))
        Assert.Equal("0", Valor("Select Count(*) From TMovs Where NumEmpresa = @p0 and TipoMov = 1", num))
    End Sub

    <Fact>
    Public Sub SinVentasAvisaYCancelarVuelveALaLista()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Dim b = Abrir(num, NuevaSerie("C" & Right(clave, 6)))
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Equal("No se Encontro Ningun Movimiento con estas Fechas   3", Alerta(b))
        Assert.DoesNotContain("id=""DatosFactura""", b.Html)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=10&idenvalidar=\w+$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub NegativoNoSeFactura()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 0, 116, 40)
        Dim serie = NuevaSerie("C" & Right(clave, 6))
        Dim b = Abrir(num, serie)
        b.Publicar(Marcar("ChkCargosAbonos"), "ChkCargosAbonos", evento:=True)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Equal("La Cantidad a Facturar debe ser mayor que CERO", Alerta(b))
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.StartsWith("No se puede Facturar la Cantidad:", Alerta(b))
        Assert.Equal("0", Valor("Select Count(*) From TFacturas Where NumSerie = @p0", serie))
    End Sub

    <Fact>
    Public Sub OtraVezNoFacturaDosVecesYCambiarSerie()
        Dim clave = S.NuevoId()
        Dim num = Empresa(clave)
        Mov(num, 3, 200, 60, volumen:=10)
        Dim serie = NuevaSerie("C" & Right(clave, 6))
        Dim b = Abrir(num, serie, NuevaSerie("D" & Right(clave, 6)))
        b.Publicar(Nothing, Regex.Match(b.Html, "__doPostBack\(&#39;(DatosSeries\$ctl\d+\$ctl00)&#39;").Groups(1).Value, evento:=True)
        b.Abrir(b.Redireccion)
        b.Publicar(Nothing, "BtnAceptar")
        Dim vista = b.Html
        b.Publicar(Nothing, "BtnRealizarFactura")
        b.Html = vista
        b.Publicar(Nothing, "BtnRealizarFactura")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=10&idenvalidar=\w+$", b.Redireccion)
        Assert.Equal("1", Valor("Select Count(*) From TFacturas Where NumSerie = @p0", serie))
        b.Abrir(Pagina & num)
        Assert.Contains("id=""LinkCambiarSerie""", b.Html)
        b.Publicar(Nothing, "LinkCambiarSerie", evento:=True)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Contains("DatosSeries", b.Html)
    End Sub
End Class
