' 031: the invoice reports (reportes_facturas at reportes/facturas/reportes_facturas.aspx, options 73/75/77/79)
' and the viewer it opens, reportes/facturas/reporte_facturas.aspx.
<Collection("sitio")>
Public Class ReportesFacturasTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "reportes/facturas/reportes_facturas.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' Signs in (option 91 registers the workstation) and opens the page.
    Private Function Abrir(ParamArray opciones() As Integer) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
        b.Abrir(Pagina)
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

    ' Opens the viewer at that URL and gives back its text: the report name, then name/value pairs.
    Private Shared Function Visor(b As Navegador, url As String) As String
        Return Regex.Replace(Regex.Replace(b.Abrir(url.Replace(" ", "%20")), "<[^>]*>", " "), "\s+", " ")
    End Function

    Private Shared Function Periodo() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"CFechaInicial", "01/12/2026"}, {"CHoraInicial", "0800"}, {"CFechaFinal", "10/12/2026"}, {"CHoraFinal", "2359"}}
    End Function

    <Fact>
    Public Sub AbrirMuestraElCentroYLosTiposDeFactura()
        Dim b = Abrir(73, 91)
        Assert.Equal("CENTRO", b.Texto("LRazonSocialCentro"))
        Assert.StartsWith("U", b.Texto("LUsuario"))
        Assert.Equal(8, Regex.Matches(b.Html, "<input[^>]*name=""CTTFactura\$\d""[^>]*checked").Count)
        Assert.Matches("<input[^>]*name=""CFechaInicial""[^>]*value=""" & Now.AddDays(-1).ToString("dd/MM/yyyy") & """", b.Html)
    End Sub

    ' Any one of the four options lets the user in; the last one asked is 79.
    <Fact>
    Public Sub ConLaOpcion79TambienEntra()
        Dim b = Abrir(79, 91)
        Assert.Null(b.Redireccion)
        Assert.Equal("CENTRO", b.Texto("LRazonSocialCentro"))
    End Sub

    <Fact>
    Public Sub SinNingunaOpcionDeFacturasSeNiegaElAcceso()
        Dim b = Abrir(91)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub CancelarVuelveAlMenu()
        Dim b = Abrir(73, 91)
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    ' The menu shows what the user's options allow: 73 gives the invoice report and automatic invoicing, not companies.
    <Fact>
    Public Sub ElMenuSigueLasOpcionesDelUsuario()
        Dim b = Abrir(73, 91)
        Assert.Contains("text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;", b.Html)
        Assert.Contains("text=Facturacion Automatica;", b.Html)
        Assert.DoesNotContain("listar_empresas.aspx?opcion=11", b.Html)
        Assert.DoesNotContain("text=Factura Rapida;", b.Html)
    End Sub

    ' Reporte de Facturas (type 1): the chosen order, the unticked invoice type and the extra flags reach the viewer.
    <Fact>
    Public Sub ReporteDeFacturasAbreElVisorConSusParametros()
        Dim b = Abrir(73, 91)
        Dim campos = Periodo()
        campos("CTTFactura$2") = Nothing
        campos("COtros$2") = "3"
        campos("RadioOrden") = "3"
        Dim url = Aceptar(b, campos)
        Assert.Equal("/centro/reportes/facturas/reporte_facturas.aspx?FechaInicial=01/12/2026 08:00&FechaFinal=10/12/2026 23:59&EmpresaInicial=&EmpresaFinal=" &
                     "&TTFactura=0,1,-1,3,4,5,8,9,&Pagadas=1&Canceladas=1&Detallado=1&NumCentro=1&TipoReporte=1&Orden=3", url)
        Dim html = Visor(b, url)
        Assert.Contains("reportesfacturas/Facturas_Diarias_OrdenEmpresas.rpt NumCentro 1 Tipo0 0 Tipo1 1 Tipo2 99 Tipo3 3 Tipo4 4 Tipo5 5 Tipo8 8 Tipo9 9 " &
                        "Pagadas 1 Adeudo 0 Canceladas 1 FechaInicial 01/12/2026 08:00:00 a. m. FechaFinal 10/12/2026 11:59:00 p. m. " &
                        "EmpresaInicial 0 EmpresaFinal zzzzz Detallado 1", html)
    End Sub

    ' Facturas vencidas (type 2): only the periods panel shows; the viewer gets the three periods and the company.
    <Fact>
    Public Sub VencidasEnviaLosPeriodosYLaEmpresa()
        Dim emp = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values('VENCIDAS', 'VEN') Select @@IDENTITY"))
        Dim b = Abrir(75, 91)
        Tipo(b, "2")
        Assert.Contains("id=""CPeriodo1""", b.Html)
        Assert.Matches("<select[^>]*name=""CNumEmpresa""[^>]*>\s*<option[^>]*value=""-1"">TODAS LAS EMPRESAS</option>", b.Html)
        Assert.Contains("<option value=""" & emp & """>VENCIDAS</option>", b.Html)
        Assert.DoesNotContain("id=""CFechaInicial""", b.Html)
        Dim url = Aceptar(b, New Dictionary(Of String, String) From {
            {"CPeriodo1", "30"}, {"CPeriodo2", "60"}, {"CPeriodo3", "90"}, {"CNumEmpresa", emp.ToString()}})
        Assert.Equal("/centro/reportes/facturas/reporte_facturas.aspx?Periodo1=30&Periodo2=60&Periodo3=90&NumEmpresa=" & emp & "&NumCentro=1&TipoReporte=2&Orden=1", url)
        Assert.Contains("reportesfacturas/Facturas_Vencidas.rpt NumCentro 1 Dia1 30 Dia2 60 Dia3 90 Emp_Seleccionadas " & emp & " ", Visor(b, url))
    End Sub

    ' Clientes principales (type 3) without Detallado runs the long report with the number of clients.
    <Fact>
    Public Sub ClientesPrincipalesSinDetalladoUsaElReporteLargo()
        Dim b = Abrir(77, 91)
        Tipo(b, "3")
        Dim campos = Periodo()
        campos("CConsumio") = "15"
        campos("ChkDetallado") = Nothing
        Dim url = Aceptar(b, campos)
        Assert.EndsWith("&Consumio=15&Detallado=0&NumCentro=1&TipoReporte=3&Orden=1", url)
        Assert.Contains("reportesfacturas/Clientes_Principales_Largo.rpt NumCentro 1 FechaInicial 01/12/2026 08:00:00 a. m. FechaFinal 10/12/2026 11:59:00 p. m. NumeroClientes 15 ", Visor(b, url))
    End Sub

    ' Intervalo de facturas (type 5): no order choice; the series of any centre can be chosen; the viewer gets the invoice range and the series.
    <Fact>
    Public Sub IntervaloEnviaElRangoYLaSerie()
        Dim serie = CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie) Values(2, 'INT', 12) Select @@IDENTITY"))
        Dim b = Abrir(73, 91)
        Tipo(b, "5")
        Assert.DoesNotContain("name=""RadioOrden""", b.Html)
        Assert.Contains("<option value=""" & serie & """>INT12</option>", b.Html)
        Dim url = Aceptar(b, New Dictionary(Of String, String) From {
            {"CFacturaInicial", "10"}, {"CFacturaFinal", "20"}, {"CEmpresaInicial", "AAA"}, {"CSerie", serie.ToString()}})
        Assert.Equal("/centro/reportes/facturas/reporte_facturas.aspx?FacturaInicial=10&FacturaFinal=20&EmpresaInicial=AAA&EmpresaFinal=" &
                     "&TTFactura=0,1,2,3,4,5,8,9,&NumSerie=" & serie & "&Pagadas=1&Detallado=1&NumCentro=1&TipoReporte=5&Orden=1", url)
        Assert.Contains("reportesfacturas/Intervalo_de_Facturas.rpt NumCentro 1 Tipo0 0 Tipo1 1 Tipo2 2 Tipo3 3 Tipo4 4 Tipo5 5 Tipo8 8 Tipo9 9 Pagadas 1 Adeudo 0 Canceladas 0 " &
                        "FacturaInicial 10 FacturaFinal 20 EmpresaInicial AAA EmpresaFinal zzzzz NumSerie " & serie & " ", Visor(b, url))
    End Sub

    ' Facturado por producto (type 4) hides the order choice; going back to type 1 shows it again.
    <Fact>
    Public Sub VolverAlReporteDeFacturasMuestraElOrden()
        Dim b = Abrir(73, 91)
        Tipo(b, "4")
        Assert.DoesNotContain("name=""RadioOrden""", b.Html)
        Tipo(b, "1")
        Assert.Contains("name=""RadioOrden""", b.Html)
    End Sub

    ' The viewer runs no report for a type the page does not offer.
    <Fact>
    Public Sub ElVisorNoAbreUnTipoDesconocido()
        Dim b = New Navegador(S)
        Dim html = b.Abrir("reportes/facturas/reporte_facturas.aspx?TipoReporte=6&NumCentro=1")
        Assert.DoesNotContain("id=""CrystalReportViewer1""", html)
        Assert.Contains("Load report failed", html)
    End Sub
End Class
