' 010: the companies to invoice (facturacion/listar_empresas_factura.aspx), the add and change of an
' invoicing company (alta_ and ed_empresa_facturacion.aspx) and the choice of the workstation's
' invoice series (selecciona_impresora.aspx, also served as selecciona_serie.aspx).
<Collection("sitio")>
Public Class FacturacionEmpresasTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String, tipo As Integer, Optional estado As Integer = 1, Optional rfc As String = "XAXX010101000") As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, EstadoOper, Direccion, Ciudad, Colonia, Estado, CodigoPostal, Telefono, Fax, Email, CURP) " &
                            "Values(@p0, @p1, @p2, @p3, @p4, 'CALLE 1', 'CIUDAD', 'CENTRO', 9, '01234', '555-1234', '555-9876', 'a@b.com', 'CURP01') Select @@IDENTITY",
                            nombre, Left(nombre, 4) & Right(nombre, 6), rfc, tipo, estado))
    End Function

    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
    End Function

    ' A signed-in session on the list of that option, searched for the text.
    Private Function Lista(opcion As Integer, busqueda As String, Optional esporadicos As Boolean = True) As Navegador
        Dim b = Entrar(91, 73, 75, 77, 79)
        b.Abrir("facturacion/listar_empresas_factura.aspx?opcion=" & opcion)
        If Not esporadicos Then b.Html = b.Html.Replace(" checked=""checked""", "")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", busqueda}}, "BtnBuscar")
        Return b
    End Function

    Private Shared Function Fila(b As Navegador, num As Integer) As String
        Return Regex.Match(b.Html, "<tr[^>]*>\s*<td>" & num & "</td>(.*?)</tr>", RegexOptions.Singleline).Value
    End Function

    ' The postback target of a row's command (ctl00 Facturar, ctl01 Modificar), "" when it has none.
    Private Shared Function Comando(b As Navegador, num As Integer, control As String) As String
        Return Regex.Match(Fila(b, num), "__doPostBack\(&#39;(\w+\$ctl\d+\$" & control & ")&#39;").Groups(1).Value
    End Function

    ' --- listar_empresas_factura ---

    <Fact>
    Public Sub ListarMuestraLasEmpresasDeLaOpcion()
        Dim clave = S.NuevoId()
        Dim credito = Empresa("CREDITO " & clave, 1), debito = Empresa("DEBITO " & clave, 2, estado:=0)
        Dim esporadica = Empresa("ESPORADICA " & clave, 3), borrada = Empresa("BORRADO.", 2, rfc:=clave)
        Dim b = Lista(4, clave)
        Assert.Equal("Selección de Empresas para Facturacion Rapida", b.Texto("Titulo"))
        Assert.Contains("id=""BtnAlta""", b.Html)
        Assert.Contains("<td>CREDITO " & clave & "</td><td>XAXX010101000</td><td>CALLE 1</td><td>CR</td>", Fila(b, credito))
        Assert.NotEqual("", Fila(b, esporadica))
        Assert.Matches("<tr style=""background-color:Red;color:White;"">\s*<td>" & debito & "</td>", b.Html)
        b.Abrir("facturacion/listar_empresas_factura.aspx?opcion=3")
        Assert.Equal("Selección de Empresas para Facturacion Credito", b.Texto("Titulo"))
        Assert.DoesNotContain("id=""BtnAlta""", b.Html)
        Assert.NotEqual("", Fila(b, debito))
        Assert.Equal("", Fila(b, credito))
        Assert.Equal("", Fila(b, esporadica))
        Assert.Equal("", Fila(b, borrada))
    End Sub

    <Fact>
    Public Sub BuscarSinEsporadicasLasDejaFuera()
        Dim clave = S.NuevoId()
        Dim contado = Empresa("CONTADO " & clave, 0), esporadica = Empresa("ESPORADICA " & clave, 3)
        Dim b = Lista(4, clave, esporadicos:=False)
        Assert.NotEqual("", Fila(b, contado))
        Assert.Equal("", Fila(b, esporadica))
    End Sub

    <Theory>
    <InlineData(3, "factura_credito/factura_credito")>
    <InlineData(4, "factura_rapida/factura_rapida")>
    <InlineData(7, "factura_deposito/factura_debito")>
    Public Sub FacturarLlevaALaFacturaDeLaOpcion(opcion As Integer, pagina As String)
        Dim clave = S.NuevoId()
        Dim num = Empresa("FACTURAR " & clave, If(opcion = 3, 2, 1))
        Dim b = Lista(opcion, clave)
        b.Publicar(Nothing, Comando(b, num, "ctl00"), evento:=True)
        Assert.Equal("/centro/facturacion/" & pagina & ".aspx?opcion=" & opcion & "&NumEmpresa=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub ModificarYAltaLlevanASusPaginas()
        Dim clave = S.NuevoId()
        Dim num = Empresa("MODIFICAR " & clave, 3)
        Dim b = Lista(4, clave)
        b.Publicar(Nothing, Comando(b, num, "ctl01"), evento:=True)
        Assert.Matches("^/centro/facturacion/ed_empresa_facturacion.aspx\?opcion=4&NumEmpresa=" & num & "&idenvalidar=\w+$", b.Redireccion)
        b.Abrir("facturacion/listar_empresas_factura.aspx?opcion=4")
        b.Publicar(Nothing, "BtnAlta")
        Assert.Matches("^/centro/facturacion/alta_empresa_facturacion.aspx\?opcion=4&idenvalidar=\w+$", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ListarAbreElPdfDeLaFacturaElectronica()
        Dim b = Entrar(91, 79)
        b.Abrir("facturacion/listar_empresas_factura.aspx?opcion=4&NombreArchivoFacturaElectronica=A15.pdf&CarpetaEnFE_PDF=XAXX010101000")
        Assert.Contains("window.open('/FE-PDF/XAXX010101000/A15.pdf','FacturaElectronica'", b.Html)
        b.Abrir("facturacion/listar_empresas_factura.aspx?opcion=4&NombreArchivoFacturaElectronica=MENSAJE SIN TIMBRE")
        Assert.Contains("window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=MENSAJE SIN TIMBRE'", b.Html)
    End Sub

    ' An electronic series whose next invoice (RefID) is 5 while it has no electronic folio yet.
    Private Function SerieElectronica(clave As String) As Integer
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, SerieElectronica, SerieBF) Values(1, 'R' + @p0, 5, 1, 'E' + @p0) Select @@IDENTITY", Right(clave, 6)))
    End Function

    <Fact>
    Public Sub FoliosDiferentesAvisanYNoDejanFacturar()
        Dim clave = S.NuevoId()
        Dim num = Empresa("FOLIOS " & clave, 3)
        Dim serie = SerieElectronica(clave)
        Try
            Dim b = Lista(4, clave)
            Assert.Contains("Los Folios estan diferentes, Folio: E" & Right(clave, 6) & "1 RefID:R" & Right(clave, 6) & "5<br>", b.Texto("lblMensaje"))
            Assert.Equal("", Comando(b, num, "ctl00"))
            S.Valor("Insert TFoliosFacturasElectronicas(NumFacturaE, SerieE) Values(4, 'E' + @p0)", Right(clave, 6))
            b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", clave}}, "BtnBuscar")
            Assert.DoesNotContain("E" & Right(clave, 6), b.Texto("lblMensaje"))
        Finally
            S.Valor("Delete From TSeriesFact Where NumSerie = @p0", serie)
        End Try
    End Sub

    <Theory>
    <InlineData(3, "/centro/selvoto.asp?mensaje=1")>
    <InlineData(10, "/centro/selvoto_operacion.aspx?mensaje=1")>
    Public Sub ListarSinLaOpcionNoSeEntra(opcion As Integer, destino As String)
        Dim b = Entrar(91, 73, 75, 79)
        b.Abrir("facturacion/listar_empresas_factura.aspx?opcion=" & opcion)
        Assert.Equal(destino, b.Redireccion)
    End Sub

    ' --- alta_empresa_facturacion ---

    Private Shared Function Campos(razon As String, rfc As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"CRazonSocial", razon}, {"CDireccion", "AV 2"}, {"CCiudad", "CIUDAD"}, {"CColonia", "COLONIA"}, {"CEstado", "9"},
            {"CCodigoPostal", "06000"}, {"CRFC", rfc}, {"CTelefono", "555-1111"}, {"CCURP", ""}, {"CFax", "555-2222"}, {"CEmail", "x@y.com"}}
    End Function

    Private Function Alta() As Navegador
        Dim b = Entrar(91, 79)
        b.Abrir("facturacion/alta_empresa_facturacion.aspx?opcion=4")
        Return b
    End Function

    <Fact>
    Public Sub AltaDaDeAltaUnaEmpresaEsporadica()
        Dim razon = "NUEVA " & S.NuevoId()
        Dim b = Alta()
        Assert.Matches("<input[^>]*value=""\d{1,6}""[^>]*name=""CSiglas""", b.Html)
        Assert.Contains("<option value=""9"">DISTRITO FEDERAL</option>", b.Html)
        b.Publicar(Campos(razon, "NUE010101AB1"), "BtnAceptar")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=4&idenvalidar=\w+$", b.Redireccion)
        Dim num = CInt(S.Valor("Select NumEmpresa From TEmpresas Where RazonSocial = @p0 and TipoEmpresa = 3 and Estado = 9 and RFC = 'NUE010101AB1' and Fax = ' 555-2222 '", razon))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 and Descripcion = @p1", num, "Alta de Empresa: " & razon)))
    End Sub

    <Fact>
    Public Sub AltaRechazaRazonSocialORfcRepetidos()
        Dim razon = "REPETIDA " & S.NuevoId()
        Empresa(razon, 3, rfc:="REP010101AB1")
        Dim b = Alta()
        b.Publicar(Campos(razon, "OTR010101AB1"), "BtnAceptar")
        Assert.Equal("RAZON SOCIAL YA EXISTE, CAMBIELA E INTENTE DE NUEVO", b.Texto("LError"))
        b.Publicar(Campos(razon & " B", "REP010101AB1"), "BtnAceptar")
        Assert.Equal("RFC YA EXISTE, CAMBIELO E INTENTE DE NUEVO", b.Texto("LError"))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TEmpresas Where RazonSocial Like @p0", razon & "%")))
    End Sub

    <Fact>
    Public Sub AltaCancelarYSinLaOpcion()
        Dim b = Alta()
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
        b = Entrar(91, 73)
        b.Abrir("facturacion/alta_empresa_facturacion.aspx?opcion=4")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir("facturacion/ed_empresa_facturacion.aspx?opcion=4&NumEmpresa=1")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    ' A company added here has its other columns at their defaults: it opens in 027, is invoiced in the credit (032),
    ' deposit (002) and quick (056) invoices, and sees its deposit invoice (022) and its profile (054) remotely.
    <Fact>
    Public Sub AltaSeAbreYSeFacturaEnLasOtrasPaginas()
        Dim razon = "DEFECTOS " & S.NuevoId(), rfc = "DEF" & Right(S.NuevoId(""), 9)
        Dim formato = S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, RenglonesTickets) Values(2, 'DF', 0, 1, 0) Select @@IDENTITY")
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 30, 2)", formato)
        Dim serie = CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura) Values(1, @p0, 10, @p1) Select @@IDENTITY", Right(rfc, 8), formato))
        S.Valor("Insert TProductos(Codigo, Descripcion, Tipo, PrecioFact) Values('X', @p0, 1, 20)", rfc)
        Dim adap = S.NuevoId("81"), usuario = S.NuevoUsuario(91, 12, 75, 77, 79)
        S.Valor("Update TUsuarios Set FechaCadMovs = '19790227' Where Identificador = @p0", usuario)
        Dim b = New Navegador(S).Entrar(adap, usuario)
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = 0 Where Identificador = @p1", serie, adap)
        b.Abrir("facturacion/alta_empresa_facturacion.aspx?opcion=4")
        b.Publicar(Campos(razon, rfc), "BtnAceptar")
        Dim num = CInt(S.Valor("Select NumEmpresa From TEmpresas Where RazonSocial = @p0", razon))
        b.Abrir("empresas/modifica_empresa.aspx?NumEmpresa=" & num)
        Assert.Contains("value=""31/12/2099""", b.Html)
        ' The credit invoice bills the sales of the company's departments: it is given one, and a sale in it.
        Dim depto = S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'GENERAL') Select @@IDENTITY", num)
        S.Valor("Insert TMovs(TipoMov, Producto, Volumen, Monto, NumEmpresa, NumDepto, NumFactura) Values(3, 1, 10, 200, @p0, @p1, 0)", num, depto)
        b.Abrir("facturacion/factura_credito/factura_credito.aspx?opcion=3&NumEmpresa=" & num)
        b.Abrir(b.Redireccion) ' selecciona_serie takes the only series and comes back
        b.Abrir(b.Redireccion)
        b.Publicar(New Dictionary(Of String, String) From {{"CHoraInicial", "0000"}, {"CHoraFinal", "2359"}}, "BtnAceptar")
        b.Publicar(Nothing, "BtnRealizarFactura")
        b.Abrir("facturacion/factura_deposito/factura_deposito.aspx?opcion=2&NumEmpresa=" & num)
        Dim producto = Regex.Match(b.Html, "<option value=""([^""]*)"">" & rfc & "<").Groups(1).Value
        b.Publicar(New Dictionary(Of String, String) From {{"CMonto", "116"}, {"CProducto", producto}}, "BtnAceptar")
        b.Abrir("facturacion/factura_rapida/factura_rapida.aspx?opcion=4&NumEmpresa=" & num)
        Dim fila = Regex.Match(b.Html, "name=""(DatosFactura\$ctl\d+)\$CCantidad""").Groups(1).Value
        producto = Regex.Match(b.Html, "<option value=""([^""]*)"">" & rfc & "<").Groups(1).Value
        b.Publicar(New Dictionary(Of String, String) From {{fila & "$CCantidad", "100"}, {fila & "$CProducto", producto}}, fila & "$BtnAgregar")
        b.Publicar(New Dictionary(Of String, String) From {{"CTipoPago", "1"}}, "BtnRealizarFactura")
        Assert.Equal("10 2 200|11 1 116|12 3 100", String.Join("|", {10, 11, 12}.Select(Function(f) CStr(S.Valor("Select LTrim(Str(NumFactura)) + Str(TipoFactura, 2) + Str(Monto, 4) From TFacturas Where NumEmpresa = @p0 and NumSerie = @p1 and NumFactura = @p2", num, serie, f)))))
        S.Valor("Update TEmpresas Set CodAccesoRem = 'remota' Where NumEmpresa = @p0", num)
        Dim r As New Navegador(S)
        r.Abrir("remoto/reportesremoto/factura_remoto.aspx?NumFactura=11&NumSerie=" & serie & "&Bandera=1&CRFC=" & rfc & "&CCodAccesoRem=remota")
        Assert.Equal("$116.00", r.Texto("LMonto"))
        r.Abrir("remoto/empresasremoto/consulta_empresa_remoto.aspx")
        Assert.Equal("31/12/2099", r.Texto("CFechaCaducidad"))
    End Sub

    ' --- ed_empresa_facturacion ---

    <Fact>
    Public Sub ModificarCambiaLaEmpresa()
        Dim razon = "EDITAR " & S.NuevoId()
        Dim rfc = "E" & Right(razon, 12)
        Dim num = Empresa(razon, 3, rfc:=rfc)
        Dim b = Entrar(91, 79)
        b.Abrir("facturacion/ed_empresa_facturacion.aspx?opcion=4&NumEmpresa=" & num)
        Assert.Contains("value=""" & rfc & """", b.Html)
        Assert.Matches("<option selected=""selected"" value=""9"">", b.Html)
        Assert.Contains("Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CRazonSocial", razon & " SA"}, {"CCiudad", "OTRA"}}, "BtnAceptar")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=4&idenvalidar=\w+$", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TEmpresas Where NumEmpresa = @p0 and RazonSocial = @p1 and Ciudad = 'OTRA' and RFC = @p2", num, razon & " SA", rfc)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 and Descripcion = @p1", num, "Modif de Empresa: " & razon & " SA")))
    End Sub

    <Fact>
    Public Sub ModificarRechazaLasSiglasDeOtraYCancelarVuelve()
        Dim clave = S.NuevoId()
        Dim otra = Empresa("OTRA " & clave, 3), num = Empresa("ESTA " & clave, 3, rfc:="EST010101AB1")
        Dim b = Entrar(91, 79)
        b.Abrir("facturacion/ed_empresa_facturacion.aspx?opcion=4&NumEmpresa=" & num)
        b.Publicar(New Dictionary(Of String, String) From {{"CSiglas", "OTRA" & Right(clave, 6)}}, "BtnAceptar")
        Assert.Equal("SIGLAS YA EXISTE, CAMBIELA E INTENTE DE NUEVO", b.Texto("LError"))
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Matches("^/centro/facturacion/listar_empresas_factura.aspx\?opcion=4&idenvalidar=\w+$", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TEmpresas Where NumEmpresa = @p0 and Siglas = @p1", num, "ESTA" & Right(clave, 6))))
    End Sub

    ' --- selecciona_impresora (selecciona_serie) ---

    ' Signs in on a new workstation whose series are the given ones.
    Private Function Estacion(serie1 As Integer, serie2 As Integer) As Navegador
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(91, 79))
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = @p1 Where Identificador = @p2", serie1, serie2, adap)
        Return b
    End Function

    Private Function Serie(descripcion As String) As Integer
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie) Values(1, @p0, 7) Select @@IDENTITY", descripcion))
    End Function

    <Fact>
    Public Sub SeleccionaSerieMuestraLasSeriesDeLaEstacion()
        Dim una = Serie("UNA"), otra = Serie("OTRA"), ajena = Serie("AJENA")
        Dim b = Estacion(una, otra)
        b.Abrir("facturacion/selecciona_serie.aspx?Opcion=79")
        Assert.Equal("CENTRO", b.Texto("CRazonSocialCentro"))
        Assert.Contains("<td>UNA</td><td>7</td>", Fila(b, una))
        Assert.NotEqual("", Fila(b, otra))
        Assert.Equal("", Fila(b, ajena))
        b.Publicar(Nothing, "BtnCerrar")
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
    End Sub

    ' The chosen series is the session's NumSerie1, which the list of companies checks against
    ' its electronic folios. The page then returns to Session("Regresar"), which only the invoice
    ' pages set, so that last redirect is not checked here.
    <Fact>
    Public Sub SeleccionarLaSerieLaDejaEnLaSesion()
        Dim clave = S.NuevoId()
        Dim electronica = SerieElectronica(clave)
        Try
            Dim b = Estacion(Serie("IMPRESA"), electronica)
            b.Abrir("facturacion/selecciona_impresora.aspx")
            b.Publicar(Nothing, Comando(b, electronica, "ctl00"), evento:=True)
            b.Abrir("facturacion/listar_empresas_factura.aspx?opcion=4")
            Assert.Contains("RefID:R" & Right(clave, 6) & "5 Folio Electronico:E" & Right(clave, 6) & "1", b.Texto("lblMensaje"))
            Assert.StartsWith("Esta Facturando Electronicamente", b.Texto("lblMensaje"))
        Finally
            S.Valor("Delete From TSeriesFact Where NumSerie = @p0", electronica)
        End Try
    End Sub

    <Fact>
    Public Sub UnaSolaSerieSeEligeSola()
        Dim clave = S.NuevoId()
        Dim electronica = SerieElectronica(clave)
        Try
            Dim b = Estacion(electronica, 0)
            b.Abrir("facturacion/selecciona_serie.aspx")
            b.Abrir("facturacion/listar_empresas_factura.aspx?opcion=4")
            Assert.StartsWith("Esta Facturando Electronicamente", b.Texto("lblMensaje"))
        Finally
            S.Valor("Delete From TSeriesFact Where NumSerie = @p0", electronica)
        End Try
    End Sub
End Class
