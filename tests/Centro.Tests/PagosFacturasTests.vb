' 053: payments to a credit company's invoices (pagos_facturas, option 87), one invoice at a time
' or an amount spread over the oldest pending ones, at /centro/facturacion/pagosfacturas/.
<Collection("sitio")>
Public Class PagosFacturasTests
    Private ReadOnly S As Sitio

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Empresa(nombre As String, Optional tipo As Integer = 2) As Integer
        Return CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, Saldo, EstadoOper) Values(@p0, 'S', 'R', @p1, 0, 1) Select @@IDENTITY", nombre, tipo))
    End Function

    ' A series of the test's own and its invoices to the company: amount, paid, days old and cancelled, one row each.
    Private Function Facturas(empresa As Integer, ParamArray filas()() As Decimal) As Integer
        Dim serie = CInt(S.Valor("Insert TSeriesFact(Descripcion) Values('S' + @p0) Select @@IDENTITY", S.NuevoId("")))
        For i As Integer = 0 To filas.Length - 1
            S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, Fecha_Emision, Monto, MontoPagado, TipoFactura, Cancelada) Values(@p0, @p1, @p2, @p3, @p4, @p5, 2, @p6)",
                    i + 1, serie, empresa, Today.AddDays(-filas(i)(2)), filas(i)(0), filas(i)(1), CInt(filas(i)(3)))
        Next
        Return serie
    End Function

    Private Function Pagina(Optional opcion As Integer = 87) As Navegador
        Dim b = New Navegador(S).Entrar(S.NuevoId("81"), S.NuevoUsuario(91, opcion))
        b.Abrir("facturacion/pagosfacturas/pagos_facturas.aspx")
        Return b
    End Function

    Private Shared Function Campos(ParamArray pares() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i As Integer = 0 To pares.Length - 1 Step 2
            d(pares(i)) = pares(i + 1)
        Next
        Return d
    End Function

    ' The invoices a grid shows, by their "Factura" cell (series and number).
    Private Shared Function Listadas(html As String, grid As String) As String()
        Dim tabla = Regex.Match(html, "id=""" & grid & """.*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(tabla, "font-weight:bold;"">S\d+(\d)</td>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    Private Function Pagado(serie As Integer, numero As Integer) As Decimal
        Return CDec(S.Valor("Select MontoPagado From TFacturas Where NumSerie = @p0 and NumFactura = @p1", serie, numero))
    End Function

    <Fact>
    Public Sub PagarUnaFacturaRegistraElPago()
        Dim clave = S.NuevoId()
        Dim num = Empresa("PF " & clave)
        Dim serie = Facturas(num, {500D, 0D, 30D, 0D}, {300D, 100D, 20D, 0D})
        Dim b = Pagina()
        Assert.Equal("Pagos a Facturas", b.Texto("Titulo"))
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Assert.Equal("PF " & clave, b.Texto("LRazonSocial"))
        b.Publicar(Nothing, "DatosFacturas$ctl02$ctl00")
        Assert.Equal("$200.00", b.Texto("LMontoPagar"))
        b.Publicar(Campos("CDescripcion", "PAGO UNO", "CFecha", Today.AddDays(-1).ToString("dd/MM/yyyy"), "CHora", "0930"), "BtnAceptar")
        Assert.Equal(300D, Pagado(serie, 2))
        Assert.Equal(0D, Pagado(serie, 1))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TMovs Where NumEmpresa = @p0 and NumSerie = @p1 and NumFactura = 2 and TipoMov = 7 and Monto = 200 and Descripcion = 'PAGO UNO' and Fecha = @p2", num, serie, Today.AddDays(-1).AddHours(9.5))))
        Assert.Equal(1, CInt(S.Valor("Select Count(*) From TBitacora Where NumEmpresa = @p0 and NumFactura = 2 and Descripcion = 'Pago Factura: 2'", num)))
        Assert.Matches("^Pago Factura: S\d+2, Monto:\$200\.00$", b.Texto("LUltimoMovimiento"))
        Assert.Null(b.Texto("PanelMovimiento"))
    End Sub

    <Fact>
    Public Sub PagarPorMontoRepartePorAntiguedad()
        Dim clave = S.NuevoId()
        Dim num = Empresa("PM " & clave)
        Dim serie = Facturas(num, {1234.5D, 0D, 10D, 0D}, {500D, 0D, 40D, 0D}, {80D, 0D, 20D, 0D}, {90D, 0D, 5D, 0D})
        Dim b = Pagina()
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        b.Publicar(Campos("CMonto", "1000"), "BtnBuscarPorMonto")
        Assert.Equal({"2", "3", "1", "4"}, Listadas(b.Html, "DatosFacturasPorPagos"))
        Assert.Equal({"500.00", "80.00", "420.00", "0"}, Regex.Matches(b.Html, ">([\d.,]+)</td><td align=""center"">\s*<input").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray())
        Assert.Equal(3, Regex.Matches(b.Html, "ChkPagar"" checked").Count)
        Assert.Equal("1,000.00", b.Texto("LTotalAPagar"))
        b.Publicar(Campos("CDescripcion2", "LOTE"), "BtnPagarEstasFacturas")
        Assert.Equal({500D, 80D, 420D, 0D}, {Pagado(serie, 2), Pagado(serie, 3), Pagado(serie, 1), Pagado(serie, 4)})
        Assert.Equal(3, CInt(S.Valor("Select Count(*) From TMovs Where NumSerie = @p0 and TipoMov = 7 and Descripcion = 'LOTE'", serie)))
        Assert.Matches("^Pago Facturas: S\d+2, S\d+3, S\d+1, Monto:1000$", b.Texto("LUltimoMovimiento"))
    End Sub

    <Fact>
    Public Sub CambiarLasCasillasPideRecalcularAntesDePagar()
        Dim clave = S.NuevoId()
        Dim num = Empresa("PR " & clave)
        Dim serie = Facturas(num, {100D, 0D, 30D, 0D}, {200D, 0D, 20D, 0D})
        Dim b = Pagina()
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        b.Publicar(Campos("CMonto", "250"), "BtnBuscarPorMonto")
        Dim primera = Regex.Match(b.Html, "name=""(DatosFacturasPorPagos\$ctl\d+\$ChkPagar)""").Groups(1).Value
        b.Publicar(Campos(primera, Nothing), "BtnPagarEstasFacturas")
        Assert.Contains("alert(""Hubo un Cambio en las Casillas de Verificacion de las Facturas a Pagar\n\nDebe de Recalcular", b.Html)
        Assert.Equal(0, CInt(S.Valor("Select Count(*) From TMovs Where NumSerie = @p0", serie)))
        b.Publicar(Campos(primera, Nothing), "BtnRecalcular")
        Assert.Equal("200.00", b.Texto("LTotalAPagar"))
        Assert.Contains("id=""LTotalAPagar"" style=""color:Red;", b.Html)
        b.Publicar(Campos("CDescripcion2", "SOLO UNA"), "BtnPagarEstasFacturas")
        Assert.Equal({0D, 200D}, {Pagado(serie, 1), Pagado(serie, 2)})
    End Sub

    <Fact>
    Public Sub ListaLasTresPendientesMasAntiguasOUnaPorNumero()
        Dim clave = S.NuevoId()
        Dim num = Empresa("PL " & clave)
        ' 1 cancelled, 2 paid (within a peso), then 3..6 pending from oldest to newest.
        Facturas(num, {50D, 0D, 90D, 1D}, {50D, 49.5D, 80D, 0D}, {50D, 0D, 70D, 0D}, {50D, 0D, 60D, 0D}, {50D, 0D, 50D, 0D}, {50D, 0D, 40D, 0D})
        Dim b = Pagina()
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Assert.Equal({"3", "4", "5"}, Listadas(b.Html, "DatosFacturas"))
        b.Publicar(Campos("CNumFacturaBuscar", "6"), "BtnBuscarFactura")
        Assert.Equal({"6"}, Listadas(b.Html, "DatosFacturas"))
        b.Publicar(Campos("CNumFacturaBuscar", "2"), "BtnBuscarFactura")
        Assert.Empty(Listadas(b.Html, "DatosFacturas"))
    End Sub

    <Fact>
    Public Sub BuscarDaTresEmpresasDeCreditoParaElegir()
        Dim clave = S.NuevoId()
        Empresa("A " & clave, tipo:=1)
        Empresa("B " & clave)
        Dim c = Empresa("C " & clave)
        Empresa("D " & clave)
        Empresa("E " & clave)
        Dim serie = Facturas(c, {70D, 0D, 3D, 0D})
        Dim b = Pagina()
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Dim filas = Regex.Matches(b.Html, "<td align=""center"">(\w) " & clave & "</td>").Cast(Of Match).Select(Function(m) m.Groups(1).Value)
        Assert.Equal({"B", "C", "D"}, filas)
        Assert.Null(b.Texto("PanelEmpresa"))
        Dim boton = Regex.Match(b.Html, ">C " & clave & "</td>.*?name=""(DatosEmpresa\$ctl\d+\$ctl00)""", RegexOptions.Singleline).Groups(1).Value
        b.Publicar(Nothing, boton)
        Assert.Equal("C " & clave, b.Texto("LRazonSocial"))
        Assert.Equal({"1"}, Listadas(b.Html, "DatosFacturas"))
    End Sub

    <Fact>
    Public Sub BuscarSinEmpresasAvisa()
        Dim b = Pagina()
        b.Publicar(Campos("CBusqueda", "NINGUNA " & S.NuevoId()), "BtnBuscar")
        Assert.Contains("alert(""No se Encontro Ninguna Empresa"")", b.Html)
        Assert.Null(b.Texto("PanelEmpresa"))
    End Sub

    <Fact>
    Public Sub SinLaOpcionNoSeEntra()
        Dim b = Pagina(opcion:=85)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
    End Sub

    <Fact>
    Public Sub CancelarElPagoVuelveAlMenu()
        Dim clave = S.NuevoId()
        Dim serie = Facturas(Empresa("PC " & clave), {60D, 0D, 3D, 0D})
        Dim b = Pagina()
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        b.Publicar(Nothing, "DatosFacturas$ctl01$ctl00")
        b.Publicar(Nothing, "BtnCancelar")
        Assert.Equal("/centro/selvoto.asp", b.Redireccion)
        Assert.Equal(0D, Pagado(serie, 1))
    End Sub
End Class
