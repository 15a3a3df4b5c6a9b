' 073: a station user's entry to RemotoGas (remotogas/movil_remotogas.aspx, ?Bandera=1&na=<station>&ad=<key
' identifier>&re=<return URL>) and its welcome page with the menu (remotogas/selvoto_remotogas.aspx).
<Collection("sitio")>
Public Class EntradaRemotoGasTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A new station; gives back its number.
    Private Function NuevaEstacion() As Integer
        Dim es = 200000 + CInt(S.NuevoId("").Substring(0, 10)) Mod 100000
        S.Valor("Insert TEstaciones(NumEs, Siglas, RazonSocial) Values(@p0, 'ES', 'GAS DEL NORTE ' + @p1)", es, es.ToString())
        Return es
    End Function

    Private Shared Function Movil(b As Navegador, es As Integer, id As String) As String
        Return b.Abrir("remotogas/movil_remotogas.aspx?Bandera=1&na=" & es & "&ad=" & id & "&re=/centro/remotogas/ventasmanuales/listar_ventas_autorizadas.aspx")
    End Function

    <Fact>
    Public Sub EntraYDaLaBienvenidaConLaEstacion()
        Dim es = NuevaEstacion()
        Dim b As New Navegador(S)
        Movil(b, es, S.NuevoUsuario())
        Assert.Equal("/centro/remotogas/selvoto_remotogas.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.Equal("Bienvenidos", b.Texto("LBienvenidos"))
        Assert.Equal("GAS DEL NORTE " & es, b.Texto("LRazonSocialES"))
        Assert.Contains("&nbsp;Reportes&nbsp;", b.Html)
        Assert.DoesNotContain("location = '/centro/remotogas/movil_remotogas.aspx'", b.Html)
    End Sub

    <Fact>
    Public Sub ElMenuSigueLasOpcionesDelUsuarioDelCentro()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 15))
        b.Abrir("empresas/listar_empresas.aspx?opcion=15")
        Movil(b, NuevaEstacion(), S.NuevoUsuario())
        b.Abrir(b.Redireccion)
        Assert.Contains("aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");", b.Html)
        Assert.DoesNotContain("opcion=11;", b.Html)
    End Sub

    <Fact>
    Public Sub SinReportesElMenuNoLosOfrece()
        Dim id = S.NuevoUsuario()
        S.Valor("Update TUsuarios Set OpcionesRemoto = '1010000000' Where Identificador = @p0", id)
        Dim b As New Navegador(S)
        Movil(b, NuevaEstacion(), id)
        b.Abrir(b.Redireccion)
        Assert.DoesNotContain("&nbsp;Reportes&nbsp;", b.Html)
    End Sub

    <Fact>
    Public Sub UnaLlaveDesconocidaVuelveALaEntrada()
        Dim b As New Navegador(S)
        Movil(b, NuevaEstacion(), "NOEXISTE0000")
        b.Abrir(b.Redireccion)
        Assert.Contains("location = '/centro/remotogas/movil_remotogas.aspx'", b.Html)
    End Sub

    <Fact>
    Public Sub SinBanderaNoHaceNada()
        Dim b As New Navegador(S)
        b.Abrir("remotogas/movil_remotogas.aspx?na=1&ad=X")
        Assert.Null(b.Redireccion)
        Assert.Contains("id=""Form1""", b.Html)
    End Sub
End Class
