' 039: depuracion2 (purge of old movements or of paid invoices, option 51), a batch per request that
' reloads itself until nothing is left, then logs the run and goes to the message page.
<Collection("sitio")>
Public Class DepuracionTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/administracion/depuracion/depuracion2.aspx"
    Private Const Mensaje As String = "/centro/selvoto.asp?mensaje=1"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A number no other test uses, for a movement type or an invoice series of this test alone.
    Private Function Unico() As Integer
        Return 100000 + CInt(S.NuevoId("").Substring(0, 10))
    End Function

    Private Function Entrar(usuario As String) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), usuario)
    End Function

    Private Sub NuevoMov(tipoMov As Integer, fecha As Date)
        S.Valor("Insert TMovs(TipoMov, Fecha) Values(@p0, @p1)", tipoMov, fecha)
    End Sub

    Private Sub NuevaFactura(serie As Integer, numero As Integer, tipo As Integer, fecha As Date, monto As Decimal, pagado As Decimal)
        S.Valor("Insert TFacturas(NumFactura, NumSerie, TipoFactura, Fecha_Real, Monto, MontoPagado) Values(@p0, @p1, @p2, @p3, @p4, @p5)",
                numero, serie, tipo, fecha, monto, pagado)
    End Sub

    Private Function Cuenta(sql As String, ParamArray p() As Object) As Integer
        Return CInt(S.Valor(sql, p))
    End Function

    <Fact>
    Public Sub DepuraMovimientosAnterioresALaFechaYRegistraLaBitacora()
        Dim tipo = Unico(), otro = Unico(), descripcion = "Depuracion " & S.NuevoId()
        For dia = 1 To 3
            NuevoMov(tipo, New Date(1995, 1, dia))
        Next
        NuevoMov(tipo, New Date(1995, 2, 1))
        NuevoMov(otro, New Date(1995, 1, 1))
        Dim usuario = S.NuevoUsuario(91, 51)
        Dim b = Entrar(usuario)
        ' 03/01/1995 is the 3rd of January (day first)
        Dim url = Pagina & "?Tipo=1&FechaFinal=03/01/1995&TipoMov=" & tipo & "," & otro & "&Bitacora=" & Uri.EscapeDataString(descripcion)
        b.Abrir(url)
        Assert.Equal("0 %", b.Texto("Porcentaje"))
        Assert.Contains("setTimeout('document.location.reload()',500)", b.Html)
        Assert.Equal(0, Cuenta("Select count(*) From TMovs Where TipoMov=@p0 and Fecha < '19950103'", tipo))
        Assert.Equal(2, Cuenta("Select count(*) From TMovs Where TipoMov=@p0", tipo))
        Assert.Equal(0, Cuenta("Select count(*) From TMovs Where TipoMov=@p0", otro))
        b.Abrir(url)
        Assert.Equal(Mensaje, b.Redireccion)
        Assert.Equal(S.Valor("Select NumUsuario From TUsuarios Where Identificador=@p0", usuario),
                     S.Valor("Select NumUsuario From TBitacora Where Descripcion=@p0", descripcion))
    End Sub

    <Fact>
    Public Sub DepuraSoloFacturasPagadasDeLaSerieYTipos()
        Dim serie = Unico(), otraSerie = Unico(), fecha = New Date(1996, 5, 1)
        NuevaFactura(serie, 1, 1, fecha, 100, 100)
        NuevaFactura(serie, 2, 2, fecha, 100, 120)
        NuevaFactura(serie, 3, 2, fecha, 100, 99.5D)    ' not fully paid
        NuevaFactura(serie, 4, 0, fecha, 100, 100)      ' another invoice type
        NuevaFactura(serie, 5, 2, New Date(1996, 7, 1), 100, 100)
        NuevaFactura(otraSerie, 1, 2, fecha, 100, 100)
        Dim b = Entrar(S.NuevoUsuario(91, 51))
        Dim url = Pagina & "?Tipo=2&FechaFinal=01/06/1996&TipoFactura=1,2&NumSerie=" & serie & "&Bitacora=Facturas"
        b.Abrir(url)
        Assert.Equal("0 %", b.Texto("Porcentaje"))
        Assert.Equal(0, Cuenta("Select count(*) From TFacturas Where NumSerie=@p0 and NumFactura in (1, 2)", serie))
        Assert.Equal(3, Cuenta("Select count(*) From TFacturas Where NumSerie=@p0 and NumFactura in (3, 4, 5)", serie))
        Assert.Equal(1, Cuenta("Select count(*) From TFacturas Where NumSerie=@p0", otraSerie))
        b.Abrir(url)
        Assert.Equal(Mensaje, b.Redireccion)
    End Sub

    ' Each request deletes at most 1000 invoices, the oldest first; the bar shows the share done.
    <Fact>
    Public Sub CadaPeticionDepuraUnLoteYMuestraElAvance()
        Dim serie = Unico()
        S.Valor("Declare @i int Set @i = 0 While @i < 1500 Begin " &
                "Insert TFacturas(NumFactura, NumSerie, TipoFactura, Fecha_Real, Monto, MontoPagado) Values(@i, @p0, 2, DATEADD(dd, @i, '19800101'), 10, 10) " &
                "Set @i = @i + 1 End", serie)
        Dim b = Entrar(S.NuevoUsuario(91, 51))
        Dim url = Pagina & "?Tipo=2&FechaFinal=01/01/2000&TipoFactura=2&NumSerie=" & serie & "&Bitacora=Lote"
        b.Abrir(url)
        Assert.Equal(500, Cuenta("Select count(*) From TFacturas Where NumSerie=@p0", serie))
        Assert.Equal(1000, Cuenta("Select min(NumFactura) From TFacturas Where NumSerie=@p0", serie))
        b.Abrir(url)
        Assert.Equal("67 %", b.Texto("Porcentaje"))
        Assert.Contains("width=""335""", Regex.Match(b.Html, "<img[^>]*id=""Imagen""[^>]*>").Value)
        Assert.Equal(0, Cuenta("Select count(*) From TFacturas Where NumSerie=@p0", serie))
        b.Abrir(url)
        Assert.Equal(Mensaje, b.Redireccion)
    End Sub

    <Fact>
    Public Sub SinNadaQueDepurarTerminaSinBitacora()
        Dim tipo = Unico(), descripcion = "Nada " & S.NuevoId()
        NuevoMov(tipo, New Date(1995, 3, 1))
        Dim b = Entrar(S.NuevoUsuario(91, 51))
        b.Abrir(Pagina & "?Tipo=1&FechaFinal=01/03/1995&TipoMov=" & tipo & "&Bitacora=" & Uri.EscapeDataString(descripcion))
        Assert.Equal(Mensaje, b.Redireccion)
        Assert.Equal(1, Cuenta("Select count(*) From TMovs Where TipoMov=@p0", tipo))
        Assert.Equal(0, Cuenta("Select count(*) From TBitacora Where Descripcion=@p0", descripcion))
    End Sub

    <Fact>
    Public Sub SinLaOpcion51NoDepura()
        Dim tipo = Unico()
        NuevoMov(tipo, New Date(1995, 1, 1))
        Dim b = Entrar(S.NuevoUsuario(91))
        b.Abrir(Pagina & "?Tipo=1&FechaFinal=01/01/2000&TipoMov=" & tipo & "&Bitacora=X")
        Assert.Equal(Mensaje, b.Redireccion)
        Assert.Equal(1, Cuenta("Select count(*) From TMovs Where TipoMov=@p0", tipo))
    End Sub

    <Fact>
    Public Sub UnTipoDesconocidoVaALaPaginaDeError()
        Dim b = Entrar(S.NuevoUsuario(91, 51))
        b.Abrir(Pagina & "?Tipo=3&FechaFinal=01/01/2000&Bitacora=X")
        Assert.StartsWith("/centro/comunes/error.aspx?back=-1&err=-1", b.Redireccion)
    End Sub
End Class
