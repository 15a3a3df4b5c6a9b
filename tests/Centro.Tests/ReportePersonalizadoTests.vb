Imports System.IO
Imports System.Net
Imports System.Net.Http

' 055: running a saved custom report (reportes/reportespersonalizados/reporte_personalizado.aspx, no
' sign-in) and the wizard step "Tipos de Condiciones" (nuevo_reporte_personalizado6.aspx, option 63); 018's
' step 8 "Condiciones Fijas" after it (nuevo_reporte_personalizado8.aspx), which opens the report.
<Collection("sitio")>
Public Class ReportePersonalizadoTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "reportes/reportespersonalizados/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Formato(tipo As String, Optional procedimiento As String = "SP", Optional rpt As String = "") As Object
        Return S.Valor("Insert TFormatosReportes(Descripcion, TipoReporte, Procedimiento, RPT, Detallado) Values(@p0, @p1, @p2, @p3, 0) Select @@IDENTITY", "REP " & S.NuevoId(), tipo, procedimiento, rpt)
    End Function

    Private Function Columna(fmt As Object, tabla As String, col As String, tipo As String, orden As Integer, Optional formatoFecha As String = "", Optional tipoCond As String = "", Optional valor As String = Nothing) As Object
        Return S.Valor("Insert TFormatosReportesColumnas(NumFormatoReporte, Tabla, Columna, TipoDato, Reporteada, OrdenColumna, FormatoDateTime, Condicion, TipoCondicion, CondicionFija, ValorCondicion) Values(@p0, @p1, @p2, @p3, 1 - @p6, @p4, @p5, @p6, @p7, @p6, @p8) Select @@IDENTITY",
                       fmt, tabla, col, tipo, orden, formatoFecha, If(valor Is Nothing, 0, 1), tipoCond, If(valor, DBNull.Value))
    End Function

    ' A procedure of the kind an "SQL" format names: it fills the work tables from its parameter.
    Private Function Procedimiento() As String
        Dim nombre = "RepPrueba" & S.NuevoId()
        S.Valor("CREATE PROCEDURE dbo." & nombre & " @NumEmpresa int AS BEGIN " &
                "SELECT Empresa = RazonSocial INTO dbo.TMovsReportes FROM TEmpresas WHERE NumEmpresa = @NumEmpresa " &
                "SELECT Total = COUNT(*) INTO dbo.TMovsReportesSuma FROM TEmpresas WHERE NumEmpresa = @NumEmpresa END")
        Return nombre
    End Function

    <Fact>
    Public Sub ReporteDeMovimientosConSuCondicionFijaYSusTotales()
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'RP') Select @@IDENTITY", "EMP " & S.NuevoId())
        S.Valor("Insert TMovs(NumEmpresa, Fecha, Monto) Values(@p0, '2026-03-05 14:45', 250)", emp)
        S.Valor("Insert TMovs(NumEmpresa, Fecha, Monto) Values(@p0, '2026-03-06 09:00', 40)", emp)
        Dim fmt = Formato("TMovs")
        Columna(fmt, "TMovs", "Fecha", "Datetime", 1, "yyyy-MM-dd HH:mm")
        Columna(fmt, "TMovs", "Monto", "Float", 2)
        Columna(fmt, "TMovs", "NumEmpresa", "Float", 3, "", "=", emp.ToString())
        Columna(fmt, "TMovs", "Monto", "Float", 4, "", ">", "100")
        Dim b = New Navegador(S)
        b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt)
        Assert.Null(b.Redireccion)
        Assert.StartsWith("REP ", b.Texto("Titulo"))
        Assert.Contains("<td>2026-03-05 14:45</td><td>250.0000</td>", b.Html)
        Assert.DoesNotContain("2026-03-06", b.Html)
        Assert.Matches("id=""Totales""[\s\S]*<td>250.0000</td>\s*</tr>", b.Html)
    End Sub

    <Fact>
    Public Sub ReporteDeFacturas()
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'RF') Select @@IDENTITY", "FAC " & S.NuevoId())
        Dim num = S.Valor("Select isnull(max(NumFactura), 0) + 1 From TFacturas")
        S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, Concepto, Monto) Values(@p0, 1, @p1, 'CONCEPTO 055', 99)", num, emp)
        Dim fmt = Formato("TFacturas")
        Columna(fmt, "TEmpresas", "RazonSocial", "Char", 1)
        Columna(fmt, "TFacturas", "NumFactura", "Float", 2, "", "=", num.ToString())
        Columna(fmt, "TFacturas", "Concepto", "Char", 3)
        Dim b = New Navegador(S)
        b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt)
        Assert.Contains("<td>FAC ", b.Html)
        Assert.Contains("<td>CONCEPTO 055</td>", b.Html)
    End Sub

    ' A column as the wizard (018) saves it, with no date format, is shown as it comes.
    <Fact>
    Public Sub ColumnaSinFormatoDeFechaSeMuestra()
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'SF') Select @@IDENTITY", "SIN FORMATO " & S.NuevoId())
        S.Valor("Insert TMovs(NumEmpresa, Monto) Values(@p0, 75)", emp)
        Dim fmt = Formato("TMovs")
        S.Valor("Insert Into TFormatosReportesColumnas (NumFormatoReporte, Tabla, Columna, TipoDato, Reporteada) Values(@p0, 'TEmpresas', 'RazonSocial', 'Char', 1)", fmt)
        Columna(fmt, "TMovs", "NumEmpresa", "Float", 2, "", "=", emp.ToString())
        Dim b = New Navegador(S)
        b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt)
        Assert.Null(b.Redireccion)
        Assert.Contains("<td>SIN FORMATO ", b.Html)
    End Sub

    <Fact>
    Public Sub ReporteSQLEjecutaSuProcedimientoConLaEmpresa()
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'RS') Select @@IDENTITY", "SQL " & S.NuevoId())
        Dim fmt = Formato("SQL", Procedimiento(), "no_se_usa.rpt")
        Dim b = New Navegador(S)
        b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&DirectoPDF=0&TipoReporte=" & fmt & "&NumEmpresa=" & emp)
        Assert.Null(b.Redireccion)
        Assert.Matches("<td>SQL \w+</td>", b.Html)
        Assert.Matches("id=""Totales""[\s\S]*<td>1</td>", b.Html)
    End Sub

    <Fact>
    Public Sub ReporteSQLConRPTSeExportaEnPDF()
        Dim rpt = "rep" & S.NuevoId() & ".rpt"
        Dim carpetaRpt = Path.Combine(Sitio.Raiz, "site", "reportespersonalizados")
        Directory.CreateDirectory(carpetaRpt)
        File.WriteAllText(Path.Combine(carpetaRpt, rpt), "NumEmpresa" & vbLf)
        Try
            Dim fmt = Formato("SQL", "SP", rpt)
            Dim b = New Navegador(S)
            b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt & "&NumEmpresa=4321")
            Dim m = Regex.Match(b.Html, "<script>location='/centro/temporales/(ReportePersonalizado\w*\.pdf)';</script>")
            Assert.True(m.Success)
            ' Another user exporting meanwhile gets a file of its own and leaves this one as it was.
            Dim otro = New Navegador(S)
            otro.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt & "&NumEmpresa=1234")
            Assert.Contains("<script>location='/centro/temporales/ReportePersonalizado", otro.Html)
            Assert.DoesNotContain("/centro/temporales/" & m.Groups(1).Value & "'", otro.Html)
            Dim pdf = File.ReadAllText(Path.Combine(Sitio.Raiz, "site", "temporales", m.Groups(1).Value))
            Assert.Contains("(" & rpt & ")", pdf)
            Assert.Contains("(NumEmpresa: 4321)", pdf)
        Finally
            File.Delete(Path.Combine(carpetaRpt, rpt))
        End Try
    End Sub

    <Fact>
    Public Sub UnRPTQueNoExisteSeMuestraEnRojo()
        Dim fmt = Formato("SQL", "SP", "falta" & S.NuevoId() & ".rpt")
        Dim b = New Navegador(S)
        b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt)
        Assert.Contains("Load report failed", b.Texto("lblEjecutar"))
    End Sub

    <Fact>
    Public Sub UnFormatoQueNoExisteLlevaAlError()
        Dim b = New Navegador(S)
        b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=999999")
        Assert.Contains("comunes/error.aspx?back=-2&err=-2", b.Redireccion)
    End Sub

    <Fact>
    Public Sub TextoEscribeLaTablaEnUnArchivo()
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'RT') Select @@IDENTITY", "TXT " & S.NuevoId())
        Dim fmt = Formato("SQL", Procedimiento())
        Dim b = New Navegador(S)
        b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt & "&NumEmpresa=" & emp)
        b.Publicar(Nothing, "LinkTexto", evento:=True)
        Dim m = Regex.Match(b.Html, "window.open\('/centro/radecexe/wfm.dll/Archivo\?archivo=[^']*/(MovimientosGasolinera\w*\.txt)'")
        Assert.True(m.Success)
        ' Another user's text export meanwhile goes to a file of its own.
        Dim otra = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'RT') Select @@IDENTITY", "OTRO TXT " & S.NuevoId())
        Dim otro = New Navegador(S)
        otro.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt & "&NumEmpresa=" & otra)
        otro.Publicar(Nothing, "LinkTexto", evento:=True)
        Assert.Contains("window.open('/centro/radecexe/wfm.dll/Archivo?archivo=", otro.Html)
        Dim texto = File.ReadAllText(Path.Combine(Sitio.Raiz, "site", "temporales", m.Groups(1).Value))
        Assert.Contains(CStr(S.Valor("Select RazonSocial From TEmpresas Where NumEmpresa = @p0", emp)), texto)
    End Sub

    <Fact>
    Public Sub ExcelDevuelveLaPaginaComoHojaDeCalculo()
        Dim fmt = Formato("SQL", Procedimiento())
        Using c As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
            Dim url = S.Url & Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt & "&NumEmpresa=1"
            Dim html = c.GetStringAsync(url).Result
            Dim campos As New Dictionary(Of String, String) From {{"__EVENTTARGET", "LinkExcel"}, {"__EVENTARGUMENT", ""}}
            For Each m As Match In Regex.Matches(html, "<input type=""hidden"" name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
                If Not campos.ContainsKey(m.Groups(1).Value) Then campos(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
            Next
            Dim resp = c.PostAsync(url, New FormUrlEncodedContent(campos)).Result
            Assert.Equal("application/vnd.ms-excel", CStr(resp.Content.Headers.ContentType.MediaType))
            Assert.Contains("id=""Datos""", resp.Content.ReadAsStringAsync().Result)
        End Using
    End Sub

    <Fact>
    Public Sub TiposDeCondicionSeMuestranYSeGuardan()
        Dim fmt = Formato("TMovs")
        Dim colChar = Columna(fmt, "TEmpresas", "RazonSocial", "Char", 1, "", "IN", "'X'")
        Dim colFecha = Columna(fmt, "TMovs", "Fecha", "Datetime", 2, "", "Between", "'01/01/2026' and '02/01/2026'")
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63))
        b.Abrir(Carpeta & "nuevo_reporte_personalizado6.aspx?NumFormatoReporte=" & fmt)
        Assert.Null(b.Redireccion)
        Assert.Contains("TEmpresas.RazonSocial", b.Html)
        Assert.Matches("<option selected=""selected"" value=""IN"">", b.Html)
        Assert.Matches("<option selected=""selected"" value=""Between"">", b.Html)
        Dim campos As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(b.Html, "name=""(DatosColumnasChar\$[^""]*CTipoCondicion)""")
            campos(m.Groups(1).Value) = "Like"
        Next
        For Each m As Match In Regex.Matches(b.Html, "name=""(DatosColumnasDateTime\$[^""]*chkFija)""")
            campos(m.Groups(1).Value) = Nothing
        Next
        b.Publicar(campos, "BtnAceptar")
        Assert.EndsWith("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado8.aspx?NumFormatoReporte=" & fmt, b.Redireccion)
        Assert.Equal("Like", CStr(S.Valor("Select TipoCondicion From TFormatosReportesColumnas Where NumColumnaReporte = @p0", colChar)))
        Assert.Equal(1, CInt(S.Valor("Select CondicionFija From TFormatosReportesColumnas Where NumColumnaReporte = @p0", colChar)))
        Assert.Equal(0, CInt(S.Valor("Select CondicionFija From TFormatosReportesColumnas Where NumColumnaReporte = @p0", colFecha)))
    End Sub

    ' 018's step 5 offers a date column with no format as dd/MM/yyyy HH:mm; left as offered, it is saved and the report prints it.
    <Fact>
    Public Sub Paso5OfreceElFormatoDeFechaYElReporteLoUsa()
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'P5') Select @@IDENTITY", "P5 " & S.NuevoId())
        S.Valor("Insert TMovs(NumEmpresa, Fecha, Monto) Values(@p0, '2033-04-05 16:20', 55)", emp)
        Dim fmt = Formato("TMovs")
        Dim colFecha = Columna(fmt, "TMovs", "Fecha", "Datetime", 1)
        Columna(fmt, "TMovs", "NumEmpresa", "Float", 2, "", "=", emp.ToString())
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63))
        b.Abrir(Carpeta & "nuevo_reporte_personalizado4.aspx?NumFormatoReporte=" & fmt)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.Equal("dd/MM/yyyy HH:mm", CStr(S.Valor("Select FormatoDateTime From TFormatosReportesColumnas Where NumColumnaReporte = @p0", colFecha)))
        b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt)
        Assert.Contains("<td>05/04/2033 16:20</td>", b.Html)
    End Sub

    <Fact>
    Public Sub TiposDeCondicionSinLaOpcion63NoEntra()
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91))
        b.Abrir(Carpeta & "nuevo_reporte_personalizado6.aspx?NumFormatoReporte=1")
        Assert.EndsWith("/centro/selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub

    ' Step 2's Aceptar with no column chosen goes on to step "Paso 4".
    <Fact>
    Public Sub Paso2SinColumnasElegidasSigue()
        Dim fmt = Formato("TMovs")
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63))
        b.Abrir(Carpeta & "nuevo_reporte_personalizado2.aspx?NumFormatoReporte=" & fmt)
        b.Publicar(Nothing, "BtnAceptar")
        Assert.EndsWith("/centro/" & Carpeta & "nuevo_reporte_personalizado5.aspx?NumFormatoReporte=" & fmt, b.Redireccion)
    End Sub

    ' The report URL that step 8 opens, opened in the same session.
    Private Sub AbrirReporte(b As Navegador)
        Dim m = Regex.Match(b.Html, "<script>window.open\('([^']*)'")
        Assert.True(m.Success)
        b.Abrir(Regex.Unescape(m.Groups(1).Value))
        Assert.Null(b.Redireccion)
    End Sub

    <Fact>
    Public Sub Paso8GuardaLasCondicionesYElReporteLasAplica()
        Dim nombre = "P8 " & S.NuevoId()
        Dim emp = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'P8') Select @@IDENTITY", nombre)
        Dim otra = S.Valor("Insert TEmpresas(RazonSocial, Siglas) Values(@p0, 'P8') Select @@IDENTITY", "OTRA " & nombre)
        S.Valor("Insert TMovs(NumEmpresa, Fecha, Monto) Values(@p0, '2031-07-10 10:00', 111)", emp)
        S.Valor("Insert TMovs(NumEmpresa, Fecha, Monto) Values(@p0, '2031-07-12 10:00', 222)", emp)
        S.Valor("Insert TMovs(NumEmpresa, Fecha, Monto) Values(@p0, '2031-07-10 10:00', 333)", otra)
        Dim fmt = Formato("TMovs")
        Dim colFecha = Columna(fmt, "TMovs", "Fecha", "DateTime", 1, "", "Between", "")
        Dim colNombre = Columna(fmt, "TEmpresas", "RazonSocial", "Char", 2, "", "=", "")
        Columna(fmt, "TMovs", "Monto", "Float", 3)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63))
        b.Abrir(Carpeta & "nuevo_reporte_personalizado8.aspx?NumFormatoReporte=" & fmt)
        Assert.Null(b.Redireccion)
        Assert.Equal("TMovs.Fecha", b.Texto("Condicion_reporte1_LDateTime1"))
        Assert.Equal("TEmpresas.RazonSocial", b.Texto("Condicion_reporte2_LChar"))
        Assert.DoesNotContain("Condicion_reporte3", b.Html)
        Dim campos As New Dictionary(Of String, String) From {
            {"Condicion_reporte1$CFechaInicial", ""}, {"Condicion_reporte1$CHoraInicial", "0000"},
            {"Condicion_reporte1$CFechaFinal", "10/07/2031"}, {"Condicion_reporte1$CHoraFinal", "2359"},
            {"Condicion_reporte2$CCharr", nombre}}
        ' An empty date is refused by the control's validator: nothing saved, no report.
        b.Publicar(campos, "BtnAceptar")
        Assert.Equal("*", b.Texto("Condicion_reporte1_VFechaInicial"))
        Assert.DoesNotContain("window.open", b.Html)
        Assert.Equal("", CStr(S.Valor("Select ValorCondicion From TFormatosReportesColumnas Where NumColumnaReporte = @p0", colNombre)))
        campos("Condicion_reporte1$CFechaInicial") = "09/07/2031"
        b.Publicar(campos, "BtnAceptar")
        Assert.Equal("09/07/2031 00:00' and '10/07/2031 23:59", CStr(S.Valor("Select ValorCondicion From TFormatosReportesColumnas Where NumColumnaReporte = @p0", colFecha)))
        AbrirReporte(b)
        Assert.Equal("09/07/2031 00:00 - 10/07/2031 23:59", b.Texto("LPeriodo"))
        Assert.Contains("<td>111.0000</td>", b.Html)
        Assert.DoesNotContain("222.0000", b.Html)
        Assert.DoesNotContain("333.0000", b.Html)
    End Sub

    <Fact>
    Public Sub Paso8PasaLosParametrosDelProcedimientoAlReporteSQL()
        Dim clave = S.NuevoId()
        S.Valor("Insert TMovs(NumEmpresa, Fecha, Descripcion) Values(0, '2032-01-15 12:00', @p0)", "DENTRO " & clave)
        S.Valor("Insert TMovs(NumEmpresa, Fecha, Descripcion) Values(0, '2032-02-15 12:00', @p0)", "FUERA " & clave)
        Dim nombre = "RepPaso8" & clave
        S.Valor("CREATE PROCEDURE dbo." & nombre & " @Desde datetime, @Hasta datetime, @NumEmpresa int = 0 AS BEGIN " &
                "SELECT Descripcion INTO dbo.TMovsReportes FROM TMovs WHERE Fecha BETWEEN @Desde AND @Hasta AND (@NumEmpresa = 0 OR NumEmpresa = @NumEmpresa) " &
                "SELECT Total = COUNT(*) INTO dbo.TMovsReportesSuma FROM dbo.TMovsReportes END")
        Dim fmt = Formato("SQL", nombre)
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, 63))
        b.Abrir(Carpeta & "nuevo_reporte_personalizado8.aspx?NumFormatoReporte=" & fmt)
        Assert.Equal("Desde", b.Texto("Condicion_reporte1_LDateTime"))
        Assert.Equal("Hasta", b.Texto("Condicion_reporte2_LDateTime"))
        Assert.DoesNotContain("Condicion_reporte3", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {
            {"Condicion_reporte1$CFecha", "01/01/2032"}, {"Condicion_reporte1$CHora", "0000"},
            {"Condicion_reporte2$CFecha", "31/01/2032"}, {"Condicion_reporte2$CHora", "2359"}}, "BtnAceptar")
        AbrirReporte(b)
        Assert.Contains("<td>DENTRO " & clave & "</td>", b.Html)
        Assert.DoesNotContain("FUERA " & clave, b.Html)
    End Sub
End Class
