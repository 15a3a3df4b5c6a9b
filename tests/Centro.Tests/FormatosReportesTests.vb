' 018: the custom-report wizard under reportes/reportespersonalizados/ (option 63): the list of
' formats, step 1, the SQL definition, "Paso 2 Establecer Orden de las Columnas", "Paso 4 Prioridad de Ordenado"
' and "Paso 5 Formato para las Columnas".
<Collection("sitio")>
Public Class FormatosReportesTests
    Private ReadOnly S As Sitio
    Private Const Carpeta As String = "reportes/reportespersonalizados/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones))
    End Function

    Private Function Formato(tipo As String, Optional procedimiento As String = "SP") As Object
        Return S.Valor("Insert TFormatosReportes(Descripcion, TipoReporte, Procedimiento, RPT, Detallado) Values(@p0, @p1, @p2, '', 1) Select @@IDENTITY", "FMT " & S.NuevoId(), tipo, procedimiento)
    End Function

    Private Function Columna(fmt As Object, col As String, tipo As String, orden As Integer, Optional ordenado As Integer = 0) As Object
        Return S.Valor("Insert TFormatosReportesColumnas(NumFormatoReporte, Tabla, Columna, TipoDato, Reporteada, OrdenColumna, Ordenado, Tamano, PosicionInicial, Decimales) Values(@p0, 'TMovs', @p1, @p2, 1, @p3, @p4, 8, 1, 2) Select @@IDENTITY", fmt, col, tipo, orden, ordenado)
    End Function

    <Fact>
    Public Sub Paso1NuevoFormatoSQLPasaAlProcedimiento()
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "nuevo_reporte_personalizado.aspx")
        Dim desc = "NUEVO " & S.NuevoId()
        b.Publicar(New Dictionary(Of String, String) From {{"CDescripcion", desc}}, "BtnAceptar")
        Dim num = S.Valor("Select NumFormatoReporte From TFormatosReportes Where Descripcion = @p0", desc)
        Assert.EndsWith("/centro/reportes/reportespersonalizados/nuevo_reporte_SQL.aspx?NumFormatoReporte=" & num, b.Redireccion)
        Assert.Equal("SQL", CStr(S.Valor("Select TipoReporte From TFormatosReportes Where NumFormatoReporte = @p0", num)))
    End Sub

    <Fact>
    Public Sub Paso1AbreElFormatoConSusColumnas()
        Dim fmt = Formato("SQL")
        Dim col = Columna(fmt, "Monto", "Float", 1)
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "nuevo_reporte_personalizado.aspx?NumFormatoReporte=" & fmt)
        Assert.Null(b.Redireccion)
        Assert.Contains("value=""FMT ", b.Html)
        Assert.Contains("<option value=""" & col & """>TMovs.Monto</option>", b.Html)
    End Sub

    <Fact>
    Public Sub Paso1SinLaOpcion63NoEntra()
        Dim b = Entrar(91)
        b.Abrir(Carpeta & "nuevo_reporte_personalizado.aspx")
        Assert.EndsWith("/centro/selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ProcedimientoSeMuestraYSuTextoSeEjecuta()
        Dim nombre = "RepFmt" & S.NuevoId()
        S.Valor("CREATE PROCEDURE dbo." & nombre & " AS SELECT Uno = 1")
        Dim fmt = Formato("SQL", nombre)
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "nuevo_reporte_SQL.aspx?NumFormatoReporte=" & fmt)
        Assert.Contains("CREATE PROCEDURE dbo." & nombre, b.Html)
        Dim nuevo = nombre & "B"
        b.Publicar(New Dictionary(Of String, String) From {{"CProcedimiento", nuevo}, {"CRPT", "rep.rpt"},
                   {"CProcedimientoDetalle", "CREATE PROCEDURE dbo." & nuevo & " AS SELECT Dos = 2"}}, "BtnAceptar")
        Assert.EndsWith("/centro/reportes/reportespersonalizados/listar_formatos_reportes.aspx", b.Redireccion)
        Assert.Equal(nuevo, CStr(S.Valor("Select Procedimiento From TFormatosReportes Where NumFormatoReporte = @p0", fmt)))
        Assert.Equal("rep.rpt", CStr(S.Valor("Select RPT From TFormatosReportes Where NumFormatoReporte = @p0", fmt)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From sysobjects Where name = @p0", nuevo)))
    End Sub

    <Fact>
    Public Sub ProcedimientoConErrorLoMuestra()
        Dim fmt = Formato("SQL")
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "nuevo_reporte_SQL.aspx?NumFormatoReporte=" & fmt)
        b.Publicar(New Dictionary(Of String, String) From {{"CProcedimiento", "NoSirve"}, {"CProcedimientoDetalle", "SELECT * FROM TablaQueNoExiste055"}}, "BtnAceptar")
        Assert.Null(b.Redireccion)
        Assert.Contains("TablaQueNoExiste055", b.Texto("LResultados"))
    End Sub

    <Fact>
    Public Sub OrdenDeLasColumnasSeGuardaYElReporteLoSigue()
        Dim fmt = Formato("TMovs")
        Dim m = Columna(fmt, "Monto", "Float", 1)
        Dim d = Columna(fmt, "Descripcion", "Char", 2)
        S.Valor("Update TFormatosReportesColumnas Set FormatoDateTime = '' Where NumFormatoReporte = @p0", fmt)
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "nuevo_reporte_personalizado2.aspx?NumFormatoReporte=" & fmt)
        Assert.Null(b.Redireccion)
        Assert.StartsWith("FMT ", b.Texto("CDescripcion"))
        Assert.Matches("<option value=""" & m & """>TMovs.Monto</option>\s*<option value=""" & d & """>TMovs.Descripcion</option>", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"ColumnasAut", d & "," & m}}, "BtnAceptar")
        Assert.EndsWith("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado5.aspx?NumFormatoReporte=" & fmt, b.Redireccion)
        b.Abrir(Carpeta & "reporte_personalizado.aspx?NumCentro=1&TipoReporte=" & fmt)
        Assert.Contains("<td>TMovs Descripcion</td><td>TMovs Monto</td>", b.Html)
    End Sub

    <Fact>
    Public Sub OrdenDeLasColumnasSinLaOpcion63NoEntra()
        Dim b = Entrar(91)
        b.Abrir(Carpeta & "nuevo_reporte_personalizado2.aspx?NumFormatoReporte=1")
        Assert.EndsWith("/centro/selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub PrioridadDeOrdenadoSeGuarda()
        Dim fmt = Formato("TMovs")
        Dim a = Columna(fmt, "Fecha", "Datetime", 1, 1)
        Dim c = Columna(fmt, "Monto", "Float", 2, 2)
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "nuevo_reporte_personalizado5.aspx?NumFormatoReporte=" & fmt)
        Assert.Null(b.Redireccion)
        Assert.Contains("TMovs.Fecha", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"ColumnasAut", c & "," & a}}, "BtnAceptar")
        Assert.EndsWith("nuevo_reporte_personalizado4.aspx?NumFormatoReporte=" & fmt, b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Ordenado From TFormatosReportesColumnas Where NumColumnaReporte = @p0", c)))
        Assert.Equal(2, CInt(S.Valor("Select Ordenado From TFormatosReportesColumnas Where NumColumnaReporte = @p0", a)))
    End Sub

    <Fact>
    Public Sub PrioridadConMenosDeDosColumnasPasaAlFormato()
        Dim fmt = Formato("TMovs")
        Columna(fmt, "Fecha", "Datetime", 1, 1)
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "nuevo_reporte_personalizado5.aspx?NumFormatoReporte=" & fmt)
        Assert.EndsWith("nuevo_reporte_personalizado4.aspx?NumFormatoReporte=" & fmt, b.Redireccion)
    End Sub

    <Fact>
    Public Sub FormatoDeLasColumnasSeGuarda()
        Dim fmt = Formato("TMovs")
        Dim ch = Columna(fmt, "Descripcion", "Char", 1)
        Dim fl = Columna(fmt, "Monto", "Float", 2)
        Dim fe = Columna(fmt, "Fecha", "Datetime", 3)
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "nuevo_reporte_personalizado4.aspx?NumFormatoReporte=" & fmt)
        Assert.Null(b.Redireccion)
        Assert.Contains("TMovs.Fecha", b.Html)
        Dim campos As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(b.Html, "name=""(DatosColumnas(Char|Float)\$[^""]*CTamano)""")
            campos(m.Groups(1).Value) = If(m.Groups(2).Value = "Char", "20", "12")
        Next
        For Each m As Match In Regex.Matches(b.Html, "name=""(DatosColumnasDateTime\$[^""]*CFormatoDateTime)""")
            campos(m.Groups(1).Value) = "yyyy-MM-dd"
        Next
        b.Publicar(campos, "BtnAceptar")
        Assert.EndsWith("nuevo_reporte_personalizado7.aspx?NumFormatoReporte=" & fmt, b.Redireccion)
        Assert.Equal(20, CInt(S.Valor("Select Tamano From TFormatosReportesColumnas Where NumColumnaReporte = @p0", ch)))
        Assert.Equal(12, CInt(S.Valor("Select Tamano From TFormatosReportesColumnas Where NumColumnaReporte = @p0", fl)))
        Assert.Equal("yyyy-MM-dd", CStr(S.Valor("Select FormatoDateTime From TFormatosReportesColumnas Where NumColumnaReporte = @p0", fe)))
    End Sub

    <Fact>
    Public Sub ListaModificaYAltaDeFormatos()
        Dim fmt = Formato("SQL")
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "listar_formatos_reportes.aspx")
        Assert.Contains("<td>" & fmt & "</td>", b.Html)
        Dim boton = Regex.Match(b.Html, "<td>" & fmt & "</td>[\s\S]*?__doPostBack\(&#39;([^&]*)&#39;").Groups(1).Value
        Dim lista = b.Html
        b.Publicar(Nothing, boton, evento:=True)
        Assert.EndsWith("nuevo_reporte_personalizado.aspx?NumFormatoReporte=" & fmt, b.Redireccion)
        b.Html = lista
        b.Publicar(Nothing, "BtnAlta")
        Assert.EndsWith("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado.aspx", b.Redireccion)
    End Sub

    <Fact>
    Public Sub EliminarFormatoTrasConfirmar()
        Dim fmt = Formato("TMovs")
        Columna(fmt, "Monto", "Float", 1)
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "listar_formatos_reportes.aspx")
        Dim boton = Regex.Match(b.Html, "<td>" & fmt & "</td>[\s\S]*?__doPostBack\(&#39;[^&]*&#39;[\s\S]*?__doPostBack\(&#39;([^&]*)&#39;").Groups(1).Value
        b.Publicar(Nothing, boton, evento:=True)
        Assert.Contains("hid_f", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TFormatosReportes Where NumFormatoReporte = @p0", fmt)))
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TFormatosReportesColumnas Where NumFormatoReporte = @p0", fmt)))
        Assert.DoesNotContain("<td>" & fmt & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub CondicionesFijasMuestraElPaso8()
        Dim b = Entrar(91, 63)
        b.Abrir(Carpeta & "nuevo_reporte_personalizado8.aspx?NumFormatoReporte=1")
        Assert.Null(b.Redireccion)
        Assert.Contains("Paso 8<br> Condiciones Fijas", b.Html)
    End Sub
End Class
