' 064: the listings (option 61). listados.aspx chooses the report and, for the drivers' and vehicles'
' lists of one company, the company; listado.aspx shows the chosen report with its parameters.
<Collection("sitio")>
Public Class ListadosTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "reportes/listados/listados.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String, tipo As Integer, Optional estado As Integer = 1) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, EstadoOper, Saldo) Values(@p0, 'SIG', 'RFC010101AAA', @p1, @p2, 1234.5) Select @@IDENTITY", nombre, tipo, estado))
    End Function

    Private Function Listados(Optional adaptador As String = Nothing) As Navegador
        Dim b = New Navegador(S).Entrar(If(adaptador, S.NuevoId("81")), S.NuevoUsuario(91, 61))
        b.Abrir(Pagina)
        Return b
    End Function

    ' Chooses the report type (the radio list posts back by itself).
    Private Shared Sub Tipo(b As Navegador, valor As Integer)
        b.Publicar(New Dictionary(Of String, String) From {{"TipoReporte", CStr(valor)}})
    End Sub

    ' The company panel of that type searched for the text.
    Private Function Empresas(tipo_ As Integer, busqueda As String) As Navegador
        Dim b = Listados()
        Tipo(b, tipo_)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", busqueda}}, "BtnBuscar")
        Return b
    End Function

    ' Picks the company's row of the grid.
    Private Shared Sub Elegir(b As Navegador, num As Integer)
        Dim fila = Regex.Match(b.Html, "<td>" & num & "</td>(.*?)</tr>", RegexOptions.Singleline).Groups(1).Value
        b.Publicar(Nothing, Regex.Match(fila, "__doPostBack\(&#39;(DatosEmpresas\$ctl\d+\$ctl\d+)&#39;").Groups(1).Value, evento:=True)
    End Sub

    Private Shared Function Ventana(consulta As String) As String
        Return "window.open('/centro/reportes/listados/listado.aspx?" & consulta & "','Listados',"
    End Function

    <Fact>
    Public Sub AbrirMuestraElCentroDeLaEstacion()
        Dim b = Listados()
        Assert.Equal("CENTRO", b.Texto("LRazonSocialCentro"))
        Assert.Equal("XAXX010101000", b.Texto("LRFCCentro"))
        Assert.Contains("value=""1"" name=""CNumCentro""", b.Html)
        Assert.Contains("id=""PanelTipoReporte""", b.Html)
        Assert.DoesNotContain("id=""PanelEmpresa""", b.Html)
    End Sub

    <Fact>
    Public Sub SinLaOpcionSeNiegaElPrivilegio()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnaEstacionSinCentroVaAlError19()
        Dim adaptador = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adaptador, S.NuevoUsuario(91, 61))
        S.Valor("Update TEstacionesTrabajo Set NumCentro = 999 Where Identificador = @p0", adaptador)
        b.Abrir(Pagina)
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=19&ref=" & adaptador, b.Redireccion)
    End Sub

    <Theory>
    <InlineData(6, True)>
    <InlineData(7, True)>
    <InlineData(3, False)>
    Public Sub SoloLosListadosDeUnaEmpresaPidenLaEmpresa(valor As Integer, pide As Boolean)
        Dim b = Listados()
        Tipo(b, valor)
        Assert.Equal(pide, b.Html.Contains("id=""PanelEmpresa"""))
        Assert.Equal(Not pide, b.Html.Contains("id=""PanelTipoReporte"""))
    End Sub

    <Fact>
    Public Sub BuscarMuestraLasEsporadicasSoloSiSePiden()
        Dim clave = S.NuevoId()
        Dim credito = Empresa("CREDITO " & clave, 1), esporadica = Empresa("ESPORADICA " & clave, 3, 0)
        Dim b = Empresas(6, clave)
        Assert.Contains("<td>" & credito & "</td>", b.Html)
        Assert.DoesNotContain("<td>" & esporadica & "</td>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", clave}, {"Esporadicos", "on"}}, "BtnBuscar")
        Assert.Matches("<tr style=""[^""]*background-color:Red;[^""]*"">\s*<td>" & esporadica & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub ElegirLaEmpresaAbreElListadoDeSusVehiculos()
        Dim clave = S.NuevoId()
        Dim num = Empresa("VEHICULOS " & clave, 1)
        Dim b = Empresas(7, clave)
        Elegir(b, num)
        Assert.Equal("VEHICULOS " & clave, b.Texto("LRazonSocial"))
        Assert.Equal("SIG", b.Texto("LSiglas"))
        Assert.Equal("RFC010101AAA", b.Texto("LRFC"))
        Assert.StartsWith("1234.5", b.Texto("LSaldo"))
        Assert.Contains(Ventana("NumCentro=1&NumEmpresa=" & num & "&TipoReporte=7"), b.Html)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains(Ventana("NumCentro=1&NumEmpresa=" & num & "&TipoReporte=7"), b.Html)
    End Sub

    <Fact>
    Public Sub AceptarLlevaElNumeroTecleadoComoTextoDelScript()
        Dim clave = S.NuevoId()
        Dim num = Empresa("CONDUCTORES " & clave, 1)
        Dim b = Empresas(6, clave)
        Elegir(b, num)
        ' the key beside the 0 leaves an apostrophe after the number typed in the box
        b.Publicar(New Dictionary(Of String, String) From {{"CNumEmpresa", num & "'"}}, "BtnAceptar")
        Assert.Contains(Ventana("NumCentro=1&NumEmpresa=" & num & "\u0027&TipoReporte=6"), b.Html)
    End Sub

    <Fact>
    Public Sub AceptarNoAbreLosListadosGenerales()
        Dim b = Listados()
        b.Publicar(Nothing, "BtnAceptar")
        Assert.DoesNotContain("window.open", b.Html)
    End Sub

    <Fact>
    Public Sub RegresarVuelveALosTipos()
        Dim b = Listados()
        Tipo(b, 6)
        b.Publicar(Nothing, "BtnRegresar")
        Assert.Contains("id=""PanelTipoReporte""", b.Html)
        Assert.DoesNotContain("id=""PanelEmpresa""", b.Html)
        Assert.Matches("id=""TipoReporte_0""[^>]*checked", b.Html)
    End Sub

    <Fact>
    Public Sub CancelarVuelveAlMenu()
        Dim b = Listados()
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
    End Sub

    <Theory>
    <InlineData(0, "listado_empresas")>
    <InlineData(1, "listado_deptos")>
    <InlineData(2, "listado_usuarios")>
    <InlineData(3, "listado_despachadores")>
    <InlineData(4, "listado_conductores_general")>
    <InlineData(5, "listado_vehiculos_general")>
    <InlineData(6, "listado_conductores")>
    <InlineData(7, "listado_vehiculos")>
    <InlineData(8, "listado_identificadores")>
    <InlineData(9, "listado_posiciones")>
    Public Sub ElListadoMuestraElReporteDelTipo(valor As Integer, reporte As String)
        Dim b = New Navegador(S)
        b.Abrir("reportes/listados/listado.aspx?NumCentro=1&NumEmpresa=25&TipoReporte=" & valor)
        Assert.Contains("<h3>listados/" & reporte & ".rpt</h3>", b.Html)
        Assert.Contains("<tr><th>NumCentro</th><td>1</td></tr>", b.Html)
        Assert.Equal(valor = 6 OrElse valor = 7, b.Html.Contains("<tr><th>NumEmpresa</th><td>25</td></tr>"))
    End Sub
End Class
