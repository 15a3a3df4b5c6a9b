' 008: series_notacredito_configuracion, the credit-note series (TSeriesNC) at
' /centro/facturacion/series_notacredito/ (no link names it): list, add, edit, delete and paging, behind
' options 73, 75, 77 or 79. The electronic-invoicing gate on adding is in CorteEmpresasTests.
<Collection("sitio")>
Public Class SeriesNotasCreditoTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "facturacion/series_notacredito/series_notacredito_configuracion.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Abrir(ParamArray opciones() As Integer) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
        b.Abrir(Pagina)
        Return b
    End Function

    ' Series begin with "0" and count down, so that each test's newest series sorts first in the paged grid.
    Private Function Serie() As String
        Return "0" & (99999999 - CLng(S.NuevoId().Substring(2, 8))).ToString("00000000")
    End Function

    Private Function NuevaSerie(serieBF As String, numero As Integer) As Integer
        Return CInt(S.Valor("Insert TSeriesNC(NumNCSerie, SerieBF, MetodoFacturacionE) Values(@p0, @p1, 'CADISA') Select @@IDENTITY", numero, serieBF))
    End Function

    Private Shared Function Fila(b As Navegador, num As Integer) As String
        Return Regex.Match(b.Html, "<tr>\s*<td>" & num & "</td>.*?</tr>", RegexOptions.Singleline).Value
    End Function

    ' The postback target of the row's command link with that text (Editar, Actualizar, Cancelar, Eliminar).
    Private Shared Function Comando(b As Navegador, num As Integer, texto As String) As String
        Return Regex.Match(Fila(b, num), "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">" & texto & "</a>").Groups(1).Value
    End Function

    Private Shared Function Campo(b As Navegador, id As String) As String
        Return Regex.Match(b.Html, "name=""([^""]*\$" & id & ")""").Groups(1).Value
    End Function

    <Fact>
    Public Sub AbrirMuestraLasSeriesYSusNotas()
        Dim libre = NuevaSerie(Serie(), 7), usada = NuevaSerie(Serie(), 3)
        S.Valor("Insert TNotasCredito(NumNotaCredito, NumSerieNC) Values(1, @p0)", usada)
        Dim b = Abrir(73)
        Assert.Equal("CENTRO", b.Texto("LRazonSocialES"))
        Assert.Matches(">7</span></td><td>SI '0[^']*' CADISA</td><td><a [^>]*>Editar</a></td><td><a href=""javascript:__doPostBack[^>]*>Eliminar</a></td><td>0</td>", Fila(b, libre))
        ' A series with credit notes shows their count and no delete link.
        Assert.Matches("<a class=""aspNetDisabled"">Eliminar</a></td><td>1</td>", Fila(b, usada))
    End Sub

    <Fact>
    Public Sub AltaGuardaLaSerieYLaBitacora()
        Dim serieBF = Serie()
        Dim b = Abrir(75)
        b.Publicar(New Dictionary(Of String, String) From {{"CSerieBF", serieBF}, {"CNumNCNueva", "40"}, {"CMetodoFacturacionE", "BUZONFISCAL"}}, "BtnAlta")
        Dim num = CInt(S.Valor("Select NumSerieNC From TSeriesNC Where SerieBF = @p0 and NumNCSerie = 40 and MetodoFacturacionE = 'BUZONFISCAL'", serieBF))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where Descripcion = @p0", "Alta de Serie Notas Credito: " & serieBF & "40")))
        Assert.Contains("<td>SI '" & serieBF & "' BUZONFISCAL</td>", Fila(b, num))
    End Sub

    <Fact>
    Public Sub EditarYActualizarGuardaLaSerieYLaBitacora()
        Dim num = NuevaSerie(Serie(), 10)
        Dim nueva = Serie()
        Dim b = Abrir(77)
        b.Publicar(Nothing, Comando(b, num, "Editar"), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{Campo(b, "CSerieBF"), nueva & " "}, {Campo(b, "CNumNCSerie"), "20"}},
                   Comando(b, num, "Actualizar"), evento:=True)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TSeriesNC Where NumSerieNC = @p0 and SerieBF = @p1 and NumNCSerie = 20", num, nueva)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where Descripcion = @p0", "Actualizacion de Serie de Notas de Credito: " & nueva & " 20")))
        Assert.Equal("", Campo(b, "CSerieBF"))
        Assert.Contains(">" & nueva & "</span>", Fila(b, num))
    End Sub

    <Fact>
    Public Sub CancelarSaleDeLaEdicionSinGuardar()
        Dim serieBF = Serie()
        Dim num = NuevaSerie(serieBF, 5)
        Dim b = Abrir(79)
        b.Publicar(Nothing, Comando(b, num, "Editar"), evento:=True)
        b.Publicar(New Dictionary(Of String, String) From {{Campo(b, "CNumNCSerie"), "99"}}, Comando(b, num, "Cancelar"), evento:=True)
        Assert.Equal(5, CInt(S.Valor("Select NumNCSerie From TSeriesNC Where NumSerieNC = @p0", num)))
        Assert.Equal("", Campo(b, "CNumNCSerie"))
    End Sub

    ' Delete asks first; the answer comes back in hid_f and the series goes, logged with its label.
    <Fact>
    Public Sub EliminarPreguntaYBorraLaSerie()
        Dim serieBF = Serie()
        Dim num = NuevaSerie(serieBF, 8)
        Dim b = Abrir(73)
        b.Publicar(Nothing, Comando(b, num, "Eliminar"), evento:=True)
        Assert.Contains("confirm(""¿Estas Seguro de Eliminar la Serie de Notas de Credito: " & serieBF & " 8?"")", b.Html)
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TSeriesNC Where NumSerieNC = @p0", num)))
        b.Publicar(New Dictionary(Of String, String) From {{"hid_f", "1"}})
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TSeriesNC Where NumSerieNC = @p0", num)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where Descripcion = @p0", "Eliminacion de Serie NC: " & serieBF & " 8")))
        Assert.Equal("", Fila(b, num))
    End Sub

    <Fact>
    Public Sub LaListaSePagina()
        ' "!" sorts before every other test's series: these eleven fill the first page and begin the second.
        Dim serieBF = "!" & S.NuevoId().Substring(4, 6)
        Dim nums = Enumerable.Range(1, 11).Select(Function(n) NuevaSerie(serieBF, n)).ToList()
        Try
            Dim b = Abrir(73)
            Assert.NotEqual("", Fila(b, nums(9)))
            Assert.Equal("", Fila(b, nums(10)))
            Dim siguiente = Regex.Match(b.Html, "__doPostBack\(&#39;(DatosSeriesNC\$[^&]*)&#39;,&#39;&#39;\)"">&gt;</a>").Groups(1).Value
            b.Publicar(Nothing, siguiente, evento:=True)
            Assert.Equal("", Fila(b, nums(9)))
            Assert.NotEqual("", Fila(b, nums(10)))
        Finally
            S.Valor("Delete TSeriesNC Where SerieBF = @p0", serieBF)
        End Try
    End Sub

    <Fact>
    Public Sub SinNingunaDeLasOpcionesNoSeEntra()
        Dim b = Abrir(43)
        Assert.Equal("/centro/selvoto.aspx?mensaje=1", b.Redireccion)
    End Sub
End Class
