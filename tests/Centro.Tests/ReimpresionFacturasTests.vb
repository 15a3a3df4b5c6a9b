' 047: reprinting a range of invoices of a series, under their numbers or new ones
' (facturacion/reimpresion/reimpresion.aspx, menu "ReImpresion Facturas").
<Collection("sitio")>
Public Class ReimpresionFacturasTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "facturacion/reimpresion/reimpresion.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A series (of no workstation's centre) with its own description (the print file is F<description>.txt), whose
    ' layout prints the company's name, and whose next invoice is 20.
    Private Function NuevaSerie() As Integer
        Dim formato = S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets) Values(0, 'RF', 2, 1, 27, 0) Select @@IDENTITY")
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 30, 2)", formato)
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura) Values(0, 'R' + @p0, 20, @p1) Select @@IDENTITY", Right(S.NuevoId(), 7), formato))
    End Function

    ' Invoices 10 and 11 of the series for a new company; gives back the company's name.
    Private Function Facturas(serie As Integer) As String
        Dim razon = "REIMPRESION " & S.NuevoId()
        Dim empresa = S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC) Values(@p0, 'RF', 'RFA010101AAA') Select @@IDENTITY", razon)
        For Each n In {10, 11}
            S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, NumUsuario, Fecha_Emision, Concepto, InfoAdicional, Monto, MontoPagado, TipoPago, TipoFactura, IVA, FolioInicial, FolioFinal) " &
                    "Values(@p0, @p1, @p2, 1, '2026-03-05 10:30', 'CONSUMO', 'INFO', 1000, 0, 0, 2, 16, 0, 0)", n, serie, empresa)
        Next
        S.Valor("Insert TMovs(TipoMov, Descripcion, Monto, NumEmpresa, NumFactura, NumSerie) Values(3, 'VENTA', 1000, @p0, 10, @p1)", empresa, serie)
        Return razon
    End Function

    ' Signs in a workstation that prints with those series (the second, when given, makes the user
    ' choose one in selecciona_serie) and opens the page once the chosen series is in the session.
    Private Function Abrir(serie As Integer, Optional otra As Integer = 0) As Navegador
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(83, 91))
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = @p1 Where Identificador = @p2", serie, otra, adap)
        b.Abrir(Pagina)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        If otra <> 0 Then b.Publicar(Nothing, Regex.Match(b.Html, "(DatosSeries\$ctl\d+\$ctl\d+)&#39;").Groups(1).Value, evento:=True)
        Assert.Equal("/centro/facturacion/reimpresion/reimpresion.aspx?algo=2", b.Redireccion)
        b.Abrir(b.Redireccion)
        Return b
    End Function

    ' Searches invoices 10 to 11 and asks to print invoice 10 (the confirmation is answered by hid_f).
    Private Shared Sub Imprimir(b As Navegador, respuesta As String)
        b.Publicar(New Dictionary(Of String, String) From {{"CFacturaInicial", "10"}, {"CFacturaFinal", "11"}}, "BtnBuscarFacturas")
        Dim caja = Regex.Match(b.Html, "name=""(DatosFacturas\$ctl\d+\$ChkFacturar)""").Groups(1).Value
        b.Publicar(New Dictionary(Of String, String) From {{caja, "on"}}, "BtnRealizarFacturas")
        Assert.Contains("confirm(""¿Desea Imprimir las Facturas con otro Folio?"")?'1':'0'", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{caja, "on"}, {"hid_f", respuesta}})
    End Sub

    Private Function Archivo(b As Navegador, serie As Integer) As String
        Return b.Abrir("temporales/F" & CStr(S.Valor("Select Descripcion From TSeriesFact Where NumSerie = @p0", serie)) & ".txt")
    End Function

    <Fact>
    Public Sub BuscarListaLasFacturasVivasDelRango()
        Dim serie = NuevaSerie(), razon = Facturas(serie)
        S.Valor("Update TFacturas Set Cancelada = 1 Where NumFactura = 11 and NumSerie = @p0", serie)
        Dim b = Abrir(serie)
        Assert.Contains("value=""19"" name=""CFacturaInicial""", b.Html)
        Assert.DoesNotContain("BtnCambiarSerie", b.Html)
        b.Publicar(New Dictionary(Of String, String) From {{"CFacturaInicial", "10"}, {"CFacturaFinal", "11"}}, "BtnBuscarFacturas")
        Assert.Contains("<td>10</td><td>" & serie & "</td>", b.Html)
        Assert.Contains(razon, b.Html)
        Assert.DoesNotContain("<td>11</td><td>" & serie & "</td>", b.Html)
        b.Publicar(Nothing, "BtnCancela")
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
    End Sub

    <Fact>
    Public Sub ImprimirConElMismoFolioEscribeLasFacturas()
        Dim serie = NuevaSerie(), razon = Facturas(serie)
        Dim b = Abrir(serie)
        Imprimir(b, "0")
        Assert.Contains(razon, Archivo(b, serie))
        Assert.Equal(0, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
        Assert.Equal(20, CInt(S.Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", serie)))
    End Sub

    ' Under new numbers each checked invoice is copied to the series' next number with its sales
    ' and the old one is cancelled.
    <Fact>
    Public Sub ImprimirConOtroFolioCopiaYCancela()
        Dim serie = NuevaSerie(), razon = Facturas(serie)
        Dim b = Abrir(serie)
        Imprimir(b, "1")
        Assert.Equal(1, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
        Assert.Equal(0, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 11 and NumSerie = @p0", serie)))
        Assert.Equal("CONSUMO,0", CStr(S.Valor("Select Concepto + ',' + Convert(varchar, Cancelada) From TFacturas Where NumFactura = 20 and NumSerie = @p0", serie)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TMovs Where NumFactura = 20 and NumSerie = @p0", serie)))
        Assert.Equal(21, CInt(S.Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", serie)))
        Assert.Contains(razon, Archivo(b, serie))
    End Sub

    ' A series chosen by hand can be changed: the page forgets it and asks again.
    <Fact>
    Public Sub CambiarSerieVuelveAElegirla()
        Dim serie = NuevaSerie()
        Dim b = Abrir(serie, NuevaSerie())
        Assert.Contains("name=""BtnCambiarSerie""", b.Html)
        b.Publicar(Nothing, "BtnCambiarSerie")
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(Pagina)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
    End Sub
End Class
