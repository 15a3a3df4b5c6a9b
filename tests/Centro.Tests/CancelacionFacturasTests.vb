' 042: cancelling an invoice (Cancelar_Factura) and reprinting it, under its number or a new one
' (reimpresion_factura), from the options of the invoice list in facturacion/mantenimiento_facturas/.
<Collection("sitio")>
Public Class CancelacionFacturasTests
    Private ReadOnly S As Sitio
    Private Const Ruta As String = "facturacion/mantenimiento_facturas/"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function NuevaEmpresa() As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC) Values('EMPRESA ' + @p0, 'CF', 'CFA010101AAA') Select @@IDENTITY", S.NuevoId()))
    End Function

    ' A series (of no workstation's centre) with its own description (the print file is
    ' F<description>.txt), whose layout prints the company's name, and whose next invoice is 20.
    Private Function NuevaSerie() As Integer
        Dim formato = S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets) Values(0, 'CF', 2, 1, 27, 0) Select @@IDENTITY")
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 30, 2)", formato)
        Return CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura) Values(0, 'C' + @p0, 20, @p1) Select @@IDENTITY",
                            Right(S.NuevoId(), 7), formato))
    End Function

    Private Sub Factura(serie As Integer, numero As Integer, empresa As Integer, Optional tipo As Integer = 2, Optional electronica As Integer = 0, Optional cancelada As Integer = 0)
        S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, NumUsuario, Fecha_Emision, Concepto, InfoAdicional, Monto, MontoPagado, TipoPago, TipoFactura, IVA, FolioInicial, FolioFinal, SerieElectronica, Cancelada) " &
                "Values(@p0, @p1, @p2, 1, '2026-03-05 10:30', 'CONSUMO', 'INFO', 1000, 0, 0, @p3, 16, 0, 0, @p4, @p5)", numero, serie, empresa, tipo, electronica, cancelada)
    End Sub

    ' A sale (TipoMov 3) invoiced by that invoice; gives back its NumMov.
    Private Function Consumo(serie As Integer, numero As Integer, empresa As Integer) As Integer
        Return CInt(S.Valor("Insert TMovs(TipoMov, Descripcion, Monto, NumEmpresa, NumFactura, NumSerie) Values(3, 'VENTA', 1000, @p0, @p1, @p2) Select @@IDENTITY", empresa, numero, serie))
    End Function

    Private Function Entrar(ParamArray opciones() As Integer) As Navegador
        Return New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(opciones.Append(91).ToArray()))
    End Function

    ' The query the list's option menu builds for an invoice found by number (tipobusqueda 2).
    Private Shared Function Consulta(serie As Integer, numero As Integer, empresa As Integer, tipo As Integer) As String
        Return "?NumFactura=" & numero & "&NumSerie=" & serie & "&NumEmpresa=" & empresa & "&tipobusqueda=2&tipofactura=" & tipo &
               "&pagina=0&serie_factura=F" & serie & "-" & numero & "&FacturaInicial=" & numero & "&FacturaFinal=" & numero
    End Function

    Private Const Lista As String = "/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?"

    ' --- Cancelar_Factura ---

    <Fact>
    Public Sub CancelarFacturaCreditoLaMarcaYLiberaSusConsumos()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa()
        Factura(serie, 10, empresa)
        Dim venta = Consumo(serie, 10, empresa)
        Dim b = Entrar(81)
        b.Abrir(Ruta & "Cancelar_Factura.aspx" & Consulta(serie, 10, empresa, 2) & "&desmarcar=0&DescripcionCancelacion=ERROR%20DE%20CAPTURA&otrafactura=")
        Assert.Equal(Lista & "FacturaInicial=10&FacturaFinal=10", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
        Assert.Equal(Today, CDate(S.Valor("Select Fecha_Cancelacion From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)).Date)
        Assert.Equal(0, CInt(S.Valor("Select NumFactura From TMovs Where NumMov = @p0", venta)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumFactura = 10 and NumSerie = @p0 and NumEmpresa = @p1 and Descripcion = 'ERROR DE CAPTURA'", serie, empresa)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumFactura = 10 and Descripcion = 'Cancelacion Factura: F' + @p0 + '-10'", serie.ToString())))
    End Sub

    ' With substitutes (option 90) each must be a live invoice; they then name the cancelled one.
    <Fact>
    Public Sub CancelarConSustitutasLasExigeVivasYLasLiga()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa()
        Factura(serie, 10, empresa)
        Factura(serie, 11, empresa)
        Factura(serie, 12, empresa, cancelada:=1)
        Dim b = Entrar(81)
        Dim pagina = Ruta & "Cancelar_Factura.aspx" & Consulta(serie, 10, empresa, 4) & "&desmarcar=1&DescripcionCancelacion=SUSTITUIDA&otrafactura="
        b.Abrir(pagina)
        Assert.Contains("err=922&ref=La Factura Sustituta no se ha especificado", b.Redireccion)
        b.Abrir(pagina & "11,12")
        Assert.Contains("err=922&ref=La Factura Sustituta 12no existe o esta cancelada", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
        b.Abrir(pagina & "11")
        Assert.Equal(Lista & "FacturaInicial=10&FacturaFinal=10", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
        Assert.Equal(10, CInt(S.Valor("Select NumFacturaSustituta From TFacturas Where NumFactura = 11 and NumSerie = @p0", serie)))
    End Sub

    ' An electronic invoice also asks the electronic-invoice service to cancel its document.
    <Fact>
    Public Sub CancelarFacturaElectronicaPideLaCancelacionDelDocumento()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa()
        Factura(serie, 10, empresa, tipo:=0, electronica:=1)
        Dim fe = Servicio("CancelaCFD", serie, 10)
        Dim b = Entrar(81)
        b.Abrir(Ruta & "Cancelar_Factura.aspx" & Consulta(serie, 10, empresa, 0).Replace("tipobusqueda=2", "tipobusqueda=1"))
        Assert.True(fe.Result)
        Assert.Equal("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & empresa, b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
    End Sub

    ' The electronic-invoice service: answers the first queued transaction of that operation and invoice.
    Private Function Servicio(operacion As String, serie As Integer, numero As Integer) As Task(Of Boolean)
        Return Task.Run(Function()
                            For i As Integer = 1 To 200
                                Dim n = S.Valor("Select NumTransaccion From TTransaccionesFacturaElectronica Where Operacion = @p0 and NumSerie = @p1 and NumFactura = @p2 and Estado = 0 and Sistema = 'JALVERO'", operacion, serie, numero)
                                If n IsNot Nothing AndAlso Not IsDBNull(n) Then
                                    S.Valor("Update TTransaccionesFacturaElectronica Set Estado = 8 Where NumTransaccion = @p0", n)
                                    Return True
                                End If
                                Threading.Thread.Sleep(200)
                            Next
                            Return False
                        End Function)
    End Function

    <Fact>
    Public Sub CancelarSinOpcionNoCancela()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa()
        Factura(serie, 10, empresa)
        Dim b = Entrar(89)
        b.Abrir(Ruta & "Cancelar_Factura.aspx" & Consulta(serie, 10, empresa, 2) & "&desmarcar=0")
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        Assert.Equal(0, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
    End Sub

    ' --- reimpresion_factura ---

    ' Opens the page after the series chosen for the workstation is in the session (selecciona_serie).
    Private Function Reimprimir(serie As Integer, consulta As String) As Navegador
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(83, 91))
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = 0 Where Identificador = @p1", serie, adap)
        b.Abrir(Ruta & "reimpresion_factura.aspx" & consulta)
        Assert.Equal("/centro/facturacion/selecciona_serie.aspx", b.Redireccion)
        b.Abrir(b.Redireccion)
        Assert.StartsWith("/centro/facturacion/mantenimiento_facturas/reimpresion_factura.aspx?", b.Redireccion)
        b.Abrir(Ruta & "reimpresion_factura.aspx" & consulta)
        Return b
    End Function

    Private Function Descripcion(serie As Integer) As String
        Return CStr(S.Valor("Select Descripcion From TSeriesFact Where NumSerie = @p0", serie))
    End Function

    <Fact>
    Public Sub ReimprimirConElMismoFolioEscribeLaFactura()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa()
        Factura(serie, 10, empresa)
        Dim b = Reimprimir(serie, Consulta(serie, 10, empresa, 2))
        Assert.Equal(Lista & "NombreArchivoFacturaElectronica=&sql=&FacturaInicial=10&FacturaFinal=10", b.Redireccion)
        Dim razon = CStr(S.Valor("Select RazonSocial From TEmpresas Where NumEmpresa = @p0", empresa))
        Assert.Contains(razon, b.Abrir("temporales/F" & Descripcion(serie) & ".txt"))
        Assert.Equal(0, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumFactura = 10 and NumSerie = @p0 and Descripcion = 'ReImpresion de Factura: 10'", serie)))
    End Sub

    ' A layout placing the date, an article's columns, subtotal, IVA, total and the amount in words prints them.
    <Fact>
    Public Sub ReimprimirConFechaArticulosTotalesYLetra()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa()
        Factura(serie, 10, empresa)
        S.Valor("Insert TArticulosFactura(NumFactura, NumSerie, Volumen, Descripcion, Precio, Monto, TotalIVA) Values(10, @p0, 50, 'MAGNA', 20, 1000, 137.93)", serie)
        Dim formato = S.Valor("Select NumFormatoFactura From TSeriesFact Where NumSerie = @p0", serie)
        S.Valor("Update TTFormatoFactura Set TamañoFact = 6, NumArtFact = 1 Where NumFormatoFactura = @p0", formato)
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 7, 1, 40, 10, 2), (@p0, 13, 2, 0, 8, 1), " &
                "(@p0, 8, 2, 10, 10, 2), (@p0, 14, 2, 22, 10, 1), (@p0, 15, 2, 34, 12, 1), (@p0, 9, 3, 34, 12, 1), (@p0, 10, 4, 34, 12, 1), (@p0, 11, 5, 34, 12, 1), (@p0, 12, 6, 0, 60, 2)", formato)
        Dim b = Reimprimir(serie, Consulta(serie, 10, empresa, 2))
        Dim texto = b.Abrir("temporales/F" & Descripcion(serie) & ".txt")
        Assert.Contains("  05/03/2026" & vbCrLf & "   50.00  MAGNA          17.2414        862.07" & vbCrLf & Space(40) & "862.07" & vbCrLf &
                        Space(40) & "137.93" & vbCrLf & Space(38) & "1,000.00" & vbCrLf & "  MIL  PESOS  00/100 M.N.", texto)
    End Sub

    ' Under a new number the invoice is copied to the series' next number with its sales, articles and
    ' payments (a cancelled one is applied and cancelled again), an invoice of another series whose 1 % it is names the new
    ' one, and the old one is cancelled.
    <Fact>
    Public Sub ReimprimirConNuevoFolioPasaTodoALaNuevaFactura()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa()
        Factura(serie, 10, empresa)
        Dim venta = Consumo(serie, 10, empresa)
        S.Valor("Insert TArticulosFactura(NumFactura, NumSerie, Descripcion, Monto) Values(10, @p0, 'MAGNA', 1000)", serie)
        Dim otra = NuevaSerie()
        S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, Monto, NumFacturaIVA, NumSerieIVA) Values(5, @p2, @p1, 0, 10, @p0)", serie, empresa, otra)
        For Each p In {New Object() {100, 0}, New Object() {200, 1}, New Object() {300, 0}, New Object() {400, 0}}
            S.Valor("Insert TMovs(TipoMov, Descripcion, Monto, NumEmpresa, NumFactura, NumSerie, FechaFact, Cancelado) Values(7, 'PAGO', @p0, @p1, 10, @p2, '2026-03-06 09:00', @p3)", p(0), empresa, serie, p(1))
        Next
        ' A series whose next number is already taken: the new invoice's insert fails and is rolled
        ' back, holding nothing, so the series can be set right and the reprint done again.
        S.Valor("Update TSeriesFact Set NumFacturaSerie = 10 Where NumSerie = @p0", serie)
        Dim b = Reimprimir(serie, Consulta(serie, 10, empresa, 2) & "&NuevoFolio=1")
        Assert.Equal(0, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
        S.Valor("Update TSeriesFact Set NumFacturaSerie = 20 Where NumSerie = @p0", serie)
        b.Abrir(Ruta & "reimpresion_factura.aspx" & Consulta(serie, 10, empresa, 2) & "&NuevoFolio=1")
        Assert.Equal(Lista & "NombreArchivoFacturaElectronica=&sql=&FacturaInicial=10&FacturaFinal=10", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
        Assert.Equal("CONSUMO,0", CStr(S.Valor("Select Concepto + ',' + Convert(varchar, Cancelada) From TFacturas Where NumFactura = 20 and NumSerie = @p0", serie)))
        Assert.Equal(800D, CDec(S.Valor("Select MontoPagado From TFacturas Where NumFactura = 20 and NumSerie = @p0", serie)))
        Assert.Equal(20, CInt(S.Valor("Select NumFactura From TMovs Where NumMov = @p0", venta)))
        Assert.Equal(20, CInt(S.Valor("Select NumFactura From TArticulosFactura Where NumSerie = @p0", serie)))
        Assert.Equal(20, CInt(S.Valor("Select NumFacturaIVA From TFacturas Where NumFactura = 5 and NumSerie = @p0 and NumSerieIVA = @p1", otra, serie)))
        Assert.Equal(4, CInt(S.Valor("Select Count(*) From TMovs Where TipoMov = 7 and NumFactura = 20 and NumSerie = @p0 and Descripcion = 'PAGO*'", serie)))
        Assert.Equal(21, CInt(S.Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", serie)))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumFactura = 20 and NumSerie = @p0 and Descripcion = 'ReImpresion de Factura: 10'", serie)))
        Assert.Contains(CStr(S.Valor("Select RazonSocial From TEmpresas Where NumEmpresa = @p0", empresa)), b.Abrir("temporales/F" & Descripcion(serie) & ".txt"))
    End Sub

    ' An electronic invoice under a new number: the service is asked to cancel the old document.
    <Fact>
    Public Sub ReimprimirElectronicaConNuevoFolioCancelaElDocumento()
        Dim serie = NuevaSerie(), empresa = NuevaEmpresa()
        Factura(serie, 10, empresa, tipo:=0, electronica:=1)
        Dim cancela = Servicio("CancelaCFD", serie, 10)
        Dim b = Reimprimir(serie, Consulta(serie, 10, empresa, 0) & "&NuevoFolio=1")
        Assert.True(cancela.Result)
        Assert.Equal(Lista & "NombreArchivoFacturaElectronica=&sql=&FacturaInicial=10&FacturaFinal=10", b.Redireccion)
        Assert.Equal(1, CInt(S.Valor("Select Cancelada From TFacturas Where NumFactura = 10 and NumSerie = @p0", serie)))
    End Sub
End Class
