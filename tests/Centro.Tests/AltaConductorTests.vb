' 024: alta_conductor (add a driver to a company): the form with the company's defaults, reading the
' key at the terminal, the insert with its identifier, products and log entry, and the cancel link.
<Collection("sitio")>
Public Class AltaConductorTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A company with its defaults for drivers, one department and, if given, one authorized product.
    Private Function NuevaEmpresa(diasSem As String, dias As String, Optional producto As Object = Nothing) As Object
        Dim empresa = S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, SecDespCond, TipoPeriodo, CargaMaxPeriodo, UnidadDeSaldo, CargaMaxpVenta, " &
            "FechaCaducidad, TipoSaldo, DiasAutSem, DiasAut, HorasAut, OpcionesCond) Values('FLOTILLA', 'FL', 'FLO010101AAA', 3, 2, 1500.5, 1, 200, " &
            "'20271231', 2, @p0, @p1, '000000001111111111110000', '1010000000') Select @@IDENTITY", diasSem, dias)
        S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'REPARTO')", empresa)
        If producto IsNot Nothing Then S.Valor("Insert TProductosAut(TipoRegistro, NumRegistro, Producto) Values('E', @p0, @p1)", empresa, producto)
        Return empresa
    End Function

    Private Function NuevoProducto(precio As Decimal) As Object
        Return S.Valor("Insert TProductos(Codigo, Descripcion, Precio) Values('P', @p0, @p1) Select @@IDENTITY", "PROD" & S.NuevoId(""), precio)
    End Function

    Private Function Abrir(empresa As Object, Optional llave As String = "0", Optional opcion As Integer = 32) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, opcion), llave)
        b.Abrir("conductores/alta_conductor.aspx?NumEmpresa=" & empresa)
        Return b
    End Function

    Private Shared Function Etiqueta(b As Navegador, id As String) As String
        Return Regex.Match(b.Html, "<(input|select)[^>]*id=""" & id & """[^>]*>").Value
    End Function

    Private Shared Function Opciones(b As Navegador, id As String) As String
        Return Regex.Match(b.Html, "<select[^>]*id=""" & id & """[^>]*>(.*?)</select>", RegexOptions.Singleline).Groups(1).Value
    End Function

    <Fact>
    Public Sub ElFormularioTraeLosValoresDeLaEmpresa()
        Dim autorizado = NuevoProducto(23.1D), otro = NuevoProducto(21.5D)
        Dim empresa = NuevaEmpresa("0000000", StrDup(31, "1"c), autorizado)
        Dim b = Abrir(empresa)
        Assert.Null(b.Redireccion)
        Assert.Contains("value=""1500.50""", Etiqueta(b, "CCargaMaxPeriodo"))
        Assert.Contains("value=""31/12/2027""", Etiqueta(b, "CFechaCaducidad"))
        Assert.Contains("value=""23.1000""", Etiqueta(b, "CProducto"))
        Assert.Contains("selected=""selected"" value=""3"">CONDUCTOR-VEHICULO", Opciones(b, "CSecDespCond"))
        Assert.Contains("selected=""selected"" value=""1"">ACTIVO", Opciones(b, "CEstadoOper"))
        Assert.Contains(">REPARTO<", Opciones(b, "CDepto"))
        Assert.Contains("value=""" & autorizado & """", Opciones(b, "ProductosAut"))
        Assert.DoesNotContain("value=""" & otro & """", Opciones(b, "ProductosAut"))
        Assert.Contains("value=""" & otro & """", Opciones(b, "ProductosDisp"))
        Assert.Contains("value=""1""", Etiqueta(b, "COpcion3Cond"))
        Assert.Contains("checked", Etiqueta(b, "RadioDiasAutorizados1"))
        ' Cancelar goes back to the company's list on the client.
        Assert.Contains("location=&#39;/centro/conductores/listar_alta_conductor.aspx?NumEmpresa=" & empresa & "&amp;idenvalidar=", Etiqueta(b, "BtnCancelar"))
    End Sub

    <Fact>
    Public Sub LeerTomaLaLlaveDeLaTerminal()
        Dim llave = S.NuevoId("C2")
        Dim b = Abrir(NuevaEmpresa("0000000", StrDup(31, "1"c), NuevoProducto(20D)), llave)
        b.Publicar(Nothing, "BtnLeer")
        Assert.Contains("value=""" & llave & """", Etiqueta(b, "CIdentificador"))
    End Sub

    <Fact>
    Public Sub AceptarDaDeAltaAlConductor()
        Dim p1 = NuevoProducto(20D), p2 = NuevoProducto(21D)
        Dim empresa = NuevaEmpresa("0000000", StrDup(31, "1"c), p1)
        Dim llave = S.NuevoId("C3")
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId) Values(@p0, 1)", llave)
        Dim b = Abrir(empresa)
        ' The form's submit script selects every authorized product; the browser sends them joined.
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", llave}, {"CNombre", "JUAN PEREZ"}, {"CSobreNombre", "JUANP"},
                   {"ProductosAut", p1 & "," & p2}}, "BtnAceptar")
        Assert.StartsWith("/centro/conductores/listar_alta_conductor.aspx?NumEmpresa=" & empresa & "&idenvalidar=", b.Redireccion)
        Dim conductor = S.Valor("Select NumConductor From TConductores Where Identificador = @p0 and NumEmpresa = @p1 and Nombre = 'JUAN PEREZ' and CargaMaxPeriodo = 1500.5 " &
                                "and CreditoMax = 1500.5 and CargaMax = 200 and TipoSaldo = 2 and SecDespacho = 3 and DiasAutSem = '0000000' and Opciones = '1010000000'", llave, empresa)
        Assert.NotNull(conductor)
        Assert.Equal(New Date(2027, 12, 31), CDate(S.Valor("Select FechaCaducidad From TConductores Where NumConductor = @p0", conductor)))
        Assert.Equal(CInt(conductor), CInt(S.Valor("Select NumProp From TIdentificadores Where Identificador = @p0 and TLocalizacionId = 5", llave)))
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TProductosAut Where TipoRegistro = 'C' and NumRegistro = @p0 and Producto in (@p1, @p2)", conductor, p1, p2)))
        Assert.Equal("Alta de Conductor: JUAN PEREZ", CStr(S.Valor("Select Descripcion From TBitacora Where NumConductor = @p0 and NumEmpresa = @p1", conductor, empresa)))
    End Sub

    <Fact>
    Public Sub UnaLlaveYaAsignadaNoDaDeAlta()
        Dim llave = S.NuevoId("C4")
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId, NumProp) Values(@p0, 5, 99)", llave)
        Dim b = Abrir(NuevaEmpresa("0000000", StrDup(31, "1"c), NuevoProducto(20D)))
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", llave}, {"CNombre", "OTRO"}, {"CSobreNombre", "O"}}, "BtnAceptar")
        Assert.Contains("err=359&ref=" & llave, b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TConductores Where Identificador = @p0", llave)))
    End Sub

    <Fact>
    Public Sub SinLaOpcion32NoAbre()
        Dim b = Abrir(NuevaEmpresa("0000000", StrDup(31, "1"c)), opcion:=63)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub EmpresaSemanalSinProductosUsaElPrecioDelProducto1()
        NuevoProducto(20D)
        Dim empresa = NuevaEmpresa("1111100", StrDup(31, "0"c))
        Dim b = Abrir(empresa)
        Assert.Contains("checked", Etiqueta(b, "RadioDiasAutorizados2"))
        Assert.Contains("value=""7""", Etiqueta(b, "DiasAutorizados"))
        Assert.Contains("value=""" & CDec(S.Valor("Select Precio From TProductos Where Producto = 1")).ToString("0.0000", Globalization.CultureInfo.InvariantCulture) & """", Etiqueta(b, "CProducto"))
        Dim llave = S.NuevoId("C6")
        S.Valor("Insert TIdentificadores(Identificador, TLocalizacionId) Values(@p0, 0)", llave)
        b.Publicar(New Dictionary(Of String, String) From {{"CIdentificador", llave}, {"CNombre", "SEMANAL"}, {"CSobreNombre", "S"}}, "BtnAceptar")
        Assert.Equal("1111100", CStr(S.Valor("Select DiasAutSem From TConductores Where Identificador = @p0", llave)))
        Assert.Equal(StrDup(31, "0"c), CStr(S.Valor("Select DiasAut From TConductores Where Identificador = @p0", llave)))
    End Sub
End Class
