' 062: terminal sign-in (index.aspx, lectura.aspx), pages behind ObtenerIdentificador, BD, minirolo,
' verificar_centro; 065: the error page.
<Collection("sitio")>
Public Class InicioSesionTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    <Fact>
    Public Sub EntrarRegistraLaEstacionYAbreLasPaginas()
        Dim adap = S.NuevoId("81"), id1 = S.NuevoUsuario(91, 63)
        Dim b As New Navegador(S)
        Dim urls = S.Terminal(adap, id1, "0", "PC1")
        b.Abrir(urls(0))
        ' IniciarSession registered the workstation; the licence checks then clear the session.
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TEstacionesTrabajo Where Identificador = @p0 and Identificador1 = @p1 and Descripcion = 'PC1'", adap, id1)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where Descripcion = 'ACCESO TC: ALTA PC1'")))
        b.Abrir("BD.aspx")
        Assert.Contains("selvoto.aspx?mensaje=1", b.Redireccion)
        b = New Navegador(S)
        b.Abrir(urls(1))
        Assert.Contains("NombrePC: PC1 " & adap, b.Texto("LMensaje"))
        b.Abrir("BD.aspx")
        Assert.Null(b.Redireccion)
        Assert.Equal("U" & id1, b.Texto("LUsuario"))
    End Sub

    <Fact>
    Public Sub LaPaginaDeInicioMuestraElCentroYSigueExigiendoLaLicencia()
        Dim b As New Navegador(S)
        b.Abrir(S.Terminal(S.NuevoId("81"), S.NuevoUsuario(91), "0", "PC")(0))
        Assert.Equal("1", b.Texto("LNumEs"))
        ' No 'Adap' row ships, so ValidarAdap answers last and the session stays empty.
        Assert.StartsWith("02 ERROR NO CONTROLADO, Verifique TConfiguracion", b.Texto("LMensaje"))
    End Sub

    <Fact>
    Public Sub UnaFirmaEquivocadaOUnaHoraLejanaNoEntran()
        Dim adap = S.NuevoId("81"), id1 = S.NuevoUsuario(91)
        Dim b As New Navegador(S)
        Dim url = S.Terminal(adap, id1, "0", "PC")(1)
        b.Abrir(url.Replace("&f=", "&f=0"))
        Assert.Equal("NECESITA ACCEDER A EL SISTEMA POR MEDIO DEL PROGRAMA TERMINAL VELLARO", b.Texto("LMensaje"))
        b.Abrir(S.Terminal(adap, id1, "0", "PC", Now.AddHours(-4).ToString("yyyyMMddHHmmss"))(1))
        Assert.StartsWith("NECESITA SYNCRONIZAR LA HORA DE SU PC CON LA DEL SERVIDOR", b.Texto("LMensaje"))
        b.Abrir(S.Terminal(adap, id1, "0", "PC", Now.AddHours(2).ToString("yyyyMMddHHmmss"))(1))
        Assert.StartsWith("NombrePC: PC", b.Texto("LMensaje"))
    End Sub

    <Fact>
    Public Sub IniciarSessionSoloRegistraAdaptadoresConLaOpcion91()
        Dim sinOpcion = S.NuevoUsuario(63), conOpcion = S.NuevoUsuario(91)
        Dim noAdaptador = S.NuevoId("77"), adap = S.NuevoId("09")
        Dim b As New Navegador(S)
        b.Abrir(S.Terminal(noAdaptador, conOpcion, "0", "PC")(0))
        b.Abrir(S.Terminal(adap, sinOpcion, "0", "PC")(0))
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TEstacionesTrabajo Where Identificador in (@p0, @p1)", noAdaptador, adap)))
        ' The second key may hold option 91 for the first.
        b.Abrir(S.Terminal(adap, sinOpcion, conOpcion, "PC")(0))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TEstacionesTrabajo Where Identificador = @p0", adap)))
        ' Another PC name without option 91 leaves the station as it was.
        b.Abrir(S.Terminal(adap, sinOpcion, "0", "OTRA")(0))
        Assert.Equal("PC", CStr(S.Valor("Select Descripcion From TEstacionesTrabajo Where Identificador = @p0", adap)))
    End Sub

    <Fact>
    Public Sub ObtenerIdentificadorRechazaEstacionesAntiguasOAlteradas()
        Dim adap = S.NuevoId("81"), id1 = S.NuevoUsuario(91, 63)
        Dim b As New Navegador(S)
        b.Abrir("BD.aspx") ' 02: no workstation for this session
        Assert.Contains("selvoto.aspx?mensaje=1", b.Redireccion)
        b = New Navegador(S).Entrar(adap, id1)
        S.Valor("Update TEstacionesTrabajo Set Fecha = DateAdd(hh, -4, GetDate()) Where Identificador = @p0", adap)
        b.Abrir("BD.aspx") ' 03: last refresh older than 3 hours
        Assert.Contains("selvoto.aspx?mensaje=1", b.Redireccion)
        b = New Navegador(S).Entrar(adap, id1)
        S.Valor("Update TEstacionesTrabajo Set Identificador2 = '1' Where Identificador = @p0", adap)
        b.Abrir("BD.aspx") ' 04: the stored signature no longer fits
        Assert.Contains("selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub BDListaLasBasesJalvero()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63))
        b.Abrir("BD.aspx?NumCentro=1")
        Assert.Contains(">JalveRo<", b.Html)
        Assert.False(String.IsNullOrEmpty(b.Texto("CRazonSocialES")))
    End Sub

    <Fact>
    Public Sub MiniroloAnotaLaVersion()
        S.Valor("Delete From TVersiones")
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir("minirolo.aspx")
        Assert.Null(b.Redireccion)
        Assert.Equal("141007", Trim(S.Valor("Select Top 1 SistemaJalveRo From TVersiones Order By fechaAplicacion Desc")))
        b.Abrir("minirolo.aspx")
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TVersiones")))
    End Sub

    <Fact>
    Public Sub VerificarCentroContestaOKOError()
        Dim b As New Navegador(S)
        Assert.StartsWith("OK", b.Abrir("verificar_centro.aspx?NumCentro=1").Trim())
        Assert.StartsWith("ERROR", b.Abrir("verificar_centro.aspx?NumCentro=999").Trim())
    End Sub

    <Fact>
    Public Sub LaPaginaDeErrorMuestraElTextoDelCodigo()
        Dim b As New Navegador(S)
        b.Abrir("comunes/error.aspx?back=-1&err=0&ref=Base%20Datos:%20X&error=falla")
        Assert.Equal("No se pudo Conectar a la Base de Datos", b.Texto("Label1"))
        Assert.Equal("Base Datos: X", b.Texto("Label2"))
        Assert.Equal("falla", b.Texto("LError"))
    End Sub
End Class
