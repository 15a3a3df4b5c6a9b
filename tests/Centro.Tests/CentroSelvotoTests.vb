' 005: the Centro Selvoto configuration page (jalvero/configuracion/confjalvero/centro_selvoto.aspx, option 91)
' and the main menu its markup builds from the user's options.
<Collection("sitio")>
Public Class CentroSelvotoTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/configuracion/confjalvero/centro_selvoto.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' Signs in a new workstation with a new user holding option 91 and the given ones; gives back the adapter.
    Private Function Entrar(b As Navegador, ParamArray opciones() As Integer) As String
        Dim adap = S.NuevoId("81")
        b.Entrar(adap, S.NuevoUsuario({91}.Concat(opciones).ToArray()))
        Return adap
    End Function

    ' A new centre (its number) and the workstation adap attached to it.
    Private Function NuevoCentro(adap As String, nombre As String) As Integer
        Dim num = CInt(S.Valor("Select MAX(NumCentro) + 1000 From TCentrosSelvoto"))
        S.Valor("Insert TCentrosSelvoto(NumCentro, Siglas, RazonSocial, Direccion, Colonia, Ciudad, Estado, CodigoPostal, Telefono, Fax, RFC, Puerto, IVA, HoraActPresupuestos, FolioBitacora) " &
                "Values(@p0, 'CS', @p1, 'AV 1', 'COL', 'MONTERREY', 19, '64000', '555-1', '555-2', 'CSE010101AAA', '80', 16, '19000101 07:30', 1)", num, nombre)
        S.Valor("Update TEstacionesTrabajo Set NumCentro = @p0 Where Identificador = @p1", num, adap)
        Return num
    End Function

    Private Function Campos(nombre As String, num As Integer) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"CRazonSocial", nombre}, {"CSiglas", "NC"}, {"CDireccion", "CALLE 9"}, {"CCiudad", "SALTILLO"}, {"CColonia", "NORTE"},
            {"CEstado", "5"}, {"CCodigoPostal", "25000"}, {"CRFC", "NCE010101AAA"}, {"CTelefono", "844-1"}, {"CFax", "844-2"},
            {"CIVA", "11"}, {"CPuerto", "8080"}, {"CHoraActPresupuestos", "2215"}, {"CNumCentro", CStr(num)}}
    End Function

    Private Function Centro(num As Integer) As String
        Return CStr(S.Valor("Select RazonSocial + '|' + Siglas + '|' + Ciudad + '|' + LTRIM(STR(Estado)) + '|' + LTRIM(STR(IVA)) + '|' + Puerto + '|' + " &
                            "CONVERT(varchar(5), HoraActPresupuestos, 108) + '|' + LTRIM(STR(FolioBitacora)) From TCentrosSelvoto Where NumCentro = @p0", num))
    End Function

    <Fact>
    Public Sub ElMenuSoloOfreceLasOpcionesDelUsuario()
        Dim b As New Navegador(S)
        Entrar(b, 12, 69)
        b.Abrir(Pagina)
        Assert.Contains("aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");", b.Html)
        Assert.Contains("aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");", b.Html)
        Assert.Contains("aI(""showmenu=administracion;text=Administracion;"");", b.Html)
        Assert.Contains("aI(""showmenu=configuracion;text=Configuracion;"");", b.Html)
        Assert.DoesNotContain("listar_empresas.aspx?opcion=11", b.Html)
        Assert.DoesNotContain("listar_usuarios.aspx", b.Html)
        Assert.DoesNotContain("Facturacion Automatica", b.Html)
    End Sub

    <Fact>
    Public Sub MuestraElCentroDeLaEstacionDeTrabajo()
        Dim b As New Navegador(S)
        Dim num = NuevoCentro(Entrar(b), "CENTRO CONSULTA")
        Try
            b.Abrir(Pagina)
            Assert.Equal("CENTRO CONSULTA", b.Texto("LRazonSocial"))
            Assert.Equal("NUEVO LEON", b.Texto("LEstado"))
            Assert.Equal("07:30", b.Texto("LHoraActPresupuestos"))
            Assert.Equal(CStr(num), b.Texto("LNumCentro"))
            Assert.DoesNotContain("id=""CRazonSocial""", b.Html)
        Finally
            S.Valor("Delete TCentrosSelvoto Where NumCentro = @p0", num)
        End Try
    End Sub

    <Fact>
    Public Sub ModificarYGuardarActualizaElCentroYLaBitacora()
        Dim b As New Navegador(S)
        Dim num = NuevoCentro(Entrar(b), "CENTRO ANTES")
        Try
            b.Abrir(Pagina)
            b.Publicar(Nothing, "BtnModificar")
            Assert.Matches("id=""CRazonSocial""[^>]*value=""CENTRO ANTES""|value=""CENTRO ANTES""[^>]*id=""CRazonSocial""", b.Html)
            Assert.Matches("value=""0730""[^>]*id=""CHoraActPresupuestos""|id=""CHoraActPresupuestos""[^>]*value=""0730""", b.Html)
            b.Publicar(Campos("CENTRO MODIFICADO CON UN NOMBRE MUY LARGO PARA LA BITACORA", num), "BtnGuardar")
            Assert.Equal("/centro/jalvero/configuracion/confjalvero/centro_selvoto.aspx", b.Redireccion)
            Assert.Equal("CENTRO MODIFICADO CON UN NOMBRE MUY LARGO PARA LA BITACORA|NC|SALTILLO|5|11|8080|22:15|1", Centro(num))
            Assert.Equal("Modif de Estacion Serv.: CENTRO MODIFICADO CON UN NOMBRE MUY",
                         CStr(S.Valor("Select Top 1 Descripcion From TBitacora Where Descripcion Like 'Modif de Estacion Serv.: CENTRO MODIFICADO%' Order By Folio Desc")))
        Finally
            S.Valor("Delete TCentrosSelvoto Where NumCentro = @p0", num)
        End Try
    End Sub

    <Fact>
    Public Sub SinCentrosGuardaUnoNuevo()
        Dim b As New Navegador(S)
        Dim adap = Entrar(b)
        Dim num = CInt(S.Valor("Select MAX(NumCentro) + 1000 From TCentrosSelvoto"))
        ' No centre above 0: the page opens the edit panel in NUEVA mode.
        S.Valor("Update TCentrosSelvoto Set NumCentro = -NumCentro Where NumCentro > 0")
        Try
            b.Abrir(Pagina)
            Assert.Contains("id=""CNumCentro""", b.Html)
            Assert.DoesNotContain("id=""LRazonSocial""", b.Html)
            b.Publicar(Campos("CENTRO NUEVO", num), "BtnGuardar")
            Assert.Equal("/centro/jalvero/configuracion/confjalvero/centro_selvoto.aspx", b.Redireccion)
            Assert.Equal("CENTRO NUEVO|NC|SALTILLO|5|11|8080|22:15|1", Centro(num))
        Finally
            S.Valor("Delete TCentrosSelvoto Where NumCentro = @p0", num)
            S.Valor("Update TCentrosSelvoto Set NumCentro = -NumCentro Where NumCentro < 0")
        End Try
    End Sub

    <Fact>
    Public Sub UnaEstacionSinCentroVaALaListaDeEstaciones()
        Dim b As New Navegador(S)
        S.Valor("Update TEstacionesTrabajo Set NumCentro = -7 Where Identificador = @p0", Entrar(b))
        b.Abrir(Pagina)
        Assert.Equal("/centro/jalvero/configuracion/estaciontrabajo/listar_estaciones_trabajo.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinLaOpcion91VuelveAlMenu()
        Dim b As New Navegador(S)
        Dim adap = Entrar(b)
        S.Valor("Delete TOpcionesAut Where Opcion = 91 And NumUsuario = (Select NumUsuario From TEstacionesTrabajo E Join TUsuarios U On U.Identificador = E.Identificador1 Where E.Identificador = @p0)", adap)
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnGuardadoFallidoDeshaceLaTransaccion()
        Dim b As New Navegador(S)
        Dim num = NuevoCentro(Entrar(b), "CENTRO REPETIDO")
        Try
            b.Abrir(Pagina)
            b.Publicar(Nothing, "BtnModificar")
            ' Centre 1 exists: the update of the key fails, the save goes no further and is rolled back.
            ' (Its err=251 redirect carries the error text, which Mono's SqlClient gives on two lines: Redirect refuses it.)
            b.Publicar(Campos("CENTRO CAMBIADO", 1), "BtnGuardar")
            Assert.NotEqual("/centro/jalvero/configuracion/confjalvero/centro_selvoto.aspx", b.Redireccion)
            Assert.StartsWith("CENTRO REPETIDO|", Centro(num))
            Assert.Equal(0, CInt(S.Valor("Select Count(*) From TBitacora Where Descripcion = 'Modif de Estacion Serv.: CENTRO CAMBIADO'")))
            ' Nothing holds the database: another write goes through at once.
            S.Valor("Update TCentrosSelvoto Set Fax = '555-3' Where NumCentro = @p0", num)
        Finally
            S.Valor("Delete TCentrosSelvoto Where NumCentro = @p0", num)
        End Try
    End Sub
End Class
