' 061: Series_Facturas (C#), the invoice series of the workstation's centre: list, add, edit and delete, behind options 73, 75, 77 or 79.
<Collection("sitio")>
Public Class SeriesFacturasTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "Series_Facturas.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Entrar(adaptador As String, ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(adaptador, S.NuevoUsuario({91}.Concat(opciones).ToArray()))
    End Function

    ' Descriptions begin with 0 so that the test's series sort first in the centre's paged grid.
    Private Function NuevaSerie(adaptador As String, descripcion As String, numero As Integer, electronica As Integer, serieBF As String, metodo As String) As Integer
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura, SerieElectronica, SerieBF, MetodoFacturacionE) " &
                            "Values((Select NumCentro From TEstacionesTrabajo Where Identificador = @p0), @p1, @p2, 0, @p3, @p4, @p5) Select @@IDENTITY",
                            adaptador, descripcion, numero, electronica, serieBF, metodo))
    End Function

    Private Shared Function Fila(b As Navegador, serie As Integer) As String
        Return Regex.Match(b.Html, "<tr>\s*<td>" & serie & "</td>.*?</tr>", RegexOptions.Singleline).Value
    End Function

    ' The grid command link of the series' row whose text is given (Editar, Actualizar, Cancelar, Eliminar).
    Private Shared Function Comando(b As Navegador, serie As Integer, texto As String) As String
        Return Regex.Match(Fila(b, serie), "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">" & texto & "</a>").Groups(1).Value
    End Function

    Private Shared Function Campo(b As Navegador, id As String) As String
        Return Regex.Match(b.Html, "name=""([^""]*\$" & id & ")""").Groups(1).Value
    End Function

    <Fact>
    Public Sub AbrirMuestraLasSeriesDelCentro()
        Dim adaptador = S.NuevoId("81")
        Dim b = Entrar(adaptador, 73)
        Dim electronica = NuevaSerie(adaptador, "0E" & S.NuevoId().Substring(4, 6), 7, 1, "AB", "CADISA")
        Dim impresa = NuevaSerie(adaptador, "0I" & S.NuevoId().Substring(4, 6), 5, 0, Nothing, Nothing)
        S.Valor("Insert TFacturas(NumFactura, NumSerie) Values(1, @p0)", impresa)
        b.Abrir(Pagina)
        Assert.Equal("CENTRO", b.Texto("LRazonSocialCentro"))
        Assert.Matches("<td>SI 'AB' CADISA</td><td>NO APLICA</td><td><a href=""javascript:__doPostBack[^>]*>Eliminar</a></td>.*<td>0</td>", Fila(b, electronica))
        ' A series with invoices shows its count and no delete link.
        Assert.Matches("<td>NO</td>.*<a class=""aspNetDisabled"">Eliminar</a>.*<td>1</td>", Fila(b, impresa))
    End Sub

    ' The new series is electronic with format 0, and the log names it with its first number.
    <Fact>
    Public Sub AltaGuardaLaSerieYLaBitacora()
        Dim descripcion = "0A" & S.NuevoId().Substring(4, 6)
        Dim b = Entrar(S.NuevoId("81"), 75)
        b.Abrir(Pagina)
        b.Publicar(New Dictionary(Of String, String) From {
            {"CSerieNueva", descripcion}, {"CNumFacturaNueva", "100"}, {"CSerieBF", "FE"}, {"CMetodoFacturacionE", "BUZONFISCAL"}}, "BtnAlta")
        Dim serie = CInt(S.Valor("Select NumSerie From TSeriesFact Where Descripcion = @p0 and NumFacturaSerie = 100 and NumFormatoFactura = 0 " &
                                 "and SerieElectronica = 1 and SerieBF = 'FE' and MetodoFacturacionE = 'BUZONFISCAL'", descripcion))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumSerie = @p0 and Descripcion = @p1", serie, "Alta de Serie: " & descripcion & "100")))
        Assert.Contains("<td>SI 'FE' BUZONFISCAL</td>", Fila(b, serie))
    End Sub

    <Fact>
    Public Sub EditarYActualizarGuardaLaSerieYLaBitacora()
        Dim adaptador = S.NuevoId("81")
        Dim b = Entrar(adaptador, 77)
        Dim serie = NuevaSerie(adaptador, "0U" & S.NuevoId().Substring(4, 6), 10, 1, "UB", "CADISA")
        Dim descripcion = "0N" & S.NuevoId().Substring(4, 6)
        b.Abrir(Pagina)
        b.Publicar(Nothing, Comando(b, serie, "Editar"), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{Campo(b, "CDescripcion"), descripcion & " "}, {Campo(b, "CNumFacturaSerie"), "20"}},
                   Comando(b, serie, "Actualizar"), evento:=True)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TSeriesFact Where NumSerie = @p0 and Descripcion = @p1 and NumFacturaSerie = 20", serie, descripcion)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumSerie = @p0 and Descripcion = @p1", serie, "Actualizacion de Serie: " & descripcion & " 20")))
        Assert.Equal("", Campo(b, "CDescripcion"))
        Assert.Contains(">" & descripcion & "</span>", Fila(b, serie))
    End Sub

    ' A number that is not one ends on the error page, and the log keeps no update that did not happen.
    <Fact>
    Public Sub ActualizarConNumeroNoNumericoVaAlErrorSinBitacora()
        Dim adaptador = S.NuevoId("81")
        Dim b = Entrar(adaptador, 77)
        Dim serie = NuevaSerie(adaptador, "0X" & S.NuevoId().Substring(4, 6), 10, 1, "XB", "CADISA")
        b.Abrir(Pagina)
        b.Publicar(Nothing, Comando(b, serie, "Editar"), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{Campo(b, "CNumFacturaSerie"), "ABC"}}, Comando(b, serie, "Actualizar"), evento:=True)
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=116&error=", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TBitacora Where NumSerie = @p0 and Descripcion Like 'Actualizacion de Serie:%'", serie)))
    End Sub

    <Fact>
    Public Sub CancelarSaleDeLaEdicionSinGuardar()
        Dim adaptador = S.NuevoId("81")
        Dim b = Entrar(adaptador, 73)
        Dim descripcion = "0C" & S.NuevoId().Substring(4, 6)
        Dim serie = NuevaSerie(adaptador, descripcion, 3, 1, "CB", "CADISA")
        b.Abrir(Pagina)
        b.Publicar(Nothing, Comando(b, serie, "Editar"), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{Campo(b, "CDescripcion"), "OTRA"}}, Comando(b, serie, "Cancelar"), evento:=True)
        Assert.Equal("", Campo(b, "CDescripcion"))
        Assert.Equal(descripcion, CStr(S.Valor("Select Descripcion From TSeriesFact Where NumSerie = @p0", serie)))
    End Sub

    ' Delete asks first; the answer "1" posted in hid_f deletes the series and logs it.
    <Fact>
    Public Sub EliminarPreguntaYBorraLaSerie()
        Dim adaptador = S.NuevoId("81")
        Dim b = Entrar(adaptador, 79)
        Dim descripcion = "0D" & S.NuevoId().Substring(4, 6)
        Dim serie = NuevaSerie(adaptador, descripcion, 8, 1, "DB", "CADISA")
        b.Abrir(Pagina)
        b.Publicar(Nothing, Comando(b, serie, "Eliminar"), evento:=True)
        Assert.Contains("confirm(""¿Estas Seguro de Eliminar la Serie: " & descripcion & " 8?"")", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TSeriesFact Where NumSerie = @p0", serie)))
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TSeriesFact Where NumSerie = @p0", serie)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumSerie = @p0 and Descripcion = @p1", serie, "Eliminacion de Serie: " & descripcion & " 8")))
        Assert.Equal("", Fila(b, serie))
    End Sub

    <Fact>
    Public Sub SinNingunaDeLasOpcionesNoEntra()
        Dim b = Entrar(S.NuevoId("81"))
        b.Abrir(Pagina)
        Assert.EndsWith("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub UnaEstacionSinCentroVaAlAltaDeEstacion()
        Dim adaptador = S.NuevoId("81")
        Dim b = Entrar(adaptador, 73)
        S.Valor("Update TEstacionesTrabajo Set NumCentro = 999 Where Identificador = @p0", adaptador)
        b.Abrir(Pagina)
        Assert.EndsWith("/centro/jalvero/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx", b.Redireccion)
    End Sub
End Class
