' 023: facturacion/cobrar1porciento/cobrar1porciento.aspx ("Facturar 1%", a C# ASP/ class, option 77): a credit
' company's unpaid invoices, found as in 053's pagos_facturas, and the 1 % of each balance invoiced as 076 does
' (a charge, an invoice of type 8 on the workstation's series, its link on the original, the printed text).
<Collection("sitio")>
Public Class CobrarUnoPorcientoTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "facturacion/cobrar1porciento/cobrar1porciento.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    ' A credit company (balance 100, last invoiced on 1 Feb 2026) with an unbilled sale, and its invoices (amount, paid)
    ' numbered 1, 2... on a series of their own, oldest first. Gives back the company and that series.
    Private Function Empresa(nombre As String, ParamArray facturas()() As Decimal) As Integer()
        Dim num = CInt(S.Valor("Insert TEmpresas(RazonSocial, Siglas, RFC, TipoEmpresa, EstadoOper, Saldo, FechaUltFact) Values(@p0, 'UP', 'UPC010101AAA', 2, 1, 100, '2026-02-01') Select @@IDENTITY", nombre))
        S.Valor("Insert TMovs(TipoMov, Descripcion, Producto, Volumen, Monto, NumEmpresa, NumFactura) Values(3, 'VENTA', 1, 10, 200, @p0, 0)", num)
        Dim serie = CInt(S.Valor("Insert TSeriesFact(Descripcion) Values('O' + @p0) Select @@IDENTITY", Right(S.NuevoId(""), 7)))
        For i As Integer = 0 To facturas.Length - 1
            S.Valor("Insert TFacturas(NumFactura, NumSerie, NumEmpresa, Fecha_Emision, Monto, MontoPagado, TipoFactura, Cancelada) Values(@p0, @p1, @p2, @p3, @p4, @p5, 2, 0)",
                    i + 1, serie, num, Today.AddDays(i - 30), facturas(i)(0), facturas(i)(1))
        Next
        Return {num, serie}
    End Function

    ' Signs in on a workstation whose series (next invoice 10, a layout printing the company's name) is a new one,
    ' and opens the page through selecciona_serie. Gives back the series in Serie.
    Private Serie As Integer
    Private Function Abrir(ParamArray opciones() As Integer) As Navegador
        Dim formato = S.Valor("Insert TTFormatoFactura(NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets) Values(1, 'ZUP', 0, 2, NULL, 0) Select @@IDENTITY")
        S.Valor("Insert TPosFactura(NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) Values(@p0, 1, 1, 0, 30, 2)", formato)
        Serie = CInt(S.Valor("Insert TSeriesFact(NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura) Values(1, 'U' + @p0, 10, @p1) Select @@IDENTITY", Right(S.NuevoId(""), 7), formato))
        Dim adap = S.NuevoId("81")
        Dim b = New Navegador(S).Entrar(adap, S.NuevoUsuario(If(opciones.Length = 0, {91, 77}, opciones)))
        S.Valor("Update TEstacionesTrabajo Set NumSerie1 = @p0, NumSerie2 = 0 Where Identificador = @p1", Serie, adap)
        b.Abrir(Pagina)
        If b.Redireccion IsNot Nothing AndAlso b.Redireccion.StartsWith("/centro/facturacion/selecciona_serie.aspx") Then
            b.Abrir(b.Redireccion)
            b.Abrir(b.Redireccion)
        End If
        Return b
    End Function

    Private Function Valor(sql As String, ParamArray p() As Object) As String
        Return Convert.ToString(S.Valor(sql, p), Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Campos(ParamArray pares() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i As Integer = 0 To pares.Length - 1 Step 2
            d(pares(i)) = pares(i + 1)
        Next
        Return d
    End Function

    ' The rows of a grid: their cells' text, joined by "|".
    Private Shared Function Filas(html As String, grid As String) As String()
        Dim tabla = Regex.Match(html, "id=""" & grid & """.*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(tabla, "<tr>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match).
            Select(Function(f) String.Join("|", Regex.Matches(f.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match).
                Select(Function(c) Regex.Replace(c.Groups(1).Value, "\s+", " ").Trim()))).ToArray()
    End Function

    <Fact>
    Public Sub BuscarElegirYFacturarElUnoPorCientoDeDos()
        Dim clave = S.NuevoId()
        Dim otra = Empresa("UNO A " & clave, {100D, 0D})
        Dim e = Empresa("UNO B " & clave, {500D, 0D}, {300D, 100D}, {1000D, 0D})
        Dim b = Abrir()
        Dim desc = Valor("Select RTrim(Descripcion) From TSeriesFact Where NumSerie = @p0", Serie)
        Assert.Equal("Facturar 1%", b.Texto("Titulo").Trim())
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        b.Publicar(Nothing, Regex.Match(b.Html, ">UNO B " & clave & "</td>.*?name=""(DatosEmpresa\$ctl\d+\$ctl00)""", RegexOptions.Singleline).Groups(1).Value)
        Assert.Equal("UNO B " & clave, b.Texto("LRazonSocial"))
        Assert.Equal(desc & "10", b.Texto("LFactura"))
        Assert.Matches("^O\d+1\|.*\|CREDITO\|\$500.00\|\$500.00\|\$5.00\|&nbsp;\|<input type=""submit"" name=""DatosFacturas\$ctl02\$ctl00"" value=""Facturar"" />$", Filas(b.Html, "DatosFacturas")(0))
        b.Publicar(Nothing, "BtnBuscarPorMonto")
        Dim tercera = Regex.Matches(b.Html, "name=""(DatosFacturasPorPagos\$ctl\d+\$ChkPagar)"" checked").Cast(Of Match)().ElementAt(2).Groups(1).Value
        b.Publicar(Campos(tercera, Nothing, "CTipoPago", "3", "CFechaEmision", Today.ToString("dd/MM/yyyy")), "BtnPagarEstasFacturas")
        Assert.Equal("Facturas 1%: " & desc & "10, " & desc & "11, Monto:7.00", b.Texto("LUltimoMovimiento"))
        ' The invoices (type 8, as 042 cancels them), their charges, articles and links; the series moved on.
        Assert.Equal("5.00|8|3|CARGO 1% DE FACT. 1;2.00|8|3|CARGO 1% DE FACT. 2", String.Join(";", {10, 11}.Select(Function(n) Valor("Select LTrim(Str(Monto, 6, 2)) + '|' + Str(TipoFactura, 1) + '|' + Str(TipoPago, 1) + '|' + Concepto From TFacturas Where NumSerie = @p0 and NumFactura = @p1 and NumEmpresa = @p2 and Fecha_Emision = @p3", Serie, n, e(0), Today))))
        Assert.Equal("10,11,", String.Join(",", {1, 2, 3}.Select(Function(n) Valor("Select NumFacturaIVA From TFacturas Where NumSerie = @p0 and NumFactura = @p1 and IsNull(NumSerieIVA, @p2) = @p2", e(1), n, Serie))))
        Assert.Equal("1|5.00|95.00|10;1|2.00|93.00|11", String.Join(";", {1, 2}.Select(Function(n) Valor("Select Str(TipoMov, 1) + '|' + LTrim(Str(Monto, 6, 2)) + '|' + LTrim(Str(Saldo, 6, 2)) + '|' + LTrim(Str(NumFactura)) From TMovs Where NumEmpresa = @p0 and NumSerie = @p1 and Descripcion = 'CARGO 1% DE FACT. ' + @p2", e(0), Serie, n.ToString()))))
        Assert.Equal("- 5.00|- 2.00", String.Join("|", {10, 11}.Select(Function(n) Valor("Select Descripcion + ' ' + LTrim(Str(Monto, 6, 2)) From TArticulosFactura Where NumSerie = @p0 and NumFactura = @p1", Serie, n))))
        Assert.Equal("12", Valor("Select NumFacturaSerie From TSeriesFact Where NumSerie = @p0", Serie))
        ' The sales stay unbilled, the company's last invoiced date stays, the other company is untouched.
        Assert.Equal("0|0|2026-02-01|100.00", Valor("Select Str(Sum(NumFactura), 1) From TMovs Where NumEmpresa = @p0 and TipoMov = 3", e(0)) & "|" & Valor("Select Str(Count(*), 1) From TMovs Where NumEmpresa = @p0 and TipoMov <> 3", otra(0)) & "|" &
                     Valor("Select Convert(Char(10), FechaUltFact, 21) From TEmpresas Where NumEmpresa = @p0", e(0)) & "|" & Valor("Select LTrim(Str(Saldo, 6, 2)) From TEmpresas Where NumEmpresa = @p0", otra(0)))
        ' A second try offers "Facturar" only for the third.
        b.Publicar(Campos("CBusqueda", "UNO B " & clave), "BtnBuscar")
        Assert.Equal({"10|", "11|", "&nbsp;|Facturar"}, Filas(b.Html, "DatosFacturas").Take(3).Select(Function(f) Regex.Replace(String.Join("|", f.Split("|"c).Skip(6)), "<input[^>]*value=""(\w+)"" />", "$1")))
        Assert.Contains("UNO B " & clave, New Navegador(S).Abrir("temporales/F" & desc & ".txt"))
    End Sub

    ' An invoice found by number is invoiced with its row's button; 042 cancels that 1 % invoice (type 8),
    ' and the invoice it charged is offered again.
    <Fact>
    Public Sub FacturarUnaPorNumeroY042LaCancela()
        Dim clave = S.NuevoId()
        Dim e = Empresa("UNO C " & clave, {400D, 0D}, {800D, 0D})
        Dim b = Abrir(77, 81, 91)
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        b.Publicar(Campos("CNumFacturaBuscar", "2"), "BtnBuscarFactura")
        Assert.Single(Filas(b.Html, "DatosFacturas").Where(Function(f) f.Contains("$8.00")))
        b.Publicar(Nothing, "DatosFacturas$ctl02$ctl00")
        Dim desc = Valor("Select RTrim(Descripcion) From TSeriesFact Where NumSerie = @p0", Serie)
        Assert.Equal("Factura 1%: " & desc & "10, Monto:$8.00", b.Texto("LUltimoMovimiento"))
        Assert.Equal("8.00|1", Valor("Select LTrim(Str(Monto, 6, 2)) + '|' + Str(TipoPago, 1) From TFacturas Where NumSerie = @p0 and NumFactura = 10", Serie))
        Assert.Equal("|10", Valor("Select NumFacturaIVA From TFacturas Where NumSerie = @p0 and NumFactura = 1", e(1)) & "|" & Valor("Select NumFacturaIVA From TFacturas Where NumSerie = @p0 and NumFactura = 2", e(1)))
        b.Abrir("facturacion/mantenimiento_facturas/Cancelar_Factura.aspx?NumFactura=10&NumSerie=" & Serie & "&NumEmpresa=" & e(0) & "&tipobusqueda=2&tipofactura=8&pagina=0&serie_factura=F&FacturaInicial=10&FacturaFinal=10")
        Assert.Equal("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?FacturaInicial=10&FacturaFinal=10", b.Redireccion)
        Assert.Equal("1|0|", Valor("Select Str(Cancelada, 1) From TFacturas Where NumSerie = @p0 and NumFactura = 10", Serie) & "|" & Valor("Select Str(NumFactura, 1) From TMovs Where NumEmpresa = @p0 and TipoMov = 1", e(0)) & "|" &
                     Valor("Select Coalesce(NumFacturaIVA, NumSerieIVA) From TFacturas Where NumSerie = @p0 and NumFactura = 2", e(1)))
        b.Abrir(Pagina)
        b.Publicar(Campos("CBusqueda", clave), "BtnBuscar")
        Assert.Equal(2, Regex.Matches(b.Html, "value=""Facturar""").Count)
    End Sub

    <Fact>
    Public Sub BuscarSinEmpresasAvisaYSinLaOpcionNoEntra()
        Dim b = Abrir()
        b.Publicar(Campos("CBusqueda", "NINGUNA " & S.NuevoId()), "BtnBuscar")
        Assert.Contains("alert(""No se Encontro Ninguna Empresa"")", b.Html)
        Assert.Null(b.Texto("PanelEmpresa"))
        Assert.Null(b.Texto("PanelEmpresas"))
        Assert.Equal("/centro/selvoto.aspx?mensaje=1", Abrir(91, 87).Redireccion)
    End Sub
End Class
