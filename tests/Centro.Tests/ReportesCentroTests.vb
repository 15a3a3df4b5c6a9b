' 058: the centre's report launcher (reportes_gasolinera at reportes/repcentro/reportes_centro.aspx, option 59)
' and the pages it opens: reporte_centro.aspx (report viewer), relacion_credito.aspx, movimientos_diarios.aspx.
<Collection("sitio")>
Public Class ReportesCentroTests
    Private ReadOnly S As Sitio
    Private Const Lanzador As String = "reportes/repcentro/reportes_centro.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' Signs in (option 91 registers the workstation) and opens the launcher.
    Private Function Abrir(ParamArray opciones() As Integer) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
        b.Abrir(Lanzador)
        Return b
    End Function

    Private Shared Sub Tipo(b As Navegador, valor As String)
        b.Publicar(New Dictionary(Of String, String) From {{"TipoReporte", valor}}, "TipoReporte", evento:=True)
    End Sub

    ' Clicks Aceptar with the given fields; gives back the URL of the window the page opens.
    Private Shared Function Aceptar(b As Navegador, campos As Dictionary(Of String, String)) As String
        b.Publicar(campos, "BtnAceptar")
        Dim m = Regex.Match(b.Html, "window\.open\('([^']*)'")
        Assert.True(m.Success, "no se abrió ningún reporte")
        Return Regex.Unescape(m.Groups(1).Value)
    End Function

    ' A credit company with a sale of 300 (product 1) and a payment of 100 (product 0, no fuel; not invoiced) at a
    ' new station on 10/12/2026, and an invoice of 1000 with 200 paid; gives back its number and Siglas.
    Private Function NuevaEmpresa(ByRef siglas As String, ByRef numEs As Integer) As Integer
        siglas = "R" & S.NuevoId().Substring(4, 6)
        Dim emp = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, TipoEmpresa, DiasCreditoFact) Values(@p0, @p1, 1, 15) Select @@IDENTITY", "EMPRESA " & siglas, siglas))
        numEs = CInt(S.Valor("Select isnull(max(NumEs), 0) + 1 From TEstaciones"))
        S.Valor("Insert TEstaciones(NumEs, Siglas, Opciones) Values(@p0, @p1, '0010000000')", numEs, "E" & numEs)
        Dim serie = CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion) Values(1, @p0) Select @@IDENTITY", "S" & siglas))
        S.Valor("Set DateFormat dmy Insert TFacturas(NumFactura, NumSerie, NumEmpresa, Fecha_Emision, Monto, MontoPagado, IVA, SerieElectronica, SerieE, NumFacturaE) Values(7, @p0, @p1, '05/11/2026 10:00', 1000, 200, 16, 1, 'FE', 77)", serie, emp)
        For Each mov In {New Object() {3, 300, "10/12/2026 09:00", 1}, New Object() {0, 100, "10/12/2026 09:30", 0}}
            S.Valor("Set DateFormat dmy Insert TMovs(NumEs, TipoMov, Fecha, FechaFact, Producto, Volumen, Monto, NumEmpresa, NumFactura) Values(@p0, @p1, @p2, @p2, @p5, 10, @p3, @p4, 0)", numEs, mov(0), mov(2), mov(1), emp, mov(3))
        Next
        Return emp
    End Function

    Private Shared Function Periodo() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"CFechaInicial", "10/12/2026"}, {"CHoraInicial", "0000"}, {"CFechaFinal", "10/12/2026"}, {"CHoraFinal", "2359"},
            {"CFechaHasta", "10/12/2026"}, {"CHoraHasta", "2359"}}
    End Function

    <Fact>
    Public Sub AbrirMuestraElCentroYPreseleccionaLasEstaciones()
        Dim siglas As String = Nothing, numEs As Integer
        NuevaEmpresa(siglas, numEs)
        Dim b = Abrir(59, 91)
        Assert.Equal("CENTRO", b.Texto("LRazonSocialCentro"))
        Assert.Matches("<input[^>]*checked=""checked""[^>]*value=""" & numEs & """|<input[^>]*value=""" & numEs & """[^>]*checked", b.Html)
    End Sub

    <Fact>
    Public Sub SinLaOpcion59SeNiegaElAcceso()
        Dim b = Abrir(91)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub CancelarVuelveAlMenu()
        Dim b = Abrir(59, 91)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    ' Movimientos por Empresa: the viewer gets the report, the stations and the company types.
    <Fact>
    Public Sub MovimientosPorEmpresaAbreElVisor()
        Dim siglas As String = Nothing, numEs As Integer
        NuevaEmpresa(siglas, numEs)
        Dim b = Abrir(59, 91)
        Dim campos = Periodo()
        campos("ChkDetallado") = "on"
        Dim url = Aceptar(b, campos)
        Assert.StartsWith("/centro/reportes/repcentro/reporte_centro.aspx?FechaInicial=10/12/2026 00:00&FechaFinal=10/12/2026 23:59&TipoEmpresa= 1, 2", url)
        Assert.EndsWith("&Detallado=1&PendienteFacturar=-1&NumCentro=1&TipoReporte=0", url)
        b.Abrir(url.Replace(" ", "%20"))
        Assert.Contains("reportescentro/Reporte_Movimientos_Diario.rpt", b.Html)
        Assert.Matches("NumEs.*" & numEs, b.Html)
    End Sub

    ' Resumen de posición de carga (type 10): each position of the list is a value of Pos_Carga.
    <Fact>
    Public Sub ResumenPosicionDeCargaRecibeCadaPosicion()
        Dim b = Abrir(59, 91)
        b.Abrir("reportes/repcentro/reporte_centro.aspx?FechaInicial=10/12/2026%2000:00&FechaFinal=10/12/2026%2023:59&PosCargaAut=1,2&NumCentro=1&TipoReporte=10")
        Assert.Contains("reportescentro/repgen_pos.rpt", b.Html)
        Assert.Contains("<th>Pos_Carga</th><td>1, 2</td>", b.Html)
    End Sub

    <Fact>
    Public Sub SinTipoDeEmpresaNoAbreElReporte()
        Dim b = Abrir(59, 91)
        Dim campos = Periodo()
        ' The boxes go unticked: the browser sends none of them.
        b.Html = Regex.Replace(b.Html, "(<input[^>]*name=""CTipoEmpresa\$\d""[^>]*?)\schecked=""checked""|\schecked=""checked""(?=[^>]*name=""CTipoEmpresa\$)", "$1")
        b.Publicar(campos, "BtnAceptar")
        Assert.Contains("Seleccione el Tipo de Empresa", b.Html)
        Assert.DoesNotContain("window.open", b.Html)
    End Sub

    ' Relación de Crédito (type 4): the launcher shows the cut-off date and opens relacion_credito.aspx, which
    ' runs ReporteCredito and lists the company with its invoice and totals.
    <Fact>
    Public Sub RelacionDeCreditoMuestraLaEmpresaYSusFacturas()
        Dim siglas As String = Nothing, numEs As Integer
        Dim emp = NuevaEmpresa(siglas, numEs)
        Dim b = Abrir(59, 91)
        Tipo(b, "4")
        Assert.Contains("id=""CFechaHasta""", b.Html)
        Dim campos = Periodo()
        campos("CEmpresaInicial") = siglas
        campos("CEmpresaFinal") = siglas
        Dim url = Aceptar(b, campos)
        Assert.Equal("/centro/reportes/repcentro/relacion_credito.aspx?EmpresaInicial=" & siglas & "&EmpresaFinal=" & siglas & "&FechaHasta=10/12/2026 23:59&NumCentro=1&TipoReporte=4", url)
        Dim html = Regex.Replace(Regex.Replace(b.Abrir(url.Replace(" ", "%20")), "<[^>]*>", " "), "\s+", " ")
        ' Facturado 800 (1000 - 200), por facturar 200 (300 - 100), saldo 1000, in both lists.
        Assert.Matches(siglas & " EMPRESA " & siglas & " 800\.00 200\.00 1000\.00 S" & siglas & " 7 2026-11-05 2026-11-20 800\.00", html)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TVirtualCredito Where NumEmpresaFac = @p0 and Facturado = 800 and Consumos = 300 and Depositos = 100", emp)))
        Assert.Equal("$800.00", b.Texto("LTotalFacturado"))
        Assert.Equal("$1,600.00", b.Texto("LTotalFacturado3"))
    End Sub

    ' Cortes día a día (type 32): movimientos_diarios.aspx lists the company's movements at the chosen station.
    <Fact>
    Public Sub MovimientosDiariosMuestraLosMovimientosYTotales()
        Dim siglas As String = Nothing, numEs As Integer
        NuevaEmpresa(siglas, numEs)
        Dim b = Abrir(59, 91)
        Tipo(b, "32")
        Dim campos = Periodo()
        campos("CEmpresaInicial") = siglas
        campos("CEmpresaFinal") = siglas
        Dim url = Aceptar(b, campos)
        Assert.StartsWith("/centro/reportes/repcentro/movimientos_diarios.aspx?FechaInicial=10/12/2026 00:00", url)
        Assert.Contains("," & numEs, url)
        Dim html = Regex.Replace(Regex.Replace(b.Abrir(url.Replace(" ", "%20")), "<[^>]*>|&nbsp;", " "), "\s+", " ")
        Assert.Matches("E" & numEs & " VE MA\s+2026-12-10 09:00 10\.00 300\.00", html)
        Assert.Equal("$300.00", b.Texto("LTotalCargos"))
        Assert.Equal("$100.00", b.Texto("LTotalAbonos"))
        Assert.Equal("-$200.00", b.Texto("LTotalMovimientos"))
    End Sub

    ' A company with no name (RazonSocial NULL): Relación de Crédito (type 4) still lists its invoice,
    ' and Movimientos diarios (type 32) still gets its movements and totals.
    <Fact>
    Public Sub EmpresaSinNombreSeReportaIgual()
        Dim siglas As String = Nothing, numEs As Integer
        Dim emp = NuevaEmpresa(siglas, numEs)
        S.Valor("Update TEmpresas Set RazonSocial = NULL Where NumEmpresa = @p0", emp)
        Dim b = Abrir(59, 91)
        Tipo(b, "4")
        Dim campos = Periodo()
        campos("CEmpresaInicial") = siglas
        campos("CEmpresaFinal") = siglas
        Dim html = Regex.Replace(Regex.Replace(b.Abrir(Aceptar(b, campos).Replace(" ", "%20")), "<[^>]*>", " "), "\s+", " ")
        Assert.Matches("S" & siglas & " 7 2026-11-05 2026-11-20 800\.00", html)
        b = Abrir(59, 91)
        Tipo(b, "32")
        html = Regex.Replace(Regex.Replace(b.Abrir(Aceptar(b, campos).Replace(" ", "%20")), "<[^>]*>|&nbsp;", " "), "\s+", " ")
        Assert.Matches("E" & numEs & " VE MA\s+2026-12-10 09:00 10\.00 300\.00", html)
        Assert.Equal("$300.00", b.Texto("LTotalCargos"))
    End Sub

    ' Estado de cuenta (type 5) in the viewer: ReporteCredito fills the tables the report reads.
    <Fact>
    Public Sub EstadoDeCuentaLlenaLasTablasDelReporte()
        Dim siglas As String = Nothing, numEs As Integer
        Dim emp = NuevaEmpresa(siglas, numEs)
        Dim b = Abrir(59, 91)
        Tipo(b, "5")
        Dim campos = Periodo()
        campos("CEmpresaInicial") = siglas
        campos("CEmpresaFinal") = siglas
        Dim url = Aceptar(b, campos)
        Assert.Contains("reporte_centro.aspx?EmpresaInicial=" & siglas, url)
        b.Abrir(url.Replace(" ", "%20"))
        Assert.Contains("reportescentro/Relacion_Creditos.rpt", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TVirtualFacturas Where NumEmpresa = @p0 and Adeudo = 800", emp)))
    End Sub

    ' Movimientos por Usuario (type 3): search a user, pick him, and the report carries his number.
    <Fact>
    Public Sub MovimientosPorUsuarioEligeAlUsuario()
        Dim id = S.NuevoUsuario()
        Dim num = CInt(S.Valor("Select NumUsuario From TUsuarios Where Identificador = @p0", id))
        Dim b = Abrir(59, 91)
        Tipo(b, "3")
        b.Publicar(New Dictionary(Of String, String) From {{"CBusqueda2", id}}, "BtnBuscar")
        Dim editar = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosUsuario[^&]*)&#39;").Groups(1).Value
        b.Publicar(Nothing, editar, evento:=True)
        Assert.Equal("U" & id, b.Texto("LSobreNombre"))
        Dim url = Aceptar(b, Periodo())
        Assert.Contains("&NumUsuario=" & num & "&", url)
    End Sub

    ' Bitácora (type 14), vale de bitácora: pick the company, then its drivers are offered.
    <Fact>
    Public Sub BitacoraOfreceLosConductoresDeLaEmpresa()
        Dim siglas As String = Nothing, numEs As Integer
        Dim emp = NuevaEmpresa(siglas, numEs)
        Dim cond = CInt(S.Valor("Insert TConductores(NumEmpresa, SobreNombre, Nombre) Values(@p0, @p1, @p1) Select @@IDENTITY", emp, "C" & siglas))
        Dim b = Abrir(59, 91)
        Tipo(b, "14")
        b.Publicar(New Dictionary(Of String, String) From {{"RadioBitacora", "1"}}, "RadioBitacora", evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{"CBusquedaEmp", siglas}}, "BtnBuscarEmp")
        Dim editar = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosEmpresa[^&]*)&#39;").Groups(1).Value
        b.Publicar(Nothing, editar, evento:=True)
        Assert.Contains("<option value=""" & cond & """>C" & siglas & "</option>", b.Html)
        Dim campos = Periodo()
        campos("CNumConductor") = cond.ToString()
        Dim url = Aceptar(b, campos)
        Assert.Contains("&NumEmpresa=" & emp & "&NumConductor=" & cond & "&", url)
    End Sub

    ' Bitácora, vale de traslado: the users to authorise are offered (REMOTO and Automatico first) and the
    ' report gets the ones moved to the authorised list.
    <Fact>
    Public Sub BitacoraDeTrasladoEnviaLosUsuariosAutorizados()
        Dim b = Abrir(59, 91)
        Tipo(b, "14")
        b.Publicar(New Dictionary(Of String, String) From {{"RadioBitacora", "2"}}, "RadioBitacora", evento:=True)
        Assert.Matches("<option value=""-1"">REMOTO</option>\s*<option value=""0"">Automatico</option>", b.Html)
        Dim url = Aceptar(b, New Dictionary(Of String, String) From {{"UsuariosAut", "-1,1"}})
        Assert.EndsWith("&NumEmpresa=&NumConductor=&NumVehiculo=&Usuarios=-1,1&NumCentro=1&TipoReporte=14", url)
    End Sub

    ' Reporte mensual FE (type 33): the current month is refused; a past month writes the file and offers it.
    <Fact>
    Public Sub ReporteMensualFEGeneraElArchivoDeMesesPasados()
        ' An electronic invoice issued on the 5th of last month.
        Dim siglas As String = Nothing, numEs As Integer
        Dim emp = NuevaEmpresa(siglas, numEs)
        Dim mes = New Date(Now.Year, Now.Month, 5).AddMonths(-1)
        Dim folio = CInt(S.Valor("Select isnull(max(NumFactura), 0) + 1 From TFacturas"))
        S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, Fecha_Emision, Monto, MontoPagado, IVA, SerieElectronica, SerieE, NumFacturaE) Values(@p0, 0, @p1, @p2, 1000, 0, 16, 1, 'FE', @p0)", folio, emp, mes.AddHours(10))
        Dim b = Abrir(59, 91)
        Tipo(b, "33")
        b.Publicar(New Dictionary(Of String, String) From {{"ddMesFE", Now.Month.ToString()}, {"ddAnoFE", Now.Year.ToString()}}, "BtnAceptar")
        Assert.Contains("NO PUEDE CONSULTAR EL REPORTE DEL MES ACTUAL NI SUPERIOR", b.Html)
        Assert.DoesNotContain("id=""btnDescargarArchivo""", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"ddMesFE", mes.Month.ToString()}, {"ddAnoFE", mes.Year.ToString()}}, "BtnAceptar")
        Assert.Matches("value=""DESCARGAR ARCHIVO DE \w+ " & mes.Year & """", b.Html)
        Dim archivo = b.Publicar(Nothing, "btnDescargarArchivo")
        Assert.Contains("|FE|" & folio & "|" & mes.ToString("yyyy-MM-dd") & " 10:00:00|1000.00|137.93|1|I|", archivo)
    End Sub
End Class
