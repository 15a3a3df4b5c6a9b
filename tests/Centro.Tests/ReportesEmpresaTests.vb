' 066: the company reports (option 57): the companies list (listar_empresas1, served at
' reportes/repempresas/listar_empresas.aspx), the report choice of a company (reportes_empresa) and the
' report window (reporte_empresa).
<Collection("sitio")>
Public Class ReportesEmpresaTests
    Private ReadOnly S As Sitio
    Private Const Lista As String = "reportes/repempresas/listar_empresas.aspx"
    Private Const Reportes As String = "reportes/repempresas/reportes_empresa.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String, tipo As Integer, Optional estado As Integer = 1) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, EstadoOper, Saldo, FechaUltCorte) Values(@p0, 'SIG', 'RFC010101AAA', @p1, @p2, 1500.5, '2026-01-05 08:30') Select @@IDENTITY", nombre, tipo, estado))
    End Function

    Private Function Conductor(empresa As Integer, nombre As String, estado As Integer, Optional identificador As String = Nothing) As Integer
        Dim depto = S.Valor("Insert TDeptos(NumEmpresa, Descripcion) Values(@p0, 'DEPTO A') Select @@IDENTITY", empresa)
        Return CInt(S.Valor("Insert TConductores(NumEmpresa, NumDepto, Identificador, Nombre, SobreNombre, EstadoOper, CreditoMax, UnidadDeSaldo) Values(@p0, @p1, @p2, @p3, 'APODO', @p4, 2500, 0) Select @@IDENTITY",
                            empresa, depto, If(identificador, S.NuevoId("C1")), nombre, estado))
    End Function

    Private Function Sesion(Optional id2 As String = "0") As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 57), id2)
    End Function

    ' The companies list searched for the text.
    Private Function Buscar(busqueda As String, Optional esporadicos As Boolean = False, Optional consulta As String = "") As Navegador
        Dim b = Sesion()
        b.Abrir(Lista & consulta)
        Dim campos As New Dictionary(Of String, String) From {{"CBusqueda", busqueda}}
        If esporadicos Then campos("Esporadicos") = "on"
        b.Publicar(campos, "BtnBuscar")
        Return b
    End Function

    ' The postback target of a grid row's control (ctl00, ctl01) on the row that starts with num.
    Private Shared Function Comando(b As Navegador, grid As String, num As Integer, control As String) As String
        Dim fila = Regex.Match(b.Html, "<tr[^>]*>\s*<td>" & num & "</td>(.*?)</tr>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Match(fila, "__doPostBack\(&#39;(" & grid & "\$ctl\d+\$" & control & ")&#39;").Groups(1).Value
    End Function

    Private Function Abrir(empresa As Integer, Optional consulta As String = "") As Navegador
        Dim b = Sesion()
        b.Abrir(Reportes & "?NumEmpresa=" & empresa & consulta)
        Return b
    End Function

    Private Shared Sub Tipo(b As Navegador, valor As String)
        b.Publicar(New Dictionary(Of String, String) From {{"TipoReporte", valor}})
    End Sub

    Private Shared Function Ventana(b As Navegador) As String
        Return Regex.Match(b.Html, "window\.open\('/centro/reportes/repempresas/reporte_empresa\.aspx\?([^']*)','ReporteEmpresa'").Groups(1).Value
    End Function

    <Fact>
    Public Sub AbrirLaListaUsaLaUltimaBusqueda()
        Dim clave = S.NuevoId()
        Dim activa = Empresa("ACTIVA " & clave, 1), suspendida = Empresa("SUSPENDIDA " & clave, 2, 0)
        Dim b = Buscar(clave)
        b.Abrir(Lista)
        Assert.Contains("value=""" & clave & """", b.Html)
        Assert.Contains("<td>" & activa & "</td><td>1</td><td>CR</td><td>ACTIVA " & clave & "</td>", b.Html)
        Assert.Matches("<tr style=""background-color:Red;color:White;"">\s*<td>" & suspendida & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub SinLaOpcionSeNiegaElPrivilegio()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Lista)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        b.Abrir(Reportes & "?NumEmpresa=1")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub BuscarMuestraLasEsporadicasSoloSiSePiden()
        Dim clave = S.NuevoId()
        Dim esporadica = Empresa("ESPORADICA " & clave, 3)
        Dim b = Buscar(clave)
        Assert.DoesNotContain("<td>" & esporadica & "</td>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda", clave}, {"Esporadicos", "on"}}, "BtnBuscar")
        Assert.Contains("<td>" & esporadica & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub LaOpcion13SoloBuscaCreditoYDebito()
        Dim clave = S.NuevoId()
        Dim contado = Empresa("CONTADO " & clave, 0), debito = Empresa("DEBITO " & clave, 2), esporadica = Empresa("ESPORADICA " & clave, 3)
        Dim b = Buscar(clave, True, "?opcion=13")
        Assert.Contains("<td>" & debito & "</td>", b.Html)
        Assert.DoesNotContain("<td>" & contado & "</td>", b.Html)
        Assert.DoesNotContain("<td>" & esporadica & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub LaPaginaElegidaSeConservaAlVolver()
        Dim clave = S.NuevoId()
        For i = 1 To 21
            Empresa("PAGINA " & clave & " " & i.ToString("00"), 1)
        Next
        Dim b = Buscar(clave)
        Assert.DoesNotContain("PAGINA " & clave & " 21", b.Html)
        b.Publicar(Nothing, Regex.Match(b.Html, "__doPostBack\(&#39;(DatosEmpresa\$ctl\d+\$ctl01)&#39;,&#39;&#39;\)"">&gt;").Groups(1).Value, evento:=True)
        Assert.Contains("PAGINA " & clave & " 21", b.Html)
        b.Abrir(Lista)
        Assert.Contains("PAGINA " & clave & " 21", b.Html)
        Assert.DoesNotContain("PAGINA " & clave & " 01", b.Html)
    End Sub

    <Theory>
    <InlineData("ctl00", "")>
    <InlineData("ctl01", "RM=1&")>
    Public Sub LosComandosDeLaFilaAbrenLosReportes(control As String, consulta As String)
        Dim clave = S.NuevoId()
        Dim num = Empresa("COMANDO " & clave, 1)
        Dim b = Buscar(clave)
        b.Publicar(Nothing, Comando(b, "DatosEmpresa", num, control), evento:=True)
        Assert.Equal("/centro/reportes/repempresas/reportes_empresa.aspx?" & consulta & "NumEmpresa=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub AbrirLosReportesMuestraLaEmpresaYElPeriodoDesdeElUltimoCorte()
        Dim num = Empresa("REPORTES " & S.NuevoId(), 1)
        Conductor(num, "JUAN", 1)
        Dim b = Abrir(num)
        Assert.StartsWith("REPORTES ", b.Texto("CRazonSocial"))
        Assert.Equal("CREDITO", b.Texto("CTipoEmpresa"))
        Assert.Equal("ACTIVA", b.Texto("CEstadoOper"))
        Assert.Equal("1 Conductores", b.Texto("CNumConductores"))
        Assert.Equal("0 Vehiculos", b.Texto("CNumVehiculos"))
        Assert.Contains("value=""1"" name=""CNumCentro""", b.Html)
        Assert.Matches("name=""CFechaInicial""[^>]*value=""05/01/2026""", b.Html)
        Assert.Matches("value=""0830""[^>]*name=""CHoraInicial""", b.Html)
        Assert.Matches("name=""CFechaFinal""[^>]*value=""" & Now.ToString("dd/MM/yyyy") & """", b.Html)
        ' Without vehicles the vehicle report can't be chosen; with a driver the driver report can.
        Assert.Matches("id=""TipoReporte_7""[^>]*value=""6""", b.Html)
        Assert.Matches("id=""TipoReporte_8""[^>]*value=""-1""", b.Html)
    End Sub

    <Fact>
    Public Sub UnaEmpresaSinFechaDeCorteVaAlError160()
        Dim num = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, FechaUltCorte) Values('SIN CORTE', 'S', 'R', 1, NULL) Select @@IDENTITY"))
        Dim b = Abrir(num)
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=160&ref=" & num, b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnaEstacionSinCentroVaAlError19()
        Dim num = Empresa("SIN CENTRO", 1)
        Dim adaptador = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adaptador, S.NuevoUsuario(91, 57))
        S.Valor("Update TEstacionesTrabajo Set NumCentro = 999 Where Identificador = @p0", adaptador)
        b.Abrir(Reportes & "?NumEmpresa=" & num)
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=19&ref=" & adaptador, b.Redireccion)
    End Sub

    <Fact>
    Public Sub RM1EligeElReporteDeRelaciones()
        Dim b = Abrir(Empresa("RELACIONES", 1), "&RM=1")
        Assert.Matches("id=""TipoReporte_13""[^>]*value=""13""[^>]*checked", b.Html)
        Assert.DoesNotContain("id=""PanelTipoMov""", b.Html)
        Assert.DoesNotContain("id=""PanelDetallado""", b.Html)
    End Sub

    <Fact>
    Public Sub CambiarElTipoMuestraSusOpciones()
        Dim b = Abrir(Empresa("TIPOS", 1))
        Tipo(b, "9")
        Assert.Contains("id=""PanelRelacionCredito""", b.Html)
        Assert.DoesNotContain("id=""PanelFechas""", b.Html)
        Tipo(b, "3")
        Assert.Contains("id=""PanelSoloVehiculos""", b.Html)
        Assert.Contains("id=""PanelDetallado""", b.Html)
        Assert.DoesNotContain("id=""PanelRelacionCredito""", b.Html)
    End Sub

    <Fact>
    Public Sub UnReporteSinConductoresNoEsValido()
        Dim b = Abrir(Empresa("SIN CONDUCTORES", 1))
        Tipo(b, "-1")
        Assert.Contains("Reporte No Valido porque no tiene Conductores o Vehiculos", b.Html)
        Assert.Matches("id=""TipoReporte_0""[^>]*checked", b.Html)
        Assert.DoesNotContain("id=""PanelCondVehi""", b.Html)
    End Sub

    <Fact>
    Public Sub ElegirUnConductorLlenaSusDatos()
        Dim num = Empresa("CONDUCTORES", 1)
        Dim juan = Conductor(num, "JUAN", 1), pedro = Conductor(num, "PEDRO", 0)
        Dim b = Abrir(num)
        Tipo(b, "6")
        Assert.DoesNotContain("id=""PanelTipoReporte""", b.Html)
        Assert.Matches("<tr style=""background-color:Red;color:White;"">\s*<td>" & pedro & "</td>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", "JUAN"}}, "BtnBuscar")
        Assert.DoesNotContain("<td>" & pedro & "</td>", b.Html)
        b.Publicar(Nothing, Comando(b, "DatosCondVehi", juan, "ctl00"), evento:=True)
        Assert.Equal("APODO", b.Texto("LSobreNombre"))
        Assert.Equal("JUAN", b.Texto("LNombre"))
        Assert.Equal("$2,500.00", b.Texto("LDisponible"))
        Assert.Equal("DEPTO A", b.Texto("LDepartamento"))
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Contains("&NumConductor=" & juan & "&NumCentro=1&NumEmpresa=" & num & "&TipoReporte=6", Ventana(b))
        b.Publicar(Nothing, "BtnCambiarCondVehi")
        Assert.Contains("<td>" & pedro & "</td>", b.Html)
        b.Publicar(Nothing, "BtnRegresar")
        Assert.Matches("id=""TipoReporte_0""[^>]*checked", b.Html)
        Assert.DoesNotContain("id=""PanelCondVehi""", b.Html)
    End Sub

    <Fact>
    Public Sub LeerBuscaElConductorDeLaTarjeta()
        Dim num = Empresa("TARJETA", 1)
        Dim tarjeta = S.NuevoId("C1")
        Dim juan = Conductor(num, "JUAN", 1, tarjeta), pedro = Conductor(num, "PEDRO", 1)
        Dim b = Sesion(tarjeta)
        b.Abrir(Reportes & "?NumEmpresa=" & num)
        Tipo(b, "6")
        b.Publicar(Nothing, "BtnLeer")
        Assert.Contains("value=""" & tarjeta & """", b.Html)
        Assert.Contains("<td>" & juan & "</td>", b.Html)
        Assert.DoesNotContain("<td>" & pedro & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub AceptarAbreElReporteYAdelantaElUltimoCorte()
        Dim num = Empresa("ACEPTAR", 1)
        Dim b = Abrir(num)
        b.Publicar(New Dictionary(Of String, String) From {{"CFechaFinal", "10/02/2026"}, {"CHoraFinal", "930"}, {"CTipoMov", "1"}}, "BtnAceptar")
        Assert.Equal("FechaInicial=05/01/2026 08:30&FechaFinal=10/02/2026 9:30&TipoMov=1&NumCentro=1&NumEmpresa=" & num & "&TipoReporte=0", Ventana(b))
        Assert.Equal(New Date(2026, 2, 10, 9, 30, 0), CDate(S.Valor("Select FechaUltCorte From TEmpresas Where NumEmpresa = @p0", num)))
    End Sub

    <Fact>
    Public Sub UnPeriodoAnteriorAlCorteNoLoCambia()
        Dim num = Empresa("ANTERIOR", 1)
        Dim b = Abrir(num)
        Tipo(b, "11")
        b.Publicar(New Dictionary(Of String, String) From {{"CFechaInicial", "01/12/2025"}, {"CFechaFinal", "02/01/2026"}}, "BtnAceptar")
        Assert.StartsWith("FechaInicial=01/12/2025 08:30&FechaFinal=02/01/2026 ", Ventana(b))
        Assert.Equal(New Date(2026, 1, 5, 8, 30, 0), CDate(S.Valor("Select FechaUltCorte From TEmpresas Where NumEmpresa = @p0", num)))
    End Sub

    <Fact>
    Public Sub ElReporteDeTextoLlevaFormatoYMovimientos()
        Dim formato = CInt(S.Valor("Insert TFormatosRepTexto(Nombre) Values('AAA FORMATO') Select @@IDENTITY"))
        Dim b = Abrir(Empresa("TEXTO", 1))
        Tipo(b, "10")
        b.Publicar(New Dictionary(Of String, String) From {{"CNumFormato", CStr(formato)}, {"ChkTexto$0", "0"}, {"ChkTexto$2", "3"}}, "BtnAceptar")
        Assert.Contains("&NumFormato=" & formato & "&TipoMovTexto=0,3&FiltradoPor=Fecha&", Ventana(b))
        Assert.Contains("'ReporteEmpresa','');", b.Html)
    End Sub

    <Fact>
    Public Sub CancelarVuelveALaLista()
        Dim b = Abrir(Empresa("CANCELAR", 1))
        b.Publicar(Nothing, "BtnCancelar")
        Assert.StartsWith("/centro/reportes/repempresas/listar_empresas.aspx?idenvalidar=", b.Redireccion)
    End Sub

    <Fact>
    Public Sub LaVentanaMuestraElReporteDelTipoConSusParametros()
        Dim b = New Navegador(S)
        b.Abrir("reportes/repempresas/reporte_empresa.aspx?FechaHasta=10/02/2026%209:30&NumCentro=1&NumEmpresa=25&TipoReporte=9")
        Assert.Contains("<h3>reporte_empresa_9.rpt</h3>", b.Html)
        Assert.Contains("<tr><th>FechaHasta</th><td>10/02/2026 9:30</td></tr>", b.Html)
        Assert.Contains("<tr><th>NumEmpresa</th><td>25</td></tr>", b.Html)
        Assert.DoesNotContain("DatosMovs", b.Html)
    End Sub
End Class
