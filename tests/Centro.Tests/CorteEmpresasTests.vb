' 038: corte_empresas (its ASP class on centro.corte_empresas, option 95) at
' /centro/facturacion/marcar_desmarcar/corte_empresas.aspx?NumEmpresa=N, which no link names: a credit
' company's sales still to invoice and invoiced debt up to a cut, moved to the figures asked by marking
' sales (NumFactura -1) or paying the oldest invoices. It draws the menu of the session's user and sets
' the session's electronic-invoicing switch from TConfiguracion 'CodigoProducto', which 008's
' credit-note series page obeys.
<Collection("sitio")>
Public Class CorteEmpresasTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "facturacion/marcar_desmarcar/corte_empresas.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' The menu reads the user of the session, which the pages before it (here BD.aspx) have set.
    Private Function Abrir(empresa As Integer, ParamArray opciones() As Integer) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario({91}.Concat(opciones).ToArray()))
        b.Abrir("BD.aspx")
        b.Abrir(Pagina & "?NumEmpresa=" & empresa)
        Return b
    End Function

    ' A credit company with its sales (amount, day of January 2024, product, type) and its invoices of a
    ' series of its own (amount, paid, day of January 2024, cancelled).
    Private Function Empresa(nombre As String, ventas()() As Integer, facturas()() As Integer) As Integer
        Dim num = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, Direccion, RFC, TipoEmpresa, Saldo, EstadoOper) Values(@p0, 'SG', 'CALLE 1', 'RFC1', 2, 1234.5, 1) Select @@IDENTITY", nombre))
        For Each v In ventas
            S.Valor("Insert TMovs(TipoMov, FechaFact, Producto, Monto, NumEmpresa, NumFactura) Values(@p0, @p1, @p2, @p3, @p4, 0)", v(3), New Date(2024, 1, v(1), 10, 0, 0), v(2), v(0), num)
        Next
        Dim serie = S.Valor("Insert TSeriesFact(Descripcion) Values('K') Select @@IDENTITY")
        For i = 0 To facturas.Length - 1
            S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, Fecha_Emision, Monto, MontoPagado, TipoFactura, Cancelada) Values(@p0, @p1, @p2, @p3, @p4, @p5, 2, @p6)",
                    i + 1, serie, num, New Date(2024, 1, facturas(i)(2)), facturas(i)(0), facturas(i)(1), facturas(i)(3))
        Next
        Return num
    End Function

    ' Sales of 100, 200 and 300 (days 5-7) up to the cut, one after it, one of product 0 and a charge;
    ' invoices owing 400 and 300, one cancelled and one paid.
    Private Function Empresa(nombre As String) As Integer
        Return Empresa(nombre, {({100, 5, 1, 3}), ({200, 6, 1, 3}), ({300, 7, 2, 3}), ({400, 20, 1, 3}), ({50, 6, 0, 3}), ({60, 6, 1, 1})},
                       {({500, 100, 2, 0}), ({300, 0, 3, 0}), ({250, 0, 4, 1}), ({90, 90, 1, 0})})
    End Function

    ' Opens the company's page and shows its figures up to the 10th of January 2024 at 23:59.
    Private Function Corte(empresa As Integer) As Navegador
        Dim b = Abrir(empresa, 95)
        b.Publicar(Campos("CFechaHasta", "10/01/2024", "CHoraHasta", "2359"), "BtnActualizar")
        Return b
    End Function

    Private Shared Function Campos(ParamArray kv() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i = 0 To kv.Length - 1 Step 2
            d(kv(i)) = kv(i + 1)
        Next
        Return d
    End Function

    ' The mark (NumFactura) of each of the company's movements, in the order they were made.
    Private Function Marcadas(empresa As Integer) As String
        Return String.Join(",", {100, 200, 300, 400, 50, 60}.Select(Function(m) CStr(S.Valor("Select NumFactura From TMovs Where NumEmpresa = @p0 And Monto = @p1", empresa, m))))
    End Function

    <Fact>
    Public Sub MuestraLasCifrasDeLaEmpresaAlCorte()
        Dim otra = Empresa("CORTE B " & S.NuevoId(), {({999, 6, 1, 3})}, {({800, 0, 1, 0})})
        Dim b = Corte(Empresa("CORTE A " & S.NuevoId()))
        Assert.StartsWith("CORTE A ", b.Texto("LRazonSocial"))
        Assert.Equal({"SG", "CALLE 1", "RFC1"}, {b.Texto("LSiglas"), b.Texto("LDireccion"), b.Texto("LRFC")})
        Assert.Equal("600.00", b.Texto("lblSaldoPorFacturar"))
        Assert.Equal("700.00", b.Texto("lblSaldoFacturado"))
        Assert.Matches("(?s)>K1</td><td align=""center"">02/01/2024</td><td align=""right"">500.0000</td><td align=""right"">400.0000</td>.*>K2</td>", b.Html)
        Assert.DoesNotContain(">K3<", b.Html)
        b = Corte(otra)
        Assert.Equal({"999.00", "800.00"}, {b.Texto("lblSaldoPorFacturar"), b.Texto("lblSaldoFacturado")})
    End Sub

    ' Marks the oldest sales that keep the amount at or above the one asked, unmarks the oldest marked ones
    ' that keep it at or below, and changes nothing for an empty amount.
    <Fact>
    Public Sub AjustarMovimientosMarcaODesmarcaLasVentasMasAntiguas()
        Dim num = Empresa("CORTE M " & S.NuevoId())
        Dim b = Corte(num)
        b.Publicar(Campos("txtSaldoDeseado", "300"), "btnAjustarSaldoPorFacturar")
        Assert.Equal("300.00", b.Texto("lblSaldoPorFacturar"))
        Assert.Equal("-1,-1,0,0,0,0", Marcadas(num))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 And Descripcion = 'Corte Empresa, Ajustar Movs a: 300'", num)))
        b.Publicar(Campos("txtSaldoDeseado", "450"), "btnAjustarSaldoPorFacturar")
        Assert.Equal("400.00", b.Texto("lblSaldoPorFacturar"))
        Assert.Equal("0,-1,0,0,0,0", Marcadas(num))
        b.Publicar(Campos("txtSaldoDeseado", ""), "btnAjustarSaldoPorFacturar")
        Assert.Equal("0,-1,0,0,0,0", Marcadas(num))
        Assert.Equal(2, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0", num)))
    End Sub

    ' Pays the oldest debts with PagoFactura, dated at the cut, down to the debt asked; nothing for an empty amount.
    <Fact>
    Public Sub AjustarFacturasPagaLasDeudasMasAntiguas()
        Dim num = Empresa("CORTE F " & S.NuevoId())
        Dim b = Corte(num)
        b.Publicar(Campos("txtSaldoDeseadoFacturado", ""), "BtnAjustarSaldoFacturado")
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TMovs Where NumEmpresa = @p0 And TipoMov = 7", num)))
        b.Publicar(Campos("txtSaldoDeseadoFacturado", "150"), "BtnAjustarSaldoFacturado")
        Assert.Equal("150.00", b.Texto("lblSaldoFacturado"))
        Assert.Equal("500,150", String.Join(",", {1, 2}.Select(Function(n) CInt(S.Valor("Select MontoPagado From TFacturas Where NumEmpresa = @p0 And NumFactura = @p1", num, n)))))
        Assert.Equal(550, CInt(S.Valor("Select Sum(Monto) From TMovs Where NumEmpresa = @p0 And TipoMov = 7 And Fecha = @p1", num, New Date(2024, 1, 10, 23, 59, 0))))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 And Descripcion Like 'Corte Empresa, Ajustar Facturas a: 150, Pago: 550%'", num)))
        Assert.DoesNotContain(">K1<", b.Html)
        Assert.Equal("600.00", b.Texto("lblSaldoPorFacturar"))
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoSeEntra()
        Dim b = Abrir(Empresa("CORTE P " & S.NuevoId()), 73)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub MuestraLaFormaYElMenuDeLasOpcionesDelUsuario()
        Dim b = Abrir(Empresa("CORTE " & S.NuevoId()), 95, 73)
        Assert.Equal(" Corte a Empresas de Credito", b.Texto("Titulo"))
        Assert.Matches("<input[^>]*id=""CFechaHasta""[^>]*onclick=""displayCalendar\(this\);""", b.Html)
        Assert.Contains("aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");", b.Html)
        Assert.Contains("aI(""showmenu=corteemp;text=Corte a Empresas de Credito;"");", b.Html)
        Assert.EndsWith("</BODY>" & vbCrLf & "</HTML>" & vbCrLf, b.Html)
    End Sub

    <Fact>
    Public Sub SinOpcionesDeFacturacionNoHayCorte()
        Dim b = Abrir(Empresa("CORTE " & S.NuevoId()), 95, 43)
        Assert.Contains("aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");", b.Html)
        Assert.DoesNotContain("showmenu=corteemp;", b.Html)
        Assert.DoesNotContain("Facturacion Automatica", b.Html)
    End Sub

    ' With no CodigoProducto row (a licence value, which ships nowhere) there is no electronic invoicing,
    ' and credit-note series can't be added.
    <Fact>
    Public Sub SinCodigoProductoNoHayFacturacionElectronica()
        Dim b = Abrir(Empresa("CORTE " & S.NuevoId()), 95, 73)
        b.Abrir("facturacion/series_notacredito/series_notacredito_configuracion.aspx")
        Assert.Matches("<input[^>]*name=""BtnAlta""[^>]*disabled", b.Html)
        Assert.Equal("NO TIENE CONFIGURADO USAR SERIES ELECTRONICAS, LAS NOTAS DE CREDITO SOLO PUEDEN SER ELECTRONICAS", b.Texto("lblMensaje"))
    End Sub
End Class
